' Edits one security principal: a role when the row's ParentID is 0, otherwise a user tied to a
' worker. The entry counts as new while its OIDR is only the 8-character class key. Load runs
' InitForm, then a timer whose first tick builds the Permission overlay inside the component tree.
' The tree appears only for saved entries, and RefreshComponents hands the name to the shared
' ComponentUIO as SecName. Saving calls AddRole or AddUser, then switches the form to existing
' mode and refreshes the desktop.
Imports BCViews
Public Class frmSecurity

    Public ParentID As Integer
    Dim boolGroup As Boolean = False
    Dim ComponentTable As DataTable

    Private WithEvents PermissionFrame As Permission

    Private Sub frmSecurity_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
        ' AfterLoad turns the timer off, so it runs once, after the form is shown.
        Timer.Enabled = True
    End Sub

    Private Sub InitForm()
        txtUser.Text = BCObjectUIO.Preview
        ParentID = BCObjectUIO.Row("ParentID")
        ' A key of 8 characters or fewer carries no ID yet, so the entry is new.
        boolGroup = (BCObjectUIO.Row("ParentID") = 0)
        boolNew = (BCObjectUIO.OIDR.Length <= 8)
        txtUser.Enabled = Not boolNew
        If boolGroup Then
            txtSelectWorker.Visible = False
            lblUser.Text = My.Resources.con_lbl_Group
            btnChangePassword.Visible = False
        Else
            txtSelectWorker.Button.Enabled = boolNew
            ' New users pick from all workers; an existing user opens the picker on its own worker
            ' by appending UserID to the key.
            If boolNew Then
                txtSelectWorker.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001401", False)
            Else
                txtSelectWorker.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001401" & BCObjectUIO.Row("UserID").ToString, False)
            End If
            txtSelectWorker.Fields = BCObjectUIO.Fields
        End If
        RefreshComponents(Not boolNew)
    End Sub

    Private Sub RefreshComponents(ByVal Enable As Boolean)
        If Not Enable Then
            viewComponents.Visible = False
            btnChangePassword.Enabled = False
            txtUser.Enabled = True
        Else
            btnChangePassword.Enabled = True
            txtUser.Enabled = False
            With viewComponents
                .Visible = True
                .BCMainUI = BCObjectUIO.BCMainUI
                .AddTab("O0000900")
                .StateImageList = imlState
                .RefreshNode(Nothing, Nothing, "", False)
                ' SecName on the shared ComponentUIO is quoted into each component list query.
                Dim tmpObject As ComponentUIO = BCMainUI.GetObjectUI("O0000900")
                tmpObject.SecName = txtUser.Text
            End With

        End If
    End Sub

    Private Sub AfterLoad()
        Timer.Enabled = False
        If boolGroup Then
            ' Roles hide the worker picker, so the name box stretches to the picker's right edge.
            ' For example, picker Left 200 and Width 150 with name Left 80 gives width 270.
            txtUser.Width = txtSelectWorker.Width + txtSelectWorker.Left - txtUser.Left
            txtUser.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        End If
        ' The frame exists only from here on, which is why the node select handler checks for
        ' Nothing.
        PermissionFrame = New Permission
        With PermissionFrame
            .BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000900", False)
            .SecUser = txtUser.Text
            .Hide()
            ' The frame lives as a hidden child of the tree and is hidden again when the tree
            ' gains focus, opens a menu or the frame loses focus.
            .Parent = viewComponents
            .BringToFront()
        End With
    End Sub

    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer.Tick
        AfterLoad()
    End Sub

    Private Sub ptnPos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PermissionFrame.Visible = True
    End Sub

    Private Sub viewComponents_BCTreeViewBeforeShowMenu(ByVal mnuCollection As System.Windows.Forms.ToolStripItemCollection, ByRef Cancel As Boolean) Handles viewComponents.BCTreeViewBeforeShowMenu
        PermissionFrame.Hide()
    End Sub

    Private Sub viewComponents_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles viewComponents.BCTreeViewNodeAdd

    End Sub

    Private Sub viewComponents_BCTreeViewNodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles viewComponents.BCTreeViewNodeMouseClick
        ' Ctrl+click ticks all four permission checkboxes at once.
        If Control.ModifierKeys = Keys.Control Then
            PermissionFrame.chkSelect.Checked = True
            PermissionFrame.chkInsert.Checked = True
            PermissionFrame.chkUpdate.Checked = True
            PermissionFrame.chkDelete.Checked = True
        End If
    End Sub

    Private Sub viewComponents_BCTreeViewNodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles viewComponents.BCTreeViewNodeMouseDoubleClick

    End Sub

    Private Sub PermissionFrame_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles PermissionFrame.LostFocus
        PermissionFrame.Hide()
    End Sub

    Private Sub viewComponents_BCTreeViewNodeSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles viewComponents.BCTreeViewNodeSelect
        If PermissionFrame Is Nothing Then Exit Sub
        Dim tmpNode As Object = e.Node
        ' Nodes without a data row have nothing to edit; otherwise the frame receives the
        ' selection event.
        If tmpNode.Row Is Nothing Then
            PermissionFrame.Hide()
        Else
            PermissionFrame.e = e
        End If
    End Sub

    Private Sub viewComponents_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles viewComponents.GotFocus
        PermissionFrame.Hide()
    End Sub

    Private Sub txtUser_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUser.TextChanged
        ' Save and cancel show only for new entries that have a name and, for users, a selected
        ' worker.
        If boolNew Then ShowButtons(txtUser.TextLength > 0 AndAlso (boolGroup OrElse txtSelectWorker.SelectedOIDR.Length > 0))
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim rc As DalriVan.BOResult
        With BCObjectUIO
            If boolGroup Then
                ' Apostrophes are doubled inside the quoted literal, and N marks the name as
                ' Unicode. Users also pass the worker OIDR and ParentID.
                rc = .Methods("AddRole", String.Format("N'{0}'", Replace(txtUser.Text, "'", "''")), False)
            Else
                rc = .Methods("AddUser", String.Format("N'{0}','{1}',{2}", Replace(txtUser.Text, "'", "''"), txtSelectWorker.SelectedOIDR, ParentID.ToString), False)
            End If
            ' On failure the form stays in new mode with its buttons still shown.
            If rc.ErrCode <> 0 Then BCMainUI.MessageError(rc.ErrDescription) : Exit Sub
            RefreshComponents(True)
            If PermissionFrame IsNot Nothing Then PermissionFrame.SecUser = txtUser.Text
            .Fields("ID") = rc.Row("ID")
            Dim oldOIDR = .OIDR.Substring(0, 8)
            ' The key becomes OID plus the returned ID (ID 12 appends "12"). The old 8-character
            ' key tells the desktop which item to refresh.
            .OIDR = .OID & .Fields("ID").ToString
            .Preview = txtUser.Text
            .BCMainUI.RaiseEventRefreshObjectOnDesktop(oldOIDR)
            ShowButtons(False)
        End With
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Clearing the name fires TextChanged, which hides the buttons for a new entry.
        txtUser.Text = ""
    End Sub

    Private Sub txtSelectWorker_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As ViewEventNodeArgs) Handles txtSelectWorker.BCTreeViewNodeAdd
        ' Cancels nodes for workers whose UsrSecName is non-empty; CBool of a zero length is
        ' False.
        e.Cancel = CBool(e.Row("UsrSecName").ToString.Length)
    End Sub

    Private Sub txtSelectWorker_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As ViewEventNodeArgs) Handles txtSelectWorker.BCTreeViewNodeClick
        ' Group nodes cannot be picked as the worker.
        e.Cancel = (e.Row("OType").ToString = "Group")
    End Sub

    Private Sub txtSelectWorker_Changed(ByVal FieldName As String) Handles txtSelectWorker.Changed
        ' No group check here, since the picker is hidden for roles.
        If boolNew Then ShowButtons(txtUser.TextLength > 0 AndAlso txtSelectWorker.SelectedOIDR.Length > 0)
    End Sub

    Private Sub btnChangePassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangePassword.Click
        Dim frm As New Password
        With frm
            ' Opens the admin variant of the password dialog modally for this name, using the
            ' object's BCSecurity.
            .DialogMode = Password.enumPasswordDialogMode.ChangePasswordAdmin
            .UserName = txtUser.Text
            .BCSecurity = BCObjectUIO.BCSecurity
            .ShowDialog()
        End With
    End Sub

End Class
