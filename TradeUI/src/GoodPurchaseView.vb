' A dialog that edits a single purchase-document line: the chosen good, measure, amount, price,
' discount, VAT, markup, sale price, location, expiry date, certificate and producer. The caller
' sets BCObjectUIO, and optionally Row, Rows and strLocationOIDR, before showing it. On Load, the
' form either works on a detached copy of the given row or asks the document for a new item. Each
' edit handler writes its value into that copy and asks the document to recalculate. It then
' refreshes the sums, the sale price and the Save button. Save copies the result back into the
' original row or adds the new row to Rows; closing without Save leaves the original untouched.
Imports BCSystem2007
Imports DalriVan
Imports BCViews
Imports BookkeepUI
Imports System.ComponentModel

Public Class GoodPurchaseView
    Inherits BCBaseViews.BCDialog


    ''' <summary>
    ''' OIDR of the storage location used as the default when the form loads. It is replaced
    ''' whenever the user picks another location.
    ''' </summary>
    Public strLocationOIDR As String

    ''' <summary>
    ''' The row passed in through Row; it is written only by btnSave_Click, column by column.
    ''' </summary>
    Private mvarOldRow As DataRow
    ''' <summary>
    ''' Reentrancy guard: while True, every change handler exits at once, so controls filled from
    ''' code do not write back into the row or trigger another recalculation.
    ''' </summary>
    Protected boolChanging As Boolean
    ''' <summary>
    ''' True when Load had to create the line itself, which makes Save add the row instead of
    ''' merging it.
    ''' </summary>
    Protected boolNew As Boolean
    Private tblMeasures As DataTable
    Private tblPrices As DataTable
    ''' <summary>
    ''' Multiplier from the selected measure to the good's base measure; Amount = AmountMeasure *
    ''' MeasureScale.
    ''' </summary>
    Private MeasureScale As Decimal = 1
    Private rowMeasures As DataRowCollection
    Private rowPrice As DataRowCollection
    Private mvarBCObjectUIO As DocumentsUIO
    Private boolRoundSum As Boolean
    Private mvarRow As DataRow
    Private mvarRows As DataRowCollection
    Private AmountTemplate As String


    Public Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Get
            Return mvarBCObjectUIO
        End Get
        Set(ByVal value As BCSystem2007.BCObjectUIO)
            mvarBCObjectUIO = value
            ' RoundSum is read from the document group; a null value counts as off. When on, the
            ' discount cannot be edited, whether by typing or with the button.
            boolRoundSum = Not mvarBCObjectUIO.DocumentGroup.Fields.IsNull("RoundSum") AndAlso CBool(mvarBCObjectUIO.DocumentGroup.Fields("RoundSum"))
            ' The assignment above narrows to DocumentsUIO, so the value must really be one. It
            ' must also be set before Load, which uses it throughout.
            txtDiscount.ReadOnly = boolRoundSum
            btnDiscount.Enabled = Not boolRoundSum
        End Set
    End Property

    Public Property Row() As DataRow
        Get
            Return mvarRow
        End Get
        Set(ByVal value As DataRow)
            If value Is Nothing Then Exit Property
            ' Edits go to a detached copy made with NewRow of the same table, so cancelling the
            ' dialog leaves the original row unchanged. A null value is ignored, and Load then
            ' treats the line as new.
            mvarOldRow = value
            mvarRow = value.Table.NewRow
            mvarRow.ItemArray = value.ItemArray
        End Set
    End Property

    Public Property Rows() As DataRowCollection
        Get
            Return mvarRows
        End Get
        Set(ByVal value As DataRowCollection)
            ' Needed only for new lines: btnSave_Click adds the edited row to this collection.
            mvarRows = value
        End Set
    End Property


    Private Sub frmEditGood_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If Me.DesignMode Then Exit Sub
        ' Held True for the whole fill so that the TextChanged handlers fired by the assignments
        ' below do nothing.
        boolChanging = True
        If mvarRow Is Nothing Then
            boolNew = True
            mvarRow = mvarBCObjectUIO.AddDocumentItem(True)
            ' Computes the derived sums for the fresh row so that RefreshSums below has values to
            ' show.
            mvarBCObjectUIO.CalculateAdditionalValueForRow(mvarRow)
        End If
        With mvarRow
            mvarRow.BeginEdit()
            ' The good object is loaded by a fixed prefix plus GoodID. mnuGoodItem_Click relies on
            ' the same layout: it takes GoodID as everything after the first eight characters of
            ' an OIDR.
            txtSGood.BCObjectUIO = mvarBCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000200" & .Item("GoodID"), False)
            txtSGood.Fields = mvarRow
            txtSGood.ColumnName = "GoodID"

            ' Default format of six optional decimals; CreateAmountTemplate replaces it when a
            ' good is already set.
            AmountTemplate = "{0:#0.######}"
            CreateAmountTemplate()
            txtAmount.InputFormat = AmountTemplate
            txtRest.InputFormat = AmountTemplate

            txtCode.Text = .Item("GoodCode").ToString
            txtComment.Text = .Item("Comment").ToString
            txtMeasure.Text = .Item("MeasureCode")

            txtAmount.NumericValue = .Item("AmountMeasure")
            txtPrice.NumericValue = .Item("Price")

            txtAdditional.Text = String.Empty
            txtGoodPrice.NumericValue = Catalogue.StringToDecimal(txtSGood.BCObjectUIO.Fields("Price").ToString)
            txtSalePrice.NumericValue = Catalogue.StringToDecimal(.Item("PriceSale").ToString)

            chkSalePriceWithVat.Checked = (Not .IsNull("PriceSaleWithVAT") AndAlso .Item("PriceSaleWithVAT"))

            txtSLocation.BCObjectUIO = mvarBCObjectUIO.BCMainUI.GetObjectUIOtemp(strLocationOIDR, False)


            ' An existing line without a LocationID hides all location and rest controls. A new
            ' line always takes the default location.
            If Not boolNew Then
                If .IsNull("LocationID") Then
                    txtSLocation.Visible = False
                    lblRest.Visible = False
                    txtRest.Visible = False
                End If
                ' For saved lines of a good that keeps rest, the line is bound to the current
                ' location, and the remaining quantity from this purchase is shown.
                If txtSGood.BCObjectUIO.Fields("WithRest") AndAlso Not Row.IsNull("ID") Then
                    mvarRow("LocationID") = txtSLocation.BCObjectUIO.Fields("ID")
                    txtRest.NumericValue = GetGoodRestByPurchase()
                End If
            Else
                mvarRow("LocationID") = txtSLocation.BCObjectUIO.Fields("ID")
            End If
            If .IsNull("ValidTo") Then
                bcDateTO.DateTimePicker.Checked = False
            Else
                bcDateTO.DateTimePicker.Checked = True
                bcDateTO.DateTimePicker.Value = .Item("ValidTo")
            End If
            txtSertificate.TextBox.Text = .Item("Certificate").ToString

            'Producer

            txtSProducer.BCObjectUIO = Me.mvarBCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000100" & .Item("ProducerId").ToString, False)

            txtDiscount.NumericValue = .Item("DiscountFactor")
            ' The VAT box is ticked when a rate exists or the flag is stored. Otherwise the rate
            ' stays read-only until the box is ticked.
            If .Item("VatFactor") > 0 OrElse CBool(.Item("VatFlag")) Then
                chkVatFlag.Checked = True
            Else
                txtVATFactor.ReadOnly = True
            End If
            txtVATFactor.NumericValue = .Item("VatFactor")
            ' A nonzero rate locks the flag on; it can only be cleared after the rate is set to
            ' zero (see txtVATFactor_TextChanged).
            chkVatFlag.Enabled = (.Item("VatFactor") = 0)
            CheckGoodForSale()
            RefreshSums()
        End With
        ' Runs after the With block because it needs txtPrice and the VAT fields already filled.
        FillPriceSale()
        SetUpExpaner()
        ' The handler is attached only after the first layout, so the initial SetUpExpaner call is
        ' not repeated by the event.
        AddHandler WpfExpander.ExpandingChanged, AddressOf Expander_Expanded
        boolChanging = False
    End Sub

    Private Sub CheckGoodForSale()
        ' A saved line of a rest-tracked good (AmountFlag 1) that has sales is locked: good, code,
        ' measure, amount, price, location, discount, VAT and producer. The comment and the dates
        ' stay editable. IsGoodSaled also returns True when its query fails, so an error locks the
        ' form too.
        If Not Row.IsNull("ID") AndAlso Row("AmountFlag") = 1 AndAlso IsGoodSaled() Then
            txtSGood.Button.Enabled = False
            txtCode.TabStop = False
            txtCode.ReadOnly = True
            btnCode.Enabled = False
            btnMeasure.Enabled = False
            txtAmount.ReadOnly = True
            txtComment.TabIndex = 0
            txtPrice.ReadOnly = True
            txtSLocation.Button.Enabled = False
            btnDiscount.Enabled = False
            txtDiscount.ReadOnly = True
            txtVATFactor.ReadOnly = True
            txtSProducer.Enabled = False
        End If
    End Sub

    Private Sub Expander_Expanded()
        SetUpExpaner()
    End Sub

    Private Sub SetUpExpaner()
        If WpfExpander.IsExpanded Then
            ' The expanded layout needs the taller form to show the extended data tab; the heights
            ' are 473 and 319 pixels.
            Me.Height = 473
        Else
            Me.Height = 319
        End If
        tbcExtendentData.Visible = WpfExpander.IsExpanded
    End Sub

    Private Sub txtSGood_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As ViewEventNodeArgs) Handles txtSGood.BCTreeViewNodeClick
        ' Group nodes (GroupFlag = 1) cannot be chosen; only actual goods can.
        e.Cancel = e.Row("GroupFlag") = 1
    End Sub

    Private Sub txtSGood_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSGood.AfterSelect
        ' Also skipped while Load fills txtSGood, so an existing line keeps its stored values.
        If Me.boolChanging Then Exit Sub
        Me.CreateAmountTemplate()
        boolChanging = True
        txtAmount.InputFormat = AmountTemplate
        txtRest.InputFormat = AmountTemplate
        With Me.txtSGood.BCObjectUIO
            mvarRow.Item("GoodName") = .Preview
            mvarRow.Item("GoodCode") = .Fields.Item("Code").ToString
            mvarRow.Item("MeasureID") = .Fields.Item("MeasureId").ToString
            ' The measure falls back to the good's base unit, so the scale resets to 1.
            MeasureScale = 1
            mvarRow.Item("MeasureCode") = .Fields.Item("MeasureCode").ToString
            mvarRow.Item("AmountFlag") = .Fields.Item("WithRest")
            mvarRow.Item("GoodWithItems") = .Fields.Item("WithItems")

            txtMeasure.Text = .Fields.Item("MeasureCode").ToString
            txtGoodPrice.Text = .Fields.Item("Price").ToString
            ' The good's extra measures are cached for btnMeasure_MouseClick. On error the cache
            ' is cleared, and the menu then offers only the base measure.
            With .Properties("GetMeasures", Me.txtSGood.BCObjectUIO.OIDR)
                If .ErrCode = 0 Then
                    rowMeasures = .Rows
                Else
                    rowMeasures = Nothing
                End If
            End With

            ' The price defaults to the last purchase price for this good, measure and currency,
            ' or 0 if there is none.
            FillLastPurchasePrice(.OIDR)
            mvarRow("Price") = Catalogue.StringToDecimal(txtPrice.Text)

            ' A VAT rate on the good overrides the line's VAT. A rate of zero still ticks the flag
            ' but leaves the checkbox enabled.
            If Not .Fields.IsNull("VAT") Then
                chkVatFlag.Enabled = .Fields.Item("VAT") = 0
                chkVatFlag.Checked = True
                txtVATFactor.Text = .Fields.Item("VAT")
                txtVATFactor.ReadOnly = False
                mvarRow.Item("VatFlag") = True
                mvarRow.Item("VatFactor") = .Fields.Item("VAT")
            End If
        End With

        mvarBCObjectUIO.CalculateAdditionalValueForRow(mvarRow)
        RefreshSums()

        ' Only goods that keep rest carry a location. For other goods LocationID is cleared to
        ' DBNull and the location controls are hidden.
        Dim isWithRest As Boolean = txtSGood.BCObjectUIO.Fields("WithRest")
        txtSLocation.Visible = isWithRest
        txtRest.Visible = isWithRest
        lblRest.Visible = isWithRest
        If isWithRest Then
            mvarRow("LocationID") = txtSLocation.BCObjectUIO.Fields("ID")
        Else
            mvarRow("LocationID") = System.DBNull.Value
        End If
        ReCalculatePriceSale(False)
        boolChanging = False
        ' Called after the guard is cleared because ValidateInput exits while boolChanging is
        ' True.
        ValidateInput()
    End Sub


    Private Sub FillLastPurchasePrice(ByVal OIDR As String)
        ' The argument string has the form 'goodOIDR','O0001606<MeasureID>',CurrencyID, so the
        ' lookup depends on the measure already stored in the row.
        With BCObjectUIO.Properties("GetLastPurchasePrice", String.Format("'{0}','{1}',{2}", OIDR, "O0001606" & mvarRow.Item("MeasureID").ToString, BCObjectUIO.Fields.Item("CurrencyID")))
            If .ErrCode = 0 AndAlso .Rows.Count > 0 Then
                txtPrice.NumericValue = Catalogue.StringToDecimal(.Row.Item("Price").ToString)
                ' The markup percentage from the last purchase is copied only for new lines;
                ' edited lines keep what the user entered.
                If boolNew Then txtAdditional.Text = .Row.Item("AdditionalPricePercent").ToString
            Else
                txtPrice.NumericValue = 0
            End If
        End With
    End Sub


    ''' <summary>
    ''' Enables Save once goods are chosen and price and amount, rounded to 7 places, are positive,
    ''' and disables it otherwise.
    ''' </summary>
    Private Sub ValidateInput()
        If Me.boolChanging Then Exit Sub
        ' With no good chosen, Save keeps its current state instead of being disabled.
        If mvarRow.IsNull("GoodID") Then Exit Sub
        If (BCFunctions.Round(CDec(txtPrice.Text), 7) > 0 AndAlso BCFunctions.Round(CDec(txtAmount.Text), 7) > 0) Then btnSave.Enabled = True Else btnSave.Enabled = False
    End Sub

    Private Sub txtAmount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmount.TextChanged
        If Me.boolChanging Then Exit Sub
        If txtSGood.textBox.TextLength = 0 Then Exit Sub
        boolChanging = True
        With mvarRow
            .Item("AmountMeasure") = txtAmount.Text
            ' Example: AmountMeasure 3 in a measure with scale 12 gives Amount 36.
            .Item("Amount") = .Item("AmountMeasure") * MeasureScale
        End With
        mvarBCObjectUIO.CalculateAdditionalValueForRow(mvarRow)
        RefreshSums()
        ReCalculatePriceSale(False)
        boolChanging = False
        ValidateInput()
    End Sub

    Private Function GetGoodRestByPurchase() As String
        With BCObjectUIO.Properties("GetGoodRestByPurchase", Row.Item("ID").ToString)
            ' Rest comes from the server row. On error an empty string is returned and shown as
            ' the rest.
            If .ErrCode = 0 Then Return .Row.Item("Rest")
        End With
        Return String.Empty
    End Function

    Private Sub CreateAmountTemplate()
        ' It needs the good's AmountPrecision, so it does nothing until a good is chosen.
        If mvarRow.IsNull("GoodID") Then Exit Sub
        Dim Precision As Integer = txtSGood.BCObjectUIO.Fields("AmountPrecision")
        If Precision = 0 Then
            AmountTemplate = "{0:#0}"
        Else
            If Precision > 6 Then Precision = 6
            ' The precision is capped at 6 decimals. Example: precision 3 gives "{0:#0.000}"; 9
            ' becomes 6, giving "{0:#0.000000}"; 0 gives "{0:#0}" for whole units.
            AmountTemplate = "{0:#0." & "000000".Substring(0, Precision) & "}"
        End If
    End Sub

    ''' <summary>
    ''' It only displays values computed by CalculateAdditionalValueForRow, so that call must come
    ''' first. The with-VAT total is SumA + Vat.
    ''' </summary>
    Private Sub RefreshSums()
        With mvarRow
            txtSumWithOutDiscount.NumericValue = .Item("SumWitoutDiscount")
            txtSum.NumericValue = .Item("SumA")
            txtSumVAT.NumericValue = .Item("Vat")
            txtSumWithVAT.NumericValue = .Item("SumA") + .Item("Vat")
        End With
    End Sub

    Private Sub ReCalculatePriceSale(Optional ByVal boolForce As Boolean = False)
        Dim decAdditional As Decimal = txtAdditional.NumericValue
        ' With no positive markup or no positive converted price, the sale price is left as it is.
        If decAdditional <= 0 Then Exit Sub
        ' The purchase price is converted with the document's CurrencyRate before the markup is
        ' applied.
        Dim decPriceSale As Decimal = Catalogue.PriceByCurrency(txtPrice.NumericValue, BCObjectUIO.Fields.Item("CurrencyRate"), True)
        If decPriceSale <= 0 Then Exit Sub
        boolChanging = True
        ' The markup amount is rounded to 2 decimals. Example: a converted price of 100 with a 15
        ' percent markup gives 100 + 15.00 = 115.
        txtSalePrice.NumericValue = decPriceSale + (decPriceSale * decAdditional * 0.01).Round(2)
        mvarRow.Item("PriceSale") = txtSalePrice.NumericValue
        ' The guard is cleared on exit even when the caller had set it, so callers that need it
        ' afterwards must set it again.
        boolChanging = False
    End Sub

    Private Sub FillPriceSale()
        ' New lines derive the sale price from the good's VAT setting and the current price.
        ' Existing lines show what is stored in the row.
        If boolNew Then
            If Not Me.txtSGood.BCObjectUIO Is Nothing Then
                chkSalePriceWithVat.Checked = (Not txtSGood.BCObjectUIO.Fields.IsNull("PriceWithVAT") AndAlso txtSGood.BCObjectUIO.Fields("PriceWithVAT"))
                txtSalePrice.NumericValue = GetPriceForSellInPurchase(txtPrice.NumericValue)
            End If
        Else
            chkSalePriceWithVat.Checked = Not mvarRow.IsNull("PriceSaleWithVAT") AndAlso mvarRow.Item("PriceSaleWithVAT")
            ' If PriceSale is null or not numeric, TryParse writes 0 into the sale price field.
            Decimal.TryParse(mvarRow.Item("PriceSale").ToString, txtSalePrice.NumericValue)
        End If
    End Sub

    Private Function GetPriceForSellInPurchase(ByVal Price As Decimal) As Decimal
        If Me.txtSGood.BCObjectUIO Is Nothing Then Return Price
        ' The visible checkbox decides whether VAT is added; if it is hidden, the good's
        ' PriceWithVAT field decides. Example: price 50 with VatFactor 20 gives 50 * 1.2 = 60.00.
        If chkSalePriceWithVat.Visible Then
            If chkSalePriceWithVat.Checked Then
                Return BCFunctions.Round(CDec(Price * (1 + mvarRow("VatFactor") * 0.01)), 2)
            Else
                Return Price
            End If
        Else
            If txtSGood.BCObjectUIO.Fields("PriceWithVAT") Then
                Return BCFunctions.Round(CDec(Price * (1 + mvarRow("VatFactor") * 0.01)), 2)
            Else
                Return Price
            End If
        End If
    End Function

    Private Function IsGoodSaled() As Boolean
        With BCObjectUIO.Properties("CheckSales", Row.Item("ID").ToString)
            ' A failed query counts as sold.
            Return (.ErrCode <> 0) OrElse (.Rows.Count > 0)
        End With
    End Function

    Private Sub txtPrice_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrice.TextChanged
        If Me.boolChanging Then Exit Sub
        If mvarRow Is Nothing Then Exit Sub
        boolChanging = True
        ' Price is stored rounded to 7 decimals, the same precision ValidateInput checks.
        mvarRow.Item("Price") = BCFunctions.Round(CDec(txtPrice.Text), 7)
        mvarBCObjectUIO.CalculateAdditionalValueForRow(mvarRow)
        RefreshSums()
        ReCalculatePriceSale(False)
        boolChanging = False
        ValidateInput()
    End Sub

    Private Sub txtAdditional_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdditional.TextChanged
        If Me.boolChanging Then Exit Sub
        If mvarRow Is Nothing Then Exit Sub
        boolChanging = True
        ' A markup change affects only the sale price; the line sums are only refreshed.
        ReCalculatePriceSale(False)
        RefreshSums()
        boolChanging = False
        ValidateInput()
    End Sub

    Private Sub txtSalePrice_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalePrice.TextChanged
        If Me.boolChanging Then Exit Sub
        If mvarRow Is Nothing Then Exit Sub
        ' The value is not recalculated here, so a typed sale price stays until the price, amount
        ' or markup changes again.
        mvarRow.Item("PriceSale") = CSng(txtSalePrice.NumericValue).Round(7)
        ValidateInput()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' boolOK is declared in the base dialog and marks that the user confirmed.
        boolOK = True
        btnSave.Enabled = False
        If boolNew Then
            mvarRows.Add(mvarRow)
        Else
            ' Only columns whose string forms differ are written back, so unchanged columns of the
            ' original row are not touched.
            For intColIndex As Integer = 0 To mvarOldRow.Table.Columns.Count - 1
                If mvarOldRow(intColIndex).ToString <> mvarRow(intColIndex).ToString Then
                    mvarOldRow(intColIndex) = mvarRow(intColIndex)
                End If
            Next
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub txtComment_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComment.TextChanged
        If Me.boolChanging Then Exit Sub
        If mvarRow Is Nothing Then Exit Sub
        mvarRow.Item("Comment") = txtComment.Text
        ValidateInput()
    End Sub

    Private Sub btnExportPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportPrice.Click
        ' Writes the current sale price and its VAT setting back onto the good's own record and
        ' saves it. An error is shown as a message; on success the displayed good price is
        ' refreshed.
        If Not IsNumeric(txtSalePrice.Text) Then Exit Sub
        If txtSGood.BCObjectUIO Is Nothing Then Exit Sub
        With txtSGood.BCObjectUIO
            .Fields("Price") = CDbl(txtSalePrice.Text)
            .Fields("PriceWithVat") = chkSalePriceWithVat.Checked
            With .Save(Nothing)
                If .ErrCode <> 0 Then
                    BCSystem2007.BCMainUI.MessageError(.ErrDescription)
                Else
                    txtGoodPrice.NumericValue = txtSGood.BCObjectUIO.Fields("Price")
                End If
            End With
        End With
    End Sub

    Private Sub mnuMeasureItem_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs)
        Dim measureRow As DataRow
        ' An empty Tag is the base-measure item built in btnMeasure_MouseClick; any other Tag is
        ' an OIDR from the cached extra measures.
        If CType(Sender, ToolStripMenuItem).Tag.ToString.Length = 0 Then
            With txtSGood.BCObjectUIO.Fields
                txtMeasure.Text = .Item("MeasureName")
                mvarRow("MeasureID") = .Item("MeasureID")
                MeasureScale = 1
            End With
        Else
            For Each measureRow In rowMeasures
                If measureRow("OIDR") = CType(Sender, ToolStripMenuItem).Tag.ToString Then
                    txtMeasure.Text = measureRow.Item("MeasureName").ToString
                    Me.mvarRow.Item("MeasureID") = measureRow("MeasureID")
                    MeasureScale = Catalogue.GetScale(measureRow)
                End If
            Next
        End If
        ' Amount is rebuilt with the new scale from the unchanged AmountMeasure.
        mvarRow("Amount") = mvarRow("AmountMeasure") * MeasureScale
    End Sub

    Private Sub txtSLocation_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSLocation.AfterSelect
        ' The chosen location becomes the default in strLocationOIDR and is copied into the row by
        ' ID and display name.
        strLocationOIDR = txtSLocation.SelectedOIDR
        mvarRow("LocationID") = txtSLocation.SelectedRow.Item("ID")
        mvarRow("LocationName") = txtSLocation.SelectedRow.Item("Preview")
    End Sub

    Private Sub chkSalePriceWithVat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSalePriceWithVat.Click
        If Me.boolChanging Then Exit Sub
        ' The sale price is recalculated only when a nonzero markup is entered.
        If Catalogue.StringToDecimal(txtAdditional.Text) <> 0 Then
            ReCalculatePriceSale(True)
        End If
        mvarRow.Item("PriceSaleWithVat") = chkSalePriceWithVat.CheckState
        ValidateInput()
    End Sub

    Private Sub chkVatFlag_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVatFlag.CheckedChanged
        If Me.boolChanging Then Exit Sub
        If mvarRow Is Nothing Then Exit Sub
        ' The rate can be edited only while the flag is ticked.
        Me.txtVATFactor.ReadOnly = Not chkVatFlag.Checked
        mvarRow("VATFlag") = chkVatFlag.Checked
        ValidateInput()
    End Sub

    Private Sub btnMeasure_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMeasure.MouseClick
        mnuMeasure.Items.Clear()
        ' An OIDR of eight characters or fewer has no ID after the prefix, which means no good is
        ' chosen, so no menu appears.
        If txtSGood.BCObjectUIO.OIDR.Length <= 8 Then Exit Sub
        Dim measureRow As DataRow
        Dim mnuItem As ToolStripMenuItem
        Dim mnuCurrent As ToolStripMenuItem

        With txtSGood.BCObjectUIO.Fields
            ' The good's base measure always comes first, with an empty Tag.
            mnuCurrent = New ToolStripMenuItem(.Item("MeasureName").ToString)
            mnuCurrent.Tag = String.Empty
            mnuItem = mnuCurrent
            AddHandler mnuItem.Click, AddressOf mnuMeasureItem_Click
            mnuMeasure.Items.Add(mnuItem)
        End With
        If Not rowMeasures Is Nothing Then
            For Each measureRow In rowMeasures
                mnuCurrent = New ToolStripMenuItem(measureRow.Item("MeasureName").ToString)
                mnuCurrent.Tag = measureRow.Item("OIDR")
                mnuItem = mnuCurrent
                AddHandler mnuItem.Click, AddressOf mnuMeasureItem_Click
                mnuMeasure.Items.Add(mnuItem)
            Next
        End If
        mnuMeasure.Show(btnMeasure, e.X, e.Y)
    End Sub

    Private Sub btnCode_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCode.MouseClick
        If Trim(txtCode.Text).Length = 0 Then Exit Sub
        Dim goodRows As DataRowCollection
        Dim goodRow As DataRow
        Dim mnuItem As ToolStripMenuItem
        Dim currentString As String
        Dim mnuCurrent As ToolStripMenuItem

        mnuCodeSearch.Items.Clear()
        ' A search on the trimmed code fills a popup of "Name [Code]" entries tagged with their
        ' OIDR. A failed search shows no menu.
        With BCObjectUIO.Properties("SearchGoods", Trim(txtCode.Text))
            If .ErrCode <> 0 Then Exit Sub
            goodRows = .Ds.Tables(0).Rows
        End With
        For Each goodRow In goodRows
            mnuCurrent = New ToolStripMenuItem(goodRow("Name").ToString & " [" & goodRow("Code").ToString & "]" & currentString)
            mnuCurrent.Tag = goodRow.Item("OIDR")
            mnuItem = mnuCurrent
            AddHandler mnuItem.Click, AddressOf mnuGoodItem_Click
            mnuCodeSearch.Items.Add(mnuItem)
        Next
        mnuCodeSearch.Show(btnCode, e.X, e.Y)
    End Sub

    Private Sub mnuGoodItem_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs)

        txtSGood.BCObjectUIO = mvarBCObjectUIO.BCMainUI.GetObjectUIOtemp(CType(Sender, ToolStripMenuItem).Tag.ToString, False)
        ' GoodID is everything after the eight-character prefix of the chosen OIDR.
        mvarRow.Item("GoodID") = txtSGood.BCObjectUIO.OIDR.Substring(8)
        txtCode.Text = String.Empty
        ' Runs the normal good-selection path to refresh measure, price, VAT and location for the
        ' new good.
        txtSGood_AfterSelect(Nothing, Nothing)
    End Sub

    Private Sub txtVATFactor_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVATFactor.TextChanged
        If Me.boolChanging Then Exit Sub
        If mvarRow Is Nothing Then Exit Sub
        boolChanging = True
        ' An empty rate is stored as 0, which enables the flag checkbox again. A nonzero rate
        ' forces VATFlag on and locks the checkbox.
        If txtVATFactor.TextLength = 0 Then
            mvarRow.Item("VATFactor") = 0
        Else
            mvarRow.Item("VATFactor") = txtVATFactor.Text
        End If
        If mvarRow.Item("VATFactor") = 0 Then
            chkVatFlag.Enabled = True
        Else
            mvarRow.Item("VATFlag") = True
            chkVatFlag.Checked = True
            chkVatFlag.Enabled = False
        End If
        boolChanging = False
        ' Recalculation runs after the guard is cleared; only ValidateInput checks it.
        mvarBCObjectUIO.CalculateAdditionalValueForRow(mvarRow)
        RefreshSums()
        ValidateInput()
    End Sub

    Private Sub txtDiscount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDiscount.TextChanged
        If Me.boolChanging Then Exit Sub
        If mvarRow Is Nothing Then Exit Sub
        If txtDiscount.TextLength = 0 Then
            mvarRow.Item("DiscountFactor") = 0
        Else
            ' Values above 100 are clamped under the guard. Example: typing 150 shows and stores
            ' 100.
            If CDbl(txtDiscount.Text) > 100 Then
                boolChanging = True
                txtDiscount.Text = 100
                boolChanging = False
            End If
            mvarRow.Item("DiscountFactor") = txtDiscount.Text
        End If
        mvarBCObjectUIO.CalculateAdditionalValueForRow(mvarRow)
        RefreshSums()
        ValidateInput()
    End Sub

    Private Sub bcDateTO_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bcDateTO.ValueChanged
        ' An unticked date picker stores DBNull, meaning no expiry date.
        If bcDateTO.DateTimePicker.Checked Then
            mvarRow("ValidTo") = bcDateTO.DateTimePicker.Value
        Else
            mvarRow("ValidTo") = System.DBNull.Value
        End If
        ValidateInput()
    End Sub

    Private Sub txtSertificate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSertificate.ValueChanged
        mvarRow("Certificate") = txtSertificate.TextBox.Text
        ValidateInput()
    End Sub


    Private Sub txtSProducer_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSProducer.AfterSelect
        ' Clearing the producer stores DBNull; otherwise the producer's ID is stored.
        If txtSProducer.SelectedObject Is Nothing Then
            mvarRow("ProducerID") = System.DBNull.Value
        Else
            mvarRow("ProducerID") = txtSProducer.SelectedRow.Item("ID")
        End If
        ValidateInput()
    End Sub

    Private Sub txtSProducer_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSProducer.BCTreeViewNodeClick
        ' Only producers can be chosen, not producer groups.
        e.Cancel = e.Row("GroupFlag") = 1
    End Sub

End Class
