' Provides the editing view for one good record: a property grid bound to BCObjectUIO plus tabbed
' list views for traffic, rests, packs, serial numbers, discounts, prices, minimum amounts,
' reservations, measures and stock templates. The Load handler hands InitForm to RunWorkerAsync.
' InitForm derives the shared flags boolNew and boolGood and then creates the list views whose
' permissions and flags allow them. Most lists fetch rows through BCObjectUIO.Properties calls
' keyed by the record's OIDR. Context menus and double-clicks route edits to EditProperty,
' EditPacks or desktop windows, which refill the affected list once a dialog reports success.
' Save, cancel and the new-record button reload or replace the bound record, then refill or clear
' the lists to match it.
Imports BCBaseViews
Imports DalriVan.Extensions
Imports BCSystem2007
Imports BCViews

Public Class GoodView
    Inherits BCViews.BCBaseUC
    ''' <summary>
    ''' Period or day-count settings that GetParameters turns into the traffic date range. It is
    ''' read in InitForm and ClearListViews and replaced when the traffic settings dialog is
    ''' confirmed.
    ''' </summary>
    Private ViewMode As BCSystem2007.ViewMode.typeViewMode
    ''' <summary>
    ''' Grid field name used by BcGrid_Changed, which caps the value at 6, and by btnNew_Click,
    ''' which copies it to the new record.
    ''' </summary>
    Private Const conFieldAmountPrecision As String = "AmountPrecision"
    ''' <summary>
    ''' List view keys are passed to BcGrid.AddListView and GetListView and compared with the list
    ''' view's Name in the double-click, menu and refill routing. A key must therefore match in all
    ''' of those places.
    ''' </summary>
    Private Const KEY_MEASURES = "Measures"
    Private Const KEY_TRAFFIC = "Traffic"
    Private Const KEY_PRICES = "PRICES"
    Private Const KEY_MinAmount = "MinAmount"
    Private Const KEY_RESERVED = "Reserved"
    Private Const KEY_GOODS = "Goods"
    Private Const KEY_GoodPacks = "GoodPacks"
    Private Const KEY_Rests = "Rests"
    Private Const KEY_SN = "SN"
    Private Const MSG_NOT_SAVED As String = "Išsaugokite naujai sukurtą įmonę"
    Private Const KEY_BRTEMPLATES = "BRTemplates"
    Private Const KEY_DISCOUNTS = "Discounts"
    Private Const TXT_DISCOUNTS = "Nuolaidos"
    ''' <summary>
    ''' True only when the record has WithRest set and is not new, because InitForm combines the two
    ''' after reading them. It gates the rests, packs, serial number, minimum amount and reservation
    ''' lists, the location filter, and the LName and Cost traffic columns.
    ''' </summary>
    Private boolGood As Boolean
    ''' <summary>
    ''' Looked up once from the grid in InitForm. Either field stays Nothing if the grid has no such
    ''' control, and then the VAT handler is not attached.
    ''' </summary>
    Private chkVatIndication As CheckBox
    Private txtSpecificVat As TextBox

    ''' <summary>
    ''' Evaluated once when the view is constructed. When False, the supplier text on purchase rows
    ''' in the traffic and serial number lists is replaced by a grey resource text.
    ''' </summary>
    Private IsDisplaySupplier As Boolean = GoodUIO.IsDisplaySupplier()
    Private Const TXT_GOOD_CARD = "Prekės kortelė"
    Private Const TXT_GOOD_NEW = "Nauja prekė"
    Private Const TXT_GROUP = "Prekių grupė"
    Private Const TXT_GROUP_NEW = "Nauja prekių grupė"

    ''' <summary>
    ''' The setter pushes the same object into BcGrid, so the grid always edits the record this view
    ''' reads. btnNew_Click relies on this when it swaps in a fresh record.
    ''' </summary>
    Public Overrides Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Get
            Return MyBase.BCObjectUIO
        End Get
        Set(ByVal value As BCSystem2007.BCObjectUIO)
            MyBase.BCObjectUIO = value
            BcGrid.BCObjectUIO = value
        End Set
    End Property
    ''' <summary>
    ''' Sets the grid caption width and the parent box margin first, then passes InitForm to the
    ''' base class RunWorkerAsync instead of calling it directly.
    ''' </summary>
    Private Sub frmGood_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BcGrid.CaptionWidth = 150
        txtSParent.TextBoxLeftMargin = 158
        Me.RunWorkerAsync(AddressOf InitForm, Nothing, False)
    End Sub
    ''' <summary>
    ''' boolNew comes from a null ID, and boolGood from WithRest, cleared again for new records. The
    ''' final boolGood must be in place before Traffic_ListViewPrepare runs, because that method
    ''' picks the LName and Cost columns from it. Lists gated by boolGood or by permissions may not
    ''' exist afterwards, so later code checks GetListView results with Is Nothing.
    ''' </summary>
    Private Sub InitForm()

        With BCObjectUIO
            boolNew = .Fields.IsNull("ID")
            boolGood = .Fields("WithRest")
            ViewMode = BCSystem2007.ViewMode.GetViewMode
            ' The parent selector is bound to an object whose identifier is the fixed
            ' eight-character prefix joined with the ParentID value. It then receives the record
            ' row, so it displays the current parent and cannot be cleared.
            txtSParent.BCObjectUIO = BCMainUI.GetObjectUIOtemp("O0000200" & BCObjectUIO.Row("ParentID".ToString), False)
            txtSParent.Fields = .Row
            txtSParent.Refresh()
            txtSParent.ShowButtonClear = False
        End With
        ' The tooltip joins the audit text with the converted price from GetPriceWithVat, which
        ' reads Price and VAT from the row.
        ToolTipText = BCMainUI.FillAuditInfo(BCObjectUIO) & GetPriceWithVat()
        boolGood = boolGood AndAlso Not boolNew
        With BcGrid
            .AllowDBNull("MeasureID") = False
            ' Currency is handled only when the table has a CurrencyID column. If the application
            ' base currency is EUR, that field becomes read-only.
            If (BCObjectUIO.Row.Table.Columns.Contains("CurrencyID")) Then
                .AllowDBNull("CurrencyID") = False
                If BCObjectUIO.BCSettings.ApplicationSettings.BaseCurrency = "EUR" Then
                    .SetReadOnlyProperty("CurrencyID")
                End If
            End If

            ' Traffic is set up for every record, but its rows are not fetched here. Traffic_Fill
            ' runs from the refresh delegate, the "More" double-click, the traffic menus or a
            ' first save.
            Traffic_ListViewPrepare()
            If boolGood Then
                ' FillRests is called without bRefresh, so the rests list gets its columns and the
                ' "More" placeholder but no data until the user asks for it.
                With .AddListView(KEY_Rests, My.Resources.con_TXT_Rests)
                    .ContextMenuStrip = mnuGoodRest
                End With
                FillRests()

                If BCObjectUIO.BCSecurity.IsPermission("CGoodPacks") Then
                    With .AddListView(KEY_GoodPacks, My.Resources.con_TXT_GoodPacks)
                        .ContextMenuStrip = mnuGoodPacks
                    End With
                    FillPacks()
                End If

                ' With boolAddColumns True, the serial number list is created and cleared but
                ' SN_Fill is skipped. This keeps the search dialog from opening when the view
                ' loads.
                If CBool(BCObjectUIO.Fields("WithItems")) Then
                    SN_PrepareListView(True)
                End If
            End If

            ' Discounts are prepared whatever the boolGood and permission flags, unlike the pack,
            ' rest and reservation lists.
            Discounts_PrepareListView()

            If BCObjectUIO.BCSecurity.IsPermission("CGoodsPT") Then
                With .AddListView(KEY_PRICES, My.Resources.con_TXT_Price)
                    .ContextMenuStrip = mnuProperty
                End With
                FillGoodPrices()
            End If

            If boolGood AndAlso BCObjectUIO.BCSecurity.IsPermission("CGoodsMIN") Then
                With .AddListView(KEY_MinAmount, My.Resources.con_TXT_MinAmount)
                    .ContextMenuStrip = mnuProperty
                End With
                FillMinAmount()
            End If

            If boolGood Then
                ' The reservations list, like rests, starts with only the refresh placeholder
                ' because bRefresh is False.
                With .AddListView(KEY_RESERVED, My.Resources.con_TXT_DocumentWithReservation)
                    .ContextMenuStrip = mnuReserved
                End With
                FillReserved(False)
            End If
            ' The measures list is created unconditionally. FillMeasures and ClearListViews
            ' therefore use it without a Nothing check.
            With .AddListView(KEY_MEASURES, My.Resources.con_TXT_MEASURES)
                .ContextMenuStrip = mnuProperty
            End With
            FillMeasures()
            BRTemplates_PrepareListView()
        End With

        ' A new record gets a generated Code before the user edits anything. btnNew_Click does the
        ' same for records it creates.
        If boolNew Then GenerateUnicalStructuredCode()
        ' The location submenu is built once here and only for goods with rests. GetParameters
        ' reads its checked item.
        If boolGood Then Prepare_mnuTrafficByLocation()

        If Not BCObjectUIO.BCSecurity.IsPermission("CGoods_MinPrice") Then
            BcGrid.SetReadOnlyProperty("MinPrice")
        End If

        BcGrid.Refresh()

        ' The Is Nothing guard means the VAT handler is attached once, even though InitForm sets
        ' the initial ReadOnly state from the current checkbox.
        If chkVatIndication Is Nothing Then
            chkVatIndication = BcGrid.GetControl("VatIndication")
            txtSpecificVat = BcGrid.GetControl("Vat")

            If Not chkVatIndication Is Nothing AndAlso Not txtSpecificVat Is Nothing Then
                AddHandler chkVatIndication.CheckStateChanged, AddressOf chkVatIndication_CheckStateChanged
                txtSpecificVat.ReadOnly = (chkVatIndication.CheckState = CheckState.Unchecked)
            End If
        End If

        ' btnNew.Enabled is set before ShowButtons(False) and again after it. Its final value
        ' depends only on the CGoods insert permission, so a new record can also start another.
        btnNew.Enabled = ((BCMainUI.BCSecurity.IsInsert("CGoods") And Not boolNew))
        Me.ShowButtons(False)
        btnNew.Enabled = (BCMainUI.BCSecurity.IsInsert("CGoods"))

    End Sub

    ''' <summary>
    ''' Unchecking locks the specific VAT box and empties it, so no stale tariff stays in the
    ''' record. Checking unlocks it and leaves the text for the user to fill.
    ''' </summary>
    Private Sub chkVatIndication_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If chkVatIndication.CheckState = CheckState.Unchecked Then
            txtSpecificVat.ReadOnly = True
            txtSpecificVat.Text = String.Empty
        Else
            txtSpecificVat.ReadOnly = False
        End If
    End Sub
    ''' <summary>
    ''' For the CurrencyID picker, a node is cancelled unless its Preview is LTL or EUR. Nodes for
    ''' other fields pass untouched.
    ''' </summary>
    Private Sub BcGrid_BCTreeViewNodeAdd(ByVal FieldName As String, ByVal Row As System.Data.DataRow, ByRef Cancel As Boolean) Handles BcGrid.BCTreeViewNodeAdd
        Select Case FieldName
            Case "CurrencyID"
                Cancel = Not (Row("Preview") = "LTL" OrElse Row("Preview") = "EUR")
        End Select
    End Sub

    ''' <summary>
    ''' Every grid edit first re-runs InputValidation so the Save button follows the Name field.
    ''' Field-specific normalisation runs afterwards.
    ''' </summary>
    Private Sub BcGrid_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles BcGrid.Changed
        With CType(e, BCViews.BCGridEventArgs)
            InputValidation()

            Select Case .FieldName
                Case conFieldAmountPrecision
                    With BCObjectUIO
                        If Not .Row.IsNull(conFieldAmountPrecision) Then
                            ' Example: entering 9 stores 6. Values of 6 or below and nulls are
                            ' left as they are.
                            If .Row(conFieldAmountPrecision) > 6 Then .Row(conFieldAmountPrecision) = 6
                        End If
                    End With

                Case "Garanty"
                    With BCObjectUIO
                        ' The value is passed through RemoveString(".") and then must parse as a
                        ' decimal no greater than 1000. For example, "24" is kept, while "1200" or
                        ' "abc" is replaced by an empty string.
                        .Row("Garanty") = .Row("Garanty").ToString.RemoveString(".")
                        Dim decGaranty As Decimal
                        If Not Decimal.TryParse(.Row("Garanty").ToString, decGaranty) OrElse decGaranty > 1000 Then
                            .Row("Garanty") = String.Empty
                        End If
                    End With

                Case "CurrencyID"

            End Select
        End With
    End Sub

    ''' <summary>
    ''' Nothing happens on a new record or with no selection. Items whose ImageKey is "More" are
    ''' placeholders: double-clicking one triggers a full load for traffic, reservations or rests.
    ''' Discount rows open on the desktop, pack rows open the pack dialog, and other lists go to
    ''' EditProperty with the row stored in Tag.
    ''' </summary>
    Private Sub BcGrid_ListViewDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BcGrid.ListViewDoubleClick
        If boolNew Then Exit Sub
        If sender.SelectedItems.Count = 0 Then Exit Sub
        Dim lvItem As System.Windows.Forms.ListViewItem = CType(sender.SelectedItems(0), System.Windows.Forms.ListViewItem)
        With lvItem
            Select Case sender.name
                Case KEY_TRAFFIC
                    If .ImageKey = "More" Then
                        Traffic_Fill(True)
                    End If
                Case KEY_RESERVED
                    If .ImageKey = "More" Then
                        FillReserved(True)
                    End If

                Case KEY_Rests
                    If .ImageKey = "More" Then
                        FillRests(True)
                    End If
                Case KEY_DISCOUNTS
                    If lvItem IsNot Nothing Then
                        BCObjectUIO.BCMainUI.PutBCObjectToDesktop(CType(.Tag, System.Data.DataRow).Item("OIDR").ToString)
                    End If
                Case KEY_GoodPacks
                    If lvItem IsNot Nothing Then
                        EditPacks(CType(.Tag, System.Data.DataRow))
                    End If
                Case Else
                    EditProperty(sender.name, CType(.Tag, System.Data.DataRow))
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Loads the object named by OIDR, points its ParentID at this record's ID and saves it. On a
    ''' save error it restores the cursor, shows the message and returns False. Otherwise it returns
    ''' True.
    ''' </summary>
    Private Function ChangeGoodParent(ByVal OIDR As String) As Boolean
        Dim objUIO As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUIO(OIDR, True)
        Call SetCursorWait()
        objUIO.Fields("ParentID") = BCObjectUIO.Fields("ID")
        With objUIO.Save
            If .ErrCode <> 0 Then
                Call SetCursorDefault()
                Call BCMainUI.MessageError(.ErrDescription)
                Return False
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' Without insert permission (new record) or update permission (stored record), the method
    ''' exits and leaves the buttons unchanged. Otherwise Cancel is enabled only for stored records,
    ''' and Save only when Name has non-blank text. For example, "   " keeps Save disabled.
    ''' </summary>
    Private Sub InputValidation()
        If boolNew Then
            If Not BCMainUI.BCSecurity.IsInsert("CGoods") Then Exit Sub
        Else
            If Not BCMainUI.BCSecurity.IsUpdate("CGoods") Then Exit Sub
        End If
        btnCancel.Enabled = Not boolNew

        btnSave.Enabled = (BCObjectUIO.Fields("Name").ToString.Trim.Length > 0)
    End Sub
    Private Sub TxtSParent_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSParent.AfterSelect
        InputValidation()
    End Sub

    ''' <summary>
    ''' Re-reads the record with Read. On success the grid is refreshed and the edit buttons hidden.
    ''' On failure the message is shown and the unsaved edits stay in the grid.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        With BCObjectUIO.Read
            If .ErrCode <> 0 Then
                Call BCMainUI.MessageExclamation(.ErrDescription)
            Else
                BcGrid.Refresh()
                MyBase.ShowButtons(False)
            End If
        End With
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim bNew As Boolean
        ' A record without WithRest cannot keep WithItems, so it is cleared before saving.
        If Not BCObjectUIO.Fields("WithRest") Then BCObjectUIO.Fields("WithItems") = False
        ' The new-record state is captured first because boolNew is reset to False after Save.
        bNew = boolNew
        Save(BCObjectUIO.Fields("Name").ToString)
        CloseModalDialog(True)
        boolNew = False
        ' After a first save the lists are filled for the new ID. FillRests and FillMinAmount exit
        ' early here because boolGood still holds the value InitForm computed, which was False for
        ' a new record. The pack, serial number and reservation lists were never created for it.
        If bNew Then
            Traffic_Fill()
            FillRests()
            FillMeasures()
            FillRests()
            FillMinAmount()
            If BCObjectUIO.BCSecurity.IsPermission("CGoodsPT") Then
                FillGoodPrices()
            End If
            BRTemplates_Fill()
            Discounts_Fill()
        End If
    End Sub

    ''' <summary>
    ''' Only nodes whose OType is "Group" can be chosen as the parent.
    ''' </summary>
    Private Sub TxtParentSelect_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSParent.BCTreeViewNodeAdd
        e.Cancel = e.Row("OType").ToString <> "Group"
    End Sub

    ''' <summary>
    ''' The Tag is the rest row that mnuGoodRest_Opening stored. It stays Nothing for summary lines,
    ''' so those cannot be opened.
    ''' </summary>
    Private Sub mnuRestToDeskTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRestToDeskTop.Click
        If sender.tag Is Nothing Then Exit Sub
        BCMainUI.PutBCObjectToDesktop(sender.tag("OIDR"))
    End Sub

#Region " Rests"

    ''' <summary>
    ''' Adapter for the list view RefreshDelegate, which needs a parameterless method. It forces a
    ''' full rest load.
    ''' </summary>
    Private Sub RefreshRests()
        FillRests(True)
    End Sub
    ''' <summary>
    ''' On the first call the list has no columns, so the method adds eleven columns, the refresh
    ''' delegate, icons and a "More" placeholder. Without bRefresh it stops there. With bRefresh it
    ''' fetches GetRests for this OIDR, clears the list and rebuilds it. Items created before an
    ''' error message remain.
    ''' </summary>
    Private Sub FillRests(Optional ByVal bRefresh As Boolean = False)

        If boolNew Or Not boolGood Then Exit Sub

        Dim viewPurchasePrice
        Dim rests As DataTable
        Dim LI As ListViewItem
        Dim lvw As BCBaseViews.BCListView = CType(BcGrid.GetListView(KEY_Rests), BCBaseViews.BCListView)
        If lvw Is Nothing Then Exit Sub
        With lvw
            If .Columns.Count = 0 Then
                With .Columns
                    .Add("Dok. grupė", 100)
                    .Add("Dok. Nr.", 100)
                    .Add("Data", 100)
                    .Add("Tiekėjas", 100)
                    .Add("Pirkta", 100)
                    .Add("M.vnt.", 100)
                    .Add("Kaina", 100, System.Windows.Forms.HorizontalAlignment.Right)
                    .Add("Parduota", 100, System.Windows.Forms.HorizontalAlignment.Right)
                    .Add("Likutis/Rezervuota", 100, System.Windows.Forms.HorizontalAlignment.Right)
                    .Add("Sandėlis", 100)
                    .Add("Pardavimo kaina", 100, System.Windows.Forms.HorizontalAlignment.Right)
                End With
                .RefreshDelegate = AddressOf RefreshRests
                .SmallImageList = BCMainUI.ImageList16
                LI = .Items.Add(My.Resources.Resources.con_Caption_Refresh, "More")
            End If

            If Not bRefresh Then Exit Sub

            ' Without CTadeViewPurchasePrice, the purchase Price column is filled with empty text,
            ' while the other columns still show.
            viewPurchasePrice = BCMainUI.BCSecurity.IsPermission("CTadeViewPurchasePrice")

            Call SetCursorWait()
            With BCObjectUIO.Properties("GetRests", BCObjectUIO.OIDR)
                If .ErrCode <> 0 Then
                    Call SetCursorDefault()
                    MsgBox(.ErrDescription)
                    Exit Sub
                End If
                rests = .Table
            End With

            .Items.Clear()
            .BeginUpdate()
            Dim row As System.Data.DataRow

            For Each row In rests.Rows
                With row
                    ' An exception while building a row is swallowed. The item may stay in the
                    ' list with only the subitems added so far, and the loop goes on.
                    Try
                        ' Rows with this special OIDR become bold summary lines: DocName goes in
                        ' the supplier column and Amount in the rest column. Example: Amount 12
                        ' with Reserved 3 gives "12/3", while Reserved 0 gives "12".
                        If .Item("OIDR") = "O0000000" Then
                            LI = lvw.Items.Add(" ")
                            LI.Font = New Font(LI.Font, FontStyle.Bold)
                            LI.SubItems.Add(" ")
                            LI.SubItems.Add(" ")
                            LI.SubItems.Add(.Item("DocName").ToString)
                            LI.SubItems.Add(" ")
                            LI.SubItems.Add(.Item("Measure"))
                            LI.SubItems.Add(" ")
                            LI.SubItems.Add(" ")
                            If .Item(KEY_RESERVED) <= 0 Then
                                LI.SubItems.Add(String.Format("{0:#0.######}", .Item("Amount")))
                            Else
                                LI.SubItems.Add(String.Format("{0:#0.######}/{1:#0.######}", .Item("Amount"), .Item(KEY_RESERVED)))
                            End If
                            ' A Tag of Nothing and a text of " " make mnuGoodRest_Opening disable
                            ' the desktop command for this line.
                            LI.Tag = Nothing
                            Continue For
                        End If

                        LI = lvw.Items.Add(.Item("DocName").ToString)
                        LI.ImageKey = CStr(.Item("OType"))
                        LI.Tag = row
                        LI.SubItems.Add(.Item("Number").ToString)
                        LI.SubItems.Add(.Item("Date").ToShortDateString)

                        If IsDisplaySupplier Then
                            LI.SubItems.Add(.Item("Addressee").ToString)
                        Else
                            LI.SubItems.Add(String.Empty)
                        End If

                        LI.SubItems.Add(.Item("Amount").ToString)
                        LI.SubItems.Add(.Item("Measure").ToString)

                        If viewPurchasePrice Then
                            LI.SubItems.Add(String.Format("{0:#0.00####}", .Item("Price")))
                        Else
                            LI.SubItems.Add(String.Empty)
                        End If
                        ' Sold quantity is Amount minus Rest. Example: 10 bought with 4 left shows
                        ' "6", and trailing zeros are dropped by the #0.###### format.
                        LI.SubItems.Add(String.Format("{0:#0.######}", .Item("Amount") - .Item("Rest")))

                        ' The rest cell shows "rest/reserved" only when Reserved is positive.
                        ' Example: Rest 4 with Reserved 2 shows "4/2", and with Reserved 0 it
                        ' shows "4".
                        If .Item(KEY_RESERVED) <= 0 Then
                            LI.SubItems.Add(String.Format("{0:#0.######}", .Item("Rest")))
                        Else
                            LI.SubItems.Add(String.Format("{0:#0.######}/{1:#0.######}", .Item("Rest"), .Item(KEY_RESERVED)))
                        End If

                        LI.SubItems.Add(.Item("LName").ToString)
                        If Not .IsNull("PriceSale") Then
                            LI.SubItems.Add(String.Format("{0:#0.00####}", .Item("PriceSale")))
                        Else
                            LI.SubItems.Add(" ")
                        End If

                    Catch ex As Exception

                    End Try
                End With
            Next
            .EndUpdate()
            Call SetCursorDefault()
        End With
    End Sub

#End Region

#Region " Discounts "
    ''' <summary>
    ''' Declared WithEvents so _lvwDiscount_ItemAdd can set the icon on each added item.
    ''' </summary>
    Private WithEvents _lvwDiscount As BCBaseViews.BCListView
    ''' <summary>
    ''' A repeat call only clears the existing items, so columns and delegates are set up once per
    ''' view instance.
    ''' </summary>
    Private Sub Discounts_PrepareListView()
        If Not _lvwDiscount Is Nothing Then
            _lvwDiscount.Items.Clear()
            Exit Sub
        End If

        _lvwDiscount = BcGrid.AddListView(KEY_DISCOUNTS, TXT_DISCOUNTS)
        _lvwDiscount.ContextMenuStrip = mnuProperty
        With _lvwDiscount
            .AddColumn("DiscountTypeName", "Pavadinimas", HorizontalAlignment.Left, 200)
            ' The VariantName, Percent and GoodName columns are rendered through the
            ' ColumnCoverter functions below, which receive the cell value and the whole row.
            .AddColumn("VariantName", "Variantas", HorizontalAlignment.Left, 180, True, AddressOf ColumnCoverter_VariantName)
            .AddColumn("Percent", "Procentas", HorizontalAlignment.Left, 90, True, AddressOf ColumnCoverter_Percent)
            .AddColumn("GoodName", String.Empty, HorizontalAlignment.Left, 100, True, AddressOf ColumnCoverter_GoodName)
            .AddColumn("FirmName", "Įmonė", HorizontalAlignment.Left, 200)

            _lvwDiscount.RefreshDelegate = AddressOf Discounts_Fill
        End With
        ' A new record has no OIDR to query, so discounts are loaded only for stored records.
        If Not boolNew Then Discounts_Fill()
    End Sub

    ''' <summary>
    ''' Returns an empty string when VariantName is null. Example: variant A with SumFrom 100 and
    ''' SumTo 500 gives "A (nuo:100, iki:500)". SumTo 0 gives "A (nuo:100)". SumTo must be
    ''' convertible to Double.
    ''' </summary>
    Public Function ColumnCoverter_VariantName(ByVal Item As Object, ByVal Row As System.Data.DataRow) As String
        If Row.IsNull("VariantName") Then Return String.Empty

        Dim txt As String = String.Format("{0} (nuo:{1}", Row.Item("VariantName"), Row.Item("SumFrom"))
        If CType(Row.Item("SumTo"), Double) > 0 Then
            txt = String.Format("{0}, iki:{1})", txt, Row.Item("SumTo"))
        Else
            txt &= ")"
        End If
        Return txt
    End Function

    ''' <summary>
    ''' Appends a percent sign to the cell value. For example, 15 becomes "15%".
    ''' </summary>
    Public Function ColumnCoverter_Percent(ByVal Item As Object, ByVal Row As System.Data.DataRow) As String
        Return Item.ToString & "%"
    End Function

    ''' <summary>
    ''' Combines a prefix with GoodName when GoodName is non-empty, and appends a marker when Valid
    ''' is false. Either part, both, or neither (an empty string) can result. Valid must convert to
    ''' Boolean.
    ''' </summary>
    Public Function ColumnCoverter_GoodName(ByVal Item As Object, ByVal Row As System.Data.DataRow) As String
        Dim s As String = String.Empty
        With Row
            If .Item("GoodName").ToString.Length > 0 Then
                s = "Paveldėta iš grupės:" & .Item("GoodName").ToString
            End If
            If Not .Item("Valid") Then
                s &= "(negalioja)"
            End If
        End With
        Return s
    End Function

    ''' <summary>
    ''' Loads GetDiscounts for this OIDR into the prepared list. A new record exits early, and an
    ''' error shows a message and leaves the old rows in place.
    ''' </summary>
    Private Sub Discounts_Fill()
        If boolNew Then Exit Sub

        With BCObjectUIO.Properties("GetDiscounts", BCObjectUIO.OIDR)
            If .ErrCode <> 0 Then
                Call BCMainUI.MessageError(.ErrDescription)
                Exit Sub
            End If
            _lvwDiscount.FillRows(.Table)
        End With
    End Sub
    Private Sub _lvwDiscount_ItemAdd(ByVal sender As Object, ByVal e As BCListViewEventArgs) Handles _lvwDiscount.ItemAdd
        ' Every discount item gets the same fixed image key, whatever the row holds.
        e.Item.ImageKey = "O1000600"
    End Sub

    ''' <summary>
    ''' Creates a blank discount object and links it to this good. The characters of OIDR after the
    ''' eighth are converted to an integer; for example, a trailing "42" gives GoodID 42. The object
    ''' is then shown on the desktop through the add event rather than in a modal dialog.
    ''' </summary>
    Private Sub AddNewDiscount()
        Dim uio As BCSystem2007.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO("O1000600").GetBCObject("O1000600", String.Empty, False)
        Dim View As Object
        If uio Is Nothing Then Exit Sub

        With uio
            uio.Fields("GoodID") = CInt(BCObjectUIO.OIDR.Substring(8))
            .Preview = My.Resources.con_TXT_DiscountNew
            View = .PrepareBCObjectForDesktop(uio)
            View.BCObjectUIO = uio
            .BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = View})
        End With
    End Sub
#End Region

    ''' <summary>
    ''' The list is identified by the Name of the control that opened the menu. The row comes from
    ''' the Tag that mnuProperty_Opening stored on the menu item.
    ''' </summary>
    Private Sub mnuEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        Dim sListView As String = CType(sender.Owner.SourceControl, BCBaseViews.BCListView).Name
        EditProperty(sListView, CType(sender.tag, System.Data.DataRow))
    End Sub

    ''' <summary>
    ''' Routes by list key. Discounts open directly, and the other supported lists build a UIO for a
    ''' new row (empty OIDR) or for an existing one, link it to this good through GoodID, and edit
    ''' it in a modal frmGoodProperty. Unknown keys return without doing anything.
    ''' </summary>
    Private Sub EditProperty(ByVal LVName As String, ByVal row As System.Data.DataRow)
        Dim Title As String
        Dim TitleNew As String
        Dim frm As frmGoodProperty
        Dim txtOType As String
        Dim Uio As BCSystem2007.BCObjectUIO = Nothing

        Select Case LVName
            Case KEY_DISCOUNTS
                If row Is Nothing Then
                    AddNewDiscount()
                Else
                    BCObjectUIO.BCMainUI.PutBCObjectToDesktop(CStr(row("OIDR")))
                End If
                Exit Sub
            ' Stock templates need the clicked row even for a fresh template, because the type ID
            ' is taken from GoodBRTemplateTypeOIDR after its eighth character. mnuProperty_Opening
            ' hides New for this list for that reason.
            Case KEY_BRTEMPLATES
                txtOType = "O0000800"
                Title = My.Resources.con_TXT_BRTEMPLATES
                TitleNew = My.Resources.con_TXT_BRTEMPLATES
                If row Is Nothing Then
                    Uio = CType(BCObjectUIO.BCMainUI.GetObjectUIO(txtOType).GetBCObject(String.Empty, String.Empty, False), BCSystem2007.BCObjectUIO)
                Else
                    Uio = CType(BCObjectUIO.BCMainUI.GetObjectUIO(txtOType).GetBCObject(row.Item("OIDR").ToString, String.Empty, False), BCSystem2007.BCObjectUIO)
                End If
                If Uio Is Nothing Then Exit Sub
                With Uio.Fields
                    .Item("GoodID") = BCObjectUIO.Fields("ID")
                    .Item("GoodBRTemplateTypeID") = row.Item("GoodBRTemplateTypeOIDR").ToString.Substring(8)
                End With
            Case KEY_MEASURES
                txtOType = "O0000400"
                Title = My.Resources.con_TXT_MEASURE
                TitleNew = My.Resources.con_TXT_MEASURE_NEW
                ' A new measure starts with Scale 1, Scale2 0 and Price 0 before GoodID is set.
                If row Is Nothing Then
                    Uio = CType(BCObjectUIO.BCMainUI.GetObjectUIO(txtOType).GetBCObject(String.Empty, String.Empty, False), BCSystem2007.BCObjectUIO)
                    With Uio.Fields
                        .Item("Scale") = 1
                        .Item("Scale2") = 0
                        .Item("Price") = 0
                    End With
                Else
                    Uio = CType(BCObjectUIO.BCMainUI.GetObjectUIO(txtOType).GetBCObject(row.Item("OIDR").ToString, String.Empty, False), BCSystem2007.BCObjectUIO)
                End If
                If Uio Is Nothing Then Exit Sub
                Uio.Fields.Item("GoodID") = BCObjectUIO.Fields("ID")
            Case KEY_PRICES
                txtOType = "O0000600"
                Title = My.Resources.con_TXT_Price
                TitleNew = My.Resources.con_TXT_Price
                If row Is Nothing Then
                    Uio = CType(BCObjectUIO.BCMainUI.GetObjectUIO(txtOType).GetBCObject(String.Empty, String.Empty, False), BCSystem2007.BCObjectUIO)
                Else
                    Uio = CType(BCObjectUIO.BCMainUI.GetObjectUIO(txtOType).GetBCObject(row.Item("OIDR").ToString, String.Empty, False), BCSystem2007.BCObjectUIO)
                End If
                If Uio Is Nothing Then Exit Sub
                Uio.Fields.Item("GoodID") = BCObjectUIO.Fields("ID")
            Case KEY_MinAmount
                txtOType = "O0000700"
                Title = My.Resources.con_TXT_MinAmount
                TitleNew = My.Resources.con_TXT_MinAmount
                If row Is Nothing Then
                    Uio = CType(BCObjectUIO.BCMainUI.GetObjectUIO(txtOType).GetBCObject(String.Empty, String.Empty, False), BCSystem2007.BCObjectUIO)
                Else
                    Uio = CType(BCObjectUIO.BCMainUI.GetObjectUIO(txtOType).GetBCObject(row.Item("OIDR").ToString, String.Empty, False), BCSystem2007.BCObjectUIO)
                End If
                If Uio Is Nothing Then Exit Sub
                Uio.Fields.Item("GoodID") = BCObjectUIO.Fields("ID")
            Case Else
                Exit Sub
        End Select

        ' The title depends on whether an existing row was passed. The related list is refilled
        ' only when the dialog sets boolOK, so a cancelled dialog causes no reload.
        frm = New frmGoodProperty
        With frm
            If Not row Is Nothing Then
                .Text = Title
            Else
                .Text = TitleNew
            End If
            .BCObjectUIO = Uio
            CType(frm, System.Windows.Forms.Form).ShowDialog()
            If .boolOK Then FillRelatedListview(LVName)
        End With
    End Sub

    ''' <summary>
    ''' Maps a list key to its fill method. Keys not listed here, such as rests, packs or traffic,
    ''' are ignored.
    ''' </summary>
    Private Sub FillRelatedListview(ByVal ListViewName As String)
        Select Case ListViewName
            Case KEY_BRTEMPLATES : BRTemplates_Fill()
            Case KEY_DISCOUNTS : Discounts_Fill()
            Case KEY_MEASURES : FillMeasures()
            Case KEY_PRICES : FillGoodPrices()
            Case KEY_MinAmount : FillMinAmount()
        End Select
    End Sub

    ''' <summary>
    ''' The VAT rate is the row's VAT when present, otherwise GoodUIO.GetCurrentVatTariff. If the
    ''' price already includes VAT, it is divided by 1 + rate/100; otherwise it is multiplied and
    ''' rounded to 2 places. Example: 121 at 21 gives "Kaina be PVM:100.00", and 100 gives "Kaina su
    ''' PVM:121.00".
    ''' </summary>
    Private Function GetPriceWithVat() As String
        Dim d As Decimal = BCObjectUIO.Row.Item("Price")
        Dim vat As Decimal = GoodUIO.GetCurrentVatTariff()
        If Not BCObjectUIO.Row.IsNull("VAT") Then vat = CType(BCObjectUIO.Row.Item("VAT"), Decimal)
        Dim sTxt As String

        If CBool(BCObjectUIO.Fields("PriceWithVAT")) Then
            sTxt = String.Format(" Kaina be PVM:{0:#0.00###} ", (CDbl(d) / (1.0# + (CDbl(vat) * 0.01))), 2)
        Else
            sTxt = String.Format(" Kaina su PVM:{0:#0.00} ", (CDbl(d) * (1.0# + (CDbl(vat) * 0.01))).Round(2))
        End If

        ' The tariff suffix prints the rate used, so a null VAT column shows the current tariff.
        sTxt &= String.Format(" (Tarifas:{0}%) ", vat)
        Return sTxt
    End Function

#Region " BRTemplates"
    Private WithEvents _lvwBRTemplates As BCBaseViews.BCListView
    ''' <summary>
    ''' A repeat call only refills the list. Without CGoodsBR the list is never created, and
    ''' BRTemplates_Fill also returns at once.
    ''' </summary>
    Private Sub BRTemplates_PrepareListView()
        If Not _lvwBRTemplates Is Nothing Then
            BRTemplates_Fill()
            Exit Sub
        End If
        If Not BCObjectUIO.BCSecurity.IsPermission("CGoodsBR") Then Exit Sub

        _lvwBRTemplates = BcGrid.AddListView(KEY_BRTEMPLATES, My.Resources.con_TXT_BRTEMPLATES)
        _lvwBRTemplates.ContextMenuStrip = mnuProperty
        With _lvwBRTemplates
            .AddColumn("GoodBRTemplateTypeName", "Atsargų šablono tipas", HorizontalAlignment.Left, 210)
            .AddColumn("BRTemplateName", "Šablonas", HorizontalAlignment.Left, 280, True, AddressOf ColumnCoverter_BRTemplateName)
            .RefreshDelegate = AddressOf BRTemplates_Fill
        End With
        If Not boolNew Then BRTemplates_Fill()
    End Sub

    Private Sub _lvwBRTemplates_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles _lvwBRTemplates.ItemAdd
        e.Item.ImageKey = "O0201600"
    End Sub

    ''' <summary>
    ''' A row with a null ID but a filled ID2 has its template name followed by the conInherit
    ''' suffix. All other rows show the plain name.
    ''' </summary>
    Public Function ColumnCoverter_BRTemplateName(ByVal Item As Object, ByVal Row As System.Data.DataRow) As String
        If Row.IsNull("ID") AndAlso Not Row.IsNull("ID2") Then
            Return Item.ToString & conInherit
        Else
            Return Item.ToString
        End If
    End Function

    Private Const conInherit = " (šablonas paveldėtas)"
    ''' <summary>
    ''' Both guards must pass: the permission and an existing list. Errors show a message and keep
    ''' the current rows.
    ''' </summary>
    Private Sub BRTemplates_Fill()
        If Not BCObjectUIO.BCSecurity.IsPermission("CGoodsBR") Then Exit Sub

        If _lvwBRTemplates Is Nothing Then Exit Sub
        With BCObjectUIO.Properties("GetGoodBRTemplates", BCObjectUIO.OIDR)
            If .ErrCode <> 0 Then
                BCMainUI.MessageError(.ErrDescription)
                Exit Sub
            End If
            _lvwBRTemplates.FillRows(.Table)
        End With
    End Sub

#End Region

    ''' <summary>
    ''' The first call adds four columns and sets the refresh delegate. Later calls reload
    ''' GetMeasures from the first table of the returned dataset. There is no Nothing check because
    ''' InitForm always creates this list.
    ''' </summary>
    Private Sub FillMeasures()
        If boolNew Then Exit Sub

        Dim measures As DataTable
        Dim LI As ListViewItem
        Dim row As System.Data.DataRow

        Dim lvw As BCBaseViews.BCListView = CType(BcGrid.GetListView(KEY_MEASURES), BCBaseViews.BCListView)
        With lvw
            If .Columns.Count = 0 Then
                With .Columns
                    .Add("Matavimo vienetas", 200)
                    .Add("Kaina", 100)
                    .Add("Santykis", 100)
                    .Add("1 / Santykis", 100)
                End With
                .RefreshDelegate = AddressOf FillMeasures
            End If

            If boolNew Then Exit Sub

            With BCObjectUIO.Properties("GetMeasures", BCObjectUIO.OIDR)
                If .ErrCode <> 0 Then
                    MsgBox(.ErrDescription)
                    Exit Sub
                End If
                measures = .Ds.Tables(0)
            End With

            .Items.Clear()
            .BeginUpdate()
            For Each row In measures.Rows
                With row
                    Try
                        LI = lvw.Items.Add(.Item("MeasureName").ToString)
                        ' The 0.###### format drops trailing zeros. For example, 2.50 shows "2.5",
                        ' 1 shows "1", and at most six decimals appear.
                        LI.SubItems.Add(String.Format("{0:0.######}", .Item("Price")))
                        LI.SubItems.Add(String.Format("{0:0.######}", .Item("Scale")))
                        LI.SubItems.Add(String.Format("{0:0.######}", .Item("Scale2")))
                        LI.Tag = row
                    Catch ex As Exception

                    End Try
                End With
            Next
            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Same pattern as FillMeasures, but it tolerates a missing list, which happens when CGoodsPT
    ''' is not granted.
    ''' </summary>
    Private Sub FillGoodPrices()
        If boolNew Then Exit Sub

        Dim prices As DataTable
        Dim LI As ListViewItem
        Dim row As System.Data.DataRow
        Dim lvw As BCBaseViews.BCListView = CType(BcGrid.GetListView(KEY_PRICES), BCBaseViews.BCListView)
        If lvw Is Nothing Then Exit Sub
        With lvw
            If .Columns.Count = 0 Then
                With .Columns
                    .Add("Kainos tipas", 200)
                    .Add("Valiuta", 100)
                    .Add("Kaina", 100, System.Windows.Forms.HorizontalAlignment.Right)
                    .Add("Įmonė", 100)
                End With
                .RefreshDelegate = AddressOf FillGoodPrices
            End If

            If boolNew Then Exit Sub

            With BCObjectUIO.Properties("GetPrices", BCObjectUIO.OIDR)
                If .ErrCode <> 0 Then
                    MsgBox(.ErrDescription)
                    Exit Sub
                End If
                prices = .Ds.Tables(0)
            End With

            .Items.Clear()
            .BeginUpdate()
            For Each row In prices.Rows
                With row
                    Try
                        LI = lvw.Items.Add(.Item("Preview").ToString)
                        LI.SubItems.Add(.Item("Code").ToString)
                        ' The 0.00### format keeps at least two decimals. For example, 3 shows
                        ' "3.00" and 3.12345 shows "3.12345".
                        LI.SubItems.Add(String.Format("{0:0.00###}", .Item("Price")))
                        LI.SubItems.Add(.Item("FirmName").ToString)
                        LI.Tag = row
                    Catch ex As Exception
                    End Try
                End With
            Next
            .EndUpdate()
        End With
    End Sub
    ''' <summary>
    ''' Runs only for stored goods with rests, and exits if the list was not created because
    ''' CGoodsMIN is missing. Rows show a trimmed minimum amount and the location.
    ''' </summary>
    Private Sub FillMinAmount()
        If boolNew Or Not boolGood Then Exit Sub

        Dim min_amount As DataTable
        Dim LI As ListViewItem
        Dim row As System.Data.DataRow
        Dim lvw As BCBaseViews.BCListView = CType(BcGrid.GetListView(KEY_MinAmount), BCBaseViews.BCListView)
        If lvw Is Nothing Then Exit Sub
        With lvw
            If .Columns.Count = 0 Then
                With .Columns
                    .Add("Min. kiekis", 200)
                    .Add("Sandėlis", 200)
                End With
                .RefreshDelegate = AddressOf FillMinAmount
            End If

            If boolNew Then Exit Sub

            With BCObjectUIO.Properties("GetMinAmount", BCObjectUIO.OIDR)
                If .ErrCode <> 0 Then
                    MsgBox(.ErrDescription)
                    Exit Sub
                End If
                min_amount = .Ds.Tables(0)
            End With

            .Items.Clear()
            .BeginUpdate()
            For Each row In min_amount.Rows
                With row
                    Try
                        LI = lvw.Items.Add(String.Format("{0:#0.######}", .Item(KEY_MinAmount)))
                        LI.SubItems.Add(.Item("Location").ToString)
                        LI.Tag = row
                    Catch ex As Exception
                    End Try
                End With
            Next
            .EndUpdate()
        End With
    End Sub

#Region " SN "

    Private WithEvents _lvwSN As BCBaseViews.BCListView

    ''' <summary>
    ''' The list and its context menu are created once, and columns are added on the first call
    ''' only. Items are cleared on every call. InitForm passes True to stop before SN_Fill, while
    ''' the settings menu passes nothing, which opens the search dialog.
    ''' </summary>
    Private Sub SN_PrepareListView(Optional ByVal boolAddColumns As Boolean = False)
        If boolNew Then Exit Sub
        If _lvwSN Is Nothing Then
            _lvwSN = BcGrid.AddListView(KEY_SN, My.Resources.con_TXT_SNs)
            _lvwSN.ContextMenuStrip = mnuGoodsWithSN
        End If

        With _lvwSN
            If .Columns.Count = 0 Then
                .AddColumn(KEY_SN, "S.Numeris", HorizontalAlignment.Left, 110)
                .AddColumn("GName", "Dok. grupė", HorizontalAlignment.Left, 180)
                .AddColumn("Number", "Dok. Nr.", HorizontalAlignment.Left, 110)
                .AddColumn("Date", "Data", HorizontalAlignment.Left, 90, True, "yyyy.MM.dd")
                .AddColumn("FName", "Tiekėjas/Gavėjas", HorizontalAlignment.Left, 90)
                .AddColumn("Price", "Kaina", HorizontalAlignment.Right, 80, True, AddressOf ColumnCoverter_Price)
                .AddColumn("LName", "Sandėlis", HorizontalAlignment.Left, 90)
                .AddColumn("CODE", "Valiuta", HorizontalAlignment.Left, 70)
                .AddColumn("CurrencyRate", "Kursas", HorizontalAlignment.Right, 70, True, AddressOf ColumnCoverter_CurrencyRate)
                .AddColumn("CurrencyPrice", "Kaina val.", HorizontalAlignment.Left, 70, True, AddressOf ColumnCoverter_CurrencyPrice)
                .RefreshDelegate = AddressOf SN_Fill
            End If
            .Items.Clear()
            If boolAddColumns Then Exit Sub
        End With
        SN_Fill()
    End Sub

    ''' <summary>
    ''' For purchase rows, when supplier display is off, subitems get their own styles and FName is
    ''' replaced by a grey notice. The image key is then set from OType in every case.
    ''' </summary>
    Private Sub _lvwSN_ItemAdd(ByVal sender As Object, ByVal e As BCListViewEventArgs) Handles _lvwSN.ItemAdd

        If Not IsDisplaySupplier AndAlso e.Row.Item("OType").ToString.Contains("PURCHASE") Then
            _lvwTraffic.SetFontForAllSubItems(e.Item, e.Item.Font)
            e.Item.UseItemStyleForSubItems = False
            e.Item.SubItems("FName").Text = My.Resources.conGoodView_text_DisplayingSupplierLimited
            e.Item.SubItems("FName").Font = _lvwSN.Font
            e.Item.SubItems("FName").ForeColor = Color.DarkGray
        End If

        e.Item.ImageKey = e.Row.Item("OType").ToString

    End Sub


    ''' <summary>
    ''' Opens a BCFind dialog, and anything other than OK leaves the list untouched. The search text
    ''' has apostrophes doubled before being quoted into the parameter string. For example, O'Neil
    ''' becomes 'O''Neil' after the quoted OIDR.
    ''' </summary>
    Private Sub SN_Fill()
        Using frm As BCFind = New BCFind With {.BCObjectUIO = BCObjectUIO, .ShowCheckBoxes = False}
            If CType(frm, System.Windows.Forms.Form).ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub

            With BCObjectUIO.Properties("GetFindGoods", String.Format("'{0}','{1}'", BCObjectUIO.OIDR, frm.FindString.Replace("'", "''")))
                If .ErrCode <> 0 Then
                    BCMainUI.MessageExclamation(.ErrDescription)
                    Exit Sub
                End If
                _lvwSN.FillRows(.Table)
            End With
        End Using
    End Sub

    Private Sub mnuSNSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSNSettings.Click
        SN_PrepareListView()
    End Sub

    Private Sub mnuSNToDeskTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSNToDeskTop.Click
        ' DocOIDR comes from the row that mnuGoodsWithSN_Opening stored in the menu item's Tag.
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop(sender.Tag("DocOIDR"))
    End Sub
#End Region

    ''' <summary>
    ''' Shared by the measures, prices, minimum amount, discount and template lists. All items start
    ''' enabled unless the record is new. New is hidden for templates, and Edit and Delete receive
    ''' the selected row in their Tag.
    ''' </summary>
    Private Sub mnuProperty_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuProperty.Opening
        Dim lView As BCBaseViews.BCListView = CType(sender.sourcecontrol, BCBaseViews.BCListView)
        SetEnableForAllMenuItems(sender)
        mnuNew.Visible = Not lView.name = KEY_BRTEMPLATES

        If boolNew Then Exit Sub

        If lView.SelectedItems.Count = 0 Then
            mnuEdit.Enabled = False
            mnuDelete.Enabled = False
        Else
            mnuEdit.Enabled = True
            ' For discounts, Delete is disabled when GoodName is non-empty, that is, rows the
            ' GoodName converter marks with its prefix.
            mnuDelete.Enabled = Not (lView.name = KEY_DISCOUNTS AndAlso lView.SelectedItems(0).Tag("GoodName").ToString.Length)
            mnuEdit.Tag = lView.SelectedItems(0).Tag
            mnuDelete.Tag = lView.SelectedItems(0).Tag
        End If

        ' For templates, Delete requires a selected row with a non-null OIDR. Rows without it have
        ' no stored template to remove.
        If lView.name = KEY_BRTEMPLATES Then
            If lView.SelectedItems.Count > 0 Then
                mnuDelete.Enabled = Not CType(lView.SelectedItems(0).Tag, System.Data.DataRow).IsNull("OIDR")
            Else
                mnuDelete.Enabled = False
            End If
        End If

    End Sub
    ''' <summary>
    ''' The desktop command is enabled only for a selected row whose text is neither the refresh
    ''' caption nor the blank text of a summary line. The row itself travels in the Tag.
    ''' </summary>
    Private Sub mnuGoodRest_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuGoodRest.Opening
        Dim lView As BCBaseViews.BCListView = CType(sender.sourcecontrol, BCBaseViews.BCListView)
        SetEnableForAllMenuItems(sender)
        If Not boolNew Then
            If lView.SelectedItems.Count > 0 Then
                If lView.SelectedItems(0).Text <> "Atnaujinkite... " AndAlso lView.SelectedItems(0).Text <> " " Then
                    mnuRestToDeskTop.Enabled = True
                    mnuRestToDeskTop.Tag = lView.SelectedItems(0).Tag
                Else
                    mnuRestToDeskTop.Enabled = False
                End If
            Else
                mnuRestToDeskTop.Enabled = False
            End If
        End If
    End Sub
    Private Sub mnuGoodsWithSN_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuGoodsWithSN.Opening
        Dim lView As BCBaseViews.BCListView = CType(sender.sourcecontrol, BCBaseViews.BCListView)
        SetEnableForAllMenuItems(sender)
        If Not boolNew Then
            If lView.SelectedItems.Count = 0 Then
                mnuSNToDeskTop.Enabled = False
            Else
                mnuSNToDeskTop.Enabled = True
                mnuSNToDeskTop.Tag = lView.SelectedItems(0).Tag
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets Enabled on every item of the strip to the opposite of boolNew. Menus are therefore
    ''' inert for unsaved records, and the opening handlers then adjust single items.
    ''' </summary>
    Private Sub SetEnableForAllMenuItems(ByVal mnuStrip As System.Windows.Forms.ContextMenuStrip)
        Dim mnu As Object
        For Each mnu In mnuStrip.Items
            mnu.enabled = Not boolNew
        Next
    End Sub
    ''' <summary>
    ''' Loads the object by the OIDR of the tagged row and deletes it, showing any error. The list
    ''' named by the menu's source control is refilled even when the delete fails or the object is
    ''' not found.
    ''' </summary>
    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        Dim uio As BCSystem2007.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(sender.Tag("OIDR"))
        Dim sListView As String = sender.Owner.SourceControl.Name
        If Not uio Is Nothing AndAlso Not uio.Fields Is Nothing Then
            With uio.DeleteBCObject(True)
                If .ErrCode <> 0 Then
                    Call BCMainUI.MessageError(.ErrDescription)
                End If
            End With
        End If
        FillRelatedListview(sListView)
    End Sub

    Private Sub mnuNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        Dim sListView As String = CType(sender.Owner.SourceControl, BCBaseViews.BCListView).Name
        EditProperty(sListView, Nothing)
    End Sub

    ''' <summary>
    ''' Opens the history dialog for the tagged traffic row, 90 pixels narrower than the screen's
    ''' working area and centred.
    ''' </summary>
    Private Sub mnuTrafficHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTrafficHistory.Click
        Dim frm As New frmHistory
        With frm
            .BCObjectUIO = BCObjectUIO
            .HistoryRow = sender.tag
            .Width = My.Computer.Screen.WorkingArea.Width - 90
            .StartPosition = FormStartPosition.CenterScreen
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' A request to show the buttons is downgraded to hidden unless the user holds insert
    ''' permission (new record) or update permission (stored record). A request to hide always
    ''' passes through.
    ''' </summary>
    Public Overrides Sub ShowButtons(Optional ByVal boolEnabled As Boolean = True)
        If boolEnabled Then
            If boolNew Then
                boolEnabled = BCMainUI.BCSecurity.IsInsert("CGoods")
            Else
                boolEnabled = BCMainUI.BCSecurity.IsUpdate("CGoods")
            End If
        End If
        MyBase.ShowButtons(boolEnabled)
    End Sub

    ''' <summary>
    ''' Copies the classification and flag fields of the current record into a fresh GoodUIO with
    ''' Price 0. It then swaps that object into the view and grid, generates a Code, and clears the
    ''' lists. Finally it tells the desktop that the old OIDR is now represented by the new object's
    ''' OIDR.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim bItems As Boolean
        Dim sOIDR As String
        Dim uio = CType(BCObjectUIO.GetBCObject(String.Empty), GoodUIO)

        With BCObjectUIO.Fields
            uio.Fields("ParentID") = .Item("ParentID")
            uio.Fields("GroupFlag") = .Item("GroupFlag")
            uio.Fields("ParentCode") = String.Empty
            uio.Fields("Name") = .Item("Name")
            uio.Fields("Active") = .Item("Active")
            uio.Fields("Price") = BCFunctions.Round(0, 2)
            uio.Fields(conFieldAmountPrecision) = .Item(conFieldAmountPrecision)
            uio.Fields("WithRest") = .Item("WithRest")
            uio.Fields("WithItems") = .Item("WithItems")
            uio.Fields("MeasureID") = .Item("MeasureID")
            uio.Fields("PriceWithVAT") = .Item("PriceWithVAT")
            uio.Fields("OType") = .Item("OType")
            bItems = .Item("WithItems")
        End With

        sOIDR = BCObjectUIO.OIDR
        BCObjectUIO = uio
        BcGrid.BCObjectUIO = BCObjectUIO
        GenerateUnicalStructuredCode()
        BcGrid.Refresh()
        ClearListViews(bItems)
        RaiseEventRefreshObjectOnDesktop(sOIDR, uio.OIDR)
    End Sub

    ''' <summary>
    ''' Recomputes boolNew and the view mode from the swapped-in record and rebinds the parent
    ''' selector. It then empties every list that exists: traffic and measures are always present,
    ''' while the others are checked for Nothing because permissions or boolGood may have skipped
    ''' them.
    ''' </summary>
    Private Sub ClearListViews(ByVal boolItems As Boolean)
        With BCObjectUIO
            boolNew = .Fields.IsNull("ID")
            ViewMode = BCSystem2007.ViewMode.GetViewMode
            txtSParent.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(.OID & .Fields("ParentID").ToString)
            txtSParent.Fields = .Fields
            txtSParent.Refresh()
        End With

        With BcGrid
            .GetListView(KEY_TRAFFIC).Items.Clear()
            .GetListView(KEY_MEASURES).Items.Clear()
            If Not .GetListView(KEY_PRICES) Is Nothing Then .GetListView(KEY_PRICES).Items.Clear()
            If Not .GetListView(KEY_Rests) Is Nothing Then .GetListView(KEY_Rests).Items.Clear()
            If Not .GetListView(KEY_MinAmount) Is Nothing Then .GetListView(KEY_MinAmount).Items.Clear()
            If Not .GetListView(KEY_RESERVED) Is Nothing Then .GetListView(KEY_RESERVED).Items.Clear()
            If Not .GetListView(KEY_GoodPacks) Is Nothing Then .GetListView(KEY_GoodPacks).Items.Clear()
            If Not .GetListView(KEY_SN) Is Nothing Then .GetListView(KEY_SN).Items.Clear()

            If Not .GetListView(KEY_DISCOUNTS) Is Nothing Then _
            .GetListView(KEY_DISCOUNTS).Items.Clear()

            If Not .GetListView(KEY_BRTEMPLATES) Is Nothing Then _
            .GetListView(KEY_BRTEMPLATES).Items.Clear()

        End With
        ShowButtons(False)
    End Sub
    ''' <summary>
    ''' Asks the GoodUIO for a generated code and writes it into Code. The bound object must be a
    ''' GoodUIO for the cast to succeed.
    ''' </summary>
    Private Sub GenerateUnicalStructuredCode()
        Dim uio = CType(BCObjectUIO, GoodUIO)
        uio.Fields("Code") = uio.GenerateUnicalStructuredCode()
    End Sub

    ''' <summary>
    ''' Parameterless adapter used as the reservations RefreshDelegate, forcing a full load.
    ''' </summary>
    Private Sub RefreshReserved()
        FillReserved(True)
    End Sub
    ''' <summary>
    ''' Follows the FillRests pattern: the first call adds seven columns and a "More" placeholder,
    ''' and only bRefresh fetches GetReservedGoods. Each reservation row uses the "OFFER" icon, and
    ''' a bold total line is appended after the rows.
    ''' </summary>
    Private Sub FillReserved(ByVal bRefresh As Boolean)

        If boolNew Or Not boolGood Then Exit Sub

        Dim lvw As BCBaseViews.BCListView = CType(BcGrid.GetListView(KEY_RESERVED), BCBaseViews.BCListView)
        If lvw Is Nothing Then Exit Sub
        With lvw
            If .Columns.Count = 0 Then
                With .Columns
                    .Add("Dok. Nr.", 100)
                    .Add("Data", 80)
                    .Add("Gavėjas", 200)
                    .Add("Kiekis", 80, HorizontalAlignment.Right)
                    .Add("Kaina", 80, HorizontalAlignment.Right)
                    .Add("Suma", 80, HorizontalAlignment.Right)
                    .Add("Rezervuota iki", 150)
                End With
                .RefreshDelegate = AddressOf RefreshReserved
                .SmallImageList = BCMainUI.ImageList16
                Dim LI As ListViewItem
                LI = .Items.Add(My.Resources.Resources.con_Caption_Refresh, "More")
            End If

            If boolNew Then Exit Sub
            If Not bRefresh Then Exit Sub

            Dim dt As DataTable = Nothing
            SetCursorWait()
            With BCObjectUIO.Properties("GetReservedGoods", BCObjectUIO.OIDR)
                If .ErrCode <> 0 Then
                    SetCursorDefault()
                    Call BCMainUI.MessageError(.ErrDescription)
                    Exit Sub
                End If

                dt = .Table
            End With

            .Items.Clear()
            .BeginUpdate()
            Dim dblTotal As Decimal
            For Each row As System.Data.DataRow In dt.Rows
                With row
                    Try
                        Dim LI As ListViewItem = lvw.Items.Add(
                                                    .Item("Number").ToString,
                                                    "OFFER")
                        LI.Tag = row
                        LI.SubItems.Add(.Item("Date").ToShortDateString)
                        LI.SubItems.Add(.Item("Addressee"))
                        LI.SubItems.Add(String.Format("{0:#0.######}", .Item("Amount")))
                        LI.SubItems.Add(String.Format("{0:#0.00######}", .Item("Price")))
                        LI.SubItems.Add(String.Format("{0:#0.00}", .Item("Suma")))
                        LI.SubItems.Add(.Item("PayDate").ToShortDateString)
                        ' Totals the Amount of rows that reached this line. Example: reservations
                        ' of 2 and 3.5 give a total of "5.5" under the label in the footer. The
                        ' footer has no Tag, so mnuReserved_Opening disables the desktop command
                        ' for it.
                        dblTotal += .Item("Amount")

                    Catch ex As Exception

                    End Try
                End With
            Next
            Dim LT As ListViewItem = .Items.Add(String.Empty)

            LT.Font = New Font(LT.Font, FontStyle.Bold)
            LT.SubItems.Add(String.Empty)
            LT.SubItems.Add("Rezervuota")
            LT.SubItems.Add(String.Format("{0:#0.######}", dblTotal))

            .EndUpdate()
            Call SetCursorDefault()
        End With
    End Sub

    Private Sub mnuReserved_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuReserved.Opening
        Dim lView As BCBaseViews.BCListView = CType(sender.sourcecontrol, BCBaseViews.BCListView)
        ' Enabled only when a selected item carries a Tag, which excludes the placeholder and the
        ' total line. The row is copied to the menu Tag for the click handler.
        mnuReservedToDesktop.Enabled = lView.SelectedItems.Count > 0 AndAlso (lView.SelectedItems(0).Tag IsNot Nothing)
        If mnuReservedToDesktop.Enabled Then mnuReservedToDesktop.Tag = lView.SelectedItems(0).Tag
    End Sub

    Private Sub mnuReservedToDesktop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuReservedToDesktop.Click
        If sender.tag Is Nothing Then Exit Sub

        BCMainUI.PutBCObjectToDesktop(sender.tag("OIDR"))
    End Sub

#Region " GoodPacks"
    Private _lvwGoodPacks As BCBaseViews.BCListView
    ''' <summary>
    ''' Runs only for stored goods with rests. It fetches the pack list that InitForm created, adds
    ''' formatted columns on first use and then loads the rows. Weight uses three decimals, the
    ''' validity dates use the short date pattern, and CreateDate uses the general date-time
    ''' pattern.
    ''' </summary>
    Private Sub FillPacks()
        If boolNew OrElse Not boolGood Then Exit Sub
        _lvwGoodPacks = CType(BcGrid.GetListView(KEY_GoodPacks), BCBaseViews.BCListView)
        If _lvwGoodPacks Is Nothing Then _lvwGoodPacks = CType(BcGrid.GetListView(KEY_GoodPacks), BCBaseViews.BCListView)

        If _lvwGoodPacks.Columns.Count = 0 Then
            With _lvwGoodPacks
                .AddColumn("PackCategoryName", "Pakuotės kategorija", HorizontalAlignment.Left, 200)
                .AddColumn("PackTypeName", "Pakuotės rūšis", HorizontalAlignment.Left, 200)
                .AddColumn("Weight", "Svoris (gr.)", HorizontalAlignment.Right, 80, True, "#0.000")
                .AddColumn("ValidFrom", "Galioja nuo", HorizontalAlignment.Center, 80, True, "d")
                .AddColumn("ValidTo", "Galioja iki", HorizontalAlignment.Center, 80, True, "d")
                .AddColumn("CreateDate", "Sukūrimo data", HorizontalAlignment.Center, 120, True, "g")

                .RefreshDelegate = AddressOf GoodPacks_fill

            End With
        End If
        GoodPacks_fill()
    End Sub
    ''' <summary>
    ''' Loads GetGoodPacks into the pack list, applying the same stored-good-with-rests guard a
    ''' second time because it also serves as the refresh delegate.
    ''' </summary>
    Private Sub GoodPacks_fill()
        If Not boolNew AndAlso boolGood Then
            With BCObjectUIO.Properties("GetGoodPacks", BCObjectUIO.OIDR)
                If .ErrCode <> 0 Then
                    MsgBox(.ErrDescription)
                    Exit Sub
                End If
                _lvwGoodPacks.FillRows(.Table)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Add is available for stored records. Edit, Delete and Copy need a selected row, which is
    ''' also copied into each menu item's Tag.
    ''' </summary>
    Private Sub mnuGoodPacks_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuGoodPacks.Opening
        Dim lView As BCBaseViews.BCListView = CType(sender.sourcecontrol, BCBaseViews.BCListView)
        mnuPack_Add.Enabled = Not boolNew
        mnuPack_Edit.Enabled = False
        mnuPack_Delete.Enabled = False
        mnuPack_Copy.Enabled = False

        If Not boolNew Then
            If lView.SelectedItems.Count = 0 Then
                Exit Sub
            End If
            If (lView.SelectedItems.Count > 0) Then
                mnuPack_Edit.Enabled = True
                mnuPack_Delete.Enabled = True
                mnuPack_Copy.Enabled = True
                mnuPack_Edit.Tag = lView.SelectedItems(0).Tag
                mnuPack_Delete.Tag = lView.SelectedItems(0).Tag
                mnuPack_Copy.Tag = lView.SelectedItems(0).Tag
            End If
        End If
    End Sub
    Private Sub mnuPack_Add_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPack_Add.Click
        EditPacks(Nothing)
    End Sub
    Private Sub mnuPack_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPack_Edit.Click
        EditPacks(CType(sender.Tag, System.Data.DataRow))
    End Sub
    ''' <summary>
    ''' A Row of Nothing makes the dialog add a new pack, and a row edits that pack. The list is
    ''' reloaded through FillPacks only when the dialog reports boolOK.
    ''' </summary>
    Public Sub EditPacks(ByVal Row As System.Data.DataRow)
        Dim frm As frmGoodPack = New frmGoodPack
        With frm
            .BCObjectUIO = BCObjectUIO
            .ClickedRow = Row
            CType(frm, System.Windows.Forms.Form).ShowDialog()
            If .boolOK Then FillPacks()
        End With
    End Sub

#End Region
    ''' <summary>
    ''' Deletes the tagged pack through a GoodPacksUIO. The list is refilled only on success, and an
    ''' error code shows the message instead.
    ''' </summary>
    Private Sub mnuPack_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPack_Delete.Click

        Dim obj As GoodPacksUIO = CType(BCObjectUIO.BCMainUI.GetObjectUIOtemp(sender.Tag("OIDR")), GoodPacksUIO)
        If Not obj Is Nothing Then
            With obj.DeleteBCObject(True)
                If (.ErrCode = 0) Then
                    FillPacks()
                Else
                    Call BCMainUI.MessageError(.ErrDescription)
                End If
            End With

        End If
    End Sub

    ''' <summary>
    ''' Shows the copy dialog for this good. The pack list is not reloaded here afterwards.
    ''' </summary>
    Private Sub mnuPack_Copy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPack_Copy.Click
        Dim frm As frmGoodPackCopy = New frmGoodPackCopy
        With frm
            .BCObjectUIO = BCObjectUIO
            CType(frm, System.Windows.Forms.Form).ShowDialog()
        End With
    End Sub

#Region " Traffic "
    Private WithEvents _lvwTraffic As BCBaseViews.BCListView
    ''' <summary>
    ''' Bold font built once from the traffic list font and reused for summary rows and purchase
    ''' heading rows.
    ''' </summary>
    Private lvwBoldFont As Font
    ''' <summary>
    ''' A repeat call only clears the items. On first use the list gets its columns, and LName and
    ''' Cost appear only when boolGood is True. A non-good gets a blank placeholder column instead
    ''' of Cost, so code touching the Cost subitem must check boolGood.
    ''' </summary>
    Private Sub Traffic_ListViewPrepare()
        If Not (_lvwTraffic Is Nothing) Then
            _lvwTraffic.ClearItems()
            Exit Sub
        End If
        _lvwTraffic = BcGrid.AddListView(KEY_TRAFFIC, My.Resources.con_TXT_Traffic)
        _lvwTraffic.ContextMenuStrip = mnuTraffic
        lvwBoldFont = New Font(_lvwTraffic.Font, FontStyle.Bold)
        With _lvwTraffic
            .AddColumn("DocName", "Dok. grupė", HorizontalAlignment.Left, 90)
            .AddColumn("Number", "Dok. Nr.", HorizontalAlignment.Left, 90)
            .AddColumn("Date", "Data", HorizontalAlignment.Left, 90, True, "yyyy.MM.dd")
            .AddColumn("Addressee", "Tiekėjas/Gavėjas", HorizontalAlignment.Left, 100)
            .AddColumn("Amount", "Kiekis", HorizontalAlignment.Right, 70, True, "#0.######")
            .AddColumn("Measure", "M.vnt.", HorizontalAlignment.Right, 70)
            .AddColumn("Price", "Kaina", HorizontalAlignment.Right, 80, True, AddressOf ColumnCoverter_Price)
            .AddColumn("Suma", "Suma", HorizontalAlignment.Right, 70, True, AddressOf ColumnCoverter_Suma)
            .AddColumn("Comment", "Komentaras", HorizontalAlignment.Left, 90)
            If boolGood Then .AddColumn("LName", "Sandėlis", HorizontalAlignment.Left, 80)
            .AddColumn("CODE", "Valiuta", HorizontalAlignment.Left, 70)
            .AddColumn("CurrencyRate", "Kursas", HorizontalAlignment.Right, 70, True, AddressOf ColumnCoverter_CurrencyRate)
            .AddColumn("CurrencyPrice", "Kaina val.", HorizontalAlignment.Right, 70, True, AddressOf ColumnCoverter_CurrencyPrice)
            .AddColumn("CurremcySuma", "Suma val.", HorizontalAlignment.Right, 80, True, AddressOf ColumnCoverter_CurrencySuma)
            .AddColumn("SourcerName", "Prekės tiekėjas", HorizontalAlignment.Left, 90)

            If boolGood Then
                .AddColumn("Cost", "Likutis/Savikaina", HorizontalAlignment.Right, 100, True, AddressOf ColumnCoverter_Cost)
            Else
                .AddColumn("xxx", String.Empty, HorizontalAlignment.Left, 70)
            End If

            .RefreshDelegate = AddressOf Traffic_Fill
            .ClearItems()
        End With
    End Sub

    ''' <summary>
    ''' Empty unless the user may view purchase prices or the row's document type is SALE. A price
    ''' in a non-base currency with a rate is multiplied by that rate. Example: 10 at rate 3.4528
    ''' shows "34.528". A base-currency or rate-less row shows Price as is.
    ''' </summary>
    Public Function ColumnCoverter_Price(ByVal Item As Object, ByVal Row As System.Data.DataRow) As String
        If Not (BCMainUI.BCSecurity.IsPermission("CTadeViewPurchasePrice") OrElse Row.Item("DocumentTypeCODE") = "SALE") Then Return String.Empty

        Dim dblRate As Decimal = 1
        If (Not Row.IsNull("CurrencyRate")) AndAlso
            (Row.Item("CODE") <> BCSystem.BCSettings.ApplicationSettings.BaseCurrency) Then
            dblRate = CType(Row.Item("CurrencyRate"), Decimal)
        End If
        Return String.Format("{0:#0.00######}", (Row.Item("Price") * dblRate))
    End Function

    ''' <summary>
    ''' Same permission and rate rule as the price converter, but the converted Suma is rounded to
    ''' two decimals. Example: 10 at rate 3.4528 shows "34.53".
    ''' </summary>
    Public Function ColumnCoverter_Suma(ByVal Item As Object, ByVal Row As System.Data.DataRow) As String
        If Not (BCMainUI.BCSecurity.IsPermission("CTadeViewPurchasePrice") OrElse Row.Item("DocumentTypeCODE") = "SALE") Then Return String.Empty

        Dim dblRate As Decimal = 1
        If (Not Row.IsNull("CurrencyRate")) AndAlso
            (Row.Item("CODE") <> BCSystem.BCSettings.ApplicationSettings.BaseCurrency) Then
            dblRate = CType(Row.Item("CurrencyRate"), Decimal)
        End If
        Return String.Format("{0:#0.00}", (Row.Item("Suma") * dblRate))
    End Function

    ''' <summary>
    ''' Shows the rate only when it is present, positive and the row's currency differs from the
    ''' base currency. Rows in the base currency show an empty cell.
    ''' </summary>
    Public Function ColumnCoverter_CurrencyRate(ByVal Item As Object, ByVal Row As System.Data.DataRow) As String
        Dim i As Integer
        If Row.IsNull("CurrencyRate") OrElse Row.Item("CurrencyRate") <= 0 Then
            i = 0
        Else
            i = 1
        End If
        If (CBool(i) = True) AndAlso (Row.Item("CODE") <> BCSystem.BCSettings.ApplicationSettings.BaseCurrency) Then
            Return Item.ToString
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' Under the same permission rule, shows the unconverted document-currency Price, but only for
    ''' foreign-currency rows with a positive rate.
    ''' </summary>
    Public Function ColumnCoverter_CurrencyPrice(ByVal Item As Object, ByVal Row As System.Data.DataRow) As String
        If Not (BCMainUI.BCSecurity.IsPermission("CTadeViewPurchasePrice") OrElse Row.Item("DocumentTypeCODE") = "SALE") Then Return String.Empty

        Dim i As Integer
        If Row.IsNull("CurrencyRate") OrElse Row.Item("CurrencyRate") <= 0 Then
            i = 0
        Else
            i = 1
        End If
        If (CBool(i) = True) AndAlso (Row.Item("CODE") <> BCSystem.BCSettings.ApplicationSettings.BaseCurrency) Then
            Return String.Format("{0:#0.00######}", Row.Item("Price"))
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' Counterpart of the currency price converter for Suma, with the same permission, rate and
    ''' base-currency conditions.
    ''' </summary>
    Public Function ColumnCoverter_CurrencySuma(ByVal Item As Object, ByVal Row As System.Data.DataRow) As String
        If Not (BCMainUI.BCSecurity.IsPermission("CTadeViewPurchasePrice") OrElse Row.Item("DocumentTypeCODE") = "SALE") Then Return String.Empty

        Dim i As Integer
        If Row.IsNull("CurrencyRate") OrElse Row.Item("CurrencyRate") <= 0 Then
            i = 0
        Else
            i = 1
        End If
        If (CBool(i) = True) AndAlso (Row.Item("CODE") <> BCSystem.BCSettings.ApplicationSettings.BaseCurrency) Then
            Return String.Format("{0:#0.00######}", Row.Item("Suma"))
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' Empty for a null Cost or without the purchase price permission. In the normal view it shows
    ''' Cost unless Cost is zero. In the purchase grouping view it shows Cost for rows whose Sign is
    ''' not 0 or 2, and for the purchase rows it computes the remainder after Sign 1 rows.
    ''' </summary>
    Public Function ColumnCoverter_Cost(ByVal Item As Object, ByVal Row As System.Data.DataRow) As String

        If Row.IsNull("Cost") Then Return String.Empty

        If Not BCMainUI.BCSecurity.IsPermission("CTadeViewPurchasePrice") Then Return String.Empty

        With Row
            If Not mnuTrafficByPurch.Checked Then
                If .IsNull("Cost") OrElse .Item("Cost") = 0 Then Return String.Empty
                Return String.Format("{0:#0.00}", .Item("Cost"))
            End If

            If .Item("Sign") <> 0 AndAlso .Item("Sign") <> 2 Then Return String.Format("{0:#0.00}", .Item("Cost"))
            Dim dbl As Decimal = 0
            Decimal.TryParse(Row.Item("Cost").ToString, dbl)

            Dim dblCosts As Decimal = 0
            ' Sums Cost and Amount over rows of the same PurchaseID with Sign 1 in this table.
            ' Example: a purchase of 100 costing 200, with outgoing rows totalling 30 and 60,
            ' shows "70/140.00".
            Decimal.TryParse(.Table.Compute("Sum(Cost)", String.Format("PurchaseID={0} and Sign=1", .Item("PurchaseID"))).ToString, dblCosts)
            Dim decAmount As Decimal
            Decimal.TryParse(.Table.Compute("Sum(Amount)", String.Format("PurchaseID={0} and Sign=1", .Item("PurchaseID"))).ToString, decAmount)

            Return String.Format("{0:#0.######}/{1:#0.00}", .Item("Amount") - decAmount, Decimal.Subtract(dbl, dblCosts))

        End With
    End Function

    ''' <summary>
    ''' Rows with the special OIDR become bold summary lines: DocName moves into the Date column,
    ''' the other texts are blanked and Tag is cleared so menus cannot open them. The Cost cell is
    ''' blanked only when that column exists.
    ''' </summary>
    Private Sub _lvwTraffic_ItemAdd(ByVal sender As Object, ByVal e As BCListViewEventArgs) Handles _lvwTraffic.ItemAdd
        If e.Row.Item("OIDR") = "O0000000" Then
            e.Item.Font = lvwBoldFont
            e.Item.Text = String.Empty
            e.Item.SubItems("Number").Text = String.Empty
            e.Item.SubItems("Date").Text = e.Row.Item("DocName").ToString
            e.Item.SubItems("Addressee").Text = String.Empty
            e.Item.SubItems("Price").Text = String.Empty
            e.Item.SubItems("Suma").Text = String.Empty
            e.Item.SubItems("Addressee").Text = String.Empty
            If boolGood Then
                e.Item.SubItems("Cost").Text = String.Empty
            End If
            e.Item.Tag = Nothing
            Exit Sub
        Else
            ' In the purchase grouping view, Sign 0 or 2 rows that are not ORDER act as bold
            ' headings with their icon in the first column. The other rows get their icon in
            ' subitem 1, which visually nests them under the heading.
            If mnuTrafficByPurch.Checked Then
                If (e.Row.Item("Sign") = 0 OrElse e.Row.Item("Sign") = 2) AndAlso e.Row.Item("OType") <> "ORDER" Then
                    e.Item.Font = lvwBoldFont
                    e.Item.ImageKey = e.Row.Item("OType").ToString
                Else
                    _lvwTraffic.SubItemIcon(e.Item.Index, 1, e.Row.Item("OType"))
                End If

            Else
                e.Item.ImageKey = e.Row.Item("OType").ToString
            End If
        End If

        ' When supplier display is off, purchase rows get per-subitem styles, and the Addressee
        ' and SourcerName cells are replaced by a grey notice in the list's regular font.
        If Not IsDisplaySupplier AndAlso e.Row.Item("OType").ToString.Contains("PURCHASE") Then
            _lvwTraffic.SetFontForAllSubItems(e.Item, e.Item.Font)
            e.Item.UseItemStyleForSubItems = False

            e.Item.SubItems("Addressee").Text = My.Resources.conGoodView_text_DisplayingSupplierLimited
            e.Item.SubItems("Addressee").Font = _lvwTraffic.Font
            e.Item.SubItems("Addressee").ForeColor = Color.DarkGray

            e.Item.SubItems("SourcerName").Text = My.Resources.conGoodView_text_DisplayingSupplierLimited
            e.Item.SubItems("SourcerName").Font = _lvwTraffic.Font
            e.Item.SubItems("SourcerName").ForeColor = Color.DarkGray
        End If

    End Sub

    ''' <summary>
    ''' Fetches GetTraffic with the period and location from GetParameters. On error it shows the
    ''' message and restores the cursor. The grouping menu state chooses both the row filter and the
    ''' sort order.
    ''' </summary>
    Private Sub Traffic_Fill(Optional ByVal bRefresh As Boolean = False)
        Dim data As DalriVan.BOResult
        If _lvwTraffic Is Nothing Then Exit Sub

        data = BCObjectUIO.Properties("GetTraffic", GetParameters)

        If data.ErrCode <> 0 Then
            BCMainUI.MessageError(data.ErrDescription)
            SetCursorDefault()
            Exit Sub
        End If

        If mnuTrafficByPurch.Checked Then
            ' Grouped mode keeps rows with a positive PurchaseID, sorted so each purchase's Sign 0
            ' heading precedes its later rows. The normal mode shows every row, newest date first.
            _lvwTraffic.FillRows(data.Table.Select("PurchaseID>0", "PurchDate,PurchaseID,Sign,Date,ID,Number"))
        Else
            _lvwTraffic.FillRows(data.Table.Select(String.Empty, "Date DESC,ID,Number"))
        End If
    End Sub

#End Region 'LISTVIEW TRAFFIC

    ''' <summary>
    ''' Appends iCount empty subitems to the item. A count of zero or less appends none.
    ''' </summary>
    Private Sub AddBlankListSubItem(ByVal LI As ListViewItem, ByVal iCount As Int16)
        Dim i As Int16
        With LI.SubItems
            For i = 1 To iCount
                .Add(String.Empty)
            Next
        End With
    End Sub

#Region " GetParameters() "
    ''' <summary>
    ''' Builds "'OIDR','from','to'" with an optional ",locationID". Without a period the start is
    ''' today minus ViewDays; for example, 30 days means 30 days ago, and the end is the maximum
    ''' date. Dates are formatted by String.Format with the current culture.
    ''' </summary>
    Private Function GetParameters() As String
        Dim sLocations As String
        Dim DateB As Date
        Dim DateE As Date

        If ViewMode.boolByPeriod Then
            DateB = ViewMode.DateFrom
            DateE = ViewMode.DateTo
        Else
            DateB = DateAdd("d", -ViewMode.ViewDays, Date.Today)
            DateE = Date.MaxValue.ToShortDateString
        End If

        sLocations = String.Empty
        ' Only the first checked location is used. If no location is checked, or the menu is
        ' disabled, the query covers all locations.
        If mnuTrafficByLocations.Enabled Then
            For Each mnu As ToolStripMenuItem In mnuTrafficByLocations.DropDownItems
                If mnu.Checked Then
                    sLocations = "," & mnu.Tag("ID").ToString
                    Exit For
                End If
            Next
        End If
        Return String.Format("'{0}','{1}','{2}'{3}",
                             BCObjectUIO.OIDR,
                             DateB,
                             DateE,
                             sLocations
                             )
    End Function
#End Region

    Private Sub mnuTrafficSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTrafficSettings.Click
        ' The traffic list reloads only when the view-mode dialog is confirmed; cancelling keeps
        ' the previous ViewMode.
        If Not BCSystem2007.ViewMode.Show(ViewMode) Then Exit Sub
        ViewMode = BCSystem2007.ViewMode.ReturnTypeViewMode
        Traffic_Fill(True)
    End Sub
    Private Sub mnuTrafficToDeskTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTrafficToDeskTop.Click
        BCMainUI.PutBCObjectToDesktop(sender.Tag("OIDR"))
    End Sub

    ''' <summary>
    ''' Toggles the purchase grouping view and reloads, because both the row filter and the Cost and
    ''' icon rendering depend on this check state.
    ''' </summary>
    Private Sub mnuTrafficByPurch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTrafficByPurch.Click
        mnuTrafficByPurch.Checked = Not mnuTrafficByPurch.Checked
        Traffic_Fill(True)
    End Sub


    ''' <summary>
    ''' Every opening resets visibility, then reveals items for the selection. Desktop opening needs
    ''' a row with a Tag, and history is offered for goods only on outgoing, write-off or
    ''' price-change rows. Purchase grouping is also offered for goods only.
    ''' </summary>
    Private Sub mnuTraffic_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuTraffic.Opening
        Dim lView As BCBaseViews.BCListView = CType(sender.sourcecontrol, BCBaseViews.BCListView)
        SetEnableForAllMenuItems(sender)

        If boolNew Then Exit Sub

        mnuTrafficHistory.Visible = False
        mnuTrafficByPurch.Visible = False
        mnuTrafficByLocations.Visible = True
        mnuTrafficByLocations.Enabled = True
        mnuTrafficToDeskTop.Visible = False
        mnuTrafficSettings.Visible = True

        If lView.SelectedItems.Count = 0 Then Exit Sub

        If lView.SelectedItems(0).Text <> "Atnaujinkite... " AndAlso lView.SelectedItems.Count > 0 Then
            mnuTrafficToDeskTop.Visible = lView.SelectedItems(0).Tag IsNot Nothing
            mnuTrafficToDeskTop.Tag = lView.SelectedItems(0).Tag
            mnuTrafficHistory.Tag = lView.SelectedItems(0).Tag
        End If
        If boolGood Then
            mnuTrafficHistory.Visible = lView.SelectedItems(0).ImageKey = "PRODUCTION_OUT" _
                                        OrElse lView.SelectedItems(0).ImageKey = "SALE" _
                                        OrElse lView.SelectedItems(0).ImageKey = "TRANSFER_OUT" _
                                        OrElse lView.SelectedItems(0).ImageKey = "WRITEOFF" _
                                        OrElse lView.SelectedItems(0).ImageKey = "PRICECHANGE"
            mnuTrafficHistory.Tag = lView.SelectedItems(0).Tag
            mnuTrafficByPurch.Visible = True
            mnuTrafficByPurch.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' Loads the location list and adds one submenu item per row, with the row in its Tag so
    ''' GetParameters can read its ID. Each item gets the shared click handler. On error nothing is
    ''' added and the message is shown.
    ''' </summary>
    Private Sub Prepare_mnuTrafficByLocation()
        Dim mnuItem As ToolStripMenuItem
        Dim uio As BCSystem2007.BCObjectUIO
        uio = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001605", True)
        With uio.GetBCObjectList(String.Empty)
            If .ErrCode <> 0 Then
                BCMainUI.MessageError(.ErrDescription)
                Exit Sub
            End If

            Dim row As DataRow
            For Each row In .Rows
                mnuItem = New ToolStripMenuItem(row.Item("Preview").ToString)
                mnuItem.Tag = row
                mnuTrafficByLocations.DropDownItems.Add(mnuItem)
                AddHandler mnuItem.Click, AddressOf mnuTrafficByLocation_Click
            Next
        End With
    End Sub

    ''' <summary>
    ''' Works like an optional radio group. The previously checked item is unchecked; if the clicked
    ''' item was not that one, it becomes checked. Clicking the checked item therefore leaves none
    ''' selected. Traffic is reloaded in either case.
    ''' </summary>
    Private Sub mnuTrafficByLocation_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tsMenuItem As ToolStripMenuItem

        Dim tsMenuItemClick As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        tsMenuItem = Nothing
        For Each mnu As ToolStripMenuItem In mnuTrafficByLocations.DropDownItems
            If mnu.Checked Then
                mnu.Checked = False
                tsMenuItem = mnu
                Exit For
            End If
        Next


        If tsMenuItem IsNot tsMenuItemClick Then tsMenuItemClick.Checked = True
        Call Traffic_Fill()
    End Sub
End Class
