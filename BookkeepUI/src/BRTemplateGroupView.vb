' Edits one template group held in BCObjectUIO.Row. Loading binds the parent-group picker and the
' name box to that row and puts the row in edit mode. It also adds a delete check that depends on
' a security permission. Conversions during binding call InputValidation, which enables the
' buttons only when both fields are valid. Cancel rolls back the edit and binds again. New swaps
' in a fresh group row under the same parent.
Imports BCViews

Public Class BRTemplateGroupView

    Private Sub View_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        InitForm()
        AddHandler RequestForDelete, AddressOf IsCanDelete
    End Sub

    Private Sub InitForm()
        ' boolChanging makes InputValidation ignore the conversions that binding fires, so the
        ' buttons stay hidden until ShowButtons(False) at the end.
        boolChanging = True
        ' A null ID means the row was never saved, so New stays disabled until a save succeeds.
        boolNew = BCObjectUIO.Row.IsNull("ID")
        btnNew.Enabled = Not boolNew
        BCObjectUIO.Row.BeginEdit()
        Dim dt As DataTable = BCObjectUIO.Row.Table
        txtSGroup.BindingObjectOID = "O0201600"
        BindControl(dt, txtSGroup, "ParentID", New BCViews.BCBaseUC.BindingParse(AddressOf InputValidation), "", "")
        BindControl(dt, txtName.TextBox, "Name", New BCViews.BCBaseUC.BindingParse(AddressOf InputValidation), "", "")
        boolChanging = False
        ShowButtons(False)
    End Sub

    Private Sub InputValidation(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        If boolChanging Then Exit Sub
        ShowButtons(txtName.IsValid AndAlso txtSGroup.IsValid)
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Save(txtName.TextBox.Text, Nothing)
        btnNew.Enabled = Not boolNew
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        BCObjectUIO.Row.CancelEdit()
        InitForm()
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim bcoNew As BCSystem2007.BCObjectUIO = BCObjectUIO.GetBCObject(String.Empty)
        If bcoNew Is Nothing Then Return
        boolNew = True
        ' The new row keeps the current parent and is marked as a group with GroupFlag 1.
        bcoNew.Row.Item("ParentID") = BCObjectUIO.Row.Item("ParentID")
        bcoNew.Row.Item("GroupFlag") = 1
        ' The old object's OIDR is kept before the swap so the desktop can refresh the entry that
        ' was open.
        Dim OIDR As String = BCObjectUIO.OIDR
        BCObjectUIO = bcoNew
        InitForm()
        Me.ToolTipText = String.Empty
        BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(OIDR)
    End Sub

    Private Sub IsCanDelete(ByVal Sender As Object, ByVal e As BCDeleteEventArgs)
        e.Cancel = Not BCSystem2007.BCSystem.BCSecurity.IsPermission("CTemplatesLock", "")
    End Sub

    Private Sub txtSGroup_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As ViewEventNodeArgs) Handles txtSGroup.BCTreeViewNodeAdd
        ' A node is hidden from the picker if it is a non-group row, or if it is this saved record
        ' itself, so a group cannot become its own parent.
        e.Cancel = Not e.Row Is Nothing AndAlso (e.Row("GroupFlag") = 0 OrElse Not boolNew AndAlso e.Row("ID") = BCObjectUIO.Row("ID"))
    End Sub
End Class
