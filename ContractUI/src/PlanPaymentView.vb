''' <summary>
''' Dialog that adds or edits one row of the ContractPaymentPlans table in BCObjectUIO.Ds; a Row of
''' Nothing means a new payment. The caller sets BCObjectUIO, dtCurrency and, for an edit, Row
''' before showing it. Loading fills the controls and works out how much of the contract total, sum
''' plus VAT, is still unplanned. Amount edits are capped against that remainder, and changes re-run
''' validation, which enables Save only for a positive amount. Save writes the controls into the row
''' and sets boolOK before closing.
''' </summary>
Public Class PlanPaymentView
    Inherits BCBaseViews.BCDialog

    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    Public Row As DataRow
    Public dtCurrency As DataTable

    ''' <summary>
    ''' Sum of the row being edited, zero for a new row; it is added back to the cap because the
    ''' table total already counts it.
    ''' </summary>
    Private decOriginalSum As Decimal
    Private decMaxSum As Decimal

    Private Sub frmPlanPayment_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps ValidateInput from toggling Save while the controls are being filled.
        boolChanging = True

        Dim boolNew As Boolean = (Row Is Nothing)

        decMaxSum = PrePayedMaxSum()

        txtSum.InputFormat = "{0:#0.00}"

        'sudetis esamu ivestu avansu neleis viršyti plano vertės

        If Not boolNew Then
            Me.dtpDate.DateTimePicker.Value = CType(Me.Row("PaymentDate"), Date)
            decOriginalSum = Catalogue.ValueToDecimal(Me.Row("PaymentSum"))
            Me.txtSum.TextBox.Text = String.Format("{0:#0.00}", decOriginalSum)
            Me.txtDescription.Text = Me.Row("PaymentDescription").ToString
            RefreshCurrencyList(CType(Me.Row("CurrencyID"), Integer))

        Else
            ' A new payment defaults to the whole unplanned amount.
            Me.txtSum.TextBox.Text = String.Format("{0:#0.00}", decMaxSum)
            RefreshCurrencyList(CType(Me.BCObjectUIO.Fields("CurrencyID"), Integer))
        End If

        boolChanging = False

    End Sub

    Private Sub RefreshCurrencyList(ByVal CurrencyID As Integer)
        With cmbCurrency
            .DataSource = Me.dtCurrency
            .DisplayMember = "Code"
            .ValueMember = "ID"
        End With

        ' Nusistatome pasirežimą valiutų sąraše
        For Each obj As Object In cmbCurrency.Items
            ' Selects the bound item whose ID matches the given currency.
            If obj.Item("ID") = CurrencyID Then
                Me.cmbCurrency.SelectedItem = obj
            End If
        Next obj

    End Sub

    ''' <summary>
    ''' With ContractSum 1000, VATSum 210 and 800 already planned, this returns 410; a negative
    ''' result becomes 0.
    ''' </summary>
    Private Function PrePayedMaxSum() As Double
        Dim decSum As Decimal

        With Me.BCObjectUIO.Fields
            decSum = Catalogue.ValueToDecimal(.Item("ContractSum")) + Catalogue.ValueToDecimal(.Item("VATSum"))

        End With

        decSum = decSum - Catalogue.ValueToDecimal(BCObjectUIO.Ds.Tables("ContractPaymentPlans").Compute("SUM(PaymentSum)", ""))

        If decSum < 0 Then decSum = 0

        Return CDbl(decSum)

    End Function

    Private Sub txtSum_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSum.ValueChanged
        ' Editing a 300 payment with 410 unplanned allows up to 710; larger input is overwritten
        ' with that cap.
        If Catalogue.ValueToDecimal(Me.txtSum.TextBox.Text) > (decMaxSum + decOriginalSum) Then
            Me.txtSum.TextBox.Text = String.Format("{0:#0.00}", decMaxSum + decOriginalSum)
        End If

        Me.ValidateInput()
    End Sub

    Private Sub ValidateInput()

        If boolChanging Then Exit Sub
        btnSave.Enabled = Catalogue.ValueToDecimal(Me.txtSum.TextBox.Text) > 0

    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim boolNew As Boolean = (Row Is Nothing)
        ' Rows.Add() appends an empty row before it is filled, and only a new row gets a fresh
        ' GUID.
        If boolNew Then Row = BCObjectUIO.Ds.Tables("ContractPaymentPlans").Rows.Add()
        With Row
            .Item("PaymentDate") = Me.dtpDate.DateTimePicker.Value
            .Item("Paymentsum") = Me.txtSum.TextBox.Text
            .Item("PaymentDescription") = Me.txtDescription.Text
            .Item("ContractGUID") = BCObjectUIO.Fields("GUID")
            .Item("CurrencyID") = Me.cmbCurrency.SelectedItem.item("ID")
            If boolNew Then .Item("GUID") = Guid.NewGuid()

        End With

        Me.boolOK = True
        Me.Close()

    End Sub

    Private Sub dtpDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        Me.ValidateInput()

    End Sub

    Private Sub txtDescription_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription.TextChanged
        Me.ValidateInput()

    End Sub
End Class
