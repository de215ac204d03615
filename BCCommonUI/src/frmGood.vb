' Edits one goods record or goods group: BcGrid shows its fields, and list views added below it
' show related data, chosen by whether the record is a group, a stock-tracked good or new, and by
' the user's permissions. Load fixes the group flag, then InitForm builds and fills the lists.
' Traffic, rests, reservations and group members start with a refresh item and load when it is
' double-clicked. List views are named by the KEY_ constants, and the shared menus and the
' double-click handler dispatch on that name. The flags boolNew, boolGroup and boolGood gate the
' fills and menus and must be set before the lists are built; btnNew resets them through
' ClearListViews.
Imports BCSystem2007
Imports BCViews
Imports BCBaseViews
Imports DalriVan

Public Class frmGood
    Inherits BCBaseUC

    ''' <summary>
    ''' View settings, either a period with From/To dates or a number of days back, that
    ''' GetParameters uses to bound the traffic query; loaded in InitForm and ClearListViews and
    ''' replaced after the settings dialog.
    ''' </summary>
    Private ViewMode As BCSystem2007.ViewMode.typeViewMode

    ''' <summary>
    ''' Field name whose value BcGrid_Changed caps at 6 and btnNew copies into a fresh record.
    ''' </summary>
    Const conFieldAmountPrecision = "AmountPrecision"
    ''' <summary>
    ''' The KEY_ values are passed to AddListView and come back as the list view's Name, which the
    ''' double-click, menu and refill handlers switch on; KEY_RESERVED, KEY_MinAmount and KEY_SN are
    ''' also read as column names from returned rows.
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

    ''' <summary>
    ''' True when the record's GroupFlag is 1; set in Load before InitForm runs and again in
    ''' ClearListViews, and it decides which list views exist.
    ''' </summary>
    Private boolGroup As Boolean = False
    ''' <summary>
    ''' True for a saved, non-group record whose WithRest field is set (InitForm later narrows it
    ''' with Not boolNew); rests, packs, serial numbers, minimum amounts and reservations depend on
    ''' it.
    ''' </summary>
    Private boolGood As Boolean
    ''' <summary>
    ''' Insert and update rights on "CGoods", read at the end of InitForm; ValidateInput stops early
    ''' when the user lacks the right that matches boolNew.
    ''' </summary>
    Private boolInsert As Boolean
    Private boolUpdate As Boolean
    ''' <summary>
    ''' True when Name is neither null nor blank after trimming; it alone enables btnSave and gates
    ''' the parent-select handler.
    ''' </summary>
    Private boolValidateName As Boolean
    ''' <summary>
    ''' Read once when the form is created; when False, counterparty text is blanked for purchase
    ''' documents in traffic, in the rests list and in the traffic supplier column.
    ''' </summary>
    Private IsDisplaySupplier As Boolean = GoodUIO.IsDisplaySupplier()

#Region "Fill packs"

    ''' <summary>
    ''' Fills the packs list for a saved stock good: adds the six formatted columns on the first
    ''' call, then loads GetGoodPacks for this record's OIDR and passes the table to FillRows; on
    ''' failure it shows the error and adds nothing. Called from InitForm and after the pack dialog
    ''' or a delete succeeds.
    ''' </summary>
    Private Sub FillPacks()
        If boolNew Then Exit Sub
        If Not boolGood Then Exit Sub
        Dim LV As BCBaseViews.BCListView
        LV = CType(BcGrid.GetListView(KEY_GoodPacks), BCBaseViews.BCListView)
        ' The packs list exists only when the user held "CGoodPacks" during InitForm, so a missing
        ' list is an expected case.
        If LV Is Nothing Then Exit Sub
        With LV
            If .Columns.Count = 0 Then
                .AddColumn("PackCategoryName", "Pakuotės kategorija", HorizontalAlignment.Left, 200)
                .AddColumn("PackTypeName", "Pakuotės rūšis", HorizontalAlignment.Left, 200)
                .AddColumn("Weight", "Svoris (gr.)", HorizontalAlignment.Right, 80, True, "#0")
                .AddColumn("ValidFrom", "Galioja nuo", HorizontalAlignment.Center, 80, True, "yyyy.MM.dd")
                .AddColumn("ValidTo", "Galioja iki", HorizontalAlignment.Center, 80, True, "yyyy.MM.dd")
                .AddColumn("CreateDate", "Sukūrimo data", HorizontalAlignment.Center, 120, True, "yyyy.MM.dd HH:mm")
            End If
        End With
        Dim boResult As BOResult = BCObjectUIO.Properties("GetGoodPacks", (BCObjectUIO.OIDR))
        If boResult.ErrCode <> BOResult.RES_SUCCEEDED Then
            MsgBox(boResult.ErrDescription)
        Else
            LV.FillRows(boResult.Table)
        End If

    End Sub

    ''' <summary>
    ''' Add is enabled for any saved record; Edit, Delete and Copy only when a row is selected. The
    ''' selected item's Tag (its DataRow) is copied to each item so the click handlers know which
    ''' pack to act on.
    ''' </summary>
    Private Sub mnuGoodPacks_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuGoodPacks.Opening
        Dim LV As BCBaseViews.BCListView
        LV = CType(sender.SourceControl, BCBaseViews.BCListView)
        mnuPack_Add.Enabled = Not boolNew
        mnuPack_Edit.Enabled = False
        mnuPack_Delete.Enabled = False
        mnuPack_Copy.Enabled = False
        If boolNew Then Exit Sub
        If LV.SelectedItems.Count = 0 Then Exit Sub

        If LV.SelectedItems.Count > 0 Then
            mnuPack_Edit.Enabled = True
            mnuPack_Delete.Enabled = True
            mnuPack_Copy.Enabled = True
            mnuPack_Edit.Tag = LV.SelectedItems(0).Tag
            mnuPack_Delete.Tag = LV.SelectedItems(0).Tag
            mnuPack_Copy.Tag = LV.SelectedItems(0).Tag
        End If

    End Sub

    Private Sub mnuPack_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPack_Add.Click
        EditPacks(Nothing)

    End Sub

    Private Sub mnuPack_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPack_Edit.Click
        EditPacks(sender.tag)
    End Sub

    ''' <summary>
    ''' Opens the pack dialog for the given row, or for a new pack when Row is Nothing (the Add
    ''' path), and reloads the list only when the dialog reports boolOK.
    ''' </summary>
    Public Sub EditPacks(ByVal Row As DataRow)
        Dim frm As New frmGoodPack
        With frm
            .BCObjectUIO = Me.BCObjectUIO
            .ClickedRow = Row
            .ShowDialog()
            If .boolOK Then
                FillPacks()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Builds a temporary object from the selected row's OIDR and stops if none comes back; the
    ''' list is refilled only when DeleteBCObject succeeds.
    ''' </summary>
    Private Sub mnuPack_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPack_Delete.Click

        Dim objUIO As GoodPacksUIO

        objUIO = CType(BCObjectUIO.BCMainUI.GetObjectUIOtemp(sender.Tag.Item("OIDR"), False), GoodPacksUIO)
        If objUIO Is Nothing Then Exit Sub
        If objUIO.DeleteBCObject(True).ErrCode = BOResult.RES_SUCCEEDED Then FillPacks()
    End Sub

    ''' <summary>
    ''' Shows the copy dialog for the current record; the packs list is not refilled here, so copies
    ''' appear on the next refill.
    ''' </summary>
    Private Sub mnuPack_Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPack_Copy.Click

        Dim frm As New frmGoodPackCopy
        With frm
            .BCObjectUIO = Me.BCObjectUIO
            .ShowDialog()
        End With

    End Sub

#End Region

    ''' <summary>
    ''' Keeps BcGrid bound to the same object as the base form, so replacing the record through this
    ''' property also rebinds the grid.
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
    ''' boolGroup must be set before InitForm, which reads it. The parent box margin is the caption
    ''' width plus 8 in both cases (115+8=123 for groups, 150+8=158 otherwise) so it lines up with
    ''' the grid values; only groups are given AllowNull here.
    ''' </summary>
    Private Sub frmGood_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        boolGroup = BCObjectUIO.Fields("GroupFlag") = 1
        If boolGroup Then
            BcGrid.CaptionWidth = 115
            TxtParentSelect.TextBoxLeftMargin = 123
            TxtParentSelect.AllowNull = True
        Else
            BcGrid.CaptionWidth = 150
            TxtParentSelect.TextBoxLeftMargin = 158
        End If

        ' InitForm is handed to the base class's RunWorkerAsync rather than called directly.
        MyBase.RunWorkerAsync(AddressOf InitForm)

    End Sub

    ''' <summary>
    ''' Reads record state, binds the parent picker, then builds list views in a fixed order and
    ''' fills them: goods get traffic, rests, packs, serial numbers, discounts, prices, minimum
    ''' amounts, reservations and measures; groups get discounts and their members; both may get BR
    ''' templates. It then sets a code for new records, builds the location submenu, applies the
    ''' MinPrice right and sets the starting button state.
    ''' </summary>
    Private Sub InitForm()
        With BCObjectUIO
            boolNew = .Fields.IsNull("ID")
            ' boolGood takes WithRest here and is narrowed to saved records further down.
            If Not boolGroup Then boolGood = .Fields("WithRest")
            ViewMode = BCSystem2007.ViewMode.GetViewMode()

            ' A missing or zero ParentID gives the picker an object built from the OID alone;
            ' otherwise the OID is joined with the parent ID as text, e.g. ParentID 42 yields OID
            ' & "42".
            If .Fields.IsNull("ParentID") OrElse .Fields("ParentID") = 0 Then
                TxtParentSelect.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(.OID, False)
            Else
                TxtParentSelect.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(.OID & .Fields("ParentID").ToString, False)
            End If

            TxtParentSelect.Fields = .Fields
            TxtParentSelect.Refresh()
            TxtParentSelect.ShowButtonClear = boolGroup

        End With

        ' The tooltip joins audit info with the price converted to or from VAT; for groups
        ' GetPriceWithVat adds nothing.
        ToolTipText = BCSystem2007.BCMainUI.FillAuditInfo(BCObjectUIO) & GetPriceWithVat()

        ' Must come after WithRest is read and before any list is built, so a new record never
        ' gets rests, packs, serial numbers, minimum amounts or reservations.
        boolGood = boolGood And Not boolNew

        With BcGrid
            If Not boolGroup Then
                .AllowDBNull("MeasureID") = False

                'Judėjimas
                With .AddListView(KEY_TRAFFIC, My.Resources.con_TXT_Traffic)
                    .ContextMenuStrip = mnuTraffic
                End With

                ' Called without refresh, so it only lays out columns and a refresh item; rows
                ' load when the user double-clicks that item or uses a traffic menu action.
                FillTraffic()
                If boolGood Then

                    'Rest
                    With .AddListView(KEY_Rests, My.Resources.con_TXT_Rests)
                        .ContextMenuStrip = mnuGoodRest
                    End With

                    FillRests()

                    If BCObjectUIO.BCSecurity.IsPermission("CGoodPacks", "") Then
                        'Goodpacks
                        With .AddListView(KEY_GoodPacks, My.Resources.con_TXT_GoodPacks)
                            .ContextMenuStrip = mnuGoodPacks
                        End With
                        FillPacks()
                    End If

                    'SN
                    If CBool(BCObjectUIO.Fields("WithItems")) Then
                        With .AddListView(KEY_SN, My.Resources.con_TXT_SNs)
                            .ContextMenuStrip = mnuGoodsWithSN
                        End With
                        FillSN(True)
                    End If
                End If

                'Nuolaidos
                With .AddListView(KEY_DISCOUNTS, TXT_DISCOUNTS)
                    .ContextMenuStrip = mnuProperty
                End With
                FillDiscounts()


                'Kainos
                If BCObjectUIO.BCSecurity.IsPermission("CGoodsPT", "") Then
                    With .AddListView(KEY_PRICES, My.Resources.con_TXT_Price)
                        .ContextMenuStrip = mnuProperty
                    End With
                    FillGoodPrices()
                End If

                'Min kiekis
                If boolGood AndAlso BCObjectUIO.BCSecurity.IsPermission("CGoodsMIN", "") Then
                    With .AddListView(KEY_MinAmount, My.Resources.con_TXT_MinAmount)
                        .ContextMenuStrip = mnuProperty
                    End With
                    FillMinAmount()
                End If

                'Rezervuota
                If boolGood Then
                    With .AddListView(KEY_RESERVED, My.Resources.con_TXT_DocumentWithReservation)
                        .ContextMenuStrip = mnuReserved
                    End With

                    ' Passing False likewise defers loading until the refresh item is used.
                    FillReserved(False)
                End If

                'Matavimo vienetai
                With .AddListView(KEY_MEASURES, My.Resources.con_TXT_MEASURES)
                    .ContextMenuStrip = mnuProperty
                End With
                FillMeasures()

            End If

            ' Groups get discounts and their member list, whose rows load only through
            ' FillGoods(True).
            If boolGroup Then

                'Nuolaidos
                With .AddListView(KEY_DISCOUNTS, TXT_DISCOUNTS)
                    .ContextMenuStrip = mnuProperty
                End With
                FillDiscounts()

                'Prekės
                With .AddListView(KEY_GOODS, My.Resources.con_TXT_Goods)
                    .ContextMenuStrip = mnuGroupGoods
                End With
                FillGoods()
            End If

            If BCObjectUIO.BCSecurity.IsPermission("CGoodsBR", "") Then
                'Atsargų šablonai
                With .AddListView(KEY_BRTEMPLATES, My.Resources.con_TXT_BRTEMPLATES)
                    .ContextMenuStrip = mnuProperty
                End With
                FillBRTemplates()
            End If
        End With

        ' A new record gets a generated code before any edit; the location submenu is built only
        ' for stock goods because GetParameters reads it for traffic.
        If boolNew Then GenerateUnicalStructuredCode()
        If boolGood Then Prepare_mnuTrafficByLocation()
        ' Without "CGoods_MinPrice" the MinPrice field stays read-only in the grid.
        If Not BCObjectUIO.BCSecurity.IsPermission("CGoods_MinPrice", "") Then
            BcGrid.SetReadOnlyProperty("MinPrice")
        End If

        BcGrid.Refresh()

        ' Starting state of name validation; ValidateInput updates it whenever Name is edited.
        boolValidateName = Not (BCObjectUIO.Fields.IsNull("Name") OrElse Trim(BCObjectUIO.Fields("Name")).Length = 0)

        boolInsert = BCMainUI.BCSecurity.IsInsert("CGoods", "")
        boolUpdate = BCMainUI.BCSecurity.IsUpdate("CGoods", "")
        ' btnNew copies the current record, so it is offered only on a saved record with insert
        ' rights; the same assignment is repeated after ShowButtons(False) so this is the final
        ' state whatever the base call changes.
        btnNew.Enabled = boolInsert AndAlso Not boolNew

        ShowButtons(False)
        btnNew.Enabled = boolInsert AndAlso Not boolNew

    End Sub

#Region "      BCGrid             "

    ''' <summary>
    ''' Runs on every grid edit: first updates Save and Cancel, then normalizes two fields.
    ''' AmountPrecision above 6 is reset to 6, so 8 becomes 6. Garanty has its dots stripped and is
    ''' cleared unless the rest parses as a decimal no greater than 1000: "12.5" becomes "125",
    ''' while "1500" and "abc" become empty.
    ''' </summary>
    Private Sub BcGrid_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles BcGrid.Changed

        With CType(e, BCGridEventArgs)
            ValidateInput(e)
            Dim decLenght As Decimal
            ' Like with no wildcard characters matches only the exact field name.
            If .FieldName Like conFieldAmountPrecision Then
                With BCObjectUIO
                    If Not .Fields.IsNull(conFieldAmountPrecision) Then
                        If .Fields(conFieldAmountPrecision) > 6 Then
                            .Fields(conFieldAmountPrecision) = 6
                        End If
                    End If
                End With
            ElseIf .FieldName = "Garanty" Then
                With BCObjectUIO
                    .Fields("Garanty") = .Fields("Garanty").ToString.RemoveString(".", CompareMethod.Binary)
                    If Not Decimal.TryParse(.Fields("Garanty").ToString(), decLenght) OrElse decLenght > 1000 Then
                        .Fields("Garanty") = String.Empty
                    End If
                End With
            End If
        End With

    End Sub

    ''' <summary>
    ''' Acts on the first selected row by list name: on the refresh item (ImageKey "More") the lazy
    ''' lists load their data; discount rows open on the desktop by OIDR; pack rows open the pack
    ''' dialog; remaining lists go to EditProperty, which ignores names it has no case for. Group
    ''' forms react only for discounts, BR templates and members. Nothing happens for new records or
    ''' without a selection.
    ''' </summary>
    Private Sub BcGrid_ListViewDoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles BcGrid.ListViewDoubleClick
        If boolNew Then Exit Sub
        If sender.SelectedItems.Count = 0 Then Exit Sub

        Dim Item As ListViewItem = sender.SelectedItems(0)

        If boolGroup Then

            'Grupės <LV>
            Select Case sender.name
                Case KEY_DISCOUNTS
                    If Item IsNot Nothing Then
                        BCObjectUIO.BCMainUI.PutBCObjectToDesktop(CType(Item.Tag, DataRow)("OIDR").ToString, False)
                    End If
                Case KEY_BRTEMPLATES
                    EditProperty(sender.name, Item.Tag)
                Case KEY_GOODS
                    If Item.ImageKey = "More" Then
                        FillGoods(True)
                        Exit Sub
                    End If
            End Select

        Else

            Select Case sender.name
                Case KEY_TRAFFIC
                    If Item.ImageKey = "More" Then
                        FillTraffic(True)
                        Exit Sub
                    End If
                Case KEY_RESERVED
                    If Item.ImageKey = "More" Then
                        FillReserved(True)
                        Exit Sub
                    End If
                Case KEY_Rests
                    If Item.ImageKey = "More" Then
                        FillRests(True)
                        Exit Sub
                    End If
                Case KEY_DISCOUNTS
                    If Item IsNot Nothing Then
                        BCObjectUIO.BCMainUI.PutBCObjectToDesktop(CType(Item.Tag, DataRow)("OIDR").ToString, False)
                    End If
                Case KEY_GoodPacks
                    If Item IsNot Nothing Then
                        EditPacks(CType(Item.Tag, DataRow))
                    End If
                Case Else

                    EditProperty(sender.name, Item.Tag)
            End Select


        End If

    End Sub

    ''' <summary>
    ''' Accepts goods dragged from the tree onto a group's member list. The dropped string must
    ''' start with the OIDR prefix tested below; the good is re-parented and saved, and only after
    ''' that succeeds is the tree node removed and the list reloaded.
    ''' </summary>
    Private Sub BcGrid_ListViewDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles BcGrid.ListViewDragDrop
        If Not boolGroup Then Exit Sub
        If boolNew Then Exit Sub
        If CType(sender, ListView).Name <> KEY_GOODS Then Exit Sub

        Dim TreeNode As BCTreeNode = CType(e.Data.GetData(GetType(BCTreeNode)), BCTreeNode)
        Dim StrOIDR As String = e.Data.GetData(GetType(System.String))


        If Not StrOIDR Like "O0000200*" Then Exit Sub
        If Not ChangeGoodParent(StrOIDR) Then Exit Sub
        If TreeNode IsNot Nothing Then CType(TreeNode, System.Windows.Forms.TreeNode).Remove()
        FillGoods(True)

    End Sub

    ''' <summary>
    ''' Loads the dragged object, sets its ParentID to this group's ID and saves it; on failure it
    ''' shows the error and returns False so the caller leaves the tree as it is. The wait cursor is
    ''' reset on both paths.
    ''' </summary>
    Private Function ChangeGoodParent(ByVal OIDR As String) As Boolean
        Dim uio As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUIO(OIDR, True, False)
        SetCursorWait()
        uio.Fields("ParentID") = BCObjectUIO.Fields("ID")
        Dim bo As BOResult = uio.Save(Nothing)
        If bo.ErrCode <> BOResult.RES_SUCCEEDED Then
            SetCursorDefault()
            BCMainUI.MessageError(bo.ErrDescription)
            Return False
        End If
        SetCursorDefault()
        Return True
    End Function
#End Region


#Region "Validation"

    ''' <summary>
    ''' Keeps Save and Cancel in step with edits only when the user may write: new records need
    ''' insert rights, saved ones update rights. Cancel is enabled only for saved records and Save
    ''' only while the name is not blank; the name flag is recomputed only when the edited field is
    ''' Name, in any letter case.
    ''' </summary>
    Private Sub ValidateInput(ByVal e As BCViews.BCGridEventArgs)
        If boolNew AndAlso Not boolInsert Then Exit Sub
        If Not boolNew AndAlso Not boolUpdate Then Exit Sub

        btnCancel.Enabled = Not boolNew

        If e.FieldName.ToUpper = "NAME" Then
            boolValidateName = Not (BCObjectUIO.Fields.IsNull("Name") OrElse Trim(BCObjectUIO.Fields("Name")).Length = 0)
        End If

        btnSave.Enabled = boolValidateName
    End Sub


#End Region


#Region "Buttons"

    ''' <summary>
    ''' Choosing a parent counts as an edit, but the buttons appear only if the name is already
    ''' valid.
    ''' </summary>
    Private Sub TxtParentSelect_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtParentSelect.AfterSelect
        If Not boolValidateName Then Exit Sub
        ShowButtons(True)
    End Sub

    ''' <summary>
    ''' Re-reads the record with Read(False) and refreshes the grid, dropping unsaved edits; if
    ''' reading fails the message is shown and the buttons stay as they are.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        With BCObjectUIO
            Dim Res As BOResult = .Read(False)
            If Res.ErrCode <> BOResult.RES_SUCCEEDED Then
                BCMainUI.MessageExclamation(Res.ErrDescription)
            Else
                BcGrid.Refresh()
                MyBase.ShowButtons(False)
            End If
        End With

    End Sub

    ''' <summary>
    ''' A good without WithRest gets WithItems cleared before saving. boolWasNew is taken before
    ''' Save so the refill below follows the state the form had when Save was pressed; for a record
    ''' that was new, the lists skipped while it had no ID are now filled by type and permission.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click


        If Not boolGroup AndAlso Not BCObjectUIO.Fields("WithRest") Then
            BCObjectUIO.Fields("WithItems") = False
        End If

        Dim boolWasNew As Boolean = boolNew
        MyBase.Save(BCObjectUIO.Fields("Name").ToString(), Nothing)
        CloseModalDialog(True)

        If boolWasNew Then
            If Not boolGroup Then
                FillTraffic()
                FillRests()
                FillMeasures()
                FillRests()

                FillMinAmount()

                If BCObjectUIO.BCSecurity.IsPermission("CGoodsPT", "") Then FillGoodPrices()
            Else
                FillGoods()
            End If
            If BCObjectUIO.BCSecurity.IsPermission("CGoodsBR", "") Then FillBRTemplates()
            FillDiscounts()
        End If

    End Sub

#Region "     Parent Select"

    ''' <summary>
    ''' Cancels every tree node whose OType is not "Group", so only groups can be picked as a
    ''' parent.
    ''' </summary>
    Private Sub TxtParentSelect_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles TxtParentSelect.BCTreeViewNodeAdd
        e.Cancel = Not (e.Row("OType").ToString = "Group")
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Without bRefresh it stops after AddTrafficHeader, which on later calls also empties the
    ''' list. With bRefresh it queries GetTraffic with GetParameters and orders rows: purchase order
    ''' keeps rows with PurchaseID&gt;0 sorted by purchase date, purchase, Sign and date; otherwise
    ''' all rows come newest first. Each row is written inside its own Try, so a failing row shows a
    ''' message and the rest still load.
    ''' </summary>
    Private Sub FillTraffic(Optional ByVal bRefresh As Boolean = False)
        Dim dTable As DataTable = Nothing
        Dim LI As ListViewItem
        Dim boolShowPrice As Boolean
        Dim bool As Boolean
        Dim dblRate As Double

        If boolNew Then Exit Sub
        Dim LV As BCBaseViews.BCListView
        LV = CType(BcGrid.GetListView(KEY_TRAFFIC), BCBaseViews.BCListView)
        AddTrafficHeader(LV)
        If Not bRefresh Then Exit Sub

        dTable = Nothing
        SetCursorWait()
        Dim boResult As BOResult

        boResult = BCObjectUIO.Properties("GetTraffic", GetParameters)

        If boResult.ErrCode <> BOResult.RES_SUCCEEDED Then
            BCMainUI.MessageError(boResult.ErrDescription)
            SetCursorDefault()
            Exit Sub
        End If

        dTable = boResult.Table

        With LV
            .BeginUpdate()
            .Items.Clear()

            With dTable
                Dim RowArray() As DataRow
                If mnuTrafficByPurch.Checked Then
                    RowArray = dTable.Select("PurchaseID>0", "PurchDate,PurchaseID,Sign,Date,ID,Number")
                Else
                    RowArray = dTable.Select(String.Empty, "Date DESC,ID,Number")
                End If
                For Each row In RowArray
                    With row
                        Try

                            ' Rows with this OIDR have no document: on stock goods they become
                            ' bold lines with no Tag, with DocName, Amount and Measure under the
                            ' counterparty, quantity and measure columns and blanks padding the
                            ' rest; for other records they are skipped.
                            If .Item("OIDR") = "O0000000" Then
                                If Not boolGood Then Continue For
                                LI = LV.Items.Add(" ")
                                LI.Font = New System.Drawing.Font(LI.Font, Drawing.FontStyle.Bold)
                                AddBlankListSubItem(LI, 2)
                                LI.SubItems.Add(.Item("DocName").ToString)
                                LI.Font = New System.Drawing.Font(LI.Font, Drawing.FontStyle.Bold)
                                LI.SubItems.Add(String.Format(("{0:#0.######}"), .Item("Amount")))
                                LI.Font = New System.Drawing.Font(LI.Font, Drawing.FontStyle.Bold)
                                LI.SubItems.Add(.Item("Measure").ToString)
                                LI.Font = New System.Drawing.Font(LI.Font, Drawing.FontStyle.Bold)
                                AddBlankListSubItem(LI, 2)
                                If boolGood Then LI.SubItems.Add(" ")
                                AddBlankListSubItem(LI, 4)
                                If boolGood Then LI.SubItems.Add(" ")
                                LI.Tag = Nothing
                            Else
                                LI = LV.Items.Add(.Item("DocName").ToString)
                                LI.Tag = row

                                ' In purchase order, rows with Sign 0 or 2 are bold with their
                                ' icon in the first column, while other rows carry the icon in the
                                ' second column, which sets the two kinds apart.
                                If mnuTrafficByPurch.Checked Then
                                    If .Item("Sign") = 0 OrElse .Item("Sign") = 2 Then
                                        LI.Font = New System.Drawing.Font(LI.Font, Drawing.FontStyle.Bold)

                                        LI.ImageKey = .Item("OType").ToString
                                    Else
                                        LV.SubItemIcon(LI.Index, 1, row.Item("OType"))
                                    End If
                                Else
                                    LI.ImageKey = .Item("OType").ToString
                                End If
                                LI.SubItems.Add(.Item("Number"))
                                LI.SubItems.Add(.Item("Date"))

                                ' Purchase documents hide the counterparty unless
                                ' IsDisplaySupplier is set.
                                If IsDisplaySupplier OrElse Not row.Item("OType").ToString.Contains("PURCHASE") Then LI.SubItems.Add(.Item("Addressee")) Else LI.SubItems.Add("--- "" --- "" --- "" --- ")


                                LI.SubItems.Add(String.Format(("{0:#0.######}"), .Item("Amount")))
                                LI.SubItems.Add(.Item("Measure"))
                                dblRate = 1

                                ' Amounts are converted with CurrencyRate unless the rate is null
                                ' or the currency code is "LTL"; e.g. Price 10 at rate 2 shows
                                ' 20.00 under the price column, and the original 10.00 goes to the
                                ' currency columns with the code and rate.
                                bool = Not .IsNull("CurrencyRate")
                                If bool Then
                                    bool = Not (.Item("CODE") = "LTL")
                                End If


                                If bool Then
                                    dblRate = .Item("CurrencyRate")
                                End If

                                ' Prices are shown to users with "CTadeViewPurchasePrice" and on
                                ' any row whose DocumentTypeCODE is "SALE".
                                boolShowPrice = BCMainUI.BCSecurity.IsPermission("CTadeViewPurchasePrice", "") OrElse .Item("DocumentTypeCODE") = "SALE"

                                If boolShowPrice Then
                                    LI.SubItems.Add(String.Format(("{0:#0.00######}"), .Item("Price") * dblRate))
                                    LI.SubItems.Add(String.Format(("{0:#0.00}"), .Item("Suma") * dblRate))
                                Else
                                    LI.SubItems.Add(String.Empty)
                                    LI.SubItems.Add(String.Empty)
                                End If
                                LI.SubItems.Add(.Item("Comment").ToString)
                                If boolGood Then LI.SubItems.Add(.Item("LName").ToString)
                                ' Currency columns are filled only when a rate applied and prices
                                ' are visible; otherwise four blanks keep the later columns
                                ' aligned.
                                If bool AndAlso boolShowPrice Then
                                    LI.SubItems.Add(.Item("CODE").ToString)
                                    LI.SubItems.Add(.Item("CurrencyRate").ToString)
                                    LI.SubItems.Add(String.Format(("{0:#0.00######}"), .Item("Price")))
                                    LI.SubItems.Add(String.Format(("{0:#0.00}"), .Item("Suma")))
                                Else
                                    AddBlankListSubItem(LI, 4)
                                End If

                                If IsDisplaySupplier Then
                                    LI.SubItems.Add(row.Item("SourcerName").ToString)
                                Else
                                    LI.SubItems.Add(String.Empty)
                                End If

                                ' The last column shows cost only to users with
                                ' "CTadeViewPurchasePrice". Bold rows show their Amount and Cost
                                ' minus the sums over rows of the same PurchaseID with Sign=1:
                                ' Amount 10 with those rows totalling 4, and Cost 100 with their
                                ' cost 40, gives "6/60.00". A sum that does not parse, such as an
                                ' empty one, counts as 0.
                                If BCMainUI.BCSecurity.IsPermission("CTadeViewPurchasePrice", "") Then

                                    If LI.Font.Bold Then

                                        'konsignacijos partija

                                        Dim PurchasePrice As Decimal = 0
                                        Dim CostPrurchase As Decimal = 0
                                        Decimal.TryParse(.Item("Cost").ToString, PurchasePrice)
                                        Decimal.TryParse(dTable.Compute("Sum(Cost)", String.Format("PurchaseID={0} and Sign=1", row.Item("PurchaseID"))).ToString, CostPrurchase)

                                        Dim PurchaseAmount As Decimal = 0
                                        Decimal.TryParse(dTable.Compute("Sum(Amount)", String.Format("PurchaseID={0} and Sign=1", row.Item("PurchaseID"))).ToString, PurchaseAmount)

                                        LI.SubItems.Add(String.Format("{0:#0.######}/{1:#0.00}", .Item("Amount") - PurchaseAmount, PurchasePrice - CostPrurchase))
                                    Else
                                        LI.SubItems.Add(String.Format("{0:#0.00}", .Item("Cost")))
                                    End If
                                Else
                                    LI.SubItems.Add(String.Empty)
                                End If

                                ' The second column is set back to regular so it stays plain even
                                ' on bold rows.
                                LI.SubItems(1).Font = New System.Drawing.Font(LI.Font, Drawing.FontStyle.Regular)
                            End If

                        Catch ex As Exception
                            BCMainUI.MessageExclamation(ex.Message)
                        End Try
                    End With
                Next
            End With

            .EndUpdate()

        End With

        SetCursorDefault()
    End Sub

    ''' <summary>
    ''' On the first call adds the columns, including the warehouse column only if boolGood was
    ''' already set, and a refresh item with image key "More" that the double-click handler
    ''' recognises; on later calls it only clears the items.
    ''' </summary>
    Private Sub AddTrafficHeader(ByVal Listview As BCBaseViews.BCListView)
        If Listview.Columns.Count = 0 Then
            With Listview.Columns
                .Add("Dok. grupė", 90)
                .Add("Dok. Nr.", 90)
                .Add("Data", 90)
                .Add("Tiekėjas/Gavėjas", 100)
                .Add("Kiekis", 70, HorizontalAlignment.Right)
                .Add("M.vnt.", 70, HorizontalAlignment.Right)
                .Add("Kaina", 80, HorizontalAlignment.Right)
                .Add("Suma", 70, HorizontalAlignment.Right)
                .Add("Komentaras", 90)
                If boolGood Then .Add("Sandėlis", 80)
                .Add("Valiuta", 70)
                .Add("Kursas", 70, HorizontalAlignment.Right)
                .Add("Kaina val.", 70, HorizontalAlignment.Right)
                .Add("Suma val.", 80, HorizontalAlignment.Right)
                .Add("Prekės tiekėjas", 90)
                If boolGood Then
                    .Add("Likutis/Savikaina", 70, HorizontalAlignment.Right)
                Else
                    .Add(String.Empty, 70)
                End If
                Listview.SmallImageList = BCMainUI.ImageList16
                Dim LI As ListViewItem = Listview.Items.Add(My.Resources.Resources.con_Caption_Refresh, "More")
            End With
        Else
            Listview.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Adds iCount single-space subitems so later values land under their intended columns.
    ''' </summary>
    Private Sub AddBlankListSubItem(ByVal LI As ListViewItem, ByVal iCount As Short)
        Dim indx As Short
        With LI.SubItems
            For indx = 1 To iCount
                .Add(" ")
            Next
        End With
    End Sub

    ''' <summary>
    ''' Builds the GetTraffic argument "'OIDR','from','to'" plus ",ID" of the checked location if
    ''' one is checked. By period it uses ViewMode's dates; otherwise from is today minus ViewDays
    ''' (30 gives the date 30 days ago) and to is Date.MaxValue's date part, passed through its
    ''' short date string. Dates are written in the current culture's format.
    ''' </summary>
    Private Function GetParameters() As String

        Dim dDateFrom As Date
        Dim dDateTo As Date

        If ViewMode.boolByPeriod Then
            dDateFrom = ViewMode.DateFrom
            dDateTo = ViewMode.DateTo
        Else
            dDateFrom = DateAdd("d", -ViewMode.ViewDays, Date.Today)
            dDateTo = CType(Date.MaxValue.ToShortDateString(), Date)
        End If
        Dim sbLocation As String = String.Empty

        ' Only the first checked location is used; the click handler keeps at most one checked.
        If mnuTrafficByLocations.Enabled Then
            For Each tool As ToolStripMenuItem In mnuTrafficByLocations.DropDownItems
                If tool.Checked Then
                    sbLocation = "," & tool.Tag.Item("ID").ToString
                    Exit For
                End If
            Next

        End If


        Return String.Format("'{0}','{1}','{2}'{3}", BCObjectUIO.OIDR, dDateFrom, dDateTo, sbLocation)
    End Function

    ''' <summary>
    ''' New view settings are applied only when the dialog returns True, then traffic reloads.
    ''' </summary>
    Private Sub mnuTrafficSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTrafficSettings.Click

        If Not BCSystem2007.ViewMode.Show(ViewMode) Then Exit Sub
        ViewMode = BCSystem2007.ViewMode.ReturnTypeViewMode
        FillTraffic(True)
    End Sub

    Private Sub mnuTrafficToDeskTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTrafficToDeskTop.Click
        BCMainUI.PutBCObjectToDesktop(CType(sender.tag, DataRow).Item("OIDR"), False)
    End Sub

    ''' <summary>
    ''' Switches between purchase order and date order and reloads.
    ''' </summary>
    Private Sub mnuTrafficByPurch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTrafficByPurch.Click
        mnuTrafficByPurch.Checked = Not mnuTrafficByPurch.Checked
        FillTraffic(True)
    End Sub

    ''' <summary>
    ''' All items first follow boolNew through SetEnableForAllMenuItems. For saved records the
    ''' location and settings items show, and the desktop item appears only for rows with a Tag, so
    ''' bold lines cannot be opened. History and purchase order are offered only on stock goods,
    ''' history only for the listed image keys.
    ''' </summary>
    Private Sub mnuTraffic_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuTraffic.Opening

        Dim LV As BCBaseViews.BCListView
        LV = CType(sender.SourceControl, BCBaseViews.BCListView)
        SetEnableForAllMenuItems(CType(sender, ContextMenuStrip))
        If boolNew Then Exit Sub

        mnuTrafficHistory.Visible = False
        mnuTrafficByPurch.Visible = False
        mnuTrafficByLocations.Visible = True
        mnuTrafficByLocations.Enabled = True
        mnuTrafficToDeskTop.Visible = False
        mnuTrafficSettings.Visible = True
        If LV.SelectedItems.Count = 0 Then Exit Sub

        ' Rows whose text equals this literal keep the tags set on an earlier opening.
        If LV.SelectedItems(0).Text <> "Atnaujinkite... " Then
            If LV.SelectedItems.Count > 0 Then
                mnuTrafficToDeskTop.Visible = LV.SelectedItems(0).Tag IsNot Nothing
                mnuTrafficToDeskTop.Tag = LV.SelectedItems(0).Tag
                mnuTrafficHistory.Tag = LV.SelectedItems(0).Tag
            End If

        End If

        If boolGood Then
            mnuTrafficHistory.Visible = LV.SelectedItems(0).ImageKey = "PRODUCTION_OUT" OrElse LV.SelectedItems(0).ImageKey = "SALE" OrElse LV.SelectedItems(0).ImageKey = "TRANSFER_OUT" OrElse LV.SelectedItems(0).ImageKey = "WRITEOFF" OrElse LV.SelectedItems(0).ImageKey = "PRICECHANGE"
            mnuTrafficHistory.Tag = LV.SelectedItems(0).Tag
            mnuTrafficByPurch.Visible = True
            mnuTrafficByPurch.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Loads the object list of a fixed type and adds one submenu item per row, tagged with the row
    ''' whose ID GetParameters appends; all items share one click handler. Called from InitForm for
    ''' stock goods.
    ''' </summary>
    Private Sub Prepare_mnuTrafficByLocation()
        Dim boretult As BOResult = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001605", True).GetBCObjectList(String.Empty)
        If boretult.ErrCode <> BOResult.RES_SUCCEEDED Then
            BCMainUI.MessageError(boretult.ErrDescription)
            Exit Sub
        End If

        Dim mnueSubItem As ToolStripMenuItem
        For Each item As DataRow In boretult.Rows
            mnueSubItem = New ToolStripMenuItem(item.Item("Preview").ToString)
            mnueSubItem.Tag = item
            mnuTrafficByLocations.DropDownItems.Add(mnueSubItem)
            AddHandler mnueSubItem.Click, New EventHandler(AddressOf mnuTrafficByLocation_Click)
        Next
    End Sub


    ''' <summary>
    ''' Acts as a radio group that can be switched off: the checked item is cleared, and the clicked
    ''' one is checked unless it was that same item. Clicking A then B leaves B checked; clicking B
    ''' again leaves none. Traffic reloads in every case.
    ''' </summary>
    Private Sub mnuTrafficByLocation_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim mnueSubItem As ToolStripMenuItem
        mnueSubItem = CType(sender, ToolStripMenuItem)
        Dim OldmnueSubItem As ToolStripMenuItem = Nothing
        For Each item As ToolStripMenuItem In mnuTrafficByLocations.DropDownItems
            If item.Checked Then
                item.Checked = False
                OldmnueSubItem = item
                Exit For
            End If
        Next
        If OldmnueSubItem IsNot mnueSubItem Then
            mnueSubItem.Checked = True
        End If
        FillTraffic(True)
    End Sub

    Private Sub mnuTrafficRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTrafficRefresh.Click
        FillTraffic(True)
    End Sub


    Private Sub mnuRestRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRestRefresh.Click
        FillRests(True)
    End Sub

    ''' <summary>
    ''' Rows without a Tag, such as the bold lines, are ignored.
    ''' </summary>
    Private Sub mnuRestToDeskTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRestToDeskTop.Click
        If sender.tag Is Nothing Then Exit Sub
        BCMainUI.PutBCObjectToDesktop(CType(sender.tag, DataRow).Item("OIDR"), False)
    End Sub

#Region "Rests"

    ''' <summary>
    ''' Serves saved stock goods: columns and a refresh item on the first call, data only with
    ''' bRefresh. Each row shows Amount, Amount minus Rest and Rest, with the reserved quantity
    ''' after a slash when it is 1 or more: Amount 10, Rest 3, Reserved 2 shows 7 and "3/2"; with
    ''' Reserved 0 only "3". Errors on a row are swallowed, leaving that row partly filled.
    ''' </summary>
    Private Sub FillRests(Optional ByVal bRefresh As Boolean = False)
        If boolNew Or Not boolGood Then Exit Sub
        Dim boolAddhead As Boolean
        Dim dTable As DataTable = Nothing
        Dim boolGloId
        Dim LI As ListViewItem
        Dim LV As BCBaseViews.BCListView
        LV = CType(BcGrid.GetListView(KEY_Rests), BCBaseViews.BCListView)
        If LV Is Nothing Then Exit Sub
        boolAddhead = LV.Columns.Count = 0
        If boolAddhead Then
            With LV.Columns
                .Add("Dok. grupė", 100)
                .Add("Dok. Nr.", 100)
                .Add("Data", 100)
                .Add("Tiekėjas", 100)
                .Add("Pirkta", 100)
                .Add("M.vnt.", 100)
                .Add("Kaina", 100, HorizontalAlignment.Right)
                .Add("Parduota", 100, HorizontalAlignment.Right)
                .Add("Likutis/Rezervuota", 100, HorizontalAlignment.Right)
                .Add("Sandėlis", 100)
                .Add("Pardavimo kaina", 100, HorizontalAlignment.Right)
            End With
            LV.SmallImageList = BCMainUI.ImageList16
            LI = LV.Items.Add(My.Resources.Resources.con_Caption_Refresh, "More")
        End If
        If Not bRefresh Then Exit Sub

        ' Purchase prices appear only with "CTadeViewPurchasePrice".
        boolGloId = BCMainUI.BCSecurity.IsPermission("CTadeViewPurchasePrice", "")
        SetCursorWait()
        Dim boResult As BOResult
        boResult = BCObjectUIO.Properties("GetRests", BCObjectUIO.OIDR)

        If boResult.ErrCode <> BOResult.RES_SUCCEEDED Then
            MsgBox(boResult.ErrDescription)
            SetCursorDefault()
            Exit Sub
        End If

        dTable = boResult.Table

        LV.Items.Clear()
        With LV
            .BeginUpdate()

            For Each Row As DataRow In dTable.Rows
                With Row
                    Try


                        ' Rows with this OIDR are bold lines with no Tag whose text is a single
                        ' space; the rest menu checks for that text to keep them from being
                        ' opened.
                        If .Item("OIDR") = "O0000000" Then
                            LI = LV.Items.Add(" ")
                            LI.Font = New System.Drawing.Font(LI.Font, Drawing.FontStyle.Bold)
                            LI.SubItems.Add(" ")
                            LI.SubItems.Add(" ")
                            LI.SubItems.Add(.Item("DocName").ToString)
                            LI.SubItems.Add(" ")
                            LI.SubItems.Add(.Item("Measure"))
                            LI.SubItems.Add(" ")
                            LI.SubItems.Add(" ")
                            If .Item(KEY_RESERVED) < 1 Then
                                LI.SubItems.Add(String.Format(("{0:#0.######}"), .Item("Amount")))
                            Else
                                LI.SubItems.Add(String.Format(("{0:#0.######}/{1:#0.######}"), .Item("Amount"), .Item(KEY_RESERVED)))
                            End If
                            LI.Tag = Nothing
                        Else
                            LI = LV.Items.Add(.Item("DocName").ToString)
                            LI.ImageKey = .Item("OType")
                            LI.Tag = Row
                            LI.SubItems.Add(.Item("Number").ToString)
                            LI.SubItems.Add(.Item("Date").ToShortDateString)
                            If IsDisplaySupplier Then LI.SubItems.Add(.Item("Addressee").ToString) Else LI.SubItems.Add(String.Empty)
                            LI.SubItems.Add(.Item("Amount").ToString)
                            LI.SubItems.Add(.Item("Measure").ToString)

                            If boolGloId Then
                                LI.SubItems.Add(String.Format(("{0:#0.00####}"), .Item("Price")))
                            Else
                                LI.SubItems.Add(String.Empty)
                            End If

                            LI.SubItems.Add(String.Format(("{0:#0.######}"), .Item("Amount") - .Item("Rest")))


                            If .Item(KEY_RESERVED) < 1 Then
                                LI.SubItems.Add(String.Format(("{0:#0.######}"), .Item("Rest")))
                            Else
                                LI.SubItems.Add(String.Format(("{0:#0.######}/{1:#0.######}"), .Item("Rest"), .Item(KEY_RESERVED)))
                            End If
                            LI.SubItems.Add(.Item("LName").ToString)
                            If .IsNull("PriceSale") Then
                                LI.SubItems.Add(" ")
                            Else
                                LI.SubItems.Add(String.Format(("{0:#0.00####}"), .Item("PriceSale")))
                            End If
                        End If

                    Catch ex As Exception
                    End Try
                End With
            Next

            .EndUpdate()
        End With

        SetCursorDefault()

    End Sub

#End Region

#Region "Discounts"

    ''' <summary>
    ''' Adds columns on the first call, then for saved records loads GetDiscounts and lists each
    ''' discount. The variant reads "Name (nuo:100, iki:500)", or "Name (nuo:100)" when SumTo is 0
    ''' or less; the percent gets a "%" suffix; the fourth column notes the inheriting group and
    ''' invalid state. A failed query returns silently and keeps the old rows.
    ''' </summary>
    Private Sub FillDiscounts()
        Dim dTable As DataTable
        Dim LI As ListViewItem
        Dim LV As BCBaseViews.BCListView
        Dim drn As DataRow
        Dim VariantName As String = ""

        LV = CType(BcGrid.GetListView(KEY_DISCOUNTS), BCBaseViews.BCListView)
        With LV
            If .Columns.Count = 0 Then
                With .Columns
                    .Add("Pavadinimas", 200)
                    .Add("Variantas", 180)
                    .Add("Procentas", 90)
                    .Add("", 100)
                    .Add("Įmonė", 200)
                End With
                .SmallImageList = BCMainUI.ImageList16
            End If
        End With

        ' Columns are set up even for new records, so the list has its shape before the first
        ' save.
        If boolNew Then Exit Sub
        Dim boResult As BOResult = BCObjectUIO.Properties("GetDiscounts", BCObjectUIO.OIDR)

        If boResult.ErrCode <> BOResult.RES_SUCCEEDED Then Exit Sub

        dTable = boResult.Ds.Tables(0)

        SetCursorWait()

        With LV
            .Items.Clear()
            .BeginUpdate()
            For Each drn In dTable.Rows
                With drn
                    Try
                        LI = LV.Items.Add(drn("DiscountTypeName").ToString)
                        LI.ImageKey = "O1000600"
                        LI.Tag = drn
                        If Not .IsNull("VariantName") Then
                            VariantName = String.Format("{0} (nuo:{1}", .Item("VariantName"), .Item("SumFrom"))
                            If CDbl(.Item("SumTo")) > 0 Then
                                VariantName = String.Format("{0}, iki:{1})", VariantName, .Item("SumTo"))
                            Else
                                VariantName &= ")"
                            End If
                        End If
                        LI.SubItems.Add(VariantName)
                        VariantName = ""
                        LI.SubItems.Add(.Item("Percent").ToString() & "%")
                        If .Item("GoodName").ToString.Length > 0 Then
                            VariantName = "Paveldeta iš grupės:" & .Item("GoodName").ToString
                        End If

                        If Not .Item("Valid") Then
                            VariantName &= "(negalioja)"
                        End If
                        LI.SubItems.Add(VariantName)
                        LI.SubItems.Add(.Item("FirmName"))

                    Catch ex As Exception
                    End Try
                End With
            Next
            .EndUpdate()

        End With

        SetCursorDefault()

    End Sub

    ''' <summary>
    ''' Creates a discount object, links it to this good by the ID formed from everything after the
    ''' first eight characters of OIDR (a tail of "123" gives 123), and raises the add-to-desktop
    ''' event with a prepared form instead of opening a dialog, so the discount list changes only on
    ''' a later refill.
    ''' </summary>
    Private Sub AddNewDiscount()
        Dim UIO As BCSystem2007.BCObjectUIO
        Dim obj As Object
        UIO = BCObjectUIO.BCMainUI.GetObjectUIO("O1000600", "", False).GetBCObject("O1000600", "", False)
        If UIO Is Nothing Then Exit Sub
        With UIO
            .Fields("GoodID") = CInt(BCObjectUIO.OIDR.Substring(8))
            .Preview = My.Resources.con_TXT_DiscountNew
            obj = .PrepareBCObjectForDesktop(UIO)
            obj.BCObjectUIO = UIO
            .BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = obj})
        End With
    End Sub
#End Region


    ''' <summary>
    ''' The menu's owner strip reports which list opened it, so one handler serves every list using
    ''' mnuProperty.
    ''' </summary>
    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click

        Dim indx As String = CType(sender.Owner.SourceControl, ListView).Name
        EditProperty(indx, sender.tag)
    End Sub

#Region "Edit Properties"

    ''' <summary>
    ''' Opens the property dialog for a row, or for a new record when row is Nothing. Discounts go
    ''' to the desktop instead. Each other list maps to a fixed object type whose GoodID is set to
    ''' this record's ID, and on OK that list is refilled; unknown list names do nothing.
    ''' </summary>
    Private Sub EditProperty(ByVal LVName As String, ByVal row As DataRow)
        Dim strTxtKey As String
        Dim strTxtKeyNew As String
        Dim frm As frmGoodProperty
        Dim StrLVName As String
        Dim UIO As BCSystem2007.BCObjectUIO = Nothing

        Select Case LVName

            Case KEY_DISCOUNTS
                If row Is Nothing Then
                    AddNewDiscount()
                Else
                    BCObjectUIO.BCMainUI.PutBCObjectToDesktop(row("OIDR"), False)
                End If

                Exit Sub

            ' This case always reads row, so it needs a selected row; mnuProperty_Opening hides
            ' New for this list. The template type ID is the part of its OIDR after the first
            ' eight characters.
            Case KEY_BRTEMPLATES
                StrLVName = "O0000800"
                strTxtKey = My.Resources.con_TXT_BRTEMPLATES
                strTxtKeyNew = My.Resources.con_TXT_BRTEMPLATES
                If row Is Nothing Then
                    UIO = BCObjectUIO.BCMainUI.GetObjectUIO(StrLVName, "", False).GetBCObject("", "", False)
                Else
                    UIO = BCObjectUIO.BCMainUI.GetObjectUIO(StrLVName, "", False).GetBCObject(row("OIDR").ToString, "", False)
                End If

                If UIO Is Nothing Then Exit Sub

                With UIO.Fields
                    .Item("GoodID") = BCObjectUIO.Fields("ID")
                    .Item("GoodBRTemplateTypeID") = row("GoodBRTemplateTypeOIDR").ToString.Substring(8)
                End With
            Case KEY_MEASURES

                StrLVName = "O0000400"
                strTxtKey = My.Resources.con_TXT_MEASURE
                strTxtKeyNew = My.Resources.con_TXT_MEASURE_NEW
                ' New measures start with Scale 1, Scale2 0 and Price 0.
                If row Is Nothing Then

                    UIO = BCObjectUIO.BCMainUI.GetObjectUIO(StrLVName, "", False).GetBCObject(String.Empty, "", False)
                    With UIO.Fields
                        .Item("Scale") = 1
                        .Item("Scale2") = 0
                        .Item("Price") = 0
                    End With
                Else
                    UIO = BCObjectUIO.BCMainUI.GetObjectUIO(StrLVName, "", False).GetBCObject(row("OIDR").ToString, "", False)
                End If

                If UIO Is Nothing Then Exit Sub
                UIO.Fields("GoodID") = BCObjectUIO.Fields("ID")
            Case KEY_PRICES

                StrLVName = "O0000600"
                strTxtKey = My.Resources.con_TXT_Price
                strTxtKeyNew = My.Resources.con_TXT_Price

                If row Is Nothing Then
                    UIO = BCObjectUIO.BCMainUI.GetObjectUIO(StrLVName, "", False).GetBCObject(String.Empty, "", False)
                Else
                    UIO = BCObjectUIO.BCMainUI.GetObjectUIO(StrLVName, "", False).GetBCObject(row("OIDR").ToString, "", False)
                End If

                If UIO Is Nothing Then Exit Sub
                UIO.Fields("GoodID") = BCObjectUIO.Fields("ID")
            Case KEY_MinAmount

                StrLVName = "O0000700"
                strTxtKey = My.Resources.con_TXT_MinAmount
                strTxtKeyNew = My.Resources.con_TXT_MinAmount

                If row Is Nothing Then
                    UIO = BCObjectUIO.BCMainUI.GetObjectUIO(StrLVName, "", False).GetBCObject(String.Empty, "", False)
                Else
                    UIO = BCObjectUIO.BCMainUI.GetObjectUIO(StrLVName, "", False).GetBCObject(row("OIDR").ToString, "", False)
                End If
                If UIO Is Nothing Then Exit Sub
                UIO.Fields("GoodID") = BCObjectUIO.Fields("ID")
            Case Else
                Exit Sub
        End Select

        frm = New frmGoodProperty
        With frm
            If row IsNot Nothing Then
                .Text = strTxtKey
            Else
                .Text = strTxtKeyNew
            End If
            .BCObjectUIO = UIO
            .ShowDialog()
            If .boolOK Then
                FillRelatedListview(LVName)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Maps list names to their fill methods; names without a case, such as traffic or rests, are
    ''' ignored.
    ''' </summary>
    Private Sub FillRelatedListview(ByVal ListViewName As String)
        Select Case ListViewName
            Case KEY_BRTEMPLATES
                FillBRTemplates()
            Case KEY_DISCOUNTS
                FillDiscounts()
            Case KEY_MEASURES
                FillMeasures()
            Case KEY_PRICES
                FillGoodPrices()
            Case KEY_MinAmount
                FillMinAmount()
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' Builds tooltip text with the price on the other VAT basis, rounded to 2 places, plus the
    ''' tariff. A VAT-inclusive price is divided by 1 + VAT/100, otherwise multiplied: at VAT 21, a
    ''' stored 121 shows " Kaina be PVM: 100.00" and a stored 100 shows " Kaina su PVM: 121.00",
    ''' each followed by " (Tarifas: 21%)". Groups get an empty string.
    ''' </summary>
    Private Function GetPriceWithVat() As String
        Dim Price As Decimal
        Dim VAT As Decimal
        Dim sbVat As String
        If boolGroup Then Return String.Empty
        Price = BCObjectUIO.Fields("Price")
        VAT = GetCurrentVatTariff()
        If CBool(BCObjectUIO.Fields("PriceWithVAT")) Then
            sbVat = String.Concat(" Kaina be PVM: ", FormatNumber(BCSystem2007.BCFunctions.Round(Convert.ToDouble(Price) / (1.0 + Convert.ToDouble(VAT) * 0.01), 2), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
        Else
            sbVat = String.Concat(" Kaina su PVM: ", FormatNumber(BCSystem2007.BCFunctions.Round(Convert.ToDouble(Price) * (1.0 + Convert.ToDouble(VAT) * 0.01), 2), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
        End If

        sbVat = String.Concat(sbVat, " (Tarifas: ", CStr(VAT), "%)")

        Return sbVat
    End Function

    ''' <summary>
    ''' Reads the tariff from the Value of the result row; when the query fails it returns 1, which
    ''' then acts as a 1% tariff.
    ''' </summary>
    Private Function GetCurrentVatTariff() As Integer
        Dim uio = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001629", False)
        Dim bor = uio.Properties("GetVATTariffs")
        If bor.ErrCode = BOResult.RES_SUCCEEDED Then Return bor.Row("Value")
        Return 1
    End Function

    ''' <summary>
    ''' Lists a group's members: columns and refresh item first, rows only with bRefresh. Icons:
    ''' subgroups "stdClose", services "Service", other goods "GoodWithRest" when Rest &gt; 0, else
    ''' "Good". Prices of non-groups are shown both without and with VAT, using the row's VAT or the
    ''' current tariff when null: at 21%, a VAT-inclusive 121 shows 100.00 and 121.00.
    ''' </summary>
    Private Sub FillGoods(Optional ByVal bRefresh As Boolean = False)

        Dim dTable As DataTable
        Dim LI As ListViewItem
        Dim LV As BCBaseViews.BCListView
        Dim row As DataRow
        Dim PictureKey As String
        Dim Vat As Integer
        Dim VAT2 As Short

        LV = CType(BcGrid.GetListView(KEY_GOODS), BCBaseViews.BCListView)

        With LV
            If .Columns.Count = 0 Then
                With .Columns
                    .Add("Pavadinimas", 200)
                    .Add("Likutis", 80, HorizontalAlignment.Right)
                    .Add("Kaina", 90, HorizontalAlignment.Right)
                    .Add("Kaina su PVM", 150, HorizontalAlignment.Right)
                End With
                .SmallImageList = BCMainUI.ImageList16
                LI = .Items.Add(My.Resources.Resources.con_Caption_Refresh, "More")
            End If

        End With

        If boolNew Then Exit Sub

        If Not bRefresh Then Exit Sub

        Dim res As BOResult = BCObjectUIO.GetBCObjectList(BCObjectUIO.OIDR)
        If res.ErrCode <> BOResult.RES_SUCCEEDED Then
            BCMainUI.MessageExclamation(res.ErrDescription)
            Exit Sub
        End If

        dTable = res.Ds.Tables(0)

        With LV
            .Items.Clear()
            .BeginUpdate()
            Vat = GetCurrentVatTariff()

            For Each row In dTable.Rows
                With row
                    Try
                        LI = LV.Items.Add(.Item("Preview").ToString)
                        If .Item("GroupFlag") = 1 Then
                            PictureKey = "stdClose"
                        Else
                            PictureKey = row("OType").ToString
                            Select Case PictureKey
                                Case "Service"
                                    PictureKey = "Service"
                                Case Else
                                    PictureKey = "Good"
                                    If row("Rest") > 0 Then PictureKey = "GoodWithRest"
                            End Select
                        End If
                        LI.ImageKey = PictureKey

                        ' The Tag here is the OIDR string rather than the row; the desktop menu
                        ' passes it on as is.
                        LI.Tag = .Item("OIDR").ToString
                        LI.SubItems.Add(String.Format(("{0:#0.######}"), .Item("Rest")))
                        If Not .IsNull("Price") AndAlso .Item("GroupFlag") = 0 Then
                            If .IsNull("VAT") Then
                                VAT2 = CShort(Vat)
                            Else
                                VAT2 = .Item("VAT")
                            End If
                            If CBool(.Item("PriceWithVAT")) Then
                                LI.SubItems.Add(String.Format(("{0:#0.00####}"), .Item("Price") / (1 + (VAT2) / 100)))
                                LI.SubItems.Add(String.Format(("{0:0.00}"), .Item("Price")))
                            Else
                                LI.SubItems.Add(String.Format(("{0:0.00####}"), .Item("Price")))
                                LI.SubItems.Add(String.Format(("{0:#0.00}"), .Item("Price") * (1 + (VAT2) / 100)))
                            End If
                        End If

                    Catch ex As Exception
                    End Try
                End With
            Next
            .EndUpdate()
            ' The header "Kaina su PVM" has 12 characters, so the tariff is appended once; after
            ' that the text is longer than 12 and later refills leave it unchanged, even if the
            ' tariff differs.
            If .Columns(3).Text.Length < 13 Then
                'kaina su PVM
                With .Columns(3)
                    .Text &= String.Format(" ({0}%)", Vat)
                End With
            End If
        End With

    End Sub

    Private Sub mnuGoodsRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGoodsRefresh.Click
        FillGoods(True)
    End Sub

    Private Sub mnuGoodsToDeskTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGoodsToDeskTop.Click
        BCMainUI.PutBCObjectToDesktop(sender.tag, False)
    End Sub

#Region "FillBRTemplates"
    ''' <summary>
    ''' Adds columns once, then for saved records loads GetGoodBRTemplates and shows each template
    ''' type with its template. A row with no ID but with an ID2 is marked as inherited; rows
    ''' without an OIDR cannot be deleted, as the property menu enforces.
    ''' </summary>
    Private Sub FillBRTemplates()
        Dim dTable As DataTable
        Dim LI As ListViewItem
        Dim LV As BCBaseViews.BCListView
        Dim drn As DataRow

        LV = CType(BcGrid.GetListView(KEY_BRTEMPLATES), BCBaseViews.BCListView)

        If LV Is Nothing Then Exit Sub

        With LV
            With .Columns
                If .Count = 0 Then
                    .Add("Atsargų šablono tipas", 210)
                    .Add("Šablonas", 280)
                End If
            End With

        End With

        If boolNew Then Exit Sub
        Dim boResult As BOResult = BCObjectUIO.Properties("GetGoodBRTemplates", BCObjectUIO.OIDR)
        If boResult.ErrCode <> BOResult.RES_SUCCEEDED Then
            MsgBox(boResult.ErrDescription)
            Exit Sub
        End If

        dTable = boResult.Ds.Tables(0)

        With LV
            .Items.Clear()
            .BeginUpdate()
            For Each drn In dTable.Rows
                With drn
                    Try
                        LI = LV.Items.Add(.Item("GoodBRTemplateTypeName").ToString)
                        If .IsNull("ID") And Not .IsNull("ID2") Then   'Nuskaitytas šablonas paveldėtas iš grupės lygio
                            LI.SubItems.Add(.Item("BRTemplateName").ToString & " (šablonas paveldėtas)")
                        Else
                            LI.SubItems.Add(.Item("BRTemplateName").ToString)
                        End If
                        LI.Tag = drn
                    Catch ex As Exception
                    End Try
                End With
            Next
            .EndUpdate()

        End With
    End Sub
#End Region

    ''' <summary>
    ''' Loads GetMeasures and shows each unit with its price and both scale factors, formatted with
    ''' up to six decimals and no trailing zeros (0.5 shows "0.5", 2 shows "2").
    ''' </summary>
    Private Sub FillMeasures()
        If boolNew Then Exit Sub
        Dim dTable As DataTable
        Dim LI As ListViewItem
        Dim LV As BCBaseViews.BCListView
        Dim drn As DataRow

        LV = CType(BcGrid.GetListView(KEY_MEASURES), BCBaseViews.BCListView)

        With LV
            With .Columns
                If .Count = 0 Then
                    .Add("Matavimo vienetas", 200)
                    .Add("Kaina", 100)
                    .Add("Santykis", 100)
                    .Add("1 / Santykis", 100)
                End If
            End With

        End With

        If boolNew Then Exit Sub
        Dim boResult As BOResult = BCObjectUIO.Properties("GetMeasures", BCObjectUIO.OIDR)
        If boResult.ErrCode <> BOResult.RES_SUCCEEDED Then
            MsgBox(boResult.ErrDescription)
            Exit Sub
        End If

        dTable = boResult.Ds.Tables(0)

        With LV
            .Items.Clear()
            .BeginUpdate()
            For Each drn In dTable.Rows
                With drn
                    Try
                        LI = LV.Items.Add(.Item("MeasureName").ToString)
                        LI.SubItems.Add(String.Format("{0:0.######}", .Item("Price")))
                        LI.SubItems.Add(String.Format("{0:0.######}", .Item("Scale")))
                        LI.SubItems.Add(String.Format("{0:0.######}", .Item("Scale2")))
                        LI.Tag = drn
                    Catch ex As Exception
                    End Try
                End With
            Next
            .EndUpdate()

        End With
    End Sub

    ''' <summary>
    ''' Loads GetPrices and shows price type, currency, a price with 2 to 5 decimals (12.5 shows
    ''' "12.50") and the firm; the list exists only with "CGoodsPT", so a missing list ends the
    ''' call.
    ''' </summary>
    Private Sub FillGoodPrices()
        If boolNew Then Exit Sub
        Dim dTable As DataTable
        Dim LI As ListViewItem
        Dim LV As BCBaseViews.BCListView
        Dim drn As DataRow

        LV = CType(BcGrid.GetListView(KEY_PRICES), BCBaseViews.BCListView)
        If LV Is Nothing Then Exit Sub
        With LV
            With .Columns
                If .Count = 0 Then
                    .Add("Kainos tipas", 200)
                    .Add("Valiuta", 100)
                    .Add("Kaina", 100, HorizontalAlignment.Right)
                    .Add("Įmonė", 100)
                End If
            End With

        End With

        If boolNew Then Exit Sub
        Dim boResult As BOResult = BCObjectUIO.Properties("GetPrices", BCObjectUIO.OIDR)
        If boResult.ErrCode <> BOResult.RES_SUCCEEDED Then
            MsgBox(boResult.ErrDescription)
            Exit Sub
        End If

        dTable = boResult.Ds.Tables(0)

        With LV
            .Items.Clear()
            .BeginUpdate()
            For Each drn In dTable.Rows
                With drn
                    Try
                        LI = LV.Items.Add(.Item("Preview").ToString)
                        LI.SubItems.Add(.Item("Code").ToString)
                        LI.SubItems.Add(String.Format(("{0:0.00###}"), .Item("Price")))
                        LI.SubItems.Add(.Item("FirmName"))
                        LI.Tag = drn
                    Catch ex As Exception
                    End Try
                End With
            Next
            .EndUpdate()

        End With
    End Sub

    ''' <summary>
    ''' Loads minimum amounts per location for saved stock goods; the list exists only with
    ''' "CGoodsMIN", so a missing list ends the call.
    ''' </summary>
    Private Sub FillMinAmount()
        If boolNew Or Not boolGood Then Exit Sub
        Dim dTable As DataTable
        Dim LI As ListViewItem
        Dim LV As BCBaseViews.BCListView
        Dim drn As DataRow

        LV = CType(BcGrid.GetListView(KEY_MinAmount), BCBaseViews.BCListView)
        If LV Is Nothing Then Exit Sub
        With LV
            With .Columns
                If .Count = 0 Then
                    .Add("Min. kiekis", 200)
                    .Add("Sandėlis", 200)

                End If
            End With

        End With

        If boolNew Then Exit Sub
        Dim boResult As BOResult = BCObjectUIO.Properties("GetMinAmount", BCObjectUIO.OIDR)
        If boResult.ErrCode <> BOResult.RES_SUCCEEDED Then
            MsgBox(boResult.ErrDescription)
            Exit Sub
        End If

        dTable = boResult.Ds.Tables(0)

        With LV
            .Items.Clear()
            .BeginUpdate()
            For Each drn In dTable.Rows
                With drn
                    Try
                        LI = LV.Items.Add(String.Format("{0:#0.######}", .Item(KEY_MinAmount)))
                        LI.SubItems.Add(.Item("Location").ToString)
                        LI.Tag = drn
                    Catch ex As Exception
                    End Try
                End With
            Next
            .EndUpdate()
        End With
    End Sub

#Region "Serial Numbers"
    ''' <summary>
    ''' With boolAddColumns it only prepares columns. Otherwise it asks for a search string, doubles
    ''' single quotes so the string stays one quoted argument ("a'b" becomes "a''b"), queries
    ''' GetFindGoods and lists each match; cancelling the search leaves the list unchanged.
    ''' </summary>
    Private Sub FillSN(Optional ByVal boolAddColumns As Boolean = False)

        Dim StrParameters As String
        Dim dTable As DataTable
        Dim find As BCViews.BCFind
        Dim boolGetRate As Boolean
        Dim LI As ListViewItem
        Dim LV As BCBaseViews.BCListView
        Dim drn As DataRow
        Dim dblRate As Double

        If boolNew Then Exit Sub

        LV = CType(BcGrid.GetListView(KEY_SN), BCBaseViews.BCListView)
        If LV Is Nothing Then Exit Sub

        With LV
            If .Columns.Count = 0 Then
                With .Columns
                    .Add("S.Numeris", 110)
                    .Add("Dok. grupė", 180)
                    .Add("Dok. Nr.", 110)
                    .Add("Data", 90)
                    .Add("Tiekėjas/Gavėjas", 90)
                    .Add("Kaina", 90, HorizontalAlignment.Right)
                    .Add("Sandėlis", 90)
                    .Add("Valiuta", 90)
                    .Add("Kursas", 90, HorizontalAlignment.Right)
                    .Add("Kaina val.", 90)
                End With
                .SmallImageList = BCMainUI.ImageList16
            End If
        End With

        If boolAddColumns Then Exit Sub

        find = New BCViews.BCFind
        With find
            .BCObjectUIO = BCObjectUIO
            .ShowCheckBoxes = False
            .ShowDialog()
            If Not .PressOk Then Exit Sub
        End With

        SetCursorWait()

        StrParameters = String.Format("'{0}','{1}'", BCObjectUIO.OIDR, Replace(find.FindString, "'", "''"))
        Dim bo As BOResult = BCObjectUIO.Properties("GetFindGoods", StrParameters)
        If bo.ErrCode <> BOResult.RES_SUCCEEDED Then
            BCMainUI.MessageExclamation(bo.ErrDescription)
            SetCursorDefault()
            Exit Sub
        End If
        dTable = bo.Table

        With LV
            .Items.Clear()
            .BeginUpdate()
            For Each drn In dTable.Rows
                With drn
                    Try
                        LI = LV.Items.Add(drn(KEY_SN).ToString)
                        LI.ImageKey = drn("OType").ToString
                        LI.Tag = drn
                        ' Subitems follow the column order: document group, number, date,
                        ' counterparty, price, warehouse.
                        LI.SubItems.Add(drn("GName"))
                        LI.SubItems.Add(drn("Number"))
                        LI.SubItems.Add(drn("Date"))
                        LI.SubItems.Add(drn("FName"))
                        LI.SubItems.Add(drn("Price"))
                        LI.SubItems.Add(drn("LName"))

                        ' Price is converted with CurrencyRate unless the rate is null or
                        ' BaseCurrency is 1; the converted value overwrites the price subitem
                        ' (index 5), and only converted rows get the code, rate and original price
                        ' columns.
                        dblRate = 1
                        boolGetRate = Not (drn.IsNull("CurrencyRate"))
                        If boolGetRate Then
                            boolGetRate = Not (drn("BaseCurrency") = 1)
                        End If
                        If boolGetRate Then
                            dblRate = CDbl(drn("CurrencyRate"))
                        End If

                        LI.SubItems(5).Text = String.Format(("{0:#0.00######}"), .Item("Price") * dblRate)

                        If boolGetRate Then

                            LI.SubItems.Add(drn("CODE")).ToString()
                            LI.SubItems.Add(drn("CurrencyRate")).ToString()
                            LI.SubItems.Add(String.Format(("{0:#0.00######}"), drn("Price")))
                        End If

                    Catch ex As Exception
                    End Try
                End With
            Next
            .EndUpdate()

        End With
        SetCursorDefault()
    End Sub

    ''' <summary>
    ''' Each press reopens the search, which is how this list gets its rows.
    ''' </summary>
    Private Sub mnuSNSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSNSettings.Click
        FillSN()
    End Sub

    Private Sub mnuSNToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSNToDeskTop.Click
        ' Opens the document the serial number belongs to (DocOIDR), not the serial row itself.
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop(CType(sender.tag, DataRow).Item("DocOIDR"), False)
    End Sub

#End Region


#Region "Context menu popup"

    ''' <summary>
    ''' Shared by discounts, prices, minimum amounts, measures and BR templates. New is hidden on BR
    ''' templates, where EditProperty needs a row. Edit and Delete need a selection and receive its
    ''' row as Tag; on BR templates Delete also needs an OIDR, so rows without their own record
    ''' cannot be deleted.
    ''' </summary>
    Private Sub mnuProperty_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuProperty.Opening
        Dim LV As BCBaseViews.BCListView

        LV = CType(sender.SourceControl, BCBaseViews.BCListView)
        SetEnableForAllMenuItems(CType(sender, ContextMenuStrip))
        mnuNew.Visible = (CType(LV, Control).Name) <> KEY_BRTEMPLATES

        If boolNew Then Exit Sub

        If LV.SelectedItems.Count = 0 Then
            mnuEdit.Enabled = False
            mnuDelete.Enabled = False
        Else
            mnuEdit.Enabled = True
            mnuDelete.Enabled = True
            mnuEdit.Tag = LV.SelectedItems(0).Tag
            mnuDelete.Tag = LV.SelectedItems(0).Tag
        End If

        If CType(LV, Control).Name = KEY_BRTEMPLATES Then
            If LV.SelectedItems.Count > 0 Then
                mnuDelete.Enabled = Not CType(LV.SelectedItems(0).Tag, DataRow).IsNull("OIDR")
            Else
                mnuDelete.Enabled = False
            End If
        End If


    End Sub

    ''' <summary>
    ''' The desktop item needs a selected row whose text is not the literal caption; its Tag is the
    ''' member's OIDR string.
    ''' </summary>
    Private Sub mnuGroupGoods_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuGroupGoods.Opening

        Dim LV As BCBaseViews.BCListView
        LV = CType(sender.SourceControl, BCBaseViews.BCListView)
        SetEnableForAllMenuItems(CType(sender, ContextMenuStrip))
        If boolNew Then Exit Sub

        If LV.SelectedItems.Count > 0 AndAlso LV.SelectedItems(0).Text <> "Atnaujinkite... " Then
            mnuGoodsToDeskTop.Enabled = True
            mnuGoodsToDeskTop.Tag = LV.SelectedItems(0).Tag
        Else
            mnuGoodsToDeskTop.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Excludes the literal caption row and the bold lines, whose text is a single space.
    ''' </summary>
    Private Sub mnuGoodRest_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuGoodRest.Opening
        Dim LV As BCBaseViews.BCListView
        LV = CType(sender.SourceControl, BCBaseViews.BCListView)
        SetEnableForAllMenuItems(CType(sender, ContextMenuStrip))
        If boolNew Then Exit Sub

        If LV.SelectedItems.Count > 0 Then
            If LV.SelectedItems(0).Text <> "Atnaujinkite... " AndAlso LV.SelectedItems(0).Text <> " " Then
                mnuRestToDeskTop.Enabled = True
                mnuRestToDeskTop.Tag = LV.SelectedItems(0).Tag
            Else
                mnuRestToDeskTop.Enabled = False
            End If
        Else
            mnuRestToDeskTop.Enabled = False
        End If

    End Sub

    Private Sub mnuGoodsWithSN_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuGoodsWithSN.Opening
        Dim LV As BCBaseViews.BCListView
        LV = CType(sender.SourceControl, BCBaseViews.BCListView)
        SetEnableForAllMenuItems(CType(sender, ContextMenuStrip))
        If boolNew Then Exit Sub

        If LV.SelectedItems.Count = 0 Then
            mnuSNToDeskTop.Enabled = False
        Else
            mnuSNToDeskTop.Enabled = True
            mnuSNToDeskTop.Tag = LV.SelectedItems(0).Tag
        End If

    End Sub

    ''' <summary>
    ''' Uses late binding on enabled, so every item in the strip is set to Not boolNew before each
    ''' handler adjusts its own items.
    ''' </summary>
    Private Sub SetEnableForAllMenuItems(ByVal mnuStrip As ContextMenuStrip)
        Dim objItem As Object
        For Each objItem In mnuStrip.Items
            objItem.enabled = Not boolNew
        Next
    End Sub

    ''' <summary>
    ''' Refills the list the menu was opened on; lists without a case in FillRelatedListview are
    ''' ignored.
    ''' </summary>
    Private Sub mnuRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRefresh.Click
        Dim indx As String = CType(sender.Owner.SourceControl, ListView).Name
        FillRelatedListview(indx)
    End Sub

    ''' <summary>
    ''' Deletes the record behind the selected row when it loads with fields, shows any error, and
    ''' refills the list whether or not the delete worked.
    ''' </summary>
    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click

        Dim objBO As BOResult
        Dim objUIO As BCSystem2007.BCObjectUIO
        Dim strIndx As String

        objUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(sender.Tag.Item("OIDR"), False)

        strIndx = CType(sender.Owner.SourceControl, ListView).Name
        If Not objUIO Is Nothing AndAlso Not objUIO.Fields Is Nothing Then
            objBO = objUIO.DeleteBCObject(True)
            If objBO.ErrCode <> BOResult.RES_SUCCEEDED Then
                BCMainUI.MessageError(objBO.ErrDescription)
            End If
        End If

        FillRelatedListview(strIndx)
    End Sub

    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        Dim indx As String = CType(sender.Owner.SourceControl, ListView).Name
        EditProperty(indx, Nothing)
    End Sub
#End Region
    ''' <summary>
    ''' The history dialog gets the selected traffic row and spans the screen's working width minus
    ''' 90 pixels.
    ''' </summary>
    Private Sub mnuTrafficHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTrafficHistory.Click
        Dim frm As New frmHistory
        With frm
            .BCObjectUIO = BCObjectUIO
            .HistoryRow = sender.tag
            .Width = My.Computer.Screen.WorkingArea.Width - 90
            .StartPosition = FormStartPosition.CenterScreen
            .ShowDialog()
        End With
    End Sub


#Region "Buttons"
    ''' <summary>
    ''' A request to enable shows the buttons only if the user may insert (new record) or update
    ''' (saved record); a request to hide passes through unchanged.
    ''' </summary>
    Public Overrides Sub ShowButtons(Optional ByVal boolEnabled As Boolean = True)
        If boolEnabled Then
            If boolNew Then
                boolEnabled = BCMainUI.BCSecurity.IsInsert("CGoods", "")
            Else
                boolEnabled = BCMainUI.BCSecurity.IsUpdate("CGoods", "")
            End If
        End If
        MyBase.ShowButtons(boolEnabled)
    End Sub

#End Region

    ''' <summary>
    ''' Starts a new record prefilled from the current one: parent, group flag, name and active
    ''' state, and for goods also precision, stock flags, measure, VAT mode and type, with Price 0
    ''' and an empty ParentCode. The new object replaces BCObjectUIO, gets a fresh code if it is a
    ''' good, ClearListViews resets the form, and the old OIDR is sent to the desktop refresh event.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim OIDR As String
        Dim boolGoodHasSN As Boolean
        Dim GoodUIO As GoodUIO = CType(BCObjectUIO.GetBCObject("", "", False), GoodUIO)

        With BCObjectUIO.Fields
            GoodUIO.Fields("ParentID") = .Item("ParentID")
            GoodUIO.Fields("GroupFlag") = .Item("GroupFlag")
            GoodUIO.Fields("ParentCode") = String.Empty
            GoodUIO.Fields("Name") = .Item("Name")
            GoodUIO.Fields("Active") = .Item("Active")

            If Not boolGroup Then
                GoodUIO.Fields("Price") = BCSystem2007.BCFunctions.Round(0D, 2)
                GoodUIO.Fields(conFieldAmountPrecision) = .Item(conFieldAmountPrecision)
                GoodUIO.Fields("WithRest") = .Item("WithRest")
                GoodUIO.Fields("WithItems") = .Item("WithItems")
                GoodUIO.Fields("MeasureID") = .Item("MeasureID")
                GoodUIO.Fields("PriceWithVAT") = .Item("PriceWithVAT")
                GoodUIO.Fields("OType") = .Item("OType")
                boolGoodHasSN = CBool(.Item("WithItems"))
            End If
        End With

        OIDR = BCObjectUIO.OIDR
        ' Assigning through the property also rebinds BcGrid; the grid assignment after it sets
        ' the same object again.
        BCObjectUIO = GoodUIO
        BcGrid.BCObjectUIO = BCObjectUIO

        If Not boolGroup Then GenerateUnicalStructuredCode()

        BcGrid.Refresh()
        ClearListViews(boolGoodHasSN)
        BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(OIDR)
    End Sub

    ''' <summary>
    ''' Recomputes boolNew, boolGroup and ViewMode for the swapped-in record, rebinds the parent
    ''' picker and empties the lists. Traffic and measures are cleared without checks because
    ''' InitForm creates them for every good; the others may be missing depending on permissions.
    ''' Buttons are hidden at the end.
    ''' </summary>
    Private Sub ClearListViews(ByVal boolItems As Boolean)
        With BCObjectUIO
            boolNew = .Fields.IsNull("ID")
            boolGroup = .Fields("GroupFlag") = 1
            ViewMode = BCSystem2007.ViewMode.GetViewMode()

            ' As in InitForm, a missing or zero ParentID gives an object built from the OID alone.
            If .Fields.IsNull("ParentID") OrElse .Fields("ParentID") = 0 Then
                TxtParentSelect.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(.OID, False)
            Else
                TxtParentSelect.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(.OID & .Fields("ParentID").ToString, False)
            End If
            TxtParentSelect.Fields = .Fields
            TxtParentSelect.Refresh()
        End With

        Dim bcg = BcGrid
        With bcg
            If Not boolGroup Then
                .GetListView(KEY_TRAFFIC).Items.Clear()
                .GetListView(KEY_MEASURES).Items.Clear()

                If .GetListView(KEY_PRICES) IsNot Nothing Then .GetListView(KEY_PRICES).Items.Clear()
                If .GetListView(KEY_Rests) IsNot Nothing Then .GetListView(KEY_Rests).Items.Clear()
                If .GetListView(KEY_MinAmount) IsNot Nothing Then .GetListView(KEY_MinAmount).Items.Clear()
                If .GetListView(KEY_RESERVED) IsNot Nothing Then .GetListView(KEY_RESERVED).Items.Clear()
                If .GetListView(KEY_GoodPacks) IsNot Nothing Then .GetListView(KEY_GoodPacks).Items.Clear()
                If .GetListView(KEY_SN) IsNot Nothing Then .GetListView(KEY_SN).Items.Clear()
            Else
                .GetListView(KEY_GOODS).Items.Clear()
            End If

            If .GetListView(KEY_DISCOUNTS) IsNot Nothing Then .GetListView(KEY_DISCOUNTS).Items.Clear()
            If .GetListView(KEY_BRTEMPLATES) IsNot Nothing Then .GetListView(KEY_BRTEMPLATES).Items.Clear()
        End With
        ShowButtons(False)
    End Sub

    ''' <summary>
    ''' Writes the code produced by GoodUIO into Code; BCObjectUIO must be a GoodUIO for the cast to
    ''' succeed.
    ''' </summary>
    Private Sub GenerateUnicalStructuredCode()
        Dim GoodUIO As GoodUIO = CType(BCObjectUIO, GoodUIO)
        GoodUIO.Fields("Code") = GoodUIO.GenerateUnicalStructuredCode()
    End Sub

#Region "Reserved"
    ''' <summary>
    ''' Lists reservations for saved stock goods, loading rows lazily like traffic. Each document
    ''' row keeps its DataRow as Tag; a bold row with no Tag is appended with the total Amount, so
    ''' reservations of 3 and 5 show 8. A failed query returns silently.
    ''' </summary>
    Private Sub FillReserved(ByVal bRefresh As Boolean)
        If boolNew Or Not boolGood Then Exit Sub
        Dim dTable As DataTable
        Dim LI As ListViewItem
        Dim LV As BCBaseViews.BCListView
        Dim drn As DataRow

        LV = CType(BcGrid.GetListView(KEY_RESERVED), BCBaseViews.BCListView)

        If LV Is Nothing Then Exit Sub
        With LV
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

                .SmallImageList = BCMainUI.ImageList16
                LI = .Items.Add(My.Resources.Resources.con_Caption_Refresh, "More")
            End If
        End With

        If boolNew Then Exit Sub
        If Not bRefresh Then Exit Sub

        dTable = Nothing
        SetCursorWait()

        Dim boResult = BCObjectUIO.Properties("GetReservedGoods", BCObjectUIO.OIDR)

        If boResult.ErrCode <> BOResult.RES_SUCCEEDED Then
            SetCursorDefault()
            Exit Sub
        End If

        dTable = boResult.Table

        With LV
            .Items.Clear()
            .BeginUpdate()
            Dim Srez As Decimal = 0

            For Each drn In dTable.Rows
                With drn
                    Try
                        LI = LV.Items.Add(.Item("Number").ToString, "OFFER")
                        LI.Tag = drn
                        LI.SubItems.Add(.Item("Date").ToShortDateString)
                        LI.SubItems.Add(.Item("Addressee"))
                        LI.SubItems.Add(String.Format(("{0:#0.######}"), .Item("Amount")))
                        LI.SubItems.Add(String.Format(("{0:#0.00######}"), .Item("Price")))
                        LI.SubItems.Add(String.Format(("{0:#0.00}"), .Item("Suma")))
                        If .IsNull("PayDate") Then LI.SubItems.Add(String.Empty) Else LI.SubItems.Add(.Item("PayDate").ToShortDateString)
                        ' The total counts only rows that reached this line without an exception.
                        Srez += .Item("Amount")
                    Catch ex As Exception
                    End Try
                End With
            Next
            ' The total row is added even for an empty table, showing 0.
            LI = .Items.Add(String.Empty)
            LI.Font = New System.Drawing.Font(LI.Font, Drawing.FontStyle.Bold)
            LI.SubItems.Add(String.Empty)
            LI.SubItems.Add("Rezervuota")
            LI.SubItems.Add(String.Format(("{0:#0.######}"), Srez))
            .EndUpdate()
        End With

        SetCursorDefault()

    End Sub

    ''' <summary>
    ''' The total row has no Tag, so the desktop item stays disabled on it.
    ''' </summary>
    Private Sub mnuReserved_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuReserved.Opening
        Dim LV As BCBaseViews.BCListView
        LV = CType(sender.SourceControl, BCBaseViews.BCListView)
        mnuReservedToDesktop.Enabled = LV.SelectedItems.Count > 0 AndAlso LV.SelectedItems(0).Tag IsNot Nothing
        If mnuReservedToDesktop.Enabled Then
            mnuReservedToDesktop.Tag = LV.SelectedItems(0).Tag
        End If
    End Sub

    Private Sub mnuReservedToDesktop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuReservedToDesktop.Click
        If sender.tag Is Nothing Then Exit Sub
        BCMainUI.PutBCObjectToDesktop(CType(sender.tag, DataRow).Item("OIDR"), False)
    End Sub

    Private Sub mnuReservedRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuReservedRefresh.Click
        FillReserved(True)
    End Sub
#End Region

End Class
