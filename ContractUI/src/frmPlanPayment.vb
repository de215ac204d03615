''' <summary>
''' Dialog that edits an existing row of the ContractPaymentPlans table held in BCObjectUIO's
''' DataSet, or adds a new one when Row is Nothing. On load it fills the controls from Row, or for a
''' new entry defaults the sum to the contract amount not yet planned. The sum is capped at that
''' remainder plus the row's own original sum. boolChanging keeps validation off while load fills
''' the controls, and Save writes the values back into Row, sets boolOK and closes.
''' </summary>
Public Class frmPlanPayment
    Inherits BCBaseViews.BCDialog

    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    Public Row As DataRow
    Public dtCurrency As DataTable

    ''' <summary>
    ''' The edited row's sum at load, zero for a new row; it is added back to decMaxSum because that
    ''' row is already counted in the plan total.
    ''' </summary>
    Private decOriginalSum As Decimal
    Private decMaxSum As Decimal

    Private Sub frmPlanPayment_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        boolChanging = True
        Dim boolNew As Boolean

        If Row Is Nothing Then
            boolNew = True
        End If

        decMaxSum = PrePayedMaxSum()
        txtSum.InputFormat = "{0:#0.00}"

        If Not boolNew Then
            dtpDate.DateTimePicker.Value = CDate(Row.Item("PaymentDate"))
            decOriginalSum = ValueToDecimal(Row.Item("PaymentSum"))
            txtSum.TextBox.Text = String.Format("{0:#0.00}", decOriginalSum)
            txtDescription.Text = Row.Item("PaymentDescription").ToString()
            RefreshCurrencyList(CInt(Row.Item("CurrencyID")))
        Else
            txtSum.TextBox.Text = String.Format("{0:#0.00}", decMaxSum)
            RefreshCurrencyList(CInt(BCObjectUIO.Fields("CurrencyID")))
        End If
        boolChanging = False
    End Sub

    Private Sub RefreshCurrencyList(ByVal CurrencyID As Integer)
        With cmbCurrency
            .DataSource = dtCurrency
            .DisplayMember = "Code"
            .ValueMember = "ID"
        End With

        ' Selects the row whose ID matches; with no match, the selection is left as data binding
        ' set it.
        For Each item In cmbCurrency.Items
            If item.Item("ID") = CurrencyID Then cmbCurrency.SelectedItem = item
        Next

    End Sub

    Private Function PrePayedMaxSum() As Double

        Dim decMaxSumTemp As Decimal

        With BCObjectUIO.Fields
            decMaxSumTemp = ValueToDecimal(.Item("ContractSum")) + _
                            ValueToDecimal(.Item("VATSum"))
        End With

        ' The total covers every plan row, including the one being edited. Example: contract 1000
        ' plus VAT 200, with plans totalling 700, leaves 500.
        decMaxSumTemp -= ValueToDecimal(BCObjectUIO.Ds.Tables("ContractPaymentPlans").Compute("SUM(PaymentSum)", ""))
        If decMaxSumTemp < 0 Then decMaxSumTemp = 0

        Return decMaxSumTemp

    End Function

    Private Sub txtSum_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSum.ValueChanged
        ' Example: decMaxSum 500 and original 300 means any entry above 800 is replaced with 800.
        If ValueToDecimal(txtSum.TextBox.Text) > (decMaxSum + decOriginalSum) Then
            txtSum.TextBox.Text = String.Format("{0:#0.00}", decMaxSum + decOriginalSum)
        End If
        ValidateInput()
    End Sub

    Private Sub ValidateInput()
        If boolChanging Then Exit Sub
        ' Only a positive sum enables Save; date and description changes re-run this check but do
        ' not affect it.
        btnSave.Enabled = ValueToDecimal(txtSum.TextBox.Text) > 0

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        If Row Is Nothing Then
            Row = BCObjectUIO.Ds.Tables("ContractPaymentPlans").Rows.Add
        End If
        With Row
            .Item("PaymentDate") = dtpDate.DateTimePicker.Value
            .Item("Paymentsum") = txtSum.TextBox.Text
            .Item("PaymentDescription") = txtDescription.Text
            .Item("ContractGUID") = BCObjectUIO.Fields("GUID")
            .Item("CurrencyID") = cmbCurrency.SelectedValue
            ' Only rows without a GUID get a new one, so edited rows keep theirs.
            If IsDBNull(.Item("GUID")) Then .Item("GUID") = Guid.NewGuid
        End With

        boolOK = True
        Me.Close()

    End Sub

    Private Sub dtpDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        ValidateInput()
    End Sub

    Private Sub txtDescription_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescription.TextChanged
        ValidateInput()
    End Sub


End Class
