''' <summary>
''' Fixed extra holidays of a contract (PersonalContractFixedExtraHolidays), written from its
''' caller frmPersonalContract.EditExtraHolidaysFixed: a new row is linked to ParentRow (the
''' contract) by its GUID; the result is told by DialogResult.
''' </summary>
Public Class PersonalContractExtraHolidaysFixedView
    Public Property BCObjectUIO As BCSystem2007.BCObjectUIO
    Public Property ParentRow As DataRow
    Public Property TableSource As DataTable
    Public Property Row As DataRow

    Private Sub PersonalContractExtraHolidaysFixedView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Row IsNot Nothing Then
            If Not Row.IsNull("Date") Then dtpDate.Value = CDate(Row("Date"))
            txtDays.Text = Row("ExtraHolidays").ToString
            txtComment.Text = Row("Comment").ToString
        End If
        btnSave.Enabled = txtDays.Text.Length > 0
    End Sub

    Private Sub txtDays_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDays.TextChanged
        btnSave.Enabled = txtDays.Text.Length > 0
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Row Is Nothing Then
            Row = TableSource.Rows.Add()
            Row("GUID") = System.Guid.NewGuid
            Row("PersonalContractGUID") = ParentRow("GUID")
        End If
        Row("Date") = dtpDate.Value.Date
        Row("ExtraHolidays") = CDec(txtDays.Text)
        Row("Comment") = txtComment.Text
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
