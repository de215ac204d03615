' Edits one sale line of a sales document. It lets the user pick a good and a stock location,
' shows the remaining stock, checks the price against a minimum, and orders the purchase batches
' the sale should draw from. Load and the selection handlers read stock through the "GetGoodRest"
' property call and write LocationID into the row. Refreshes are wrapped in boolChanging so
' ValidateInput and the good handler skip their work mid-update. When AmountFlag is 1,
' FillPurchases lists active purchases sorted by an order string kept per row GUID in
' DocumentSale, and SavePurchasesOrder writes the list order back there on save.
Imports DalriVan

Public Class GoodSaleView
    ''' <summary>
    ''' Must be set before Load runs, because Load resolves the location selector's object from it;
    ''' the stock lookup on load only runs when it is longer than 8 characters.
    ''' </summary>
    Public strLocationOIDR As String

#Region "Declarations"
    ''' <summary>
    ''' Set in Load by casting BCObjectUIO. Its PurchaseOrderForSales map carries each line's
    ''' purchase order between FillPurchases and SavePurchasesOrder, keyed by the row's GUID.
    ''' </summary>
    Private DocumentSale As DocumentSaleUIO
#End Region

    Private Sub txtSGood_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSGood.BCTreeViewNodeClick

    End Sub

    Private Sub frmEditGoodSale_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'Pakeitimai Nr. KV023
        If DesignMode Then
            ' At design time there is no bound row or object, so the rest of the setup is skipped.
            Exit Sub
        End If
        'End Pakeitimai Nr. KV023
        boolChanging = True
        ' boolChanging stays True until the end of Load, so selection events raised while controls
        ' are filled do not run validation or the good handler.
        DocumentSale = CType(BCObjectUIO, DocumentSaleUIO)
        ' A row that already has an ID is an existing line: the good, code, measure and location
        ' are locked, and the amount field takes first tab position.
        If Not Row.IsNull("ID") Then
            txtSGood.Button.Enabled = False
            txtCode.TabStop = False
            btnMeasure.Enabled = False
            txtSLocation.Button.Enabled = False

            txtCode.ReadOnly = True
            btnCode.Enabled = False
            txtAmount.TabIndex = 0
        End If

        ' Falls back to up to six decimals, so 2.5 shows as "2.5" and 3 as "3".
        If AmountTemplate Is Nothing Then
            AmountTemplate = "{0:#0.######}"
        End If

        txtRest.InputFormat = AmountTemplate

        BoldFont = New Font(lvwPurchases.Font, FontStyle.Bold)

        'Pakeitimai Nr. KV003

        txtSLocation.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(strLocationOIDR, False)
        'End Pakeitimai Nr. KV003

        If Not boolNew Then
            ' For an existing line, the location and stock fields appear only if the row already
            ' has a location.
            txtSLocation.Visible = Not _Row.IsNull("LocationID")
            lblRest.Visible = txtSLocation.Visible
            txtRest.Visible = txtSLocation.Visible
            If txtSGood.BCObjectUIO.Fields("WithRest") Then
                _Row("LocationID") = txtSLocation.BCObjectUIO.Fields("ID")
                ' The date's string form is cut to its first ten characters and passed as the date
                ' for the stock query.
                If strLocationOIDR.Length > 8 Then txtRest.NumericValue = RestToDecimal(GetGoodRest(txtSGood.BCObjectUIO.OIDR, strLocationOIDR, BCObjectUIO.Fields("Date").ToString.Substring(0, 10)))
            End If
        ElseIf boolNew Then
            ' A new line always starts with the location supplied through strLocationOIDR.
            _Row("LocationID") = txtSLocation.BCObjectUIO.Fields("ID")
        End If

        PrepareExtendentInformation()
        boolChanging = False
    End Sub

    ''' <summary>
    ''' Returns the good's stock at a location and date as text formatted to up to six decimals. It
    ''' returns an empty string when the good OIDR has 8 or fewer characters or the property call
    ''' reports an error; callers pass the result through RestToDecimal.
    ''' </summary>
    Private Function GetGoodRest(ByVal sGoodOIDR As String,
                                 ByVal sLocationOIDR As String,
                                 ByVal sDate As String) As String
        Dim sRest As String = String.Empty
        ' The early exit guards against a good that has not been chosen yet.
        If sGoodOIDR.Length <= 8 Then Return String.Empty
        Dim boRes As DalriVan.BOResult = BCObjectUIO.Properties("GetGoodRest", String.Format("'{0}','{1}','{2}'", _
                                                                                               sGoodOIDR, _
                                                                                               sLocationOIDR, _
                                                                                               sDate))
        If boRes.ErrCode = 0 Then
            ' Only the first row of the first result table is read, so the query is expected to
            ' return at least one row.
            sRest = String.Format("{0:#0.######}", boRes.Ds.Tables(0).Rows(0).Item("Rest"))
        End If
        boRes = Nothing
        Return sRest
    End Function

    Private Function RestToDecimal(ByVal sRest As String) As Decimal
        ' An empty result, meaning no good or a failed lookup, shows as zero stock rather than
        ' failing in CDec.
        If sRest.Length = 0 Then Return 0D
        Return CDec(sRest)
    End Function

    ''' <summary>
    ''' A location change refreshes the stock and LocationID and rebuilds the purchase list with
    ''' validation suppressed. It then validates once at the end, so the save check sees the new
    ''' stock.
    ''' </summary>
    Private Sub txtSLocation_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSLocation.AfterSelect
        txtRest.NumericValue = RestToDecimal(GetGoodRest(txtSGood.BCObjectUIO.OIDR, _
                                               txtSLocation.SelectedOIDR, _
                                               BCObjectUIO.Fields("Date").ToString.Substring(0, 10)))
        _Row("LocationID") = txtSLocation.BCObjectUIO.Fields("ID")
        boolChanging = True
        PrepareExtendentInformation()
        boolChanging = False
        ValidateInput()
    End Sub

    Protected Friend Overrides Sub txtSGood_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs)
        If boolChanging Then Exit Sub

        ' Goods without stock tracking hide the location and stock fields and clear LocationID to
        ' DBNull.
        Dim boolIsWithRest As Boolean = txtSGood.BCObjectUIO.Row.Item("WithRest")
        txtSLocation.Visible = boolIsWithRest
        txtRest.Visible = boolIsWithRest
        lblRest.Visible = boolIsWithRest
        If boolIsWithRest Then
            txtRest.NumericValue = RestToDecimal(GetGoodRest(txtSGood.BCObjectUIO.OIDR, _
                                               txtSLocation.SelectedOIDR, _
                                               BCObjectUIO.Fields("Date").ToString.Substring(0, 10)))
            _Row("LocationID") = txtSLocation.BCObjectUIO.Fields("ID")
        Else
            _Row("LocationID") = DBNull.Value
        End If
        ' The base handler runs after LocationID is settled, and the purchase list is rebuilt last
        ' for the newly chosen good.
        MyBase.txtSGood_AfterSelect(sender, e)
        PrepareExtendentInformation()
    End Sub

    Protected Friend Overrides Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A failed price check stops the save before anything is changed; the check may already
        ' have rewritten the price field.
        If Not ValidateSalePrice() Then Exit Sub
        btnSave.Enabled = False

        ' The current list order is stored into DocumentSale before the base save runs.
        SavePurchasesOrder()
        MyBase.btnSave_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Returns True at once for users holding the permission or when the good has no minimum price,
    ''' and False when no good is selected. Otherwise it converts the minimum by the document's
    ''' currency rate and compares it with the entered price. On the with-VAT path both sides
    ''' include VAT; otherwise both sides are net. If the price is below the minimum, it warns, puts
    ''' the minimum into the price field and returns False.
    ''' </summary>
    Private Function ValidateSalePrice() As Boolean
        If BCSystem2007.BCSystem.BCSecurity.IsPermission("CTade_Goods_SaleLowerThanMinPrice", "") Then Return True
        If txtSGood.SelectedRow Is Nothing Then Return False
        Dim mintMinPrice As Decimal
        Dim mboolSetNewPrice As Boolean
        Dim mdecNewPriceWithVAT As Decimal
        Dim mdecNewAmount As Decimal
        Dim mdouNewPriceWithVAT As Double
        Dim mdecVatFactor As Decimal
        Dim mdecCurrencyRate As Decimal

        mintMinPrice = 0
        Decimal.TryParse(txtSGood.SelectedObject.Row("MinPrice").ToString, mintMinPrice)
        If mintMinPrice = 0 Then Return True

        mboolSetNewPrice = True
        mdecCurrencyRate = CDec(BCObjectUIO.Fields("CurrencyRate"))
        mintMinPrice = Catalogue.PriceByCurrency(mintMinPrice, mdecCurrencyRate, False)

        If chkWithVat.Checked Then
            mdecNewPriceWithVAT = Catalogue.FixPriceWithVAT(CDec(txtPrice.Text), CDec(txtAmount.Text), CDec(txtVATFactor.Text))
        Else
            mdecNewPriceWithVAT = Catalogue.FixPriceWithoutVAT(txtPrice.NumericValue, txtAmount.NumericValue, CDec(txtVATFactor.Text), chkWithVat.Checked)
        End If

        Decimal.TryParse(txtVATFactor.Text, mdecVatFactor)

        ' With a net minimum of 10 and a VAT factor of 21, the gross floor is 10 × 1.21 = 12.1. If
        ' the good's price already includes VAT, 12.1 is taken as the gross floor and the net
        ' floor becomes 12.1 / 1.21 = 10.
        If CBool(txtSGood.SelectedRow.IsNull("PriceWithVAT") OrElse Not txtSGood.SelectedRow.Item("PriceWithVAT")) Then
            'jei prekei nenurodyta su PVM ar neturi nurodžius PVM
            mdouNewPriceWithVAT = CDbl(mintMinPrice) * (1 + CDbl(mdecVatFactor) * 0.01)
        Else
            mdouNewPriceWithVAT = CDbl(mintMinPrice)
            mintMinPrice = CDec(mdouNewPriceWithVAT / (1 + CDbl(mdecVatFactor) * 0.01))
        End If

        If chkWithVat.Checked Then
            If CDbl(mdecNewPriceWithVAT) < mdouNewPriceWithVAT Then
                mboolSetNewPrice = False
                mdecNewPriceWithVAT = CDec(mdouNewPriceWithVAT)

            End If
        Else
            If mdecNewPriceWithVAT < mintMinPrice Then
                mboolSetNewPrice = False
                mdecNewPriceWithVAT = mintMinPrice
            End If
        End If

        If Not mboolSetNewPrice Then
            BCSystem2007.BCMainUI.MessageExclamation("Nurodyta pardavimo kaina mažėsnė už nustatyta minimalią pardavimo kainą!")
            txtPrice.NumericValue = mdecNewPriceWithVAT
        End If

        Return mboolSetNewPrice
    End Function

    ''' <summary>
    ''' The stock check only applies when AmountFlag is not 0. It can switch the save button off but
    ''' never on: amount 5 against stock 3 disables it, while amount 3 against stock 5 leaves
    ''' whatever the base validation decided.
    ''' </summary>
    Protected Friend Overrides Sub ValidateInput()
        If boolChanging Then Exit Sub

        MyBase.ValidateInput()

        If Row("AmountFlag") = 0 Then Exit Sub

        If btnSave.Enabled Then btnSave.Enabled = txtAmount.NumericValue <= txtRest.NumericValue
    End Sub

#Region "Extendent Information"

    ''' <summary>
    ''' Builds a string such as "#12#7#30#" from the PurchaseID tags in list order; an empty list
    ''' gives "##". Removing the entry first lets the add replace any earlier entry for this row's
    ''' GUID.
    ''' </summary>
    Private Sub SavePurchasesOrder()
        Dim strItems As String()
        Dim strPurchasesOrder As String
        strItems = lvwPurchases.Items.Cast(Of Object).Select(Function(p) CStr(p.Tag.Item("PurchaseID"))).ToArray()
        strPurchasesOrder = "#" + String.Join("#", strItems) + "#"
        DocumentSale.PurchaseOrderForSales.Remove(Row.Item("GUID").ToString())
        DocumentSale.PurchaseOrderForSales.Add(Row.Item("GUID").ToString(), strPurchasesOrder)
    End Sub

#Region "Extendent Information Handlers"

    ''' <summary>
    ''' The handler is removed before it is added, so repeated calls leave exactly one subscription.
    ''' With AmountFlag 0, the tab control is hidden only when it holds a single page, since other
    ''' pages may still need showing.
    ''' </summary>
    Private Sub PrepareExtendentInformation()
        RemoveHandler WpfExpander.ExpandingChanged, AddressOf Expander_Expanded
        AddHandler WpfExpander.ExpandingChanged, AddressOf Expander_Expanded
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

    ''' <summary>
    ''' Asks "GetActivePurchases" for the good, location, date and the row's current PurchaseID,
    ''' which is 0 when empty or not numeric. It then orders the rows by the saved order string for
    ''' this row's GUID.
    ''' </summary>
    Private Sub FillPurchases()
        FillColumnsPurchases()
        Cursor.Current = Cursors.WaitCursor
        Dim boRes As DalriVan.BOResult
        Dim mintOldPurchaseID As Integer = 0
        Dim strItems As String = String.Empty
        Dim strPurchasesOrder As String = String.Empty

        Int32.TryParse(Row.Item("PurchaseID").ToString(), mintOldPurchaseID)
        boRes = BCObjectUIO.Properties("GetActivePurchases",
                                       String.Format("'{0}','{1}','{2}',{3}",
                                                   txtSGood.SelectedOIDR,
                                                   txtSLocation.SelectedOIDR,
                                                   CDate(BCObjectUIO.Fields("Date")).ToUniversalSQLDateString(""),
                                                   mintOldPurchaseID))

        If boRes.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(boRes.ErrDescription)
            Exit Sub
        End If

        If Not DocumentSale.PurchaseOrderForSales.TryGetValue(Row.Item("GUID").ToString(), strPurchasesOrder) Then
            strPurchasesOrder = String.Empty
        Else
            ' Sorting searches the reversed saved string for each reversed "#id#" and sorts
            ' descending. For "#12#7#30#" the reversed text is "#03#7#21#", which gives 12 at
            ' index 5, 7 at 3 and 30 at 0, restoring the order 12, 7, 30. Purchases not in the
            ' string get -1 and go last in query order, as do all rows when no order is saved.
            strItems = StrReverse(strPurchasesOrder)
        End If
        Dim mdr = From r As DataRow In boRes.Rows _
                  Let p = r _
                  Order By strItems.IndexOf(StrReverse("#" & r("PurchaseID").ToString() & "#")) Descending _
                  Select p
        lvwPurchases.FillRows(mdr.ToArray)
        boRes = Nothing
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        If lvwPurchases.SelectedItems.Count = 0 Then Exit Sub
        MoveSelectItem(lvwPurchases.SelectedItems(0), lvwPurchases.SelectedItems(0).Index + 1)
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        If lvwPurchases.SelectedItems.Count = 0 Then Exit Sub
        MoveSelectItem(lvwPurchases.SelectedItems(0), lvwPurchases.SelectedItems(0).Index - 1)
    End Sub

    ''' <summary>
    ''' Moves that would leave the list are ignored. When editing a row that already existed, the
    ''' bold purchase this line came from stays pinned: it cannot be moved, and nothing can take
    ''' index 0 while the bold item is there.
    ''' </summary>
    Private Sub MoveSelectItem(ByVal SItem As ListViewItem, ByVal newIndex As Integer)
        If newIndex < 0 Then Exit Sub
        If newIndex = lvwPurchases.Items.Count Then Exit Sub
        If Not (mvarOldRow Is Nothing OrElse mvarOldRow.RowState = DataRowState.Added) Then
            If SItem.Font.Bold Then Exit Sub
            If newIndex = 0 AndAlso lvwPurchases.Items(0).Font.Bold Then Exit Sub
        End If
        lvwPurchases.Items.Remove(SItem)
        lvwPurchases.Items.Insert(newIndex, SItem)
        ' The full validation runs here, so the stock check in this class's override is reapplied.
        ValidateInput()
    End Sub

    ''' <summary>
    ''' A double-click moves the selected purchase to the top, subject to the same pinning rules.
    ''' </summary>
    Private Sub lvwPurchases_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwPurchases.DoubleClick
        If lvwPurchases.SelectedItems.Count = 0 Then Exit Sub
        MoveSelectItem(lvwPurchases.SelectedItems(0), 0)
    End Sub

    Private Sub lvwPurchases_ListItemAdded(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwPurchases.ItemAdd
        ' The purchase already recorded on this row is shown in bold, which MoveSelectItem relies
        ' on to detect the pinned item.
        If Not Row.IsNull("PurchaseID") AndAlso Row.Item("PurchaseID") = e.Row("PurchaseID") Then
            e.Item.Font = BoldFont
        End If
    End Sub

    Private Sub FillColumnsPurchases()
        With lvwPurchases
            ' Columns are added only on the first fill; later refills reuse them.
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

#End Region

    Private Sub Expander_Expanded()
        SetUpExpaner()
    End Sub

    ''' <summary>
    ''' The view grows to 526 when expanded and shrinks to 315 when collapsed. The tab control's
    ''' visibility always follows the expander, which overrides the visibility set earlier in
    ''' PrepareExtendentInformation.
    ''' </summary>
    Private Sub SetUpExpaner()
        If WpfExpander.IsExpanded Then
            Me.Height = 526
        Else
            Me.Height = 315
        End If
        tbcExtendentData.Visible = WpfExpander.IsExpanded
    End Sub


#End Region

#Region "Coloring purchases book which were defined as a source"
    ''' <summary>
    ''' Created in Load from the purchase list's font and applied to the row's own purchase in
    ''' lvwPurchases_ListItemAdded.
    ''' </summary>
    Private BoldFont As Font
#End Region
End Class
