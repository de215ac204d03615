' Edits a goods group record in a property grid and shows related lists for its goods, discounts
' and templates under it. The Load handler runs InitForm on a background worker; InitForm fills
' the parent selector, builds each list once and, for a record with no ID, generates a structured
' code. Grid and parent-selector changes go through InputValidation, which shows or hides the save
' buttons; boolChanging mutes it while InitForm fills controls. Context menus and double-clicks on
' the lists go through EditProperty or mnuDelete_Click, and FillRelatedListview then reloads the
' affected list. Most loading, menu items and drag-drop are gated on boolNew, because related rows
' need a saved record.
Imports BCSystem2007.ViewMode

Public Class GoodGroupView

    Inherits BCViews.BCBaseUC

    Private ViewMode As typeViewMode

    Private Const conFieldAmountPrecision As String = "AmountPrecision"
    ''' <summary>
    ''' Each key is also the ListView.Name given to BcGrid.AddListView, and shared handlers match
    ''' sender names against these values, so a key and its list name must stay identical. VB
    ''' identifiers ignore case, so KEY_Goods elsewhere refers to KEY_GOODS.
    ''' </summary>
    Private Const KEY_MEASURES As String = "Measures"
    Private Const KEY_TRAFFIC As String = "Traffic"
    Private Const KEY_PRICES As String = "PRICES"
    Private Const KEY_MinAmount As String = "MinAmount"
    Private Const KEY_RESERVED As String = "Reserved"
    Private Const KEY_GOODS As String = "Goods"
    Private Const KEY_GoodPacks As String = "GoodPacks"
    Private Const KEY_Rests As String = "Rests"
    Private Const KEY_SN As String = "SN"
    Private Const MSG_NOT_SAVED As String = "Išsaugokite naujai sukurtą įmonę"
    Private Const KEY_BRTEMPLATES As String = "BRTemplates"
    Private Const KEY_DISCOUNTS As String = "Discounts"
    Private Const TXT_DISCOUNTS As String = "Nuolaidos"
    Private Const TXT_GOOD_CARD As String = "Prekės kortelė"
    Private Const TXT_GOOD_NEW As String = "Nauja prekė"
    Private Const TXT_GROUP As String = "Prekių grupė"
    Private Const TXT_GROUP_NEW As String = "Nauja prekių grupė"

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The setter keeps BcGrid bound to the same object as the view, so assigning a new object here
    ''' (as btnNew_Click does) also switches what the grid edits.
    ''' </summary>
    Public Overrides Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Get
            Return MyBase.BCObjectUIO
        End Get
        Set(ByVal Value As BCSystem2007.BCObjectUIO)
            MyBase.BCObjectUIO = Value

            BcGrid.BCObjectUIO = Value

        End Set
    End Property

    Private Sub View_Load(ByVal sender As Object, _
                       ByVal e As System.EventArgs) Handles MyBase.Load

        BcGrid.CaptionWidth = 115
        
        txtSParent.TextBoxLeftMargin = 123

        ' InitForm runs through RunWorkerAsync rather than directly in Load.
        RunWorkerAsync(AddressOf InitForm, Nothing, False)

    End Sub


    Private Sub InitForm()

        ' InputValidation exits while this is True, so filling controls here does not show the
        ' save buttons as if the user had edited.
        boolChanging = True

        ' A record with a null ID has never been saved; boolNew drives list loading, menu
        ' enabling, drag-drop and code generation below.
        boolNew = BCObjectUIO.Row.IsNull("ID")

        ViewMode = BCSystem2007.ViewMode.GetViewMode

        ' The selector's object is fetched by an OIDR built from the "O0000200" prefix plus the
        ' row's ParentID; other code (AddNewDiscount, EditProperty) relies on OIDRs being an
        ' 8-character prefix followed by the ID.
        txtSParent.BCObjectUIO = BCMainUI.GetObjectUIOtemp("O0000200" & BCObjectUIO.Row("ParentID".ToString), False)
        txtSParent.Fields = BCObjectUIO.Row

        txtSParent.Refresh()

        ToolTipText = BCMainUI.FillAuditInfo(BCObjectUIO)

        Discounts_PrepareListView()

        Goods_PrepareListView()

        ' The template list is only created when this permission holds, so _lvwBRTemplates can
        ' stay Nothing; BRTemplates_Fill and btnNew_Click check for that.
        If BCObjectUIO.BCSecurity.IsPermission("CGoodsBR", "") Then
            BRTemplates_PrepareListView()
        End If

        If boolNew Then
            GenerateUnicalStructuredCode()
        End If

        BcGrid.Refresh()
        ' A new item can only be started from a saved group and with insert rights on goods.
        btnNew.Enabled = (BCMainUI.BCSecurity.IsInsert("CGoods", "") AndAlso Not boolNew)

        boolChanging = False

        ShowButtons(False)

    End Sub

    ''' <summary>
    ''' Shows the save/cancel buttons only when the user may write this record (insert for new,
    ''' update for existing) and Name is non-blank after trimming; a Name of "   " trims to length 0
    ''' and hides them.
    ''' </summary>
    Private Sub InputValidation()

        If boolChanging Then Exit Sub

        If boolNew Then
            If Not BCSystem2007.BCSystem.BCSecurity.IsInsert("CGoods", "") Then Exit Sub
        Else
            If Not BCSystem2007.BCSystem.BCSecurity.IsUpdate("CGoods", "") Then Exit Sub
        End If

        ShowButtons(BCObjectUIO.Fields("Name").ToString.Trim.Length > 0)

    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' If Save reports failure the dialog stays open with the user's edits intact.
        If Not Save(Me.BCObjectUIO.Fields("Name").ToString, Nothing) Then Exit Sub

        CloseModalDialog(True)

        boolNew = False

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Re-reads the object from storage, discarding unsaved grid edits.
        Dim boResult As DalriVan.BOResult = BCObjectUIO.Read(False)

        If boResult.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(boResult.ErrDescription)
        Else
            BcGrid.Refresh()
            ShowButtons(False)
        End If

        boResult = Nothing

        ' InitForm runs even after a failed read, rebuilding the selector and lists from whatever
        ' the object now holds.
        InitForm()

    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Creates a blank object of the same kind and seeds it from the current group: parent,
        ' group flag, name and active state are copied, and ParentCode is cleared.
        Dim GoodUIO As GoodUIO = CType(BCObjectUIO.GetBCObject(String.Empty), GoodUIO)

        Dim OIDRII As String

        With BCObjectUIO.Row
            GoodUIO.Fields("ParentID") = .Item("ParentID")
            GoodUIO.Fields("GroupFlag") = .Item("GroupFlag")
            GoodUIO.Fields("ParentCode") = String.Empty
            GoodUIO.Fields("Name") = .Item("Name")
            GoodUIO.Fields("Active") = .Item("Active")
        End With

        ' The old OIDR is kept so the desktop can be told which object was replaced by the new
        ' one.
        OIDRII = BCObjectUIO.OIDR

        BCObjectUIO = GoodUIO

        ' The view now edits an unsaved object, so the lists are cleared below because their rows
        ' belong to the previous group.
        boolNew = True

        BcGrid.BCObjectUIO = BCObjectUIO

        GenerateUnicalStructuredCode()

        BcGrid.Refresh()

        _lvwDiscount.Items.Clear()
        _lvwGoods.Items.Clear()

        If Not _lvwBRTemplates Is Nothing Then
            _lvwBRTemplates.Items.Clear()
        End If

        RaiseEventRefreshObjectOnDesktop(OIDRII, GoodUIO.OIDR)

    End Sub

    Private Sub BcGrid_Changed(sender As System.Object, e As System.EventArgs) Handles BcGrid.Changed

        InputValidation()

    End Sub

    ''' <summary>
    ''' Ignored for unsaved records. sender is late-bound, so SelectedItems and name are resolved at
    ''' run time on the ListView that raised the event.
    ''' </summary>
    Private Sub BcGrid_ListViewDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BcGrid.ListViewDoubleClick

        Dim item As ListViewItem

        If Not boolNew Then

            If sender.SelectedItems.Count = 0 Then Exit Sub

            item = sender.SelectedItems(0)

            Select Case sender.name

                Case KEY_DISCOUNTS

                    If Not item Is Nothing Then
                        BCObjectUIO.BCMainUI.PutBCObjectToDesktop(CType(item.Tag, DataRow).Item("OIDR").ToString, False)
                    End If

                Case KEY_BRTEMPLATES
                    EditProperty(sender.name, item.Tag)

                Case KEY_GOODS
                    ' Only an item whose ImageKey is "More" reloads the goods list;
                    ' double-clicking any other goods item does nothing here.
                    If item.ImageKey = "More" Then Goods_Fill()

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Dropping onto the goods list moves the dragged object into this group. The drag data can
    ''' carry both a tree node and an OIDR string; only OIDRs matching the "O0000200" prefix are
    ''' accepted.
    ''' </summary>
    Private Sub BcGrid_ListViewDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles BcGrid.ListViewDragDrop

        Dim Nodes As BCViews.BCTreeNode
        Dim OIDR As String

        If boolNew Then Exit Sub

        If Not CType(sender, ListView).Name = KEY_GOODS Then Exit Sub

        Nodes = e.Data.GetData(GetType(BCViews.BCTreeNode))
        OIDR = e.Data.GetData(GetType(String))

        If Not OIDR Like "O0000200*" Then Exit Sub

        If Not ChangeGoodParent(OIDR) Then Exit Sub

        ' The source tree node is removed only after the parent change saved, so a failed save
        ' leaves the tree unchanged.
        If Not Nodes Is Nothing Then
            Nodes.Remove()
        End If

        Goods_Fill()

    End Sub


    ''' <summary>
    ''' Loads the dragged object, points its ParentID at this group's ID and saves it at once.
    ''' Returns False after showing the error, restoring the cursor first so the message box is not
    ''' shown with a wait cursor.
    ''' </summary>
    Private Function ChangeGoodParent(ByVal OIDR As String) As Boolean

        Dim GoodUIO As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUIO(OIDR, True)
        Dim boResult As DalriVan.BOResult

        SetCursorWait()

        GoodUIO.Fields("ParentID") = BCObjectUIO.Fields("ID")

        boResult = GoodUIO.Save(Nothing)

        If boResult.ErrCode <> 0 Then
            SetCursorDefault()
            BCMainUI.MessageError(boResult.ErrDescription)
            Return False
        End If

        boResult = Nothing

        SetCursorDefault()

        Return True

    End Function


#Region "Goods"

    Private WithEvents _lvwGoods As BCBaseViews.BCListView

    ''' <summary>
    ''' Divisor for the EUR price columns; Goods_PrepareListView sets it to 1 when the base currency
    ''' is EUR, so those columns then equal the base price columns.
    ''' </summary>
    Private rateEURO As Decimal = 3.4528D

    ''' <summary>
    ''' Creates the goods list and its columns on the first call; later calls only clear items.
    ''' Items are not loaded here: they come from Goods_Fill through the refresh delegate, the
    ''' "More" double-click or a drag-drop.
    ''' </summary>
    Private Sub Goods_PrepareListView(Optional ByVal bRefresh As Boolean = False)
        If BCObjectUIO.BCSettings.ApplicationSettings.BaseCurrency = "EUR" Then rateEURO = 1

        If Not _lvwGoods Is Nothing Then
            _lvwGoods.ClearItems()
        Else

            _lvwGoods = BcGrid.AddListView(KEY_Goods, My.Resources.con_TXT_Goods)

            _lvwGoods.ContextMenuStrip = mnuGroupGoods

            _lvwGoods.AddColumn("Preview", "Pavadinimas", HorizontalAlignment.Left, 200)

            _lvwGoods.AddColumn("Rest", "Likutis", _
                                        HorizontalAlignment.Right, _
                                        80, _
                                        True, _
                                        AddressOf ColumnCoverter_Rest)

            _lvwGoods.AddColumn("Price", "Kaina", _
                                        HorizontalAlignment.Right, _
                                        90, _
                                        True, _
                                        AddressOf ColumnCoverter_Price)

            _lvwGoods.AddColumn("PriceWithVAT", "Kaina su PVM", _
                                        HorizontalAlignment.Right, _
                                        150, _
                                        True, _
                                        AddressOf ColumnCoverter_PriceWithVAT)

            _lvwGoods.AddColumn("PriceEUR", "Kaina(EUR)", _
                                        HorizontalAlignment.Right, _
                                        90, _
                                        True, _
                                        AddressOf ColumnCoverter_PriceEUR)

            _lvwGoods.AddColumn("PriceEURWithVAT", "Kaina su PVM(EUR)", _
                                        HorizontalAlignment.Right, _
                                        150, _
                                        True, _
                                        AddressOf ColumnCoverter_PriceWithVATEUR)

            _lvwGoods.AddColumn("VAT", "PVM Tarifas", _
                                        HorizontalAlignment.Right, _
                                        100, _
                                        True, _
                                        AddressOf ColumnCoverter_VAT)

            _lvwGoods.RefreshDelegate = AddressOf Goods_Fill

        End If

        If Not boolNew Then
            _lvwGoods.ClearItems()
        End If

    End Sub

    ''' <summary>
    ''' Groups and goods whose WithRest is false show an empty cell; otherwise up to six decimals
    ''' are kept and trailing zeros dropped, so 12.5 shows as "12.5" and 3 as "3".
    ''' </summary>
    Public Function ColumnCoverter_Rest(ByVal Item As Object, ByVal Row As DataRow) As String

        If CBool(Row("GroupFlag") = 1 OrElse Not Row("WithRest")) Then
            Return String.Empty
        End If
        Return String.Format("{0:#0.######}", Item)

    End Function

    ''' <summary>
    ''' Read once per view instance when its fields are initialised; used as the VAT rate for rows
    ''' whose VAT is null.
    ''' </summary>
    Dim intCurrentVAT As Integer = GoodUIO.GetCurrentVatTariff()

    ''' <summary>
    ''' Price is stored either gross or net, as flagged by PriceWithVAT, and this converts it to the
    ''' requested side. "/" is floating division in VB, so VAT 21 gives a factor of 1.21. Example:
    ''' Price 121 flagged as gross with VAT 21 returns 121 for the gross side and 121 / 1.21 = 100
    ''' for the net side.
    ''' </summary>
    Private Function GetPrice(row As DataRow, boolWihWAT As Boolean) As Decimal

        Dim intVAT As Integer

        intVAT = intCurrentVAT

        If Not row.IsNull("VAT") Then
            intVAT = CInt(row("VAT"))
        End If

        If boolWihWAT Then
            If CBool(row("PriceWithVAT")) Then
                Return CDec(row("Price"))
            Else
                Return CDec(row("Price") * (1 + intVAT / 100))
            End If


        Else
            If CBool(row("PriceWithVAT")) Then
                Return CDec(row("Price") / (1 + intVAT / 100))
            Else
                Return CDec(row("Price"))
            End If

        End If
    End Function

    ''' <summary>
    ''' Net price for goods, blank for groups; rounded to six places and shown with at least two
    ''' decimals, so 100 shows as "100.00" and 1.234567 stays "1.234567".
    ''' </summary>
    Public Function ColumnCoverter_Price(ByVal Item As Object, ByVal Row As DataRow) As String


        If CBool(Row("GroupFlag") = 1) Then
            Return String.Empty
        End If
        Return String.Format("{0:#0.00####}", DalriVan.Extensions.RoundDecimal(GetPrice(Row, False), 6))

    End Function

    Public Function ColumnCoverter_PriceEUR(ByVal Item As Object, ByVal Row As DataRow) As String


        If CBool(Row("GroupFlag") = 1) Then
            Return String.Empty
        End If

        ' Same net price divided by rateEURO before rounding.
        Return String.Format("{0:#0.00####}", DalriVan.Extensions.RoundDecimal((GetPrice(Row, False) / rateEURO), 6))

    End Function


    Public Function ColumnCoverter_PriceWithVAT(ByVal Item As Object, ByVal Row As DataRow) As String


        If CBool(Row("GroupFlag") = 1) Then
            Return String.Empty
        End If

        ' Gross prices are rounded and shown with exactly two decimals, unlike the six-place net
        ' columns.
        Return String.Format("{0:#0.00}", DalriVan.Extensions.RoundDecimal(GetPrice(Row, True), 2))

    End Function

    Public Function ColumnCoverter_PriceWithVATEUR(ByVal Item As Object, ByVal Row As DataRow) As String


        If CBool(Row("GroupFlag") = 1) Then
            Return String.Empty
        End If

        Return String.Format("{0:#0.00}", DalriVan.Extensions.RoundDecimal((GetPrice(Row, True) / rateEURO), 2))

    End Function

    ''' <summary>
    ''' The percent sign sits outside the format item, so a VAT of 21 shows as "21%" instead of
    ''' being scaled by 100.
    ''' </summary>
    Public Function ColumnCoverter_VAT(ByVal Item As Object, ByVal Row As DataRow) As String


        If CBool(Row("GroupFlag") = 1) Then
            Return String.Empty
        End If

        If Not Row.IsNull("VAT") Then
            Return String.Format("{0:#0}%", Row("VAT"))

        Else
            Return String.Format("{0}%", intCurrentVAT)

        End If

    End Function


    ''' <summary>
    ''' Does nothing before the list exists. Loads this group's object list by its OIDR; on error
    ''' the message is shown and the current items are left untouched.
    ''' </summary>
    Private Sub Goods_Fill()

        If _lvwGoods Is Nothing Then Exit Sub

        Dim boResult As DalriVan.BOResult = BCObjectUIO.GetBCObjectList(BCObjectUIO.OIDR)

        If boResult.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(boResult.ErrDescription)
            Exit Sub
        End If

        _lvwGoods.FillRows(boResult.Table)

        boResult = Nothing

    End Sub

    Private Sub _lvwGoods_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles _lvwGoods.ItemAdd

        ' Each goods row gets its icon from the object by row, so groups and items can look
        ' different.
        e.Item.ImageKey = BCObjectUIO.GetIconKey(e.Row).Icon

    End Sub

    Private Sub mnuGoodsRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Goods_Fill()
    End Sub

    Private Sub mnuGoodsToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGoodsToDeskTop.Click
        ' Uses the first selected item; mnuGroupGoods_Opening enables this entry only when one is
        ' selected.
        BCMainUI.PutBCObjectToDesktop(CType(CType(_lvwGoods.SelectedItems(0).Tag, DataRow).Item("OIDR"), String), False)
    End Sub


#End Region

#Region "BRTemplates"

    Private WithEvents _lvwBRTemplates As BCBaseViews.BCListView

    ''' <summary>
    ''' On the first call the list and its columns are built and filled only for saved records;
    ''' later calls just reload it.
    ''' </summary>
    Private Sub BRTemplates_PrepareListView()

        If Not _lvwBRTemplates Is Nothing Then
            BRTemplates_Fill()

        Else
            _lvwBRTemplates = BcGrid.AddListView(KEY_BRTEMPLATES, My.Resources.con_TXT_BRTEMPLATES)

            _lvwBRTemplates.ContextMenuStrip = mnuProperty

            _lvwBRTemplates.AddColumn("GoodBRTemplateTypeName", "Atsargų šablono tipas", HorizontalAlignment.Left, 210)

            _lvwBRTemplates.AddColumn("BRTemplateName", "Šablonas", _
                                        HorizontalAlignment.Left, _
                                        280, _
                                        True, _
                                        AddressOf ColumnCoverter_BRTemplateName)

            _lvwBRTemplates.RefreshDelegate = AddressOf BRTemplates_Fill

            If Not boolNew Then
                BRTemplates_Fill()
            End If

        End If

    End Sub

    Private Sub _lvwBRTemplates_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles _lvwBRTemplates.ItemAdd

        e.Item.ImageKey = "O0201600"

    End Sub

   
    Private Const conInherit As String = " (šablonas paveldėtas)"


    ''' <summary>
    ''' A row with no own ID but an ID2 is treated as a template taken from elsewhere and gets
    ''' conInherit appended to its name.
    ''' </summary>
    Public Function ColumnCoverter_BRTemplateName(ByVal Item As Object, ByVal Row As DataRow) As String

        If Row.IsNull("ID") AndAlso Not Row.IsNull("ID2") Then
            Return Item.ToString & conInherit
        Else
            Return Item.ToString
        End If

    End Function

    ''' <summary>
    ''' Safe to call when the permission check in InitForm left the list uncreated; it simply
    ''' returns.
    ''' </summary>
    Private Sub BRTemplates_Fill()

        If _lvwBRTemplates Is Nothing Then Exit Sub

        Dim boResult As DalriVan.BOResult = BCObjectUIO.Properties("GetGoodBRTemplates", BCObjectUIO.OIDR)

        If boResult.ErrCode <> 0 Then
            BCMainUI.MessageError(boResult.ErrDescription)
            Exit Sub
        End If

        _lvwBRTemplates.FillRows(boResult.Table)

        boResult = Nothing

    End Sub

#End Region


#Region "Discounts"

    Private WithEvents _lvwDiscount As BCBaseViews.BCListView

    ''' <summary>
    ''' Unlike the other lists, a repeat call empties the items before reloading, so a failed reload
    ''' leaves the list empty.
    ''' </summary>
    Private Sub Discounts_PrepareListView()

        If Not _lvwDiscount Is Nothing Then
            _lvwDiscount.Items.Clear()
            Discounts_Fill()
        Else
            _lvwDiscount = BcGrid.AddListView(KEY_DISCOUNTS, TXT_DISCOUNTS)

            _lvwDiscount.ContextMenuStrip = mnuProperty

            _lvwDiscount.AddColumn("DiscountTypeName", "Pavadinimas", _
                                    HorizontalAlignment.Left, _
                                    200)

            _lvwDiscount.AddColumn("VariantName", "Variantas", _
                                        HorizontalAlignment.Left, _
                                        180, _
                                        True, _
                                        AddressOf ColumnCoverter_VariantName)

            _lvwDiscount.AddColumn("Percent", "Procentas", _
                                        HorizontalAlignment.Left, _
                                        90, _
                                        True, _
                                        AddressOf ColumnCoverter_Percent)

            ' The header is empty; ColumnCoverter_GoodName fills this column with an inheritance
            ' and validity note instead of a plain name.
            _lvwDiscount.AddColumn("GoodName", String.Empty, _
                                    HorizontalAlignment.Left, _
                                    100, _
                                    True, _
                                    AddressOf ColumnCoverter_GoodName)

            _lvwDiscount.AddColumn("FirmName", "Įmonė", _
                                        HorizontalAlignment.Left, _
                                        200)


            _lvwDiscount.RefreshDelegate = AddressOf Discounts_Fill

            If Not boolNew Then
                Discounts_Fill()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds a range label from the variant bounds; SumTo of zero or less is treated as
    ''' open-ended. Example: VariantName "A", SumFrom 100, SumTo 0 gives "A (nuo:100)"; with SumTo
    ''' 500 it gives "A (nuo:100, iki:500)".
    ''' </summary>
    Public Function ColumnCoverter_VariantName(ByVal Item As Object, ByVal Row As DataRow) As String

        If Row.IsNull("VariantName") Then
            Return String.Empty
        End If

        Dim str As String

        str = String.Format("{0} (nuo:{1}", Row("VariantName"), Row("SumFrom"))

        If CDbl(Row("SumTo")) > 0 Then
            str = String.Format("{0}, iki:{1})", str, Row("SumTo"))
        Else
            str &= ")"
        End If

        Return str

    End Function

    Public Function ColumnCoverter_Percent(ByVal Item As Object, ByVal Row As DataRow) As String
        Return Item.ToString & "%"
    End Function

    ''' <summary>
    ''' A non-empty GoodName marks a discount taken from a group, and Valid False adds a suffix;
    ''' both notes can appear together.
    ''' </summary>
    Public Function ColumnCoverter_GoodName(ByVal Item As Object, ByVal Row As DataRow) As String

        Dim str As String = String.Empty

        With Row

            If .Item("GoodName").ToString.Length > 0 Then str = "Paveldėta iš grupės:" & .Item("GoodName").ToString

            If Not .Item("Valid") Then str &= "(negalioja)"

        End With

        Return str

    End Function


    ''' <summary>
    ''' No _lvwDiscount null check here; InitForm always calls Discounts_PrepareListView, which
    ''' creates the list, before anything else can call this.
    ''' </summary>
    Private Sub Discounts_Fill()

        If boolNew Then Exit Sub

        Dim boResult As DalriVan.BOResult = BCObjectUIO.Properties("GetDiscounts", BCObjectUIO.OIDR)

        If boResult.ErrCode <> 0 Then
            BCMainUI.MessageError(boResult.ErrDescription)
            Exit Sub
        End If

        _lvwDiscount.FillRows(boResult.Table)


        boResult = Nothing

    End Sub

    Private Sub _lvwDiscount_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles _lvwDiscount.ItemAdd

        e.Item.ImageKey = "O1000600"

    End Sub

    ''' <summary>
    ''' Opens a new discount as a desktop object rather than a modal dialog, so the discount list is
    ''' not refreshed when it closes. GoodID is the part of this object's OIDR after the 8-character
    ''' prefix; a prefix followed by "42" gives 42.
    ''' </summary>
    Private Sub AddNewDiscount()

        Dim DiscountFramesUIO As BCSystem2007.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO("O1000600").GetBCObject("O1000600")
        Dim Form As Object

        If DiscountFramesUIO Is Nothing Then Exit Sub

        With DiscountFramesUIO
            .Fields("GoodID") = CType(BCObjectUIO.OIDR.Substring(8), Integer)
            .Preview = My.Resources.con_TXT_DiscountNew

            Form = .PrepareBCObjectForDesktop(DiscountFramesUIO)
            Form.BCObjectUIO = DiscountFramesUIO

            .BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = Form})
        End With

    End Sub

#End Region

#Region "ContexMenu"

    ''' <summary>
    ''' sender.Owner.SourceControl is the list the menu was opened on; its Tag holds the row stored
    ''' by mnuProperty_Opening.
    ''' </summary>
    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        Dim LVName As String

        LVName = CType(sender.Owner.SourceControl, ListView).Name

        EditProperty(LVName, sender.tag)
    End Sub

    ''' <summary>
    ''' Opens the related object for the list named by LVName: an existing one when row has an OIDR,
    ''' a new one otherwise. Discounts open on the desktop and return at once; the other lists open
    ''' in a modal frmGoodProperty and reload on OK. Unknown list names do nothing.
    ''' </summary>
    Private Sub EditProperty(ByVal LVName As String, _
                             ByVal row As DataRow)
        Dim PropertyUIO As BCSystem2007.BCObjectUIO = Nothing
        Dim CallObjectName As String
        Dim Text As String
        Dim TextNew As String
        Dim frm As frmGoodProperty


        Select Case LVName
            Case KEY_DISCOUNTS
                If row Is Nothing Then
                    AddNewDiscount()

                Else
                    BCObjectUIO.BCMainUI.PutBCObjectToDesktop(CType(row("OIDR"), String), False)
                End If

                Exit Sub

            Case KEY_BRTEMPLATES
                CallObjectName = "O0000800"
                Text = My.Resources.con_TXT_BRTEMPLATES
                TextNew = My.Resources.con_TXT_BRTEMPLATES
                If row Is Nothing Then
                    PropertyUIO = BCObjectUIO.BCMainUI.GetObjectUIO(CallObjectName).GetBCObject(String.Empty)

                Else
                    ' A row whose OIDR is DBNull converts to an empty string, which asks
                    ' GetBCObject for a new object, so editing an inherited template row creates
                    ' one of this group's own for that template type.
                    PropertyUIO = BCObjectUIO.BCMainUI.GetObjectUIO(CallObjectName).GetBCObject(row("OIDR").ToString)
                End If

                If PropertyUIO Is Nothing Then Exit Sub

                With PropertyUIO.Fields
                    .Item("GoodID") = BCObjectUIO.Fields("ID")
                    ' The type ID is the part of the row's type OIDR after the 8-character prefix.
                    .Item("GoodBRTemplateTypeID") = row("GoodBRTemplateTypeOIDR").ToString.Substring(8)
                End With

            Case KEY_MEASURES
                CallObjectName = "O0000400"
                Text = My.Resources.con_TXT_MEASURE
                TextNew = My.Resources.con_TXT_MEASURE_NEW

                If row Is Nothing Then
                    PropertyUIO = BCObjectUIO.BCMainUI.GetObjectUIO(CallObjectName).GetBCObject(String.Empty)

                    ' New measures start with Scale 1, Scale2 0 and Price 0.
                    With PropertyUIO.Fields
                        .Item("Scale") = 1
                        .Item("Scale2") = 0
                        .Item("Price") = 0
                    End With

                Else
                    PropertyUIO = BCObjectUIO.BCMainUI.GetObjectUIO(CallObjectName).GetBCObject(row("OIDR").ToString)
                End If

                If PropertyUIO Is Nothing Then Exit Sub

                PropertyUIO.Fields("GoodID") = BCObjectUIO.Fields("ID")

            Case KEY_PRICES
                CallObjectName = "O0000600"
                Text = My.Resources.con_TXT_Price
                TextNew = My.Resources.con_TXT_Price
                If row Is Nothing Then
                    PropertyUIO = BCObjectUIO.BCMainUI.GetObjectUIO(CallObjectName).GetBCObject(String.Empty)

                Else
                    PropertyUIO = BCObjectUIO.BCMainUI.GetObjectUIO(CallObjectName).GetBCObject(row("OIDR").ToString)
                End If

                If PropertyUIO Is Nothing Then Exit Sub

                PropertyUIO.Fields("GoodID") = BCObjectUIO.Fields("ID")


            Case KEY_MinAmount

                CallObjectName = "O0000700"
                Text = My.Resources.con_TXT_MinAmount
                TextNew = My.Resources.con_TXT_MinAmount
                If row Is Nothing Then
                    PropertyUIO = BCObjectUIO.BCMainUI.GetObjectUIO(CallObjectName).GetBCObject(String.Empty)

                Else
                    PropertyUIO = BCObjectUIO.BCMainUI.GetObjectUIO(CallObjectName).GetBCObject(row("OIDR").ToString)

                End If


                If PropertyUIO Is Nothing Then Exit Sub

                PropertyUIO.Fields("GoodID") = BCObjectUIO.Fields("ID")

            Case Else
                Exit Sub

        End Select


        frm = New frmGoodProperty

        With frm
            If Not row Is Nothing Then
                .Text = Text
            Else
                .Text = TextNew
            End If
            .BCObjectUIO = PropertyUIO

            .ShowDialog()

            ' Only lists handled by FillRelatedListview are reloaded; the measure, price and
            ' minimum-amount cases refresh nothing in this view.
            If .boolOK Then
                FillRelatedListview(LVName)
            End If

        End With

        frm.Dispose()



    End Sub

    ''' <summary>
    ''' Maps a list name to its reload routine; only the template and discount lists are handled.
    ''' </summary>
    Private Sub FillRelatedListview(ByVal ListViewName As String)


        Select Case ListViewName

            Case KEY_BRTEMPLATES
                BRTemplates_Fill()

            Case KEY_DISCOUNTS
                Discounts_Fill()

        End Select

    End Sub


#End Region

#Region "Property"
    Private Sub txtSParent_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSParent.AfterSelect
        InputValidation()
    End Sub

    Private Sub txtSParent_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSParent.BCTreeViewNodeAdd
        ' Cancels every node whose OType is not "Group", so only groups can be picked as the
        ' parent.
        e.Cancel = (e.Row.Item("OType").ToString <> "Group")
    End Sub

    ''' <summary>
    ''' The CType throws if the current object is not a GoodUIO.
    ''' </summary>
    Private Sub GenerateUnicalStructuredCode()
        Dim GoodUIO As GoodUIO = CType(Me.BCObjectUIO, GoodUIO)

        GoodUIO.Fields("Code") = GoodUIO.GenerateUnicalStructuredCode()
    End Sub

#End Region

    ''' <summary>
    ''' Starts with every item enabled only for saved records, then narrows by selection. Selected
    ''' rows are stored in the Tag of the edit and delete items, which is where their click handlers
    ''' read them. New is hidden on the template list, so templates are only created by editing a
    ''' type row.
    ''' </summary>
    Private Sub mnuProperty_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuProperty.Opening
        Dim lv As BCBaseViews.BCListView

        lv = sender.SourceControl
        SetEnableForAllMenuItems(CType(sender, ContextMenuStrip))

        mnuNew.Visible = lv.Name <> KEY_BRTEMPLATES

        If boolNew Then Exit Sub

        If lv.SelectedItems.Count = 0 Then
            mnuEdit.Enabled = False
            mnuDelete.Enabled = False

        Else
            mnuEdit.Enabled = True

            ' Discounts taken from a group (non-empty GoodName) cannot be deleted from here.
            mnuDelete.Enabled = Not (lv.Name = KEY_DISCOUNTS AndAlso lv.SelectedItems(0).Tag.Item("GoodName").ToString.Length <> 0)

            mnuEdit.Tag = lv.SelectedItems(0).Tag
            mnuDelete.Tag = lv.SelectedItems(0).Tag


        End If

        ' BRTEMPLATES
        If lv.Name = KEY_BRTEMPLATES Then
            If lv.SelectedItems.Count > 0 Then
                ' Leidziam trinti tik jei sablonas ne paveldetas
                mnuDelete.Enabled = (Not lv.SelectedItems(0).Tag Is Nothing AndAlso Not CType(lv.SelectedItems(0).Tag, DataRow).IsNull("OIDR"))
            Else
                mnuDelete.Enabled = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' Items are late-bound, so any item type with an Enabled property is handled; all are disabled
    ''' while the record is unsaved.
    ''' </summary>
    Private Sub SetEnableForAllMenuItems(ByVal mnuStrip As ContextMenuStrip)
        Dim mnuItem As Object

        For Each mnuItem In mnuStrip.Items
            mnuItem.enabled = Not boolNew
        Next
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        Dim BCObjUIO As BCSystem2007.BCObjectUIO
        Dim LVName As String

        ' The OIDR comes from the row stored in the menu item's Tag when the menu opened.
        BCObjUIO = Me.BCObjectUIO.BCMainUI.GetObjectUIOtemp(sender.Tag.Item("OIDR"), False)
        LVName = CType(sender.Owner.SourceControl, ListView).Name

        If Not BCObjUIO Is Nothing AndAlso Not BCObjUIO.Fields Is Nothing Then

            Dim boResult As DalriVan.BOResult = BCObjUIO.DeleteBCObject(True)

            If boResult.ErrCode <> 0 Then
                BCMainUI.MessageError(boResult.ErrDescription)
            End If

            boResult = Nothing

        End If

        ' The list is reloaded whether or not the delete succeeded, so it reflects what storage
        ' actually holds.
        FillRelatedListview(LVName)

    End Sub

    Private Sub mnuNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        Dim LVName As String

        LVName = CType(sender.Owner.SourceControl, ListView).Name
        EditProperty(LVName, Nothing)

    End Sub

    Private Sub mnuGroupGoods_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuGroupGoods.Opening
        Dim lv As BCBaseViews.BCListView

        lv = sender.SourceControl
        SetEnableForAllMenuItems(CType(sender, ContextMenuStrip))

        If boolNew Then
            Exit Sub
        End If

        ' The item whose text is "Atnaujinkite... " is not a real object, so it cannot be sent to
        ' the desktop.
        If lv.SelectedItems.Count > 0 AndAlso lv.SelectedItems(0).Text <> "Atnaujinkite... " Then
            mnuGoodsToDeskTop.Enabled = True
            mnuGoodsToDeskTop.Tag = lv.SelectedItems(0).Tag
        Else
            mnuGoodsToDeskTop.Enabled = False
        End If
    End Sub


End Class
