' Edits one sale line of a good, showing the stock left at a chosen location and the open
' purchases the sale can be drawn from. Load, the good and location selectors and the save button
' all feed the same data row (mvarRow/Row) and the sale document (DocumentSale). The boolChanging
' flag is held during programmatic updates so that the AfterSelect and ValidateInput handlers skip
' work that is not user-driven. On save, the order of the purchase list is stored on the document
' under the row's GUID. FillPurchases reads that order back the next time the list is built.
Imports BCSystem2007
Imports BCBaseViews
Imports DalriVan

Public Class frmEditGoodSale

    ''' <summary>
    ''' Location OIDR set by the caller before the form loads; Load reads its Length and uses it to
    ''' pick the location object.
    ''' </summary>
    Public strLocationOIDR As String

    ''' <summary>
    ''' Created in Load from the purchase list's font and used to mark the purchase already linked
    ''' to this row.
    ''' </summary>
    Private BoldFont As Font
    ''' <summary>
    ''' The form's BCObjectUIO cast once in Load; it holds the per-row purchase order that
    ''' SavePurchasesOrder writes and FillPurchases reads.
    ''' </summary>
    Private DocumentSale As DocumentSaleUIO

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub txtSGood_BCTreeViewNodeClick(ByVal sender As System.Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSGood.BCTreeViewNodeClick

    End Sub

    ''' <summary>
    ''' Handlers fired while the controls are filled here see boolChanging and do nothing until the
    ''' end.
    ''' </summary>
    Private Sub frmEditGoodSale_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.DesignMode Then
            Return
        End If
        boolChanging = True

        Me.DocumentSale = CType(Me.BCObjectUIO, DocumentSaleUIO)

        ' A row that already has an ID is an existing line, so the good, code, measure and
        ' location can no longer be changed and focus starts on the amount.
        If Not Me.Row.IsNull("ID") Then
            Me.txtSGood.Button.Enabled = False
            Me.txtCode.TabStop = False
            Me.btnMeasure.Enabled = False
            Me.txtSLocation.Button.Enabled = False

            Me.txtCode.ReadOnly = True
            Me.btnCode.Enabled = False
            Me.txtAmount.TabIndex = 0

        End If
        ' Falls back to a format with up to six decimals when no amount template was set.
        If AmountTemplate Is Nothing Then : AmountTemplate = "{0:#0.######}" : End If
        Me.txtRest.InputFormat = AmountTemplate
        Me.BoldFont = New Font(Me.lvwPurchases.Font, FontStyle.Bold)

        Me.txtSLocation.BCObjectUIO = Me.BCObjectUIO.BCMainUI.GetObjectUIOtemp(strLocationOIDR, False)


        ' For an existing line, the location and stock controls show only if the row has a
        ' location; the stock is read only for goods that keep stock and for a location OIDR
        ' longer than 8 characters.
        If Me.boolNew = False Then
            Me.txtSLocation.Visible = Not Me.mvarRow.IsNull("LocationID")
            Me.lblRest.Visible = Me.txtSLocation.Visible
            Me.txtRest.Visible = Me.txtSLocation.Visible
            If CBool(Me.txtSGood.BCObjectUIO.Fields("WithRest")) Then
                mvarRow("LocationID") = txtSLocation.BCObjectUIO.Fields("ID")
                If strLocationOIDR.Length > 8 Then
                    Me.txtRest.NumericValue = GetGoodRest(txtSGood.BCObjectUIO.OIDR, strLocationOIDR, Me.BCObjectUIO.Fields("Date").ToString.Substring(0, 10))
                End If
            End If
        Else
            mvarRow("LocationID") = txtSLocation.BCObjectUIO.Fields("ID")
        End If

        PrepareExtendentInformation()
        boolChanging = False
    End Sub


    Private Function GetGoodRest(ByVal sGoodOIDR As String, ByVal sLocationOIDR As String, ByVal sDate As String) As String
        ' The stock shows 0 when it can't be read: the callers put it into a numeric box.
        Dim strRest As String = "0"
        ' An OIDR of 8 characters or fewer gives no query.
        If sGoodOIDR.Length <= 8 Then
            Return strRest
        End If
        ' Each argument has its single quotes doubled before being embedded in a quoted list for
        ' the GetGoodRest property call.
        Dim boRest As BOResult = BCObjectUIO.Properties("GetGoodRest", String.Format("'{0}','{1}','{2}'", sGoodOIDR.Replace("'", "''"), If(sLocationOIDR, String.Empty).Replace("'", "''"), If(sDate, String.Empty).Replace("'", "''")))
        If boRest.ErrCode = 0 Then
            ' The first row's Rest is formatted with up to six decimals, so 12.5 gives "12.5". On
            ' an error code the value stays "0".
            strRest = String.Format("{0:#0.######}", boRest.Ds.Tables(0).Rows(0).Item("Rest"))
        End If
        Return strRest

    End Function


    Private Sub txtSLocation_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSLocation.AfterSelect
        ' The first ten characters of the document date's text are passed as the date.
        Me.txtRest.NumericValue = Me.GetGoodRest(Me.txtSGood.BCObjectUIO.OIDR, Me.txtSLocation.SelectedOIDR, Me.BCObjectUIO.Fields("Date").ToString.Substring(0, 10))
        Me.mvarRow("LocationID") = Me.txtSLocation.BCObjectUIO.Fields("ID")


        ' The purchase list is rebuilt for the new location under boolChanging, and then the
        ' amount is checked once against the new stock.
        boolChanging = True
        PrepareExtendentInformation()
        boolChanging = False

        ValidateInput()
    End Sub

    Protected Friend Overrides Sub txtSGood_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If boolChanging Then
            Return
        End If

        ' Goods without stock tracking hide the location and stock controls and clear LocationID,
        ' so the line is saved without a location.
        Dim boolWithRest As Boolean = CBool(Me.txtSGood.BCObjectUIO.Fields("WithRest"))
        Me.txtSLocation.Visible = boolWithRest
        Me.txtRest.Visible = boolWithRest
        Me.lblRest.Visible = boolWithRest
        If boolWithRest Then
            Me.txtRest.NumericValue = Me.GetGoodRest(Me.txtSGood.BCObjectUIO.OIDR, Me.txtSLocation.SelectedOIDR, Me.BCObjectUIO.Fields("Date").ToString.Substring(0, 10))
            Me.mvarRow("LocationID") = Me.txtSLocation.BCObjectUIO.Fields("ID")
        Else
            Me.mvarRow("LocationID") = DBNull.Value
        End If

        ' The base handler runs before the purchase list is rebuilt, so the list is refilled for
        ' the newly selected good.
        MyBase.txtSGood_AfterSelect(sender, e)

        PrepareExtendentInformation()
    End Sub

    Protected Friend Overrides Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        If Not Me.ValidateSalePrice Then
            Exit Sub
        End If
        ' Save is disabled before the purchase order is stored and the base save runs, so a second
        ' click cannot run it again.
        Me.boolOK = True
        Me.btnSave.Enabled = False
        SavePurchasesOrder()
        MyBase.btnSave_Click(sender, e)
    End Sub

    Private Function ValidateSalePrice() As Boolean
        ' Users with this permission may sell below the minimum price, so the check is skipped.
        If BCSystem.BCSecurity.IsPermission("CTade_Goods_SaleLowerThanMinPrice", "") Then
            Return True
        End If
        If Me.txtSGood.SelectedRow Is Nothing Then
            Return False
        End If
        Dim minSalePrice, minSalePriceWithoutVAT As Decimal, minSalePriceWithVAT As Double, vatFactor As Decimal
        minSalePrice = 0
        ' A MinPrice that is missing or unparsable stays 0, and a zero minimum means no limit.
        Decimal.TryParse(Me.txtSGood.SelectedRow.Item("MinPrice").ToString, minSalePrice)
        If minSalePrice = 0 Then
            Return True
        End If
        Dim boolValidated As Boolean = True
        Dim currencyRate As Decimal = CDec(Me.BCObjectUIO.Fields("CurrencyRate"))
        minSalePrice = Catalogue.PriceByCurrency(minSalePrice, currencyRate, False)
        If chkWithVat.Checked Then
            ' minSalePriceWithoutVAT actually holds the entered unit price, computed from the
            ' price, amount and VAT fields in the mode the checkbox selects.
            minSalePriceWithoutVAT = Catalogue.FixPriceWithVAT(Me.txtPrice.Text, Me.txtAmount.Text, Me.txtVATFactor.Text)
        Else
            minSalePriceWithoutVAT = Catalogue.FixPriceWithoutVAT(Me.txtPrice.NumericValue, Me.txtAmount.NumericValue, Me.txtVATFactor.Text, chkWithVat.Checked)
        End If

        Decimal.TryParse(Me.txtVATFactor.Text, vatFactor)

        ' The minimum is brought to both forms. For example, with a minimum of 10 stored without
        ' VAT and a VAT of 21, the with-VAT minimum is 10 × 1.21 = 12.1. When the good's price
        ' already includes VAT, 12.1 is kept and 10 is derived.
        If Me.txtSGood.SelectedRow.IsNull("PriceWithVAT") OrElse Not Me.txtSGood.SelectedRow.Item("PriceWithVAT") Then
            minSalePriceWithVAT = CDbl(minSalePrice) * (1 + CDbl(vatFactor) * 0.01)
        Else
            minSalePriceWithVAT = CDbl(minSalePrice)
            minSalePrice = minSalePriceWithVAT / (1 + CDbl(vatFactor) * 0.01)
        End If
        ' The entered price is compared with the minimum of the same kind; on failure the price
        ' box is reset to that minimum and false is returned.
        If chkWithVat.Checked Then
            If minSalePriceWithoutVAT < minSalePriceWithVAT Then
                boolValidated = False
                minSalePriceWithoutVAT = minSalePriceWithVAT
            End If
        Else
            If minSalePriceWithoutVAT < minSalePrice Then
                boolValidated = False
                minSalePriceWithoutVAT = minSalePrice
            End If
        End If

        If Not boolValidated Then
            BCSystem2007.BCMainUI.MessageExclamation("Nurodyta pardavimo kaina mažėsnė už nustatyta minimalią pardavimo kainą!")
            Me.txtPrice.NumericValue = minSalePriceWithoutVAT

        End If


        Return boolValidated
    End Function

    Protected Friend Overrides Sub ValidateInput()
        If boolChanging Then
            Return
        End If
        MyBase.ValidateInput()
        ' The stock limit applies only to rows whose AmountFlag is not 0.
        If Row("AmountFlag") = 0 Then
            Return
        End If

        ' A save button already disabled by the base validation stays disabled. Otherwise it is
        ' enabled only if the amount does not exceed the stock, so an amount of 5 against a stock
        ' of 3 disables it.
        If Not btnSave.Enabled Then
            Return
        End If
        Me.btnSave.Enabled = Me.txtAmount.NumericValue <= Me.txtRest.NumericValue

    End Sub

    Private Sub SavePurchasesOrder()
        ' The PurchaseIDs in their current display order become a string such as "#3#7#".
        Dim parts() As String = Me.lvwPurchases.Items.Cast(Of Object).Select(Function(p) CStr(p.Tag.Item("PurchaseID"))).ToArray
        Dim strPurchaseOrder As String = "#" & String.Join("#", parts) & "#"

        ' Removing before adding replaces any order stored earlier for this row.
        Me.DocumentSale.PurchaseOrderForSales.Remove(Row.Item("GUID").ToString)
        Me.DocumentSale.PurchaseOrderForSales.Add(Row.Item("GUID").ToString, strPurchaseOrder)
    End Sub

#Region " Extendent information part "

    Private Sub PrepareExtendentInformation()
        ' Removing before adding keeps a single subscription, since this method runs on load and
        ' after every selection.
        RemoveHandler WpfExpander.ExpandingChanged, AddressOf Expander_Expanded
        AddHandler WpfExpander.ExpandingChanged, AddressOf Expander_Expanded
        If Row("AmountFlag") = 1 Then
            tbcExtendentData.Visible = True
            Expander.Visible = True
            FillPurchases()
        Else
            WpfExpander.IsExpanded = False
            ' The tab control is hidden only when the purchases tab is its only page.
            If tbcExtendentData.TabPages.Count = 1 Then
                tbcExtendentData.Visible = False
                Expander.Visible = False
            End If
        End If
        SetUpExpaner()
    End Sub

    Private Sub FillPurchases()

        FillColumnsPurchases()

        Cursor.Current = Cursors.WaitCursor
        Dim intPurchaseID As Integer = 0
        ' A missing PurchaseID becomes 0 in the query.
        Integer.TryParse(Row("PurchaseID").ToString, intPurchaseID)
        Dim bo As BOResult = Me.BCObjectUIO.Properties("GetActivePurchases", String.Format("'{0}','{1}','{2}',{3}", If(Me.txtSGood.SelectedOIDR, String.Empty).Replace("'", "''"), If(Me.txtSLocation.SelectedOIDR, String.Empty).Replace("'", "''"), CDate(Me.BCObjectUIO.Fields("Date")).ToUniversalSQLDateString(""), intPurchaseID))

        If bo.ErrCode <> 0 Then
            BCMainUI.MessageError(bo.ErrDescription)
            Exit Sub
        End If

        Dim str As String = String.Empty
        Dim strPurchaseOrder As String = String.Empty
        If Not Me.DocumentSale.PurchaseOrderForSales.TryGetValue(Row("GUID").ToString, str) Then
            str = String.Empty
        Else
            strPurchaseOrder = StrReverse(str)
        End If

        Dim rows As DataRowCollection = bo.Rows
        ' Rows follow the saved order. With "#3#7#" reversed to "#7#3#", ID 3 is found at index 2
        ' and ID 7 at index 0, so sorting descending puts 3 before 7. IDs not in the string get -1
        ' and go last in query order. Reversing both sides keeps this match exact for multi-digit
        ' IDs.
        Dim r() As DataRow = _
            (From p As DataRow In bo.Rows Select p Order By strPurchaseOrder.IndexOf(StrReverse("#" & p.Item("PurchaseID").ToString & "#")) Descending).ToArray
        Me.lvwPurchases.FillRows(r)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        If Me.lvwPurchases.SelectedItems.Count = 0 Then Exit Sub
        Me.MoveSelectItem(Me.lvwPurchases.SelectedItems(0), Me.lvwPurchases.SelectedItems(0).Index + 1)
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        If Me.lvwPurchases.SelectedItems.Count = 0 Then Exit Sub
        Me.MoveSelectItem(Me.lvwPurchases.SelectedItems(0), Me.lvwPurchases.SelectedItems(0).Index - 1)
    End Sub

    ''' <summary>
    ''' The target index must lie within the list.
    ''' </summary>
    Private Sub MoveSelectItem(ByVal SItem As ListViewItem, ByVal newIndex As Integer)
        If newIndex < 0 Then Exit Sub
        If newIndex = Me.lvwPurchases.Items.Count Then Exit Sub
        ' When an existing row is being edited, its bold linked purchase cannot be moved, and no
        ' other item may take the first place while the bold item holds it.
        If Me.mvarOldRow IsNot Nothing AndAlso Me.mvarOldRow.RowState <> DataRowState.Added Then
            If SItem.Font.Bold OrElse (newIndex = 0 AndAlso Me.lvwPurchases.Items(0).Font.Bold) Then
                Exit Sub
            End If
        End If

        Me.lvwPurchases.Items.Remove(SItem)
        Me.lvwPurchases.Items.Insert(newIndex, SItem)
        ' The full validation runs here, so the stock check in ValidateInput is repeated
        ' on reordering.
        Me.ValidateInput()

    End Sub

    Private Sub lvwPurchases_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwPurchases.DoubleClick
        If Me.lvwPurchases.SelectedItems.Count = 0 Then Exit Sub
        Me.MoveSelectItem(Me.lvwPurchases.SelectedItems(0), 0)
    End Sub

    Private Sub lvwPurchases_ListItemAdded(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwPurchases.ItemAdd
        ' The purchase already linked to this row is shown in bold, which MoveSelectItem uses to
        ' keep it in place.
        If Not Me.Row.IsNull("PurchaseID") AndAlso (Me.Row.Item("PurchaseID") = e.Row.Item("PurchaseID")) Then
            e.Item.Font = Me.BoldFont
        End If
    End Sub

    Private Sub FillColumnsPurchases()

        With Me.lvwPurchases
            ' Columns are added only on the first fill.
            If .Columns.Count > 0 Then Return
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
    ''' The form is taller when expanded, to make room for the tab control, which is visible only
    ''' while expanded.
    ''' </summary>
    Private Sub SetUpExpaner()
        If Me.WpfExpander.IsExpanded Then
            Me.Height = 526
        Else
            Me.Height = 315
        End If
        Me.tbcExtendentData.Visible = Me.WpfExpander.IsExpanded
    End Sub

#End Region

End Class
