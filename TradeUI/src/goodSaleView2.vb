' Edits one goods line of a sale document: choosing a good and location, checking the amount
' against available stock, enforcing a minimum sale price and ordering the purchase batches the
' sale draws from. On load the form binds the row, then fills the stock rest and the purchases
' list when the good's AmountFlag is set. Good and location selections feed
' refreshRestAfterSelect, which resets the location, rest and purchases before validating again.
' The boolChanging flag suppresses validation and good re-selection while the form sets values
' itself. On save the price check runs first, then the on-screen purchase order is stored in the
' document keyed by the row GUID, and FillPurchases reads it back to restore that order.
Imports BCSystem2007
Imports BCViews
Imports BCBaseViews
Imports DalriVan

Public Class goodSaleView2

    ''' <summary>
    ''' Bold copy of the list font, used to mark the purchase already linked to this row.
    ''' </summary>
    Private BoldFont As Drawing.Font
    ''' <summary>
    ''' The bound UIO cast to the sale document, which holds the per-row purchase orders.
    ''' </summary>
    Private DocumentSale As DocumentSaleUIO

    ''' <summary>
    ''' Form height while the expander is open; used when no larger user height has been remembered.
    ''' </summary>
    Private Const conMaxExpanderDefaultHight As Integer = 526
    ''' <summary>
    ''' Form height while the expander is collapsed.
    ''' </summary>
    Private Const conMinExpanderDefaultHight As Integer = 315
    ''' <summary>
    ''' Last height used with the expander open, restored on the next expand.
    ''' </summary>
    Private currentMaxExpanderHight As Integer = conMaxExpanderDefaultHight


    Protected Overloads Overrides Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        If DesignMode Then Exit Sub
        InitFormLocally()
        ' The handler is attached only after initialisation, so the collapse done in
        ' PrepareExtendentInformation during load does not raise it.
        AddHandler WpfExpander.ExpandingChanged, AddressOf Expander_Expanded
    End Sub

    Private Sub InitFormLocally()
        DocumentSale = CType(BCObjectUIO, DocumentSaleUIO)
        BoldFont = New Drawing.Font(lvwPurchases.Font, Drawing.FontStyle.Bold)

        InitForm()

        btnSave.Enabled = False

        ' Blocks InputValidation and good re-selection while the controls are filled below.
        boolChanging = True

        If boolNew Then
            ' For a new row, a stock-tracked good with no location gets the default location.
            If Row.IsNull("LocationID") AndAlso Not (Row.IsNull("GoodID") OrElse Row.Item("AmountFlag") = 0) Then
                Row.Item("LocationID") = DefaulLocationID
            End If
        Else
            ' For an existing row the good, code, measure and location are locked, so focus starts
            ' at the amount.
            txtSGood.Button.Enabled = False
            txtCode.TabStop = False
            btnMeasure.Enabled = False
            txtSLocation.Button.Enabled = False
            txtCode.ReadOnly = True
            btnCode.Enabled = False
            txtAmount.TabIndex = 0
        End If

        txtSLocation.BindingObjectOID = "O0001605"

        BindControl(Row.Table, txtSLocation, "LocationID", AddressOf Me.InputValidation, "", "")

        plnLocation.Visible = False
        ' Stock rest is shown only for stock-tracked goods (AmountFlag not 0).
        If Not (Row.IsNull("GoodID") OrElse Row.Item("AmountFlag") = 0) Then
            plnLocation.Visible = True
            txtRest.NumericValue = GetGoodRest(txtSGood.SelectedOIDR, txtSLocation.SelectedOIDR, CDate(BCObjectUIO.Row.Item("Date")))
        End If
        PrepareExtendentInformation()

        boolChanging = False

        ' A new row that already has a good is validated once the flag is cleared, so the save
        ' button reflects the rest check.
        If boolNew AndAlso Not Row.IsNull("GoodID") Then
            InputValidation(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Copies the good's WithRest into AmountFlag, which drives the location panel and the
    ''' purchases tab.
    ''' </summary>
    Protected Overrides Sub PrepareRowFromSelectedGood(ByVal GoodUIO As BCSystem2007.BCObjectUIO)
        If GoodUIO Is Nothing Then Exit Sub

        MyBase.PrepareRowFromSelectedGood(GoodUIO)

        Row.Item("AmountFlag") = GoodUIO.Row.Item("WithRest")
        plnLocation.Visible = Row.Item("AmountFlag") = 1

        PrepareExtendentInformation()
    End Sub


    Private Sub txtSLocation_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSLocation.AfterSelect
        refreshRestAfterSelect()
    End Sub

    Protected Friend Overrides Sub txtSGood_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSGood.AfterSelect
        ' Ignored while the form is filling itself, so a selection made by the code does not reset
        ' the row.
        If boolChanging Then Exit Sub
        MyBase.txtSGood_AfterSelect(sender, e)
        refreshRestAfterSelect()
    End Sub

    Private Sub refreshRestAfterSelect()
        ' Exits when the good reference is shorter than 9 characters, the same limit GetGoodRest
        ' uses.
        If txtSGood.SelectedOIDR.Length < 9 Then Exit Sub
        ' A stock-tracked good needs a location, so a default is set if empty; otherwise any
        ' location is cleared. The control is re-bound after each change to show the new value.
        If CBool(txtSGood.SelectedObject.Row("WithRest")) Then
            If Row.IsNull("LocationID") Then
                Row.Item("LocationID") = DefaulLocationID
                BindControl(Row.Table, txtSLocation, "LocationID", AddressOf Me.InputValidation, "", "")
            End If
        Else
            If Not Row.IsNull("LocationID") Then
                Row.Item("LocationID") = DBNull.Value
                BindControl(Row.Table, txtSLocation, "LocationID", AddressOf Me.InputValidation, "", "")
            End If
        End If
        txtRest.NumericValue = GetGoodRest(txtSGood.SelectedOIDR, txtSLocation.SelectedOIDR, CDate(BCObjectUIO.Row.Item("Date")))
        ' The flag keeps validation from running part-way through the purchases refresh;
        ' validation runs once at the end.
        boolChanging = True
        PrepareExtendentInformation()
        boolChanging = False
        InputValidation(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Asks the business object for the stock rest of a good at a location on a date. It returns 0
    ''' when either reference has 8 or fewer characters or the call reports an error.
    ''' </summary>
    Private Function GetGoodRest(ByVal sGoodOIDR As String, ByVal sLocationOIDR As String, ByVal restDate As Date) As Decimal
        If sGoodOIDR.Length <= 8 OrElse sLocationOIDR.Length <= 8 Then Return 0

        Dim BOResult As BOResult = Me.BCObjectUIO.Properties("GetGoodRest", String.Format("'{0}','{1}','{2}'", sGoodOIDR, sLocationOIDR, restDate.ToUniversalSQLDateString("")))
        If BOResult.ErrCode = 0 Then
            Return CDec(BOResult.Row.Item("Rest"))
        Else
            BOResult = Nothing
            Return 0
        End If
    End Function

    Protected Friend Overrides Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' A rejected price stops the save before anything is written.
        If Not ValidateSalePrice() Then Exit Sub
        btnSave.Enabled = False
        ' The edit is committed before the purchase order is stored and the base save runs.
        Row.EndEdit()
        SavePurchasesOrder()
        MyBase.btnSave_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Returns True when the user may sell below the minimum or the good has no minimum (0 or
    ''' unparsable). It returns False without a message when no good is selected. Otherwise it
    ''' compares the sale price with the minimum, on the VAT basis chosen by chkWithVat.
    ''' </summary>
    Private Function ValidateSalePrice() As Boolean
        If BCSystem.BCSecurity.IsPermission("CTade_Goods_SaleLowerThanMinPrice", "") Then Return True
        If txtSGood.SelectedRow Is Nothing Then Return False

        Dim minSalePriceStd As Decimal = 0, minSalePriceCurrency As Decimal = 0, currencyRate As Decimal, salePrice As Decimal
        Decimal.TryParse(txtSGood.SelectedObject.Row.Item("MinPrice").ToString(), minSalePriceStd)
        If minSalePriceStd = 0 Then Return True
        Dim minSalePriceStdWithVAT As Double
        Dim result As Boolean = True

        currencyRate = CDec(BCObjectUIO.Fields.Item("CurrencyRate"))
        ' The minimum is converted from the standard currency using the document's rate.
        minSalePriceCurrency = Catalogue.PriceByCurrency(minSalePriceStd, currencyRate, False)

        If chkWithVat.Checked Then
            salePrice = Catalogue.FixPriceWithVAT(CType(txtPrice.Text, Decimal), CType(txtAmount.Text, Decimal), CType(txtVATFactor.Text, Decimal))
        Else
            salePrice = Catalogue.FixPriceWithoutVAT(txtPrice.NumericValue, txtAmount.NumericValue, CType(txtVATFactor.Text, Decimal), chkWithVat.Checked)
        End If

        Dim vatFactor As Decimal
        Decimal.TryParse(txtVATFactor.Text, vatFactor)

        ' Works out the minimum both with and without VAT. Example: a minimum of 100 without VAT
        ' at 21% gives 121 with VAT. If the good's price already includes VAT, 121 gives 100
        ' without VAT.
        If txtSGood.SelectedRow.IsNull("PriceWithVAT") OrElse Not txtSGood.SelectedRow.Item("PriceWithVAT") Then
            minSalePriceStdWithVAT = CDbl(minSalePriceCurrency) * (1 + CDbl(vatFactor) * 0.01)
        Else
            minSalePriceStdWithVAT = CDbl(minSalePriceCurrency)
            minSalePriceCurrency = CType(minSalePriceStdWithVAT / (1 + CDbl(vatFactor) * 0.01), Decimal)
        End If

        If chkWithVat.Checked Then
            If CDbl(salePrice) < minSalePriceStdWithVAT Then
                result = False
                salePrice = CType(minSalePriceStdWithVAT, Decimal)
            End If
        Else
            If salePrice < minSalePriceCurrency Then
                result = False
                salePrice = minSalePriceCurrency
            End If
        End If

        ' On failure the message says the sale price is below the set minimum, and the price box
        ' is overwritten with the minimum it was compared against.
        If Not result Then
            BCMainUI.MessageExclamation("Nurodyta pardavimo kaina mažėsnė už nustatyta minimalią pardavimo kainą!")
            txtPrice.NumericValue = salePrice
        End If

        Return result
    End Function

    ''' <summary>
    ''' Runs the base checks first and only narrows their result. Save stays enabled only when the
    ''' good is not stock-tracked or the amount does not exceed the rest. Example: rest 5 and amount
    ''' 6 disables save.
    ''' </summary>
    Protected Friend Overrides Sub InputValidation(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        If boolChanging Then Exit Sub
        MyBase.InputValidation(Nothing, Nothing)
        If Not btnSave.Enabled Then Exit Sub

        btnSave.Enabled = (Row.Item("AmountFlag") = 0 OrElse txtAmount.NumericValue <= txtRest.NumericValue)
    End Sub

    Private Sub SavePurchasesOrder()
        ' Collects PurchaseID from each list item's Tag in displayed order, giving e.g. "#3#1#".
        Dim PurchaseOrder() As String = lvwPurchases.Items.Cast(Of Object).Select(Function(p) CStr(p.Tag.Item("PurchaseID"))).ToArray()

        Dim PurchaseOrderString As String = "#" & String.Join("#", PurchaseOrder) & "#"

        ' Removing first lets Add replace any earlier order stored for this row's GUID.
        DocumentSale.PurchaseOrderForSales.Remove(Row.Item("GUID").ToString())
        DocumentSale.PurchaseOrderForSales.Add(Row.Item("GUID").ToString(), PurchaseOrderString)
    End Sub

    ''' <summary>
    ''' Stock-tracked goods show the purchases tab and list. Otherwise the expander is collapsed,
    ''' and the tab control and expander are hidden when the purchases page is the only tab.
    ''' </summary>
    Private Sub PrepareExtendentInformation()
        If Row.Item("AmountFlag") = 1 Then
            tbcExtendentData.Visible = True
            Expander.Visible = True
            FillPurchases()
        Else
            WpfExpander.IsExpanded = False
            If tbcExtendentData.TabPages.Count = 1 Then
                tbcExtendentData.Visible = False
                Expander.Visible = False
            End If
        End If
        SetUpExpaner()
    End Sub

    Private Sub FillPurchases()
        FillColumnsPurchases()

        BCDialog.SetCursorWait()

        Dim PurchaseID As Integer = 0
        ' PurchaseID falls back to 0 when the row has none.
        Integer.TryParse(Row.Item("PurchaseID").ToString(), PurchaseID)

        Dim BOResult As BOResult = BCObjectUIO.Properties("GetActivePurchases", String.Format("'{0}','{1}','{2}',{3}", _
                                                                                            txtSGood.SelectedOIDR, txtSLocation.SelectedOIDR, CDate(BCObjectUIO.Row.Item("Date")).ToUniversalSQLDateString(""), PurchaseID))

        ' On error the cursor is restored and the list is left unchanged.
        If BOResult.ErrCode <> 0 Then
            BCDialog.SetCursorDefault()
            BCMainUI.MessageError(BOResult.ErrDescription)
            Exit Sub
        End If

        Dim PurchaseOrderString As String = String.Empty, StringOrderReversed As String = String.Empty
        If Not DocumentSale.PurchaseOrderForSales.TryGetValue(Row.Item("GUID").ToString(), PurchaseOrderString) Then
            PurchaseOrderString = String.Empty
        Else
            StringOrderReversed = StrReverse(PurchaseOrderString)
        End If

        ' Restores the stored order. With "#3#1#" reversed to "#1#3#", the reversed "#3#" is found
        ' at 2 and "#1#" at 0. Purchases not in the string get -1. Sorting descending yields 3, 1
        ' and then the unlisted ones. Because the sort is stable, unlisted rows and the no-order
        ' case keep the server's order.
        Dim Result() As DataRow = BOResult.Rows.Cast(Of Object).Select(Function(r) DirectCast(r, DataRow)).Select(Function(r) r).OrderByDescending(Function(r) StringOrderReversed.IndexOf(StrReverse("#" & r("PurchaseID").ToString() & "#"))).ToArray()

        lvwPurchases.FillRows(Result)

        BOResult = Nothing
        BCDialog.SetCursorDefault()
    End Sub

#Region "Kontrolės eilučių žemyn aukštyn"
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        If lvwPurchases.SelectedItems.Count = 0 Then Exit Sub
        MoveSelectItem(lvwPurchases.SelectedItems(0), lvwPurchases.SelectedItems(0).Index + 1)
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        If lvwPurchases.SelectedItems.Count = 0 Then Exit Sub
        MoveSelectItem(lvwPurchases.SelectedItems(0), lvwPurchases.SelectedItems(0).Index - 1)
    End Sub

    ''' <summary>
    ''' Ignores moves past either end. For an existing row, the bold (already linked) purchase
    ''' cannot move and nothing can take its place at the top.
    ''' </summary>
    Private Sub MoveSelectItem(ByVal SItem As ListViewItem, ByVal newIndex As Integer)
        If newIndex < 0 OrElse newIndex = lvwPurchases.Items.Count Then Exit Sub

        If Not boolNew Then
            If SItem.Font.Bold Then Exit Sub
            If newIndex = 0 Then
                If lvwPurchases.Items(0).Font.Bold Then Exit Sub
            End If
        End If

        lvwPurchases.Items.Remove(SItem)
        lvwPurchases.Items.Insert(newIndex, SItem)
        ' Calls only the base validation, so the override's rest check is not re-applied after
        ' reordering.
        MyBase.InputValidation(Nothing, Nothing)
    End Sub
#End Region

#Region "Kontrolės eilučių išrinkimas rodyk"
    Private Sub lvwPurchases_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwPurchases.DoubleClick
        If lvwPurchases.SelectedItems.Count = 0 Then Exit Sub
        ' Double-click moves the selected purchase to the top, with the same limits as the arrow
        ' buttons.
        MoveSelectItem(lvwPurchases.SelectedItems(0), 0)
    End Sub

    Private Sub lvwPurchases_ListItemAdded(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwPurchases.ItemAdd
        ' Marks the list item for the purchase this row is already linked to.
        If Not Row.IsNull("PurchaseID") Then
            If Row.Item("PurchaseID") = e.Row.Item("PurchaseID") Then
                e.Item.Font = BoldFont
            End If
        End If
    End Sub
#End Region

    Private Sub FillColumnsPurchases()
        With lvwPurchases
            ' Columns are added only on the first fill; later refreshes reuse them.
            If .Columns.Count > 0 Then Exit Sub
            .AddColumn("Date", "Data", HorizontalAlignment.Center, 65, False, "d")
            .AddColumn("Number", "Numeris", HorizontalAlignment.Left, 150, False, "")
            .AddColumn("PurchaseAmount", "Kiekis", HorizontalAlignment.Right, 60, False, "#0.######")
            .AddColumn("MeasureCode", "Mat.vnt.", HorizontalAlignment.Center, 60, False, "")
            .AddColumn("Price", "Pirkimo kaina", HorizontalAlignment.Right, 100, False, "#0.00#")
            .AddColumn("PriceSale", "Pardavimo kaina", HorizontalAlignment.Right, 100, False, "#0.00#")
            .AddColumn("VATInfo", "Su PVM", HorizontalAlignment.Center, 60, False, "")
            .AddColumn("SaleAmount", "Parduota", HorizontalAlignment.Right, 60, False, "#0.######")
            .AddColumn("Rest", "Likutis", HorizontalAlignment.Right, 60, False, "#0.######")
            .AddColumn("FirmName", "Tiekėjas", HorizontalAlignment.Left, 200, False, "")
            .AddColumn("ProducerName", "Gamintojas", HorizontalAlignment.Left, 200, False, "")
            .AddColumn("ValidTo", "Galioja iki", HorizontalAlignment.Left, 60, False, "")
            .AddColumn("Certificate", "Sertifikatas", HorizontalAlignment.Left, 200, False, "")
        End With
    End Sub

    Private Sub Expander_Expanded()
        SetUpExpaner()
    End Sub

    ''' <summary>
    ''' When open, the form takes the remembered height. When collapsing, the current height is
    ''' remembered unless it is at or below the collapsed height, in which case it resets to 526;
    ''' the form then shrinks to 315. Example: opened and resized to 600, collapsed to 315, then
    ''' reopened at 600.
    ''' </summary>
    Private Sub SetUpExpaner()

        If WpfExpander.IsExpanded Then
            Height = currentMaxExpanderHight
        Else
            If Height <= conMinExpanderDefaultHight Then
                currentMaxExpanderHight = conMaxExpanderDefaultHight
            Else
                currentMaxExpanderHight = Height
            End If
            Height = conMinExpanderDefaultHight
        End If

        ' The tab control follows the expander state, overriding the visibility set in
        ' PrepareExtendentInformation.
        tbcExtendentData.Visible = WpfExpander.IsExpanded
    End Sub

End Class
