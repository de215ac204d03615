''' <summary>
''' Dialog that adds or edits one row of TblPayments; the caller sets TblPayments, Row (Nothing to
''' add) and boolLastPayment first. Loading copies the row into the controls while boolChange mutes
''' the change handler, then bounds the date from other rows. For the last payment the amount is
''' hidden and never written. Save creates the row if needed, stores the date and amount, sets
''' boolOK and closes.
''' </summary>
Public Class frmBROperPaymentPlanItem

    Public TblPayments As DataTable
    Public Row As DataRow
    Public boolLastPayment As Boolean = False

    Private boolChange As Boolean

    Private Sub frmBROperPaymentPlanItem_Load(sender As System.Object, _
                                              e As System.EventArgs) _
                                                 Handles MyBase.Load

        If Not Row Is Nothing Then
            boolChange = True
            Me.bcdtpData.DateTimePicker.Value = Row("DateTO")

            If Not boolLastPayment Then
                Me.bctxtSuma.TextBox.Text = _
                    FormatNumber(Row("SumA"), 2, , , False)
            End If
        End If
        ' Cleared after loading so later edits re-evaluate whether Save is enabled.
        boolChange = False

        If boolLastPayment Then

            Me.bctxtSuma.Visible = False

            Dim Rows() As DataRow = _
                TblPayments.Select("not Suma is Null", _
                                   "DateTo Desc", _
                                   DataViewRowState.CurrentRows)
            If Rows.Length > 0 Then
                ' Sorted by DateTo descending, so this is the latest row with an amount; the last
                ' payment cannot precede it.
                Me.bcdtpData.DateTimePicker.MinDate = Rows(0)("DateTo")
            End If

            ' When editing, Save stays off until a change fires the handler, which re-enables it.
            Me.btnSave.Enabled = (Row Is Nothing)

        Else
            Dim R As DataRow
            Dim Rows() As DataRow = _
                    TblPayments.Select("Suma is Null")
            For Each R In Rows
                ' Each pass overwrites MaxDate, so the last row Select returns sets the bound.
                Me.bcdtpData.DateTimePicker.MaxDate = R("DateTo")
            Next

        End If

    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, _
                              ByVal e As System.EventArgs) Handles btnSave.Click

        If Row Is Nothing Then
            Row = TblPayments.Rows.Add()
        End If
        With Row
            .Item("DateTo") = Me.bcdtpData.DateTimePicker.Value.ToShortDateString()
            If Not boolLastPayment Then
                .Item("SumA") = Val(Me.bctxtSuma.TextBox.Text.Replace(",", "."))
            End If
        End With
        boolOK = True
        Me.Close()

    End Sub

    Private Sub bcdtpData_ValueChanged(ByVal sender As Object, _
                                       ByVal e As System.EventArgs) _
                                           Handles bctxtSuma.ValueChanged, _
                                                   bcdtpData.ValueChanged

        If boolChange Then Exit Sub
        Dim decSuma As Decimal = Val(Me.bctxtSuma.TextBox.Text.Replace(",", "."))

        ' Off only for a non-last payment with amount zero or less; "0,00" becomes "0.00", Val
        ' gives 0, so Save is disabled.
        Me.btnSave.Enabled = Not (Not boolLastPayment AndAlso decSuma <= 0)

    End Sub

End Class
