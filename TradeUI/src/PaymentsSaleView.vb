''' <summary>
''' Loads the payments recorded against a sale, shows them in a list, and shows their total, so
''' BCObjectUIO must be set before the form loads. The load handler calls FillPayments, which asks
''' BCObjectUIO for "GetPaymentsForSale" using its OIDR and fills the list from the returned table.
''' The save button only closes the form.
''' </summary>
Public Class PaymentsSaleView
    Public BCObjectUIO As BCSystem2007.BCObjectUIO

#Region " Buttons "
    Private Sub frmPayments_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        FillPayments()
    End Sub

    Private Sub btnSave_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
        ) Handles btnSave.Click
        Me.Close()
    End Sub
#End Region

    Private Sub FillPayments()

        Dim total As Decimal = 0

        With lvwPayment
            .Columns.Clear()
            .AddColumn("DateD", "Data", HorizontalAlignment.Left, 75, False, "d")
            .AddColumn("Number", "Numeris", HorizontalAlignment.Left, 90)
            .AddColumn("SumA", "Suma", HorizontalAlignment.Right, 80, False, True, "#0.00#", Nothing)
            .AddColumn("Comment", "Komentaras", HorizontalAlignment.Left, 160)
        End With

        SetCursorWait()
        Dim res As DalriVan.BOResult
        res = BCObjectUIO.Properties("GetPaymentsForSale", BCObjectUIO.OIDR)

        ' A nonzero ErrCode shows the message, restores the cursor and leaves the list with
        ' headers only.
        If res.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(res.ErrDescription)
            SetCursorDefault()
            Exit Sub
        End If

        lvwPayment.FillRows(res.Table)
        res = Nothing
        SetCursorDefault()

        ' With no rows, lblTotal keeps whatever text it already had.
        If lvwPayment.Items.Count > 0 Then
            lblTotal.Text = String.Format("{0:0.00}", lvwPayment.TotalRow("SumA"))
        End If
        lvwPayment.ForceColumnResize()

    End Sub

End Class
