' A window for editing a firm group: the group's own fields in a grid, a parent picker limited to
' group nodes, and two list views of the group's member firms and discounts. Loading runs InitForm
' in the background, which binds the parent picker, fills both lists through the object's
' "GetFirms" and "GetDiscounts" queries and caches the insert and update rights on "CFirms". Grid
' edits and parent selection go through ValidateInput and ShowButtons, which enable saving only
' with a non-blank name, the matching right and a valid parent. Dropping a firm on the list
' re-parents and saves it, and context menus open, create or delete members.
Imports DalriVan, BCSystem2007
Public Class FirmGroupView
    Const KEY_FIRMS As String = "Firms"
    Const KEY_DISCOUNTS As String = "Discounts"

    ''' <summary>
    ''' Insert and update rights on "CFirms", read once in InitForm; ValidateInput uses them to
    ''' ignore edits the user may not save.
    ''' </summary>
    Private boolInsert As Boolean
    Private boolUpdate As Boolean

    Private ViewMode As BCSystem2007.ViewMode.typeViewMode

    Public Sub New()
        InitializeComponent()
        AddHandler TxtParentSelect.AfterSelect, AddressOf TxtParentSelect_AfterSelect
    End Sub

    ''' <summary>
    ''' The setter gives the grid the same object and turns off its own validation, so enabling of
    ''' the save buttons is left to ValidateInput and ShowButtons.
    ''' </summary>
    Public Overloads Overrides Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Get
            Return MyBase.BCObjectUIO
        End Get
        Set(ByVal Value As BCSystem2007.BCObjectUIO)
            MyBase.BCObjectUIO = Value
            Me.BcGrid.BCObjectUIO = Value
            Me.BcGrid.IsCanCheckValidation = False
        End Set
    End Property

    Private Sub FirmGroupView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' InitForm runs through RunWorkerAsync so that the two list queries do not run directly
        ' inside the Load handler.
        Me.RunWorkerAsync(New delegateFillAsync(AddressOf InitForm), Nothing, False)
    End Sub

    Private Sub InitForm()
        With Me.BCObjectUIO
            ' A row without an ID has not been stored yet; FillFirms, FillDiscounts, the menus and
            ' the drop handler all check this flag and stay empty or inactive for it.
            boolNew = .Row.IsNull("ID")

            ViewMode = BCSystem2007.ViewMode.GetViewMode

            ' The picker gets a temporary object whose key is this object's OID joined to the
            ' current ParentID, so it opens showing the present parent.
            TxtParentSelect.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(.OID & .Row("ParentID").ToString, False)
            TxtParentSelect.Fields = .Row
            TxtParentSelect.ShowButtonClear = True
            TxtParentSelect.Refresh()

        End With

        '' Firms
        FillFirms()

        '' Discount
        FillDiscounts()

        BcGrid.Refresh()

        boolInsert = BCMainUI.BCSecurity.IsInsert("CFirms", "")

        boolUpdate = BCMainUI.BCSecurity.IsUpdate("CFirms", "")

        ' A sibling group can only be created from a group that already exists.
        btnNew.Enabled = boolInsert And Not boolNew

        '' PermissionChecking
        ShowButtons(False)
    End Sub

    Private Sub BcGrid_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles BcGrid.Changed
        ValidateInput(CType(e, BCViews.BCGridEventArgs))
    End Sub

    ''' <summary>
    ''' Cancel re-reads the object from the store, throwing away grid edits; the buttons are
    ''' disabled only when that read succeeds.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim B As DalriVan.BOResult

        B = Me.BCObjectUIO.Read(False)
        If B.ErrCode Then
            BCMainUI.MessageExclamation(B.ErrDescription)
        Else
            Me.BcGrid.Refresh()
            MyBase.ShowButtons(False)
        End If
    End Sub


    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The flag is copied before Save because Save may change Me.boolNew, and the lists must be
        ' reloaded only for an object that was new before saving.
        Dim boolNew As Boolean = Me.boolNew
        Dim boolSaved As Boolean = False
        With Me.BCObjectUIO
            boolSaved = Save(.Row("Name").ToString, Nothing)
        End With
        If boolSaved Then
            Me.CloseModalDialog(True)
        End If

        If boolSaved Then
            If boolNew Then
                '' Firms
                FillFirms()
                '' Discount
                FillDiscounts()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Set by ValidateInput and read by TxtParentSelect_AfterSelect, so a parent change never
    ''' enables saving while the name is blank.
    ''' </summary>
    Private boolValidateName As Boolean

    Private Sub ValidateInput(ByVal e As BCViews.BCGridEventArgs)
        If Me.boolNew Then
            If Not Me.boolInsert Then Exit Sub
        Else
            If Not Me.boolUpdate Then Exit Sub
        End If
        btnCancel.Enabled = True
        ' The trimmed length is turned into a Boolean, so any non-zero length counts as true: "  "
        ' gives 0 and false, while "A " gives 1 and true.
        boolValidateName = Not BCObjectUIO.Fields.IsNull("Name") AndAlso Trim(CStr(BCObjectUIO.Fields("Name"))).Length
        ShowButtons(boolValidateName)
    End Sub

    ''' <summary>
    ''' A True request is checked again against the insert or update right, and every request is
    ''' ANDed with the parent picker's validity, so False always disables the buttons and True only
    ''' enables them when both checks pass.
    ''' </summary>
    Public Overrides Sub ShowButtons(Optional ByVal boolEnabled As Boolean = True)
        If boolEnabled Then
            If Me.boolNew Then
                boolEnabled = BCMainUI.BCSecurity.IsInsert("CFirms", "")
            Else
                boolEnabled = BCMainUI.BCSecurity.IsUpdate("CFirms", "")
            End If
        End If
        boolEnabled = boolEnabled AndAlso Me.TxtParentSelect.IsValid()

        MyBase.ShowButtons(boolEnabled)
    End Sub

    Private Sub TxtParentSelect_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles TxtParentSelect.BCTreeViewNodeAdd

        ' Any node whose OType is not "Group" is cancelled, so only groups can be picked as the
        ' parent.
        e.Cancel = e.Row("OType").ToString <> "Group"


    End Sub
    ''' <summary>
    ''' Hooked up in the constructor rather than through Handles.
    ''' </summary>
    Private Sub TxtParentSelect_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Changing the parent enables saving only once a name is present (as in frmGood).
        If Not boolValidateName Then Exit Sub
        ShowButtons(True)
    End Sub

    Private Sub BcGrid_ListViewDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BcGrid.ListViewDoubleClick
        ' sender is late-bound; its name tells which of the two list views raised the
        ' double-click, KEY_FIRMS or KEY_DISCOUNTS.
        If sender.SelectedItems.Count = 0 Then Exit Sub
        With sender.SelectedItems(0)
            Select Case sender.name
                Case KEY_FIRMS
                    If .ImageKey = "More" Then
                        FillFirms(True)
                    End If
                Case KEY_DISCOUNTS
                    If not .Tag Is Nothing Then Me.BcGrid.BCObjectUIO.BCMainUI.PutBCObjectToDesktop( CType(.Tag, DataRow)("OIDR").ToString, False)
            End Select
        End With
    End Sub

    Private lvwFirms As BCBaseViews.BCListView

    Private tblFirms As DataTable = Nothing

    ''' <summary>
    ''' On the first call it builds the list view, its columns, context menu and handlers; later
    ''' calls only clear it and reload. A new object, or a failed query after its error message,
    ''' leaves the list empty.
    ''' </summary>
    Private Sub FillFirms(Optional ByVal bRefresh As Boolean = False)
        Dim Res As DalriVan.BOResult
        Dim CurLanguage As String

        If lvwFirms Is Nothing Then
            lvwFirms = BcGrid.AddListView(KEY_FIRMS, My.Resources.con_Obj_FirmsName)
            lvwFirms.AddColumn("Preview", "Pavadinimas", HorizontalAlignment.Left, 200)

            lvwFirms.AddColumn("Code", "Įm. kodas", HorizontalAlignment.Left, 80)

            lvwFirms.AddColumn("Street", "Gatvė", HorizontalAlignment.Left, 120)
            lvwFirms.AddColumn("RegionName", "Regionas", HorizontalAlignment.Left, 100)

            lvwFirms.AddColumn("Tel", "Telefonas", HorizontalAlignment.Left, 90)
            lvwFirms.AddColumn("Fax", "Faksas", HorizontalAlignment.Left, 90)

            lvwFirms.AddColumn("Director", "Direktorius", HorizontalAlignment.Left, 110)

            lvwFirms.ContextMenuStrip = mnuGroupFirms

            ' This "More" item is the one a double-click treats as a refresh request.
            lvwFirms.items.add(My.Resources.con_Caption_Refresh, "More")

            AddHandler lvwFirms.ItemAdd, New BCBaseViews.BCListView.ItemAddEventHandler(AddressOf lvwFirms_ItemAdd)

            AddHandler lvwFirms.DragDrop, AddressOf lvwFirms_DragDrop
        End If

        lvwFirms.items.clear()

        If Me.boolNew Then Exit Sub

        SetCursorWait()

        CurLanguage = BCSystem2007.BCSystem.BCSettings.ApplicationSettings.CultureName

        Res = Me.BCObjectUIO.Properties("GetFirms", BCObjectUIO.OIDR)
        If Res.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(Res.ErrDescription)
            SetCursorDefault()
            Exit Sub
        End If

        ' The table is kept in tblFirms after the rows are shown; the rows are reached again
        ' through each item's Tag as a DataRow.
        tblFirms = Res.Table
        lvwFirms.FillRows(tblFirms)

        SetCursorDefault()
    End Sub
    Private Sub lvwFirms_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs)
        ' Rows whose OType is "C" get the "O0000100" icon key, the same prefix the drop handler
        ' accepts; every other row gets "stdClose".
        If e.Row("OType") = "C" Then
            e.Item.ImageKey = "O0000100"
        Else
            e.Item.ImageKey = "stdClose"
        End If
    End Sub

    ''' <summary>
    ''' A dropped object is accepted only when its OIDR starts with "O0000100" and this group is
    ''' already stored. A firm that already belongs to this group is left alone; otherwise its
    ''' ParentID is set to this group's ID, it is saved, and only after a successful save is it
    ''' added to the list and its source tree node removed.
    ''' </summary>
    Private Sub lvwFirms_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim OIDR As String
        Dim Item As ListViewItem
        Dim objUIO As BCSystem2007.BCObjectUIO
        Dim Res As DalriVan.BOResult

        OIDR = CStr(e.Data.GetData(GetType(System.String)))

        ' An OIDR needs at least nine characters, the eight-character prefix plus the ID that
        ' follows it.
        If len(OIDR) < 9 then exit sub

        If OIDR Like "O0000100*" Then
            If Me.boolNew Then Exit Sub

            objUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(OIDR, False)

            If BCObjectUIO.Row("ID") <> objUIO.Row("ParentID") Then
                objUIO.Row("ParentID") = BCObjectUIO.Row("ID")

                Res = objUIO.Save(Nothing)
                If Res.ErrCode <> 0 Then
                    BCSystem2007.BCMainUI.MessageError(Res.ErrDescription)
                    Exit Sub
                End If

                With sender
                    Item = .items.add(objUIO.Row("Preview").ToString)

                    Dim viewNode As BCViews.BCTreeNode = CType(e.Data.GetData(GetType(BCViews.BCTreeNode)), BCViews.BCTreeNode)

                    ' The tree node is present only when the drag came from a tree view, and it is
                    ' removed so that the tree no longer shows the firm under its old parent.
                    If Not viewNode Is Nothing Then _
                        viewNode.Remove()

                    Item.ImageKey = Me.BCObjectUIO.GetIconKey(objUIO.Row).Icon
                    Item.Tag = objUIO.Row
                End With
            End If
        End If
    End Sub


    ''' <summary>
    ''' Both menus are cancelled for an unsaved group, and their items need a selection, so handlers
    ''' that read SelectedItems(0) only run when an item is selected.
    ''' </summary>
    Private Sub mnuGroupFirms_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuGroupFirms.Opening
        If Me.boolNew Then
            e.Cancel = True
            Exit Sub
        End If

        mnuGroupFirmDelete.Enabled = lvwFirms.SelectedItems.Count > 0 AndAlso BCMainUI.BCSecurity.IsDelete("CFirms", "")

        mnuGroupFirmToDeskTop.Enabled = lvwFirms.SelectedItems.Count > 0
    End Sub

    Private Sub mnuGroupFirmRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGroupFirmRefresh.Click
        FillFirms(True)
    End Sub

    Private Sub mnuGroupFirmToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGroupFirmToDeskTop.Click
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop( CType(lvwFirms.SelectedItems(0).Tag, DataRow)("OIDR").ToString, False)
    End Sub

    Private Sub mnuGroupFirmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGroupFirmDelete.Click
        Dim Res As DalriVan.BOResult
        Dim objUIO As BCSystem2007.BCObjectUIO

        ' The True argument matches the one used when deleting discounts; a Nothing result ends
        ' the action without a message.
        objUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(CType(lvwFirms.SelectedItems(0).Tag, DataRow)("OIDR").ToString, True)

        If objUIO Is Nothing Then Exit Sub

        Res = objUIO.DeleteBCObject(True)
        If Res.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(Res.ErrDescription)
            Exit Sub
        End If

        ' The whole list is reloaded after a delete instead of removing the single item.
        FillFirms(True)
    End Sub

    Private lvwDiscounts As BCBaseViews.BCListView
    Private tblDiscounts As DataTable = Nothing

    Private Sub FillDiscounts()
        Dim Res As DalriVan.BOResult
        Dim CurLanguage As String

        If lvwDiscounts Is Nothing Then
            lvwDiscounts = BcGrid.AddListView(KEY_DISCOUNTS, My.Resources.con_TEXT_Discounts)
            lvwDiscounts.AddColumn("DiscountTypeName", My.Resources.con_FirmsDiscount_Captions_DiscountTypeName, HorizontalAlignment.Left, 200)
            ' The variant and goods columns are formatted by the converter functions below, and
            ' the percent column uses the "{0}%" pattern, so 5 shows as "5%".
            lvwDiscounts.AddColumn("VariantName", My.Resources.con_FirmsDiscount_Captions_VariantName, HorizontalAlignment.Left, 80, True, AddressOf ColumnCoverter_VariantName)
            lvwDiscounts.AddColumn("Percent", My.Resources.con_FirmsDiscount_Captions_Percent, HorizontalAlignment.Left, 120, True, "{0}%")
            lvwDiscounts.AddColumn("GoodName", "", HorizontalAlignment.Left, 100, True, AddressOf ColumnCoverter_GoodName)
            lvwDiscounts.AddColumn("FirmName", My.Resources.con_FirmsDiscount_Captions_FirmName, HorizontalAlignment.Left, 90)

            lvwDiscounts.ContextMenuStrip = mnuDiscounts

            AddHandler lvwDiscounts.ItemAdd, New BCBaseViews.BCListView.ItemAddEventHandler(AddressOf lvwDiscounts_ItemAdd)
        End If

        lvwDiscounts.items.clear()

        If Me.boolNew Then Exit Sub

        SetCursorWait()

        CurLanguage = BCSystem2007.BCSystem.BCSettings.ApplicationSettings.CultureName


        Res = Me.BCObjectUIO.Properties("GetDiscounts", BCObjectUIO.OIDR)
        If Res.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(Res.ErrDescription)
            SetCursorDefault()
            Exit Sub
        End If

        tblDiscounts = Res.Table
        lvwDiscounts.FillRows(tblDiscounts)

        SetCursorDefault()
    End Sub

    ''' <summary>
    ''' With no variant it returns the cell value unchanged. Otherwise it builds "name
    ''' (caption:from" and adds ", caption:to" only when SumTo is above zero. For example, variant
    ''' "A" with SumFrom 100 and SumTo 0 gives "A (caption:100)", and with SumTo 500 it gives "A
    ''' (caption:100, caption:500)".
    ''' </summary>
    Public Function ColumnCoverter_VariantName(ByVal Item As Object, ByVal Row As DataRow) As String
        If Row.IsNull("VariantName") Then Return Item.ToString
        Dim str As String = String.Format("{0} ({1}:{2}", Row("VariantName"), My.Resources.con_FirmsDiscount_Captions_SumaFrom, Row("SumFrom"))
        If CDbl(Row("SumTo")) > 0 Then
            str = String.Format("{0}, {1}:{2}", str, My.Resources.con_FirmsDiscount_Captions_SumaFrom, Row("SumTo"))
        End If
        str &= ")"
        Return str
    End Function

    ''' <summary>
    ''' The cell value is ignored. A non-empty GoodName gives "caption:GoodName", a false Valid adds
    ''' "(caption)", and a row with neither gives an empty string.
    ''' </summary>
    Public Function ColumnCoverter_GoodName(ByVal Item As Object, ByVal Row As DataRow) As String
        Dim str As String = String.Empty
        If Row("GoodName").ToString.Length > 0 Then
            str = String.Format("{0}:{1}", My.Resources.con_FirmsDiscount_Captions_InheritFromGroup, Row("GoodName").ToString)
        End If
        If Not Row("Valid") Then
            str &= String.Format("({0})", My.Resources.con_FirmsDiscount_Captions_NotValid)
        End If
        Return str
    End Function

    Private Sub lvwDiscounts_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs)
        e.Item.ImageKey = "O1000600"
    End Sub

    Private Sub mnuDiscounts_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuDiscounts.Opening
        If Me.boolNew Then
            e.Cancel = True
            Exit Sub
        End If

        mnuEditDiscount.Enabled = lvwDiscounts.SelectedItems.Count > 0 AndAlso BCMainUI.BCSecurity.IsPermission("CCatalogueDiscounts", "")
        ' Deleting requires everything editing does plus the update right on "CFirms".
        mnuDeleteDiscount.Enabled = mnuEditDiscount.Enabled AndAlso BCMainUI.BCSecurity.IsUpdate("CFirms", "")
    End Sub

    Private Sub mnuRefreshDiscount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRefreshDiscount.Click
        FillDiscounts()
    End Sub

    Private Sub mnuDeleteDiscount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteDiscount.Click
        Dim objUIO As BCSystem2007.BCObjectUIO
        Dim Res As DalriVan.BOResult

        objUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(CType(lvwDiscounts.SelectedItems(0).Tag, DataRow)("OIDR").ToString, True)

        If objUIO Is Nothing Then Exit Sub

        Res = objUIO.DeleteBCObject(True)
        If Res.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(Res.ErrDescription)
            Exit Sub
        End If

        FillDiscounts()
    End Sub

    ''' <summary>
    ''' Creates a blank discount object for this firm and passes it to the desktop as a form through
    ''' the add-to-desktop event, without saving anything here.
    ''' </summary>
    Private Sub mnuNewDiscount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewDiscount.Click
        Dim objNew As Object
        Dim objUIO As BCSystem2007.BCObjectUIO

        objUIO = BCObjectUIO.BCMainUI.GetObjectUIO("O1000600")
        If objUIO Is Nothing Then Exit Sub

        ' The text after the first eight characters of this object's OIDR is read as its integer
        ' ID, so an OIDR whose ninth character onward is "42" gives FirmID 42.
        objUIO.Row("FirmID") = CInt(BCObjectUIO.OIDR.Substring(8))

        objUIO.Preview = My.Resources.con_TXT_DiscountNew

        objNew = objUIO.PrepareBCObjectForDesktop(objUIO)

        objNew.BCObjectUIO = objUIO

        objUIO.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs() With {.Form = objNew})
    End Sub

    Private Sub mnuEditDiscount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditDiscount.Click
        Me.BCObjectUIO.BCMainUI.PutBCObjectToDesktop( CType(lvwDiscounts.SelectedItems(0).Tag, DataRow)("OIDR").ToString, False)
    End Sub

    ''' <summary>
    ''' The window switches to a new, unsaved group that shares the current group's parent and has
    ''' GroupFlag set to 1.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim objUIO As FirmUIO
        Dim OIDR As String

        objUIO = CType(BCObjectUIO.GetBCObject(String.Empty), FirmUIO)

        With Me.BCObjectUIO.Row
            objUIO.Row("ParentID") = .Item("ParentID")
            objUIO.Row("GroupFlag") = 1
        End With

        OIDR = Me.BCObjectUIO.OIDR

        ' The assignment goes to MyBase, which bypasses this class's overriding setter, so the
        ' grid is given the new object on the next line by hand.
        MyBase.BCObjectUIO = objUIO
        boolNew = True
        BcGrid.BCObjectUIO = Me.BCObjectUIO
        BcGrid.Refresh()

        ' The lists are cleared because they still hold the previous group's members, and the new
        ' group has none until it is saved.
        If Not lvwFirms Is Nothing Then
            lvwFirms.items.clear()
        End If
        If Not lvwDiscounts Is Nothing Then
            lvwDiscounts.items.clear()
        End If

        ShowButtons(False)

        ' The desktop is told that the entry for the old OIDR now stands for the new object.
        Me.RaiseEventRefreshObjectOnDesktop(OIDR, objUIO.OIDR)
    End Sub

End Class
