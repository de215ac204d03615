' Edits one line of a goods document in a dialog: the good, its unit of measure, amount, purchase
' price, VAT, discount, sale price and location, plus extra data such as expiry date, certificate
' and producer. Row hands the form a detached copy of an existing row, or Load asks the document
' for a new item. Each editor change writes into that copy, reruns CalculateAdditionalValueForRow
' and redisplays the totals through RefreshSums. The shared boolChanging flag stops programmatic
' writes to controls from re-entering the change handlers. BCObjectUIO, Row and Rows must be set
' before the form loads, because Save either appends the new row to Rows or copies the changed
' columns back to the original row.
Imports BCSystem2007
Imports BCViews
Imports System.Windows.Forms
Imports System.Data

Public Class GoodReturnSaleView

    ''' <summary>
    ''' Object reference of the storage location. The caller sets it before Load, which uses it to
    ''' open the location picker, and txtSLocation_AfterSelect replaces it with the user's choice.
    ''' </summary>
    Public strLocationOIDR As String

    ''' <summary>
    ''' Original row passed in through Row. It stays untouched until Save copies the edited values
    ''' into it.
    ''' </summary>
    Private mvarOldRow As DataRow


    ''' <summary>
    ''' Raised while code itself fills controls or the row, so every guarded change handler exits at
    ''' once instead of recalculating and writing back again.
    ''' </summary>
    Protected boolChanging As Boolean
    ''' <summary>
    ''' True when Load had to create the row itself. It decides between appending to Rows and
    ''' updating mvarOldRow on Save, and between good defaults and stored values for the sale price.
    ''' </summary>
    Protected boolNew As Boolean
    Private tblMeasures As DataTable
    Private tblPrices As DataTable
    ''' <summary>
    ''' Factor from the chosen unit to the good's base unit. It is 1 for the base unit and goes back
    ''' to 1 whenever a new good is picked.
    ''' </summary>
    Dim MeasureScale As Decimal = 1
    ''' <summary>
    ''' Alternative units of the current good, taken from GetMeasures for the unit menu. It is
    ''' Nothing until a good is picked in this dialog, or when the lookup fails.
    ''' </summary>
    Private rowMeasures As DataRowCollection
    Private rowPrice As DataRowCollection

    ''' <summary>
    ''' The owning document, held as DocumentsUIO so that AddDocumentItem and
    ''' CalculateAdditionalValueForRow can be called on it.
    ''' </summary>
    Private mvarBCObjectUIO As DocumentsUIO
    Private boolRoundSum As Boolean

    Public Overloads Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Get
            Return mvarBCObjectUIO
        End Get
        Set(ByVal ObjUIO As BCSystem2007.BCObjectUIO)
            mvarBCObjectUIO = ObjUIO
            ' A document group with RoundSum set to true locks manual discounts: the discount box
            ' becomes read-only and its button is disabled. A null flag counts as false.
            boolRoundSum = Not mvarBCObjectUIO.DocumentGroup.Fields.IsNull("RoundSum") AndAlso CBool(mvarBCObjectUIO.DocumentGroup.Fields("RoundSum"))
            txtDiscount.ReadOnly = boolRoundSum
            btnDiscount.Enabled = Not boolRoundSum
        End Set
    End Property


    Private mvarRow As System.Data.DataRow
    Private mvarRows As System.Data.DataRowCollection

    Public Property Row() As DataRow
        Get
            Return mvarRow
        End Get
        Set(ByVal value As DataRow)
            ' A null value is ignored, which leaves the form in new-row mode.
            If value Is Nothing Then Exit Property
            mvarOldRow = value
            ' Edits go to a fresh, unattached row of the same table that holds a copy of the
            ' values, so closing without Save leaves the original unchanged. Because the copy
            ' shares the original's columns, Save can copy values back index by index.
            mvarRow = value.Table.NewRow
            mvarRow.ItemArray = value.ItemArray
        End Set
    End Property

    Public Property Rows() As DataRowCollection
        Get
            Return mvarRows
        End Get
        Set(ByVal value As DataRowCollection)
            mvarRows = value
        End Set
    End Property

    ''' <summary>
    ''' Format string for the amount and rest boxes. CreateAmountTemplate derives it from the good's
    ''' AmountPrecision.
    ''' </summary>
    Private AmountTemplate As String

    Private Sub frmEditGood_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.DesignMode Then Exit Sub
        ' Controls are filled below with boolChanging raised, so their change handlers do not
        ' write back into the row while the form loads.
        boolChanging = True
        If mvarRow Is Nothing Then
            boolNew = True
            ' When no row was given, the document adds a new item and computes its derived values
            ' before they are shown.
            mvarRow = mvarBCObjectUIO.AddDocumentItem(True)
            mvarBCObjectUIO.CalculateAdditionalValueForRow(mvarRow)
        End If
        With mvarRow
            mvarRow.BeginEdit()
            ' The good picker is bound to the row's GoodID column and opened on the good whose
            ' reference is a fixed prefix followed by GoodID.
            txtSGood.BCObjectUIO = Me.mvarBCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000200" & .Item("GoodID"), False)
            txtSGood.Fields = mvarRow
            txtSGood.ColumnName = "GoodID"
            ' The default format keeps up to six decimals; CreateAmountTemplate narrows it once a
            ' good is known.
            AmountTemplate = "{0:#0.######}"
            CreateAmountTemplate()
            Me.txtAmount.InputFormat = Me.AmountTemplate
            txtRest.InputFormat = Me.AmountTemplate
            Me.txtCode.Text = .Item("GoodCode").ToString
            Me.txtComment.Text = .Item("Comment").ToString
            Me.txtMeasure.Text = .Item("MeasureCode")
            Me.txtAmount.NumericValue = CDec(.Item("AmountMeasure"))
            Me.txtPrice.NumericValue = CDec(.Item("Price"))
            Me.txtAdditional.Text = String.Empty
            Me.txtGoodPrice.NumericValue = Catalogue.StringToDecimal(txtSGood.BCObjectUIO.Fields("Price").ToString)
            Me.txtSalePrice.NumericValue = Catalogue.StringToDecimal(.Item("PriceSale").ToString)
            Me.chkSalePriceWithVat.Checked = Not .IsNull("PriceSaleWithVAT") AndAlso CBool(.Item("PriceSaleWithVAT"))
            txtSLocation.BCObjectUIO = mvarBCObjectUIO.BCMainUI.GetObjectUIOtemp(strLocationOIDR, False)
            ' For an existing line, a null LocationID hides the location and rest controls. Saved
            ' goods tracked with rest get the caller's location written into the row, and their
            ' remaining quantity by purchase is shown.
            If Not boolNew Then
                If .IsNull("LocationID") Then
                    txtSLocation.Visible = False
                    lblRest.Visible = False
                    txtRest.Visible = False
                End If
                If CBool(txtSGood.BCObjectUIO.Fields("WithRest")) AndAlso Not Row.IsNull("ID") Then
                    mvarRow.Item("LocationID") = txtSLocation.BCObjectUIO.Fields("ID")
                    txtRest.NumericValue = GetGoodRestByPurchase()
                End If
            Else
                ' New lines start at the caller's location.
                mvarRow.Item("LocationID") = txtSLocation.BCObjectUIO.Fields("ID")
            End If
            ' The picker's check box stands for whether an expiry date exists; an unchecked box
            ' matches a null ValidTo.
            If .IsNull("ValidTo") Then
                Me.bcDateTO.DateTimePicker.Checked = False
            Else
                Me.bcDateTO.DateTimePicker.Checked = True
                Me.bcDateTO.DateTimePicker.Value = CDate(.Item("ValidTo"))
            End If

            Me.txtSertificate.TextBox.Text = .Item("Certificate").ToString
            Me.txtSProducer.BCObjectUIO = mvarBCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000100" & .Item("ProducerId").ToString, False)
            Me.txtDiscount.NumericValue = CDec(.Item("DiscountFactor"))
            ' VAT counts as on when a rate is stored or the flag is set; otherwise the rate box
            ' stays locked until the flag is ticked. The flag box can only be changed while the
            ' rate is zero, because a nonzero rate implies VAT.
            If (.Item("VatFactor") > 0) OrElse CBool(.Item("VatFlag")) Then
                Me.chkVatFlag.Checked = True
            Else
                txtVATFactor.ReadOnly = True
            End If
            Me.txtVATFactor.NumericValue = CDec(.Item("VatFactor"))
            chkVatFlag.Enabled = .Item("VatFactor") = 0
            ' Runs after all fields are filled, so its locks override the enabled states chosen
            ' above.
            CheckGoodForSale()
            RefreshSums()
        End With
        FillPriceSale()
        SetUpExpaner()
        ' Later expands and collapses resize the form through the same SetUpExpaner call that set
        ' the initial layout.
        AddHandler WpfExpander.ExpandingChanged, AddressOf Expander_Expanded
        boolChanging = False
    End Sub

    ''' <summary>
    ''' Once a saved line with AmountFlag 1 has been sold from, this locks every field that affects
    ''' the good, quantity, unit, price, location, discount, VAT or producer. The comment box then
    ''' takes the first tab position.
    ''' </summary>
    Private Sub CheckGoodForSale()
        If Not Row.IsNull("ID") AndAlso Row.Item("AmountFlag") = 1 AndAlso IsGoodSaled() Then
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

    ''' <summary>
    ''' When expanded, the form is 473 pixels high and shows the extra-data tab; when collapsed, it
    ''' is 319 pixels high and the tab is hidden.
    ''' </summary>
    Private Sub SetUpExpaner()
        If WpfExpander.IsExpanded Then
            Me.Height = 473

        Else
            Me.Height = 319
        End If
        tbcExtendentData.Visible = WpfExpander.IsExpanded
    End Sub

    ''' <summary>
    ''' Group nodes (GroupFlag 1) cannot be chosen; only goods can.
    ''' </summary>
    Private Sub txtSGood_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSGood.BCTreeViewNodeClick
        e.Cancel = e.Row.Item("GroupFlag") = 1
    End Sub

    ''' <summary>
    ''' Copies the picked good's name, code, base unit, rest flag and item flag into the row. It
    ''' then reloads the alternative units and the last purchase price, adopts the good's VAT rate
    ''' when one is set, and recalculates the sums and sale price.
    ''' </summary>
    Private Sub txtSGood_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSGood.AfterSelect
        If boolChanging Then Exit Sub
        ' Built before boolChanging is raised, and reads the new good's AmountPrecision.
        CreateAmountTemplate()
        boolChanging = True
        txtAmount.InputFormat = AmountTemplate
        txtRest.InputFormat = AmountTemplate
        With txtSGood.BCObjectUIO
            mvarRow("GoodName") = .Preview
            mvarRow("GoodCode") = .Fields("Code").ToString
            mvarRow("MeasureID") = .Fields("MeasureId").ToString
            ' A new good starts in its base unit, so the scale returns to 1.
            MeasureScale = 1
            mvarRow("MeasureCode") = .Fields("MeasureCode").ToString
            mvarRow("AmountFlag") = .Fields("WithRest")
            mvarRow.Item("GoodWithItems") = .Fields.Item("WithItems")
            Me.txtMeasure.Text = .Fields("MeasureCode").ToString
            txtGoodPrice.Text = .Fields("Price").ToString
            Dim objResult As DalriVan.BOResult = .Properties("GetMeasures", .OIDR)
            If objResult.ErrCode = 0 Then
                Me.rowMeasures = objResult.Rows
            Else
                Me.rowMeasures = Nothing
            End If
            objResult = Nothing
            ' Setting txtPrice here runs no handler because boolChanging is up, so the next line
            ' copies the price into the row by hand.
            FillLastPurchasePrice(.OIDR)
            mvarRow("Price") = Catalogue.StringToDecimal(txtPrice.Text)
            ' A good with a VAT rate forces the flag on. A zero rate leaves the flag box editable.
            If Not .Fields.IsNull("VAT") Then
                chkVatFlag.Enabled = .Fields("VAT") = 0
                chkVatFlag.Checked = True
                txtVATFactor.Text = CStr(.Fields("VAT"))
                txtVATFactor.ReadOnly = False
                mvarRow.Item("VatFlag") = True
                mvarRow.Item("VatFactor") = .Fields("VAT")
            End If
        End With
        mvarBCObjectUIO.CalculateAdditionalValueForRow(mvarRow)
        RefreshSums()
        ' Only goods tracked with rest get a location; for other goods LocationID is cleared.
        Dim boolEnable As Boolean = CBool(txtSGood.BCObjectUIO.Fields("WithRest"))
        txtSLocation.Visible = boolEnable
        txtRest.Visible = boolEnable
        lblRest.Visible = boolEnable
        If boolEnable Then
            mvarRow.Item("LocationID") = txtSLocation.BCObjectUIO.Fields("ID")
        Else
            mvarRow.Item("LocationID") = DBNull.Value
        End If
        ReCalculatePriceSale()
        boolChanging = False
        ' Called after boolChanging is lowered, because ValidateInput does nothing while the flag
        ' is set.
        ValidateInput()
    End Sub

    ''' <summary>
    ''' The argument string is the good's OIDR in quotes, the unit reference in quotes (a fixed
    ''' prefix plus MeasureID), then the document's CurrencyID. An error or an empty result sets the
    ''' price to zero. Only new lines also take the stored markup percent.
    ''' </summary>
    Private Sub FillLastPurchasePrice(ByVal OIDR As String)
        ' заполняем цену последней покупки
        Dim objReturn As DalriVan.BOResult = Me.BCObjectUIO.Properties("GetLastPurchasePrice", String.Format("'{0}','{1}',{2}", OIDR, "O0001606" & mvarRow.Item("MeasureID").ToString, Me.BCObjectUIO.Fields("CurrencyID")))
        If objReturn.ErrCode = 0 AndAlso objReturn.Rows.Count > 0 Then
            txtPrice.NumericValue = Catalogue.StringToDecimal(objReturn.Row.Item("Price").ToString)
            If boolNew Then
                txtAdditional.Text = objReturn.Row.Item("AdditionalPricePercent").ToString
            End If
        Else
            txtPrice.NumericValue = 0
        End If
        objReturn = Nothing
    End Sub
    ''' <summary>
    ''' Enables Save once a good is chosen and both price and amount round above zero at 7 places,
    ''' and disables it otherwise.
    ''' </summary>
    Private Sub ValidateInput()
        If boolChanging Then Exit Sub
        If mvarRow.IsNull("GoodID") Then Exit Sub
        If Round(CDec(txtPrice.Text), 7) > 0 AndAlso Round(CDec(txtAmount.Text), 7) > 0 Then btnSave.Enabled = True Else btnSave.Enabled = False
    End Sub

    Private Sub txtAmount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmount.TextChanged
        If boolChanging Then Exit Sub
        ' No good has been chosen yet, so the amount is not stored.
        If txtSGood.textBox.TextLength = 0 Then Exit Sub
        boolChanging = True
        With mvarRow
            .Item("AmountMeasure") = txtAmount.Text
            ' Amount is the quantity in base units: the chosen unit's scale times AmountMeasure.
            .Item("Amount") = .Item("AmountMeasure") * Me.MeasureScale
        End With
        mvarBCObjectUIO.CalculateAdditionalValueForRow(mvarRow)
        RefreshSums()
        ReCalculatePriceSale()
        boolChanging = False
        ValidateInput()
    End Sub


    ''' <summary>
    ''' Remaining quantity from the purchase identified by this row's ID, returned as text for the
    ''' rest box. It is empty when the lookup reports an error.
    ''' </summary>
    Private Function GetGoodRestByPurchase() As String
        Dim objResult As DalriVan.BOResult = Me.BCObjectUIO.Properties("GetGoodRestByPurchase", Row.Item("ID").ToString)
        If objResult.ErrCode = 0 Then Return CStr(objResult.Row.Item("Rest"))
        Return String.Empty
    End Function

    Private Sub CreateAmountTemplate()
        If mvarRow.IsNull("GoodID") Then Exit Sub
        ' For example, precision 3 gives "{0:#0.000}", which shows 2.5 as 2.500. Precision 0 gives
        ' whole numbers, and anything above 6 is capped at the six zeros of the source string.
        Dim intAmountPrecision As Integer = CInt(txtSGood.BCObjectUIO.Fields("AmountPrecision"))
        If intAmountPrecision = 0 Then
            AmountTemplate = "{0:#0}"
        Else
            If intAmountPrecision > 6 Then intAmountPrecision = 6
            AmountTemplate = "{0:#0." + "000000".Substring(0, intAmountPrecision) + "}"
        End If
    End Sub

    ''' <summary>
    ''' Shows the sums that CalculateAdditionalValueForRow last wrote to the row. The total with VAT
    ''' is SumA plus Vat, for example 100 + 20 = 120.
    ''' </summary>
    Private Sub RefreshSums()
        With mvarRow
            txtSumWithOutDiscount.NumericValue = CDec(.Item("SumWitoutDiscount"))
            txtSum.NumericValue = CDec(.Item("SumA"))
            txtSumVAT.NumericValue = CDec(.Item("Vat"))
            txtSumWithVAT.NumericValue = CDec(.Item("SumA") + .Item("Vat"))
        End With
    End Sub

    ''' <summary>
    ''' The sale price is the purchase price converted with the document's CurrencyRate, plus the
    ''' markup percent of it rounded to 2 places. With a converted price of 80 and a markup of 25,
    ''' the result is 80 + Round(80*25*0.01, 2) = 100. Nothing changes when the markup or the
    ''' converted price is zero or less, so a typed sale price is kept.
    ''' </summary>
    Private Sub ReCalculatePriceSale(Optional ByVal boolForce As Boolean = False)

        Dim dblAdditional As Decimal = txtAdditional.NumericValue
        If dblAdditional <= 0 Then Exit Sub
        Dim decPrice As Decimal = Catalogue.PriceByCurrency(txtPrice.NumericValue, CDec(Me.BCObjectUIO.Fields("CurrencyRate")), True)
        If decPrice <= 0 Then Exit Sub
        ' Raised so that writing the sale price box does not pass through
        ' txtSalePrice_TextChanged; the row is updated directly on the next line instead.
        boolChanging = True
        txtSalePrice.NumericValue = decPrice + DalriVan.Extensions.Round(decPrice * dblAdditional * 0.01, 2)
        mvarRow.Item("PriceSale") = txtSalePrice.NumericValue
        boolChanging = False
    End Sub

    ''' <summary>
    ''' New lines take the good's price-with-VAT flag and a sale price derived from the purchase
    ''' price; existing lines reload the stored flag and sale price. Load calls this while
    ''' boolChanging is still raised.
    ''' </summary>
    Private Sub FillPriceSale()
        If boolNew Then
            If Me.txtSGood.BCObjectUIO IsNot Nothing Then
                Me.chkSalePriceWithVat.Checked = Not Me.txtSGood.BCObjectUIO.Fields.IsNull("PriceWithVAT") AndAlso CBool(Me.txtSGood.BCObjectUIO.Fields.Item("PriceWithVAT"))
                Me.txtSalePrice.NumericValue = GetPriceForSellInPurchase(Me.txtPrice.NumericValue)
            End If
        Else
            Me.chkSalePriceWithVat.Checked = Not mvarRow.IsNull("PriceSaleWithVAT") AndAlso CBool(mvarRow.Item("PriceSaleWithVAT"))
            Decimal.TryParse(mvarRow.Item("PriceSale").ToString, Me.txtSalePrice.NumericValue)
        End If
    End Sub

    ''' <summary>
    ''' Adds VAT at the row's VatFactor when the sale price includes VAT, rounded to 2 places: a
    ''' price of 100 at 20 gives 120.00. The check box decides this while it is visible; when it is
    ''' hidden, the good's PriceWithVAT field decides.
    ''' </summary>
    Private Function GetPriceForSellInPurchase(ByVal Price As Decimal) As Decimal
        If Me.txtSGood.BCObjectUIO Is Nothing Then Return Price
        If Me.chkSalePriceWithVat.Visible Then
            If Me.chkSalePriceWithVat.Checked Then
                Return Round((Price * (1 + (mvarRow.Item("VatFactor") * 0.01))), 2)
            Else
                Return Price
            End If
        Else
            If CBool(Me.txtSGood.BCObjectUIO.Fields("PriceWithVAT")) Then
                Return Round((Price * (1 + (mvarRow.Item("VatFactor") * 0.01))), 2)
            Else
                Return Price
            End If
        End If
    End Function

    ''' <summary>
    ''' The line counts as sold when CheckSales returns any row or reports an error, so a failed
    ''' check also locks editing.
    ''' </summary>
    Private Function IsGoodSaled() As Boolean
        Dim objResult As DalriVan.BOResult = Me.BCObjectUIO.Properties("CheckSales", Row.Item("ID").ToString)
        Return objResult.ErrCode <> 0 OrElse objResult.Rows.Count > 0
    End Function

    Private Sub txtPrice_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.TextChanged
        If boolChanging Then Exit Sub
        If mvarRow Is Nothing Then Exit Sub
        boolChanging = True
        ' The row price keeps 7 decimals, the same precision that ValidateInput tests.
        mvarRow.Item("Price") = Round(CDec(txtPrice.Text), 7)
        mvarBCObjectUIO.CalculateAdditionalValueForRow(mvarRow)
        RefreshSums()
        ReCalculatePriceSale()
        boolChanging = False
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Only the sale price depends on the markup; the row's sums are not recalculated, only
    ''' redisplayed.
    ''' </summary>
    Private Sub txtAdditional_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdditional.TextChanged
        If boolChanging Then Exit Sub
        If mvarRow Is Nothing Then Exit Sub
        boolChanging = True
        ReCalculatePriceSale()
        RefreshSums()
        boolChanging = False
        ValidateInput()
    End Sub
    Private Sub txtSalePrice_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalePrice.TextChanged
        If boolChanging Then Exit Sub
        If mvarRow Is Nothing Then Exit Sub
        ' A typed sale price goes straight into the row and is not recomputed from the markup.
        mvarRow.Item("PriceSale") = DalriVan.Extensions.Round(CSng(txtSalePrice.NumericValue), 7)
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Marks the dialog as accepted, then commits the edit. A new row is appended to Rows. For an
    ''' existing row, only the columns whose text form differs are written back to the original, so
    ''' unchanged columns are not reassigned.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        boolOK = True
        btnSave.Enabled = False
        If boolNew Then
            mvarRows.Add(mvarRow)
        Else
            For I As Int32 = 0 To (mvarOldRow.Table.Columns.Count - 1)
                If mvarOldRow.Item(I).ToString <> mvarRow.Item(I).ToString Then
                    mvarOldRow.Item(I) = mvarRow.Item(I)
                End If
            Next
        End If
        Me.Close()
    End Sub

    Private Sub txtComment_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtComment.TextChanged
        If boolChanging Then Exit Sub
        If mvarRow Is Nothing Then Exit Sub
        mvarRow.Item("Comment") = txtComment.Text
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Writes the sale price and its VAT flag back to the good itself and saves the good. On
    ''' success, the good price box shows the saved value; on failure, the error text is shown.
    ''' Nothing happens unless the sale price text is numeric.
    ''' </summary>
    Private Sub btnExportPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportPrice.Click
        If IsNumeric(txtSalePrice.Text) Then
            If Me.txtSGood.BCObjectUIO Is Nothing Then Exit Sub
            Dim objResult As DalriVan.BOResult
            With Me.txtSGood.BCObjectUIO
                .Fields("Price") = CDbl(txtSalePrice.Text)
                .Fields("PriceWithVat") = chkSalePriceWithVat.Checked
                objResult = .Save(Nothing)
            End With
            With objResult
                If .ErrCode <> 0 Then
                    BCMainUI.MessageError(.ErrDescription)
                Else
                    txtGoodPrice.NumericValue = CDec(txtSGood.BCObjectUIO.Fields("Price"))
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' An empty tag means the base unit with scale 1. Otherwise the tag is matched against the OIDR
    ''' of each alternative unit, and Catalogue.GetScale supplies the factor. Amount is then
    ''' recomputed: 3 units at a scale of 12 give an Amount of 36.
    ''' </summary>
    Private Sub mnuMeasureItem_Click(ByVal Sender As Object, ByVal e As System.EventArgs)
        If CType(Sender, ToolStripMenuItem).Tag.ToString.Length = 0 Then
            With txtSGood.BCObjectUIO.Fields
                Me.txtMeasure.Text = .Item("MeasureName")
                Me.mvarRow.Item("MeasureID") = .Item("MeasureID")
                Me.MeasureScale = 1
            End With
        Else
            Dim rowMeasure As DataRow
            For Each rowMeasure In rowMeasures
                If rowMeasure.Item("OIDR") = CType(Sender, ToolStripMenuItem).Tag.ToString Then
                    Me.txtMeasure.Text = rowMeasure.Item("MeasureName").ToString
                    Me.mvarRow.Item("MeasureID") = rowMeasure.Item("MeasureID")
                    Me.MeasureScale = Catalogue.GetScale(rowMeasure)
                End If
            Next
        End If
        Me.mvarRow.Item("Amount") = Me.mvarRow.Item("AmountMeasure") * Me.MeasureScale
    End Sub

    ''' <summary>
    ''' Remembers the pick so that strLocationOIDR follows the chosen location, and writes its ID
    ''' and display name to the row.
    ''' </summary>
    Private Sub txtSLocation_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSLocation.AfterSelect
        strLocationOIDR = txtSLocation.SelectedOIDR
        mvarRow.Item("LocationID") = txtSLocation.SelectedRow("ID")
        mvarRow.Item("LocationName") = txtSLocation.SelectedRow("Preview")
    End Sub


    ''' <summary>
    ''' Handled on Click, which the Checked assignments in Load and FillPriceSale do not raise. With
    ''' a nonzero markup the sale price is recomputed first. The check state is stored as its enum
    ''' value.
    ''' </summary>
    Private Sub chkSalePriceWithVat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSalePriceWithVat.Click
        If boolChanging Then Exit Sub
        If Catalogue.StringToDecimal(txtAdditional.Text) <> 0 Then ReCalculatePriceSale(True)
        mvarRow.Item("PriceSaleWithVat") = chkSalePriceWithVat.CheckState
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Unticking the flag locks the rate box. Because a nonzero rate disables this box, VAT can
    ''' only be switched here while the rate is zero.
    ''' </summary>
    Private Sub chkVatFlag_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVatFlag.CheckedChanged
        If boolChanging Then Exit Sub
        If mvarRow Is Nothing Then Exit Sub
        txtVATFactor.ReadOnly = Not chkVatFlag.Checked
        mvarRow.Item("VATFlag") = chkVatFlag.Checked
        ValidateInput()
    End Sub

    ''' <summary>
    ''' Rebuilds the unit menu on every click: the good's base unit comes first with an empty tag,
    ''' then each alternative unit tagged with its OIDR. A good reference of 8 characters or fewer
    ''' carries no ID after the prefix, so no menu opens.
    ''' </summary>
    Private Sub btnMeasure_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMeasure.MouseClick
        mnuMeasure.Items.Clear()
        If txtSGood.BCObjectUIO.OIDR.Length <= 8 Then Exit Sub
        With txtSGood.BCObjectUIO.Fields
            Dim mnuItem, mnuItemzero As ToolStripMenuItem
            mnuItemzero = New ToolStripMenuItem(.Item("MeasureName").ToString)
            mnuItemzero.Tag = String.Empty
            mnuItem = mnuItemzero
            AddHandler mnuItem.Click, AddressOf mnuMeasureItem_Click
            mnuMeasure.Items.Add(mnuItem)
        End With

        If Me.rowMeasures IsNot Nothing Then
            Dim rowMeasure As DataRow
            For Each rowMeasure In rowMeasures
                Dim mnuItem, mnuItemzero As ToolStripMenuItem
                mnuItemzero = New ToolStripMenuItem(rowMeasure.Item("MeasureName").ToString)
                mnuItemzero.Tag = rowMeasure.Item("OIDR")
                mnuItem = mnuItemzero
                AddHandler mnuItem.Click, AddressOf mnuMeasureItem_Click
                mnuMeasure.Items.Add(mnuItem)
            Next
        End If
        mnuMeasure.Show(btnMeasure, e.X, e.Y)
    End Sub

    ''' <summary>
    ''' Searches goods by the trimmed code text and lists each hit as its name and code, tagged with
    ''' its OIDR. An empty box or a failed search shows no menu.
    ''' </summary>
    Private Sub btnCode_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCode.MouseClick
        If Trim(txtCode.Text).Length = 0 Then Exit Sub
        mnuCodeSearch.Items.Clear()

        Dim objResult As DalriVan.BOResult = Me.BCObjectUIO.Properties("SearchGoods", Trim(txtCode.Text))
        If objResult.ErrCode <> 0 Then Exit Sub
        Dim rowsFound As DataRowCollection = objResult.Ds.Tables(0).Rows
        objResult = Nothing
        Dim rowFound As DataRow
        Dim strGroup As String
        For Each rowFound In rowsFound
            Dim mnuItem, mnuItemzero As ToolStripMenuItem
            mnuItemzero = New ToolStripMenuItem(rowFound.Item("Name").ToString & " [" & rowFound.Item("Code").ToString & "]" & strGroup)
            mnuItemzero.Tag = rowFound.Item("OIDR")
            mnuItem = mnuItemzero
            AddHandler mnuItem.Click, AddressOf mnuGoodItem_Click
            mnuCodeSearch.Items.Add(mnuItem)
        Next
        mnuCodeSearch.Show(btnCode, e.X, e.Y)
    End Sub

    ''' <summary>
    ''' Opens the picked good, stores the ID part after the 8-character prefix as GoodID, and clears
    ''' the search text. It then reuses the picker's AfterSelect logic to fill the row.
    ''' </summary>
    Private Sub mnuGoodItem_Click(ByVal Sender As Object, ByVal e As System.EventArgs)
        Me.txtSGood.BCObjectUIO = Me.mvarBCObjectUIO.BCMainUI.GetObjectUIOtemp(CType(Sender, ToolStripMenuItem).Tag.ToString, False)
        Me.mvarRow("GoodID") = Me.txtSGood.BCObjectUIO.OIDR.Substring(8)
        txtCode.Text = String.Empty
        txtSGood_AfterSelect(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' An empty box means rate 0. A nonzero rate forces VAT on and locks the flag box, while zero
    ''' frees it again. boolChanging is lowered before the recalculation so that the final
    ''' ValidateInput is not skipped.
    ''' </summary>
    Private Sub txtVATFactor_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVATFactor.TextChanged
        If boolChanging Then Exit Sub
        If mvarRow Is Nothing Then Exit Sub
        boolChanging = True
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
        Me.mvarBCObjectUIO.CalculateAdditionalValueForRow(Me.mvarRow)
        RefreshSums()
        ValidateInput()
    End Sub
    ''' <summary>
    ''' An empty box means no discount. Values over 100 are clamped, so 150 becomes 100 and the
    ''' factor never exceeds a full percentage.
    ''' </summary>
    Private Sub txtDiscount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscount.TextChanged
        If boolChanging Then Exit Sub
        If mvarRow Is Nothing Then Exit Sub
        If txtDiscount.TextLength = 0 Then
            mvarRow.Item("DiscountFactor") = 0
        Else
            If txtDiscount.Text > 100 Then
                boolChanging = True
                txtDiscount.Text = 100
                boolChanging = False
            End If
            mvarRow.Item("DiscountFactor") = txtDiscount.Text
        End If

        Me.mvarBCObjectUIO.CalculateAdditionalValueForRow(Me.mvarRow)
        RefreshSums()
        ValidateInput()
    End Sub
    Private Sub bcDateTO_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles bcDateTO.ValueChanged
        If bcDateTO.DateTimePicker.Checked Then
            mvarRow.Item("ValidTo") = bcDateTO.DateTimePicker.Value
        Else
            mvarRow.Item("ValidTo") = DBNull.Value
        End If
        ValidateInput()
    End Sub

    Private Sub txtSertificate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSertificate.ValueChanged
        mvarRow.Item("Certificate") = Me.txtSertificate.TextBox.Text
        ValidateInput()
    End Sub
    ''' <summary>
    ''' Clearing the producer picker stores a null ProducerID.
    ''' </summary>
    Private Sub txtSProducer_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSProducer.AfterSelect
        If Me.txtSProducer.SelectedObject Is Nothing Then
            mvarRow.Item("ProducerID") = DBNull.Value
        Else
            mvarRow.Item("ProducerID") = Me.txtSProducer.SelectedRow.Item("ID")
        End If
        ValidateInput()
    End Sub


    Private Sub txtSProducer_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSProducer.BCTreeViewNodeClick
        e.Cancel = e.Row.Item("GroupFlag") = 1
    End Sub
End Class
