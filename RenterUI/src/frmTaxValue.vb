''' <summary>
''' Edits one tax entry held in a DataRow that the caller must set, together with BCObjectUIO,
''' before showing the form. Load copies the row into the text boxes while boolChange is True, so
''' those assignments skip recalculation. Editing the tariff or value recomputes the sum and enables
''' Save. Save writes the edits back into the row, sends them through UpdateRenterTaxValue, sets
''' boolOK only when ErrCode is 0, and closes the form either way.
''' </summary>
Public Class frmTaxValue

    Public row As DataRow
    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    Private boolChange As Boolean

    Private Sub txtlTariff_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTariff.TextChanged, txtValue.TextChanged
        If boolChange Then Exit Sub
        ' Non-numeric input is replaced with "1", which raises TextChanged again, and that second
        ' pass then computes the sum.
        If Not IsNumeric(sender.Text) Then
            sender.Text = "1"
        End If
        Try
            ' The strings are multiplied through late-bound numeric conversion; if that throws,
            ' the sum is cleared and Save stays disabled.
            txtSum.Text = txtTariff.Text * txtValue.Text
            Me.btnSave.Enabled = True
        Catch ex As Exception
            txtSum.Text = ""
            Me.btnSave.Enabled = False
        End Try
    End Sub

    Private Sub frmTaxValue_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        boolChange = True
        With row
            txtTax.Text = .Item("TaxType")
            txtDateFrom.Text = .Item("datefrom").ToShortDateString
            If Not .IsNull("dateTo") Then txtDateTo.Text = .Item("dateTo").ToShortDateString
            txtTariff.Text = .Item("TaxTariff")
            txtValue.Text = .Item("TaxValue")
            txtSum.Text = .Item("Suma").ToString
        End With
        boolChange = False
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        With row
            .Item("TaxTariff") = txtTariff.Text
            .Item("TaxValue") = txtValue.Text
            .Item("Suma") = txtSum.Text
            .Item("CreateDate") = Date.Now
        End With
        Dim res As DalriVan.BOResult
        ' Commas become dots so that decimals typed with a comma separator are passed to the call
        ' with a dot; the CreateDate value is quoted.
        res = BCObjectUIO.Methods("UpdateRenterTaxValue", String.Format("{0},{1},{2},'{3}'", row("ID"), txtValue.Text.Replace(",", "."), txtTariff.Text.Replace(",", "."), row("CreateDate")))
        If res.ErrCode <> 0 Then
            MessageBox.Show(res.ErrDescription, "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            boolOK = True
        End If
        res = Nothing
        Me.Close()
    End Sub

End Class
