''' <summary>
''' Shows and edits one time-code record held in BCObjectUIO, which is either a group (GroupFlag 1)
''' or an item (GroupFlag 0). On load it reads the update permission into mSec and calls InitForm,
''' which fills the controls from the record's fields. Every control change calls ValidateInput,
''' which enables Save, New and Cancel. Save copies the controls back through UpdateObject, saves,
''' and refreshes the desktop and the clicked tree node. New swaps in a fresh object of the same
''' kind, and Cancel rereads the record. The boolChanging flag is shared by these methods and keeps
''' Save disabled while the code fills the controls itself.
''' </summary>
Public Class frmPersonalTimeCode
    Inherits BCViews.BCBaseUC

    Public ClickedBCNode As BCViews.BCTreeNode
    Private mSec As BCSystem2007.BCSecurity.BCPermission


    Private Sub frmPersonalTimeCode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        mSec = BCObjectUIO.BCSecurity.CheckPermission("CPersonalTimeTableCodes")
        InitForm()
    End Sub

    Private Sub InitForm()

        boolChanging = True
        With BCObjectUIO
            ' The parent lookup key joins the object's OID with its ParentID.
            txtParent.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(.OID & .Fields("ParentID").ToString, False)
            txtName.TextBox.Text = .Fields("Name").ToString
            ' Groups hide the code, comment and settings controls, so only the name and parent
            ' apply to them.
            If .Fields("GroupFlag") = 0 Then
                txtCode.TextBox.Text = .Fields("Code").ToString
                txtComment.TextBox.Text = .Fields("Article").ToString
                txtSalaryCode.BCObjectUIO = .BCMainUI.GetObjectUIOtemp("O0400400" & .Fields("SalaryCodeID").ToString, True)
                ' ByHours 0 selects by-days and 1 selects by-hours; any other value leaves both
                ' options unchecked.
                optByDays.Checked = .Fields("ByHours") = 0
                optByHours.Checked = .Fields("ByHours") = 1
                ' A null flag counts as unchecked, and any nonzero value counts as checked.
                chkWorkTime.Checked = Not .Fields.IsNull("IsWorkTime") AndAlso .Fields("IsWorkTime") <> 0
                chkRemoteWorkTime.Checked = Not .Fields.IsNull("IsRemoteWorkTime") AndAlso .Fields("IsRemoteWorkTime") <> 0
                ' This also sets txtCodeDefinition.Tag, which ValidateInput needs before an item
                ' can be saved.
                txtCodeDefinition.TextBox.Text = GetCodeDefinition()
            Else
                txtCode.Visible = False
                txtComment.Visible = False
                gbSettings.Visible = False
            End If
        End With

        ' This runs while boolChanging is still True, so Save starts out disabled after every
        ' load.
        ValidateInput()
        boolChanging = False


    End Sub

    Private Function GetCodeDefinition() As String
        ' The Tag is cleared first, so a null definition, an error or no rows each leave it
        ' Nothing and keep Save disabled.
        txtCodeDefinition.Tag = Nothing
        If BCObjectUIO.Fields.IsNull("CodeByDefinition") Then Return String.Empty
        Dim result As DalriVan.BOResult
        ' The stored code is wrapped in single quotes before it is passed, so a code X is sent as
        ' 'X'.
        result = BCObjectUIO.Properties("GetPersonalTimeIndications", String.Format("'{0}'", BCObjectUIO.Fields("CodeByDefinition").ToString))
        If result.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(result.ErrDescription)
            Return String.Empty
        End If
        If result.Table.Rows.Count = 0 Then Return String.Empty
        txtCodeDefinition.Tag = result.Row

        Return result.Row.Item("Preview")

    End Function


    Private Sub ValidateInput()

        ' Without update permission all three buttons stay disabled, whatever the form holds.
        If Not mSec.UpdatePermission Then
            btnSave.Enabled = False
            btnNew.Enabled = False
            btnCancel.Enabled = False
            Exit Sub
        End If

        If boolChanging Then
            btnSave.Enabled = False
        ElseIf BCObjectUIO.Fields("GroupFlag") = 1 Then
            btnSave.Enabled = txtName.TextBox.Text.Length > 0
        Else
            ' An item needs a name, a code and a definition row in the Tag before Save is enabled.
            btnSave.Enabled = txtName.TextBox.Text.Length > 0 AndAlso txtCode.TextBox.Text.Length > 0 AndAlso Not txtCodeDefinition.Tag Is Nothing
        End If

        ' New and Cancel only apply when OIDR is longer than 8 characters. New is offered only
        ' while there is nothing to save, and Cancel only while there is.
        btnNew.Enabled = Not btnSave.Enabled AndAlso BCObjectUIO.OIDR.Length > 8
        btnCancel.Enabled = btnSave.Enabled AndAlso BCObjectUIO.OIDR.Length > 8


    End Sub

    Private Sub btnSelectCodeDefinition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectCodeDefinition.Click
        Dim frm As New BCViews.BCGroupSelect
        frm.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO("O0100800")
        frm.ShowCheckBox = False
        frm.SQLCommandText = "GetPersonalTimeIndications"
        frm.SQLCommandParameters = String.Empty

        frm.ShowDialog()
        If Not frm.boolOK Then frm.Dispose() : Exit Sub
        If frm.SelectedItem Is Nothing Then frm.Dispose() : Exit Sub

        ' The selected row is kept in the Tag, and UpdateObject later reads its Code from there.
        txtCodeDefinition.TextBox.Text = frm.SelectedItem.Item("Preview")
        txtCodeDefinition.Tag = frm.SelectedItem

        ' The selection overwrites the name and code. The flag stops the ValueChanged handlers
        ' from enabling Save, and the ValidateInput call below then runs with the final values.
        boolChanging = True
        txtName.TextBox.Text = frm.SelectedItem.Item("Name")
        txtCode.TextBox.Text = frm.SelectedItem.Item("Code")
        boolChanging = False
        frm.Dispose()
        frm = Nothing

        ValidateInput()


    End Sub

    Private Sub txtName_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.ValueChanged, txtCode.ValueChanged, txtComment.ValueChanged
        ValidateInput()
    End Sub

    Private Sub txtParent_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtParent.BCTreeViewNodeAdd
        ' Items are left out of the parent picker, so only groups can be chosen as a parent.
        e.Cancel = e.Row.Item("GroupFlag") = 0
    End Sub

    Private Sub txtParent_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParent.AfterSelect
        ValidateInput()
    End Sub

    Private Sub txtSalaryCode_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalaryCode.AfterSelect
        ValidateInput()
    End Sub

    Private Sub txtSalaryCode_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSalaryCode.BCTreeViewNodeAdd
        ' Salary rows with a nonzero Mode are hidden, but only when the row has a Mode column.
        e.Cancel = e.Row.Table.Columns.Contains("Mode") AndAlso e.Row.Item("Mode") <> 0

    End Sub

    Private Sub optByDays_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optByDays.Click, optByHours.Click
        ValidateInput()
    End Sub

    Private Sub chkWorkTime_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkWorkTime.Click, chkRemoteWorkTime.Click
        ValidateInput()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim result As DalriVan.BOResult
        ' If the reread fails, the edited values stay on the form and only the error is shown.
        result = BCObjectUIO.Read(False)
        If result.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(result.ErrDescription)
        Else
            InitForm()
        End If
        result = Nothing
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click

        Dim newObject As PersonalTimeCodeUIO = CType(BCObjectUIO.GetBCObject(""), PersonalTimeCodeUIO)
        Dim PreviousOIDR As String
        With BCObjectUIO.Fields
            ' The new object copies the group flag, parent and type, so it is the same kind of
            ' record under the same parent.
            newObject.Fields("GroupFlag") = .Item("GroupFlag")
            newObject.Fields("ParentID") = .Item("ParentID")
            newObject.Fields("OType") = .Item("OType")

            If .Item("GroupFlag") = 0 Then
                newObject.Preview = My.Resources.con_ItemNew
            Else
                newObject.Preview = My.Resources.con_GroupNew
            End If
        End With

        ' The old OIDR is kept so the desktop can replace the old entry with the new object.
        PreviousOIDR = BCObjectUIO.OIDR
        BCObjectUIO = newObject
        InitForm()
        RaiseEventRefreshObjectOnDesktop(PreviousOIDR, newObject.OIDR)
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The identifier is taken before UpdateObject and Save, so the refresh below gets the
        ' value the object had before saving.
        Dim PreviousOIDR As String = BCObjectUIO.OIDR
        UpdateObject()
        Dim result As DalriVan.BOResult
        result = BCObjectUIO.Save(Nothing)
        If result.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(result.ErrDescription)
            ' On failure the preview, the desktop and the buttons are left as they were.
            Exit Sub
        End If
        result = Nothing

        With BCObjectUIO
            ' For example, Code "A1" and Name "Leave" give the preview "A1 Leave".
            .Preview = String.Format("{0} {1}", .Fields("Code").ToString, .Fields("Name").ToString)
            .BCMainUI.RaiseEventRefreshObjectOnDesktop(PreviousOIDR)
        End With

        If Not ClickedBCNode Is Nothing Then
            ClickedBCNode.NodeRefresh()
        End If

        ShowButtons(False)

    End Sub

    Private Sub UpdateObject()

        With BCObjectUIO.Fields
            ' With no parent selected, ParentID is stored as 0.
            If Not txtParent.SelectedRow Is Nothing Then .Item("ParentID") = txtParent.SelectedRow.Item("ID") Else .Item("ParentID") = 0

            .Item("Name") = txtName.TextBox.Text
            If .Item("GroupFlag") = 0 Then
                .Item("Article") = txtComment.TextBox.Text
                .Item("Code") = txtCode.TextBox.Text
                If optByDays.Checked Then .Item("ByHours") = 0 Else .Item("ByHours") = 1
                If chkWorkTime.Checked Then .Item("IsWorkTime") = 1 Else .Item("IsWorkTime") = 0
                If chkRemoteWorkTime.Checked Then .Item("IsRemoteWorkTime") = 1 Else .Item("IsRemoteWorkTime") = 0
                ' With no salary code selected, SalaryCodeID is stored as a database null.
                If Not txtSalaryCode.SelectedRow Is Nothing Then .Item("SalaryCodeID") = txtSalaryCode.SelectedRow.Item("ID") Else .Item("SalaryCodeID") = DBNull.Value
                ' This needs a non-null Tag, which ValidateInput requires before Save is enabled
                ' for an item.
                .Item("CodeByDefinition") = txtCodeDefinition.Tag.Item("Code")
            End If
        End With

    End Sub


End Class
