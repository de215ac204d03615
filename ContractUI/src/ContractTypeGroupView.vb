''' <summary>
''' Edits a group record held in BCObjectUIO.Row. InitForm runs on load and after cancel: it starts
''' an edit on the row and binds the parent and name fields while boolChanging is set, so
''' InputValidation ignores changes made during binding. After that, the buttons are shown only
''' while the name is non-empty. btnNew swaps in a fresh group with the same parent, rebinds the
''' form and reports the old and new OIDR to the desktop. The parent picker hides rows whose
''' GroupFlag is 0 and, for an existing record, hides the record itself, so a group cannot be made
''' its own parent.
''' </summary>
Public Class ContractTypeGroupView

    Private Sub View_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    Private Sub InitForm()
        boolChanging = True
        ' A row whose ID is still null has not been saved yet, so the form treats it as new.
        boolNew = BCObjectUIO.Row.IsNull("ID")
        Dim dt As DataTable
        BCObjectUIO.Row.BeginEdit()
        dt = BCObjectUIO.Row.Table
        txtSGroup.BindingObjectOID = "O3010201"
        BindControl(dt, txtSGroup, "ParentID", AddressOf InputValidation, "", "")
        BindControl(dt, txtName.TextBox, "Name", AddressOf InputValidation, "", "")
        boolChanging = False
        ShowButtons(False)
    End Sub

    Private Sub InputValidation(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        If boolChanging Then Exit Sub
        ShowButtons(txtName.TextBox.TextLength > 0)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Save(txtName.TextBox.Text, Nothing)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' This reverts the row to its values from when BeginEdit was called in InitForm, and
        ' InitForm then rebinds and starts a new edit.
        BCObjectUIO.Row.CancelEdit()
        InitForm()
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNew.Click
        Dim objContractTypeGroup As BCSystem2007.BCObjectUIO
        Dim strPreviousOIDR As String
        objContractTypeGroup = BCObjectUIO.GetBCObject(String.Empty)
        If objContractTypeGroup Is Nothing Then Exit Sub
        objContractTypeGroup.Row("ParentID") = BCObjectUIO.Row("ParentID")
        objContractTypeGroup.Row("GroupFlag") = 1
        boolNew = True
        strPreviousOIDR = BCObjectUIO.OIDR
        BCObjectUIO = objContractTypeGroup
        InitForm()
        ToolTipText = String.Empty
        RaiseEventRefreshObjectOnDesktop(strPreviousOIDR, objContractTypeGroup.OIDR)
    End Sub

    Private Sub txtSGroup_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSGroup.BCTreeViewNodeAdd
        e.Cancel = If(e.Row("GroupFlag") = 0 OrElse (boolNew = False AndAlso e.Row("ID") = BCObjectUIO.Row("ID")), True, False)
    End Sub

End Class
