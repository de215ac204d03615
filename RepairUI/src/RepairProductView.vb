''' <summary>
''' Desktop editor for one object's Name. On load it begins an edit on the row and binds txtName,
''' and Save and Cancel appear only after a valid change; Cancel rolls the row back and rebinds.
''' </summary>
Public Class RepairProductView
    Inherits BCViews.BCBaseUC

    Private Sub View_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    Private Sub InitForm()
        ' Set while binding so InputValidation ignores the conversions that BindControl fires.
        boolChanging = True
        boolNew = Me.BCObjectUIO.Row.IsNull("ID")
        Me.BCObjectUIO.Row.BeginEdit()
        BindControl(Me.BCObjectUIO.Row.Table, txtName.TextBox, "Name", AddressOf Me.InputValidation, "", "")
        boolChanging = False
        ShowButtons(False)
    End Sub

    Private Sub InputValidation(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        If boolChanging Then Exit Sub
        ShowButtons(txtName.IsValid)
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Me.Save(txtName.TextBox.Text)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.BCObjectUIO.Row.CancelEdit()
        InitForm()
    End Sub

End Class
