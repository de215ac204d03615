' Implements an edit form for a reference entry shown in a grid, with a selector for its parent
' group. On load it reads the insert, update and delete rights for CPersonalSReference, and then
' InitForm binds the selector and refreshes the grid. Grid edits pass through ValidateInput, which
' enables Save. Save fills default Code and ParentID values, stores the entry, rebuilds OIDR from
' the new ID and refreshes the desktop. Cancel rereads the entry and rebinds the selector. New
' swaps in a fresh object that inherits ParentID and GroupFlag.
Option Explicit On
Imports BCSystem2007
Imports DalriVan
Imports BCViews
Public Class frmPersonalSReference
    Inherits BCBaseUC
    Public boolGroupsDisabled As Boolean
    Private boolGroup As Boolean
    Private boolInsert As Boolean
    Private boolUpdate As Boolean
    Private boolDelete As Boolean
    ''' <summary>
    ''' Tracks whether Name is acceptable. ValidateInput copies it into btnSave.Enabled, and
    ''' selecting a parent passes it to ShowButtons.
    ''' </summary>
    Private boolValidateName As Boolean = False

    ''' <summary>
    ''' The setter keeps BcGrid bound to the same object as the form, so any replacement object
    ''' reaches the grid too.
    ''' </summary>
    Public Overrides Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Get
            Return MyBase.BCObjectUIO
        End Get
        Set(ByVal Value As BCSystem2007.BCObjectUIO)
            MyBase.BCObjectUIO = Value
            BcGrid.BCObjectUIO = Value
        End Set
    End Property
    Private Sub InitForm()
        If boolGroupsDisabled Then
            txtSParent.Visible = False
        Else
            BindParentSelector()
            txtSParent.Fields = Me.BCObjectUIO.Fields
        End If
        ' A null ID marks an entry that has never been saved.
        Me.boolNew = Me.BCObjectUIO.Fields.IsNull("ID")
        boolGroup = BCObjectUIO.Fields("GroupFlag") = 1
        If boolGroup Then
            txtSParent.LabelText = "Aukštesnio lygio grupė"
        Else
            txtSParent.LabelText = "Grupė"
        End If
        ' An existing entry starts with a valid name. A new one needs Name filled in before Save
        ' is enabled.
        boolValidateName = Not Me.boolNew
        BcGrid.Refresh()
        ' New is enabled only with insert rights and only while an already saved entry is shown.
        btnNew.Enabled = boolInsert And Me.boolNew = False
    End Sub


    Private Sub BcGrid_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles BcGrid.Changed
        ValidateInput(CType(e, BCGridEventArgs))
    End Sub
    Public Overrides Function QueryRemove() As Boolean
        Return MyBase.QueryRemove
    End Function

    Private Sub btnClose_MouseUp_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnClose.MouseUp
        ' Without delete rights, mouse-up on Close does nothing and the base close handler never
        ' runs.
        If Not boolDelete Then
            Exit Sub
        End If
        MyBase.btnClose_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Binds the parent selector. A ParentID of 0 means the entry has no parent, so the selector is bound
    ''' by the bare OID rather than OID plus parent ID.
    ''' </summary>
    Private Sub BindParentSelector()
        With Me.BCObjectUIO
            If .Fields("ParentID") = 0 Then
                txtSParent.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(.OID, False)
            Else
                txtSParent.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(.OID & .Fields("ParentID").ToString, False)
            End If
        End With
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The entry is reread from storage. On a read error the edits and buttons are left as they
        ' are.
        Dim Result As BOResult = Me.BCObjectUIO.Read(False)
        If Result.ErrCode <> 0 Then
            MessageBox.Show(Result.ErrDescription, Me.BCObjectUIO.BCCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        BcGrid.Refresh()
        BindParentSelector()
        MyBase.ShowButtons(False)
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim OIDR_old As String
        Dim Result As BOResult

        ' The old key is kept because the desktop refresh after saving must find the entry under
        ' the OIDR it had before the new ID was known.
        OIDR_old = Me.BCObjectUIO.OIDR

        If Me.BCObjectUIO.Fields.IsNull("Code") Then
            Me.BCObjectUIO.Fields("Code") = String.Empty
        End If
        If Me.BCObjectUIO.Fields.IsNull("ParentID") Then
            Me.BCObjectUIO.Fields("ParentID") = 0
        End If

        Result = Me.BCObjectUIO.Save(Nothing)
        If Result.ErrCode <> 0 Then
            MessageBox.Show(Result.ErrDescription, Me.BCObjectUIO.BCCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            With Me.BCObjectUIO
                ' The key is rebuilt as OID followed by the ID, so OID "AB" with ID 42 gives
                ' "AB42".
                .OIDR = .OID & .Fields("ID").ToString
                .Preview = .Fields("Name").ToString
                Me.BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(OIDR_old)
                Me.boolNew = False
            End With
            MyBase.ShowButtons(False)
            MyBase.CloseModalDialog(True)
        End If
    End Sub

    Private Sub txtSParent_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSParent.AfterSelect
        MyBase.ShowButtons(boolValidateName)
    End Sub

    Private Sub txtSParent_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSParent.BCTreeViewNodeClick
        ' Nodes with GroupFlag 0 are cancelled, so only a group can be chosen as the parent.
        e.Cancel = (e.Row("GroupFlag") = 0)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim BCONew As PersonalSReferenceUIO
        Dim OIDR_old As String

        BCONew = CType(Me.BCObjectUIO.GetBCObject(""), PersonalSReferenceUIO)
        ' If copying these fields fails, the error is swallowed and the new object keeps its own
        ' defaults.
        Try
            With Me.BCObjectUIO.Fields
                BCONew.Fields("ParentID") = .Item("ParentID")
                BCONew.Fields("GroupFlag") = .Item("GroupFlag")
                BCONew.Fields("ParentCode") = String.Empty
            End With
        Catch ex As Exception
        End Try
        OIDR_old = Me.BCObjectUIO.OIDR

        ' The property setter also rebinds BcGrid to the new object.
        Me.BCObjectUIO = BCONew
        BcGrid.BCObjectUIO = Me.BCObjectUIO

        BcGrid.Refresh()
        With Me.BCObjectUIO
            Me.boolNew = .Fields.IsNull("ID")
            BindParentSelector()
            txtSParent.Fields = .Fields
            txtSParent.Refresh()
            .Preview = My.Resources.Resources.con_ItemNew
        End With
        ' The desktop entry for the object the form showed before is refreshed.
        boolValidateName = Not Me.boolNew
        Me.BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(OIDR_old)
        ShowButtons(False)
    End Sub

    Private Sub frmPersonalSReference_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Rights must be read before InitForm, because InitForm uses boolInsert to enable New.
        boolInsert = BCMainUI.BCSecurity.IsInsert("CPersonalSReference", "")
        boolUpdate = BCMainUI.BCSecurity.IsUpdate("CPersonalSReference", "")
        boolDelete = BCMainUI.BCSecurity.IsDelete("CPersonalSReference", "")
        InitForm()
    End Sub

    Private Sub ValidateInput(ByVal e As BCGridEventArgs)
        ' If the user lacks the right for the current mode (insert for new entries, update for
        ' existing ones), Save's state is left unchanged.
        If Me.boolNew AndAlso Not boolInsert Then Exit Sub
        If Not Me.boolNew AndAlso Not boolUpdate Then Exit Sub
        ' Only an edit to Name changes the flag, which becomes true when Name is not null. Edits
        ' to other fields reapply the current flag.
        If e.FieldName.ToUpper = "NAME" Then boolValidateName = Not BCObjectUIO.Fields.IsNull("Name")
        btnSave.Enabled = boolValidateName
    End Sub
End Class
