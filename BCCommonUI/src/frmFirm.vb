' Edits one firm or firm group in a user control. A property grid holds the record's own fields,
' and a set of list views shows related data loaded through named Properties queries on the bound
' BCObjectUIO. InitForm reads whether the record is new or a group and builds the matching set of
' lists. Each Fill method creates its columns once and returns early while the record is new, and
' the document and goods lists load only on request. Context menus copy the selected item's Tag
' onto their items when they open; click handlers read it back to edit, delete or open the object,
' then reload the list. Saving runs CheckChangePermission first, and a BackgroundWorker fetches
' the debt summary shown in the labels above the grid.
Imports BCSystem2007
Imports BCViews
Imports BCBaseViews
Imports System.Data

Public Class frmFirm
    Inherits BCBaseUC
    ''' <summary>
    ''' Date filter for the traffic list. It is read from the shared ViewMode settings in InitForm
    ''' and ClearListViews, and replaced when the settings dialog in mnuDocumentSettings_Click is
    ''' confirmed; GetParameters turns it into a date range.
    ''' </summary>
    Private ViewMode As BCSystem2007.ViewMode.typeViewMode
    ''' <summary>
    ''' True when the bound record's GroupFlag is 1. It decides which list views InitForm builds,
    ''' whether debt is loaded, and which lists are refilled after saving.
    ''' </summary>
    Private boolGroup As Boolean = False


    ''' <summary>
    ''' Created at run time by CreateInfoLabel only when a current info row exists; RemoveInfoLabel
    ''' takes it off the form again.
    ''' </summary>
    Private lblInfo As Label

    Private KreditLimit As Double
    Private KreditTerm As Double
    Private Kredit As Double

    Private Culture As Globalization.CultureInfo

    ''' <summary>
    ''' Each key is both the list view's identifier in BcGrid and the Name that the double-click,
    ''' menu and FillRelatedListview handlers compare against.
    ''' </summary>
    Const KEY_TRAFFIC As String = "Traffic"
    Const KEY_FIRMS As String = "Firms"
    Const KEY_GOODS As String = "GOODS"
    Const KEY_ACCOUNTS As String = "Accounts"
    Const KEY_FIRMPARAMETERS As String = "FirmParameters"
    Const KEY_FIRMInfo As String = "FirmInfo"
    Const KEY_FIRM_BRANCH As String = "FirmBRANCH"
    Const KEY_FIRM_ADDRESSES As String = "FirmAddresses"
    Const KEY_FIRM_CONTACTS As String = "FirmContacts"
    Const KEY_FIRM_SERVERS As String = "FirmServers"
    Const KEY_FIRM_ACTIVITIES As String = "FirmActivity"
    Const KEY_DISCOUNTS As String = "Discounts"

    ''' <summary>
    ''' Vertical space the info label takes. CreateInfoLabel moves the grid down and shortens it by
    ''' this many pixels, and RemoveInfoLabel undoes the same amount, so the two stay paired.
    ''' </summary>
    Const intHeight As Int16 = 24L

    ''' <summary>
    ''' Insert and update rights on "CFirms", read once in InitForm; ValidateInput uses them to
    ''' ignore edits the user may not save.
    ''' </summary>
    Private boolInsert As Boolean
    Private boolUpdate As Boolean
    ''' <summary>
    ''' True while the Name field is non-null and not blank after trimming; it gates the Save button
    ''' in ValidateInput and in the parent-change handler.
    ''' </summary>
    Private boolValidateName As Boolean
    Public Sub New()

        ' This call is required by the Windows Form Designer.

        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.Culture = System.Globalization.CultureInfo.CurrentCulture
        ' Wired here rather than with Handles, so the parent selection handler is attached once
        ' per form instance.
        AddHandler TxtParentSelect.AfterSelect, AddressOf TxtParentSelect_AfterSelect
    End Sub
    ''' <summary>
    ''' Setting the object also binds the grid to the same instance with its validation check
    ''' switched off, so grid edits land in the Fields that Save and CheckChangePermission read.
    ''' </summary>
    Public Overrides Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Set(ByVal Value As BCSystem2007.BCObjectUIO)
            MyBase.BCObjectUIO = Value
            BcGrid.BCObjectUIO = Value
            BcGrid.IsCanCheckValidation = False
        End Set
        Get

            Return MyBase.BCObjectUIO
        End Get
    End Property
    Structure DebtProperty
        Dim lblDebitText As String
        Dim lblCreditText As String
        Dim lblColor As System.Drawing.Color
    End Structure
    ''' <summary>
    ''' InitForm must run first because it sets boolNew and boolGroup. Existing single firms load
    ''' their debt labels in the background. New records and groups hide both labels, and groups
    ''' move the grid up 21 pixels and make it 21 pixels taller to fill the freed space.
    ''' </summary>
    Private Sub frmFirm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
        If boolNew = False AndAlso boolGroup = False Then
            bwDebt.RunWorkerAsync()
        Else
            lblCredit.Visible = False
            lblDebt.Visible = False
            If boolGroup = True Then
                With BcGrid
                    .Location = New System.Drawing.Point(.Location.X, .Location.Y - 21)
                    .Size = New System.Drawing.Size(.Width, .Height + 21)
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changed delivers BCGridEventArgs typed as plain EventArgs, so the cast relies on the grid
    ''' always raising it with that type.
    ''' </summary>
    Private Sub BcGrid_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles BcGrid.Changed
        ValidateInput(CType(e, BCViews.BCGridEventArgs))
    End Sub

    ''' <summary>
    ''' Reads the record's state, then builds the list views for a firm or a group. boolNew and
    ''' boolGroup must be set before the With BcGrid block, since every Fill method and the branch
    ''' check depend on them.
    ''' </summary>
    Private Sub InitForm()

        With BCObjectUIO

            Me.boolNew = .Fields.IsNull("ID")
            Me.boolGroup = .Fields("GroupFlag") = 1
            Me.ViewMode = BCSystem2007.ViewMode.GetViewMode
            ' The parent selector gets an object keyed by this object's OID followed by the
            ' ParentID text, so a parent 15 gives the OID plus "15" and a null ParentID gives the
            ' bare OID.
            TxtParentSelect.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(.OID & .Fields("ParentID").ToString, False)
            TxtParentSelect.Fields = .Fields
            TxtParentSelect.Refresh()
            ' Only groups get the clear button, so only a group's parent can be emptied from here.
            TxtParentSelect.ShowButtonClear = Me.boolGroup


        End With

        With BcGrid

            If boolGroup = False Then
                ' Traffic list: the first Fill creates the columns and a single "More" placeholder
                ' row; data loads only when the user double-clicks the placeholder or chooses
                ' refresh.
                With .AddListView(KEY_TRAFFIC, My.Resources.con_FIRM_TRAFFIC)
                    .ContextMenuStrip = mnuDocuments
                End With
                FillDocuments()

                With .AddListView(KEY_GOODS, My.Resources.con_TEXT_Goods)
                    .ContextMenuStrip = mnuGoods
                End With
                FillGoods()


                ' The accounts list exists only with the "CFirmsAC" permission. This is why
                ' ClearListViews checks it for Nothing and btnSave_Click repeats the check.
                If BCObjectUIO.BCSecurity.IsPermission("CFirmsAC") Then

                    With .AddListView(KEY_ACCOUNTS, My.Resources.con_Firm_Accounts)
                        .ContextMenuStrip = Me.mnuAccounts
                    End With

                    FillAccount()
                End If

                Me.ToolTipText = BCMainUI.FillAuditInfo(Me.BCObjectUIO)


                With .AddListView(KEY_FIRM_ADDRESSES, My.Resources.con_TEXT_Address)
                    .ContextMenuStrip = Me.mnuFirmProperty
                End With
                FillFirmAddresses()

                With .AddListView(KEY_FIRM_CONTACTS, My.Resources.con_TEXT_Contacts)
                    .ContextMenuStrip = Me.mnuContacts
                End With
                FillFirmContacts()
                If boolNew = False Then
                    ' The branch list is added only for a saved firm whose CheckBranch query
                    ' reports Exist above zero. It gets no context menu, so it is read-only here.
                    If BCObjectUIO.Properties("CheckBranch", BCObjectUIO.OIDR).Ds.Tables(0).Rows(0).Item("Exist") > 0 Then

                        .AddListView(KEY_FIRM_BRANCH, My.Resources.con_TEXT_FirmBranch)

                        FillFirmBRANCH()
                    End If
                End If

                With .AddListView(KEY_FIRM_SERVERS, My.Resources.con_TEXT_FirmServers)
                    .ContextMenuStrip = Me.mnuFirmProperty
                End With
                FillFirmServers()


                With .AddListView(KEY_FIRMInfo, My.Resources.con_TEXT_FirmInfo)
                    .ContextMenuStrip = Me.mnuInfo
                End With
                FillFirmInfo()

                With .AddListView(KEY_FIRM_ACTIVITIES, My.Resources.con_TEXT_FirmActivity)
                    .ContextMenuStrip = Me.mnuFirmProperty
                End With
                FillFirmActivities()

            Else
                ' Groups get only the member firms list, plus discounts below, instead of the firm
                ' detail lists.
                With .AddListView(KEY_FIRMS, My.Resources.con_Obj_FirmsName)
                    .ContextMenuStrip = mnuGroupFirms
                End With
                FillFirms()
            End If

            With .AddListView(KEY_DISCOUNTS, My.Resources.con_TEXT_Discounts)
                .ContextMenuStrip = mnuDiscounts
            End With
            FillDiscounts()
            .Refresh()
        End With

        ' Initial state of the name check; ValidateInput recomputes it whenever the Name field
        ' changes.
        boolValidateName = Not (Me.BCObjectUIO.Fields.IsNull("Name") OrElse Trim(CStr(Me.BCObjectUIO.Fields("Name"))).Length = 0)
        boolInsert = BCMainUI.BCSecurity.IsInsert("CFirms")
        boolUpdate = BCMainUI.BCSecurity.IsUpdate("CFirms")
        ' New is offered only to users with insert rights, and only when the current record is
        ' already saved.
        btnNew.Enabled = (boolInsert AndAlso (Not boolNew))
        ShowButtons(False)

    End Sub
    ''' <summary>
    ''' Rereading the object discards the unsaved edits; on failure the edits and buttons stay as
    ''' they are.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim result = BCObjectUIO.Read(False)
        If result.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(result.ErrDescription)
        Else
            BcGrid.Refresh()
            MyBase.ShowButtons(False)
        End If
    End Sub

    ''' <summary>
    ''' boolNew is copied first so the branch below still knows the record was new when saving
    ''' began. The order is: permission checks, base Save with the name as caption, close any modal
    ''' host, then fill the lists.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim lboolNew As Boolean = boolNew
        If Not CheckChangePermission() Then Return

        Dim Ok As Boolean = False
        With Me.BCObjectUIO

            Ok = MyBase.Save(.Fields("Name").ToString, Nothing)

            If Ok Then MyBase.CloseModalDialog(True)

        End With
        If Ok Then

            If lboolNew = True Then


                ' These Fill calls return at once while boolNew is still True, so they populate
                ' only if the save has cleared it.
                If Not boolGroup Then
                    If BCObjectUIO.BCSecurity.IsPermission("CFirmsAC") Then
                        FillAccount()
                    End If
                    FillFirmActivities()
                    FillFirmAddresses()
                    FillFirmContacts()
                    FillFirmInfo()
                    FillFirmServers()
                    FillGoods()
                    FillDocuments()
                Else
                    FillFirms()
                End If

                FillDiscounts()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Nothing changes without the insert right for a new record or the update right for an
    ''' existing one. Save is enabled exactly when the name is non-blank; for example, a Name of
    ''' three spaces trims to length 0 and disables it.
    ''' </summary>
    Private Sub ValidateInput(ByVal e As BCViews.BCGridEventArgs)

        If boolNew AndAlso Not boolInsert Then Return
        If Not boolNew AndAlso Not boolUpdate Then Return


        Me.btnCancel.Enabled = True

        If e.FieldName.ToUpper = "NAME" Then
            boolValidateName = Not (Me.BCObjectUIO.Fields.IsNull("Name") OrElse Trim(CStr(Me.BCObjectUIO.Fields("Name"))).Length = 0)
        End If


        Me.btnSave.Enabled = boolValidateName

    End Sub
    ''' <summary>
    ''' Returns True when the save may go ahead. For a saved firm already used in documents, a name
    ''' change needs "CFirmsCH" and a parent change needs both "CCatalogueCredits" and "CFirmsCH".
    ''' Without them the field is put back to its original value and False is returned. The
    ''' duplicate code check then runs for every record that gets that far.
    ''' </summary>
    Private Function CheckChangePermission() As Boolean
        CheckChangePermission = False
        If boolNew = False Then
            ' The OIDR is wrapped in single quotes because the parameter is passed as quoted text.
            With BCObjectUIO.Properties("GetFirmIsUsedInDocuments", String.Format("'{0}'", BCObjectUIO.OIDR))
                If .ErrCode <> 0 Then
                    BCMainUI.MessageError(.ErrDescription)
                    Exit Function
                End If
                Dim table As DataTable = .Table
                ' The first column of the first row holds the usage count; any value above zero
                ' means the firm appears in documents.
                If table.Rows(0)(0) > 0 Then

                    If Not (BCObjectUIO.Fields("Name").ToString = BCObjectUIO.Fields("Name", DataRowVersion.Original).ToString) Then
                        If Not BCObjectUIO.BCSecurity.IsPermission("CFirmsCH") Then
                            ' The name is restored on both the object and the grid's object, then
                            ' the grid is redrawn so the user sees the original name again.
                            BCObjectUIO.Fields("Name") = BCObjectUIO.Fields("Name", DataRowVersion.Original)
                            BcGrid.BCObjectUIO.Fields("Name") = BCObjectUIO.Fields("Name", DataRowVersion.Original)
                            BcGrid.Refresh()
                            Exit Function
                        End If
                    End If
                    If Not (BCObjectUIO.Fields("ParentID").ToString = BCObjectUIO.Fields("ParentID", DataRowVersion.Original).ToString) Then
                        If Not BCObjectUIO.BCSecurity.IsPermission("CCatalogueCredits") OrElse Not BCObjectUIO.BCSecurity.IsPermission("CFirmsCH") Then
                            BCObjectUIO.Fields("ParentID") = BCObjectUIO.Fields("ParentID", DataRowVersion.Original)
                            TxtParentSelect.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(BCObjectUIO.OID & BCObjectUIO.Fields("ParentID", DataRowVersion.Original).ToString, False)
                            Exit Function
                        End If
                    End If

                End If


            End With

        End If
        With CType(BCObjectUIO, FirmUIO)
            With .CheckDublicateCode
                If .ErrCode <> 0 AndAlso .ErrCode <> 0 Then
                    BCMainUI.MessageError(.ErrDescription)
                    Exit Function
                End If
                ' BCProperty False means no other firm has the same code. A duplicate is allowed
                ' only with "CFirmsCode" and a Yes answer, which is also stored in
                ' IsDublicateCodeChecked. Without the permission a message is shown and the result
                ' stays False.
                If CBool(.BCProperty) = False Then
                    CheckChangePermission = True
                Else
                    If BCObjectUIO.BCSecurity.IsPermission("CFirmsCode") = True Then

                        CheckChangePermission = (BCMainUI.MessageQuestionYesNo(My.Resources.con_msg_Firm_DublicateCode & vbCrLf & _
                                                                               My.Resources.con_msg_Question_SaveInfo) = DialogResult.Yes)
                        CType(BCObjectUIO, FirmUIO).IsDublicateCodeChecked = CheckChangePermission
                    Else
                        BCMainUI.MessageExclamation(My.Resources.con_msg_Firm_DublicateCode)
                    End If
                End If
            End With

        End With
    End Function
    ''' <summary>
    ''' Cancels every node whose OType is not "Group", so the parent tree offers only groups.
    ''' </summary>
    Private Sub TxtParentSelect_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles TxtParentSelect.BCTreeViewNodeAdd
        e.Cancel = Not (e.Row("OType").ToString = "Group")

    End Sub
    Private Sub TxtParentSelect_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Changing the parent enables saving only once a name is present (as in frmGood).
        If Not boolValidateName Then Exit Sub
        ShowButtons(True)
    End Sub

    ''' <summary>
    ''' Dispatches on the list view's Name, so each list's Name must equal the key it was added
    ''' under. Lists without a case, such as goods and branches, do nothing on double-click.
    ''' </summary>
    Private Sub BcGrid_ListViewDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BcGrid.ListViewDoubleClick
        If sender.SelectedItems.Count = 0 Then Exit Sub

        Dim lvwitm As ListViewItem = CType(sender.SelectedItems.Item(0), ListViewItem)

        Select Case sender.name
            Case KEY_TRAFFIC
                ' The placeholder row carries the "More" image key; double-clicking it loads the
                ' real data, and other rows here have no double-click action.
                If lvwitm.ImageKey = "More" Then
                    FillDocuments(True)
                End If
            Case KEY_FIRMS
                If lvwitm.ImageKey = "More" Then
                    FillFirms(True)
                End If
            Case KEY_DISCOUNTS
                If Not lvwitm Is Nothing Then
                    ' Discount rows keep their OIDR string in Tag, so it goes straight to the
                    ' desktop call.
                    BCObjectUIO.BCMainUI.PutBCObjectToDesktop(lvwitm.Tag.ToString, False)
                End If
            Case KEY_FIRM_ACTIVITIES, KEY_FIRM_ADDRESSES, KEY_FIRM_SERVERS


                ' Addresses, servers and activities share one editor; EditFirmProperty picks the
                ' object type and caption from the list name.
                EditFirmProperty(sender.name, CType(lvwitm.Tag, DataRow))

            Case KEY_FIRMInfo

                If Not lvwitm Is Nothing Then
                    EditInfo(CType(lvwitm.Tag, DataRow))
                End If
            Case KEY_ACCOUNTS
                If Not lvwitm Is Nothing Then
                    Me.EditAccount(CType(lvwitm.Tag, DataRow))
                End If
            Case KEY_FIRM_CONTACTS
                If Not lvwitm Is Nothing Then
                    EditContacts(CType(lvwitm.Tag, DataRow))
                End If

        End Select
    End Sub
    ''' <summary>
    ''' Opens the account editor modally. Without a row, a new account object is created and linked
    ''' to this firm through FOIDR; with a row, the existing account is loaded by the row's OIDR.
    ''' The list reloads only when the dialog reports boolOK.
    ''' </summary>
    Private Sub EditAccount(Optional ByVal Row As DataRow = Nothing)

        Dim frm As New frmAccounts
        If Row Is Nothing Then
            frm.BCGrid.BCObjectUIO = CType(BCObjectUIO.BCMainUI.GetObjectUIO("O0000500", "", False), BCObjectUIO)
            frm.BCGrid.BCObjectUIO.Fields("FOIDR") = BCObjectUIO.Fields("OIDR")

        Else
            frm.BCGrid.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO(CType(Row("OIDR"), String), "", False)
        End If

        frm.ShowDialog()
        If frm.boolOK Then
            FillAccount()

        End If
    End Sub
    Private Sub mnuAccountNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAccountNew.Click
        EditAccount()
    End Sub

    Private Sub mnuAccountsEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAccountsEdit.Click
        EditAccount(CType(mnuAccountsEdit.Tag, DataRow))

    End Sub

    Private Sub mnuAccountDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAccountDelete.Click
        ' The Tag holds the DataRow that FillAccount stored, copied onto this menu item in
        ' mnuAccounts_Opening.
        Dim bcoUIO As BCObjectUIO = CType(BCObjectUIO.BCMainUI.GetObjectUIO(mnuAccountDelete.Tag("OIDR"), "", False), BCObjectUIO)
        If Not bcoUIO Is Nothing Then
            If bcoUIO.DeleteBCObject(True).ErrCode = 0 Then
                FillAccount()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Columns are created on the first call only; each later call clears and rebuilds all items
    ''' from the GetAccounts query. On a query error the list keeps its current items.
    ''' </summary>
    Private Sub FillAccount()

        If boolNew = True Then Exit Sub

        Dim lvwList As BCListView = CType(BcGrid.GetListView(KEY_ACCOUNTS), BCListView)
        With lvwList

            If .Columns.Count = 0 Then
                With .Columns
                    .Add("Numeris", 200)
                    .Add("Bankas", 400)
                    .Add("Pagrindinė", 200)
                End With
            End If
            SetCursorWait()
            With Me.BCObjectUIO.Properties("GetAccounts", BCObjectUIO.OIDR)
                If .ErrCode <> 0 Then
                    SetCursorDefault()
                    Exit Sub
                End If
                Dim Rows As DataRowCollection = .Ds.Tables(0).Rows
                Dim lvwItem As ListViewItem
                lvwList.Items.Clear()
                lvwList.BeginUpdate()

                For Each R As DataRow In Rows
                    lvwItem = lvwList.Items.Add(R("Number").ToString)
                    lvwItem.SubItems.Add(R("BankName").ToString)
                    ' Only the row with MainAccountFlag set gets "Taip" in the third column; other
                    ' rows get an empty cell so every row has the same number of cells.
                    If CBool(R("MainAccountFlag")) Then
                        lvwItem.SubItems.Add("Taip")
                    Else
                        lvwItem.SubItems.Add("")
                    End If

                    lvwItem.Tag = R

                Next
                lvwList.EndUpdate()


            End With
            SetCursorDefault()
        End With
    End Sub

    Private Sub mnuDocumentTodeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDocumentTodeskTop.Click
        SetCursorWait()
        ' Document rows are tagged with their DataRow, here read for its OIDR.
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop(CType(sender.Tag, DataRow)("OIDR"), False)
        SetCursorDefault()
    End Sub


    Private Sub mnuDocumentDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDocumentDelete.Click
        Dim bcoUIO As BCObjectUIO = CType(BCObjectUIO.BCMainUI.GetObjectUIO(CType(sender.Tag, DataRow)("OIDR"), "", False), BCObjectUIO)
        If Not bcoUIO Is Nothing Then
            If bcoUIO.DeleteBCObject(True).ErrCode = 0 Then
                ' After a delete, the whole traffic list is queried again rather than just
                ' dropping the row.
                FillDocuments(True)

            End If
        End If

    End Sub

    Private Sub mnuDocumentRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDocumentRefresh.Click
        FillDocuments(True)

    End Sub

    ''' <summary>
    ''' If the view-mode dialog is cancelled, nothing changes; otherwise the new mode replaces
    ''' ViewMode and the documents reload with the new date range.
    ''' </summary>
    Private Sub mnuDocumentSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDocumentSettings.Click
        If Not BCSystem2007.ViewMode.Show(Me.ViewMode) Then Exit Sub
        Me.ViewMode = BCSystem2007.ViewMode.ReturnTypeViewMode
        FillDocuments(True)

    End Sub
    ''' <summary>
    ''' Builds the "'OIDR','from','to'" parameter string for GetTraffic. With a period, the chosen
    ''' dates are used. Otherwise the range runs from ViewDays before today to 31 December 9999; for
    ''' example, ViewDays 30 starts 30 days back with no upper limit. The dates are formatted by
    ''' String.Format with the current culture.
    ''' </summary>
    Private Function GetParameters() As String
        Dim DateFrom, DateTo As DateTime
        If ViewMode.boolByPeriod Then
            DateFrom = ViewMode.DateFrom
            DateTo = ViewMode.DateTo
        Else
            DateFrom = DateAdd("d", -ViewMode.ViewDays, Date.Today)
            DateTo = #12/31/9999#
        End If

        GetParameters = String.Format("'{0}','{1}','{2}'", _
                                       Me.BCObjectUIO.OIDR, _
                                       DateFrom, DateTo)
    End Function
    ''' <summary>
    ''' Two-stage loading. The first call, with an empty list and no refresh, builds columns, a
    ''' total row and a "More" placeholder, then returns without querying. A call with bRefresh True
    ''' queries GetTraffic and fills the rows; if the list was still empty, the placeholder is added
    ''' first and the code falls through to the query.
    ''' </summary>
    Private Sub FillDocuments(Optional ByVal bRefresh As Boolean = False)

        If boolNew = True Then Exit Sub
        Dim Table As DataTable = Nothing

        With CType(BcGrid.GetListView(KEY_TRAFFIC), BCListView)
            ' ShowTotalRow plus the Debt column's Sum(Debt) formula give a totals row, whose Debt
            ' cell is then overwritten by lvwDocuments_ItemTotallSumFilling.
            If .Items.Count = 0 AndAlso Not bRefresh Then
                .ShowTotalRow = True
                .SmallImageList = BCMainUI.ImageList16
                If .Columns.Count = 0 Then
                .AddColumn("DocName", "Dok. grupė", HorizontalAlignment.Left, 200)
                .AddColumn("Number", "Dok. Nr.", HorizontalAlignment.Left, 200)
                .AddColumn("Date", "Data", HorizontalAlignment.Left, 200, True, "yyyy.MM.dd")
                .AddColumn("Suma", "Suma", HorizontalAlignment.Right, 200, True, "#0.00")

                With .AddColumn("Debt", "Skola", HorizontalAlignment.Right, 200, True, "#0.00")

                    .CalculateSum = True
                    .CalculateSumFormula = "Sum(Debt)"
                End With
                End If

                With .Items.Add(My.Resources.con_Caption_Refresh, "More")
                    .SubItems.Add(String.Empty)
                    .SubItems.Add(String.Empty)
                    .SubItems.Add(String.Empty)
                End With
                If bRefresh = False Then Exit Sub
            End If

            SetCursorWait()
            If bRefresh Then
                With Me.BCObjectUIO.Properties("GetTraffic", GetParameters)
                    If .ErrCode <> 0 Then
                        BCMainUI.MessageError(.ErrDescription)
                        SetCursorDefault()
                        Exit Sub
                    End If
                    Table = .Table

                End With
            End If
            If Table Is Nothing Then
                SetCursorDefault()
                Exit Sub
            End If


            ' The two handlers are attached only for the duration of FillRows and removed
            ' afterwards, so repeated refreshes never stack duplicate handlers.
            AddHandler .ItemAdd, AddressOf lvwDocuments_ItemAdd
            AddHandler .ItemTotallSumFilling, AddressOf lvwDocuments_ItemTotallSumFilling
            Try
                ' The total is the absolute value of the sum of Debt times Sign, each product
                ' rounded to two decimals; rows with a null Debt or Sign are left out. For
                ' example, Debt 100 with Sign 1 and Debt 40 with Sign -1 give 100 - 40 = 60. If
                ' the aggregation throws, the previous total is kept.
                TotallDocumentDebt = Math.Abs(Aggregate r As DataRow In Table.Select("[Debt] IS NOT NULL AND [Sign] IS NOT NULL")
                                              Into Sum(DalriVan.Extensions.RoundDecimal(CDec(r("Debt") * r("Sign")), 2)))
            Catch ex As Exception

            End Try

            .FillRows(Table)
            SetCursorDefault()
            ' Reloading documents also restarts the debt worker, unless it is still running, so
            ' the debt labels follow the refreshed data.
            With bwDebt
                If Not .IsBusy Then .RunWorkerAsync()
            End With
            RemoveHandler .ItemAdd, AddressOf lvwDocuments_ItemAdd
            RemoveHandler .ItemTotallSumFilling, AddressOf lvwDocuments_ItemTotallSumFilling
        End With
    End Sub

    ''' <summary>
    ''' Shared between FillDocuments, which computes it, and the total-row handler, which writes it
    ''' into the list.
    ''' </summary>
    Private TotallDocumentDebt As Decimal = Nothing
    ''' <summary>
    ''' Each document row's icon key is its OType value, looked up in ImageList16.
    ''' </summary>
    Private Sub lvwDocuments_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs)
        e.Item.ImageKey = e.Row("OType").ToString
    End Sub
    Private Sub lvwDocuments_ItemTotallSumFilling(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs)

        e.Row("Debt") = TotallDocumentDebt

    End Sub
    ''' <summary>
    ''' Lazy like the traffic list. The call that creates the columns adds only a "More" placeholder
    ''' and returns, even with bRefresh True; only later calls with bRefresh True query GetFirms.
    ''' Items are tagged with the member's OIDR string, not the DataRow.
    ''' </summary>
    Private Sub FillFirms(Optional ByVal bRefresh As Boolean = False)
        Dim Table As DataTable = Nothing
        If boolNew = True Then Exit Sub

        Dim lvwItem As ListViewItem

        Dim lvwList As BCListView = CType(BcGrid.GetListView(KEY_FIRMS), BCListView)
        With lvwList
            .SmallImageList = BCMainUI.ImageList16
            If .Columns.Count = 0 Then
                With .Columns
                    .Add("Pavadinimas", 200)
                    .Add("Įm. kodas", 80)
                    .Add("Gatvė", 120)
                    .Add("Regionas", 100)
                    .Add("Telefonas", 90)
                    .Add("Faksas", 90)
                    .Add("Direktorius", 110)
                End With
                lvwItem = .Items.Add(My.Resources.con_Caption_Refresh, "More")
                Exit Sub
            ElseIf Not bRefresh Then
                Exit Sub

            End If


            With Me.BCObjectUIO.Properties("GetFirms", BCObjectUIO.OIDR)
                If .ErrCode <> 0 Then
                    Exit Sub
                End If
                Table = .Ds.Tables(0)
                lvwList.Items.Clear()
                lvwList.BeginUpdate()
                SetCursorWait()

                For Each r As DataRow In Table.Rows

                    With r

                        Try
                            lvwItem = lvwList.Items.Add(r("Preview").ToString)
                            ' OType "C" gets the "O0000100" icon key and every other type gets
                            ' "stdClose".
                            If CType(r("OType"), String) = "C" Then
                                lvwItem.ImageKey = "O0000100"
                            Else
                                lvwItem.ImageKey = "stdClose"
                            End If
                            lvwItem.Tag = r("OIDR").ToString

                            ' A row that throws while its cells are added stays in the list with
                            ' the cells added so far; the loop moves on to the next row.
                            lvwItem.SubItems.Add(r("Code"))
                            lvwItem.SubItems.Add(r("Street"))
                            lvwItem.SubItems.Add(r("RegionName"))


                            lvwItem.SubItems.Add(r("Tel"))
                            lvwItem.SubItems.Add(r("Fax"))
                            lvwItem.SubItems.Add(r("Director"))
                        Catch ex As Exception

                        End Try

                    End With
                Next
                lvwList.EndUpdate()
                SetCursorDefault()
            End With
        End With


    End Sub


    Private Sub mnuGroupFirmRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGroupFirmRefresh.Click
        FillFirms(True)
    End Sub

    Private Sub mnuGroupFirmToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGroupFirmToDeskTop.Click
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop(sender.Tag.ToString, False)
    End Sub

    Private Sub mnuGroupFirmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGroupFirmDelete.Click

        ' Tag here is the OIDR string stored by FillFirms, copied onto the menu item when it
        ' opened.
        Dim BcoUIO As BCObjectUIO = CType(BCObjectUIO.BCMainUI.GetObjectUIO(sender.Tag.ToString, "", False), BCObjectUIO)
        If Not BcoUIO Is Nothing Then
            With BcoUIO.DeleteBCObject(True)
                If .ErrCode = 0 Then
                    FillFirms(True)
                Else
                    MsgBox(.ErrDescription, MsgBoxStyle.Exclamation, "SyroLix")
                End If
            End With
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the discount list from GetDiscounts on every call; columns and the image list are
    ''' set up once. Items are tagged with the discount's OIDR string.
    ''' </summary>
    Private Sub FillDiscounts()
        Dim DiscountVariant As String = ""
        If boolNew = True Then Exit Sub


        Dim lvwList As BCListView = CType(BcGrid.GetListView(KEY_DISCOUNTS), BCListView)
        With lvwList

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

            If boolNew = True Then Exit Sub
            Dim Table As DataTable
            With Me.BCObjectUIO.Properties("GetDiscounts", BCObjectUIO.OIDR)
                If .ErrCode <> 0 Then
                    Exit Sub
                End If
                Table = .Ds.Tables(0)
                lvwList.Items.Clear()
                lvwList.BeginUpdate()

                For Each r As DataRow In Table.Rows

                    With r
                        Dim lvw As ListViewItem

                        Try
                            lvw = lvwList.Items.Add(r("DiscountTypeName").ToString)
                            lvw.ImageKey = "O1000600"

                            lvw.Tag = r("OIDR").ToString
                            If Not r.IsNull("VariantName") Then
                                ' Builds the variant text. For example, VariantName "A", SumFrom
                                ' 100 and SumTo 500 give "A (nuo:100, iki:500)", while a SumTo of
                                ' 0 or less closes it as "A (nuo:100)". A null VariantName leaves
                                ' the cell empty.
                                DiscountVariant = String.Format("{0} (nuo:{1}", r("VariantName"), r("SumFrom"))
                                If CType(r("SumTo"), Double) > 0 Then
                                    DiscountVariant = String.Format("{0}, iki:{1})", DiscountVariant, r("SumTo"))
                                Else
                                    DiscountVariant += ")"
                                End If
                            End If
                            lvw.SubItems.Add(DiscountVariant)
                            ' DiscountVariant is reused as scratch text for two cells, so it is
                            ' reset after each one is added.
                            DiscountVariant = ""
                            lvw.SubItems.Add(r("Percent").ToString & "%")
                            ' The fourth cell combines an inheritance note and a validity mark;
                            ' for example, GoodName "X" with Valid False gives "Paveldeta iš
                            ' grupės:X(negalioja)".
                            If r("GoodName").ToString.Length > 0 Then
                                DiscountVariant = "Paveldeta iš grupės:" & r("GoodName").ToString
                            End If
                            If Not CType(r("Valid"), Boolean) Then
                                DiscountVariant += "(negalioja)"
                            End If

                            lvw.SubItems.Add(DiscountVariant)
                            DiscountVariant = ""
                            lvw.SubItems.Add(r("FirmName"))
                        Catch ex As Exception

                        End Try

                    End With
                Next
                lvwList.EndUpdate()


            End With
        End With

    End Sub

    Private Sub mnuRefreshDiscount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRefreshDiscount.Click
        FillDiscounts()

    End Sub

    Private Sub mnuDeleteDiscount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteDiscount.Click
        ' Tag is the discount OIDR string that mnuDiscounts_Opening copied from the selected item.
        Dim bcoUIO As BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(sender.Tag.ToString, False)
        If Not bcoUIO Is Nothing Then
            With bcoUIO.DeleteBCObject(True)

                If .ErrCode = 0 Then
                    FillDiscounts()

                Else
                    BCMainUI.MessageExclamation(.ErrDescription)
                End If

            End With
        End If

    End Sub

    Private Sub mnuNewDiscount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewDiscount.Click
        ' A fresh discount object is linked to this firm and opened through the desktop add event
        ' rather than as a modal dialog. This method therefore does not reload the list; the
        ' refresh menu does.
        Dim BCoUIO As BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O1000600", False).GetBCObject("O1000600", "", False)
        If Not BCoUIO Is Nothing Then

            With BCoUIO

                ' The characters after the first eight of OIDR are converted to the firm's numeric
                ' ID. The Fill methods rely on the same split when they skip an OIDR of eight
                ' characters or fewer.
                .Fields("FirmID") = CType(BCObjectUIO.OIDR.Substring(8), Integer)
                .Preview = My.Resources.con_TXT_DiscountNew

                Dim frm As Object = .PrepareBCObjectForDesktop(BCoUIO)
                frm.BCObjectUIO = BCoUIO
                .BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = frm})
            End With
        End If

    End Sub

    Private Sub mnuEditDiscount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditDiscount.Click
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop(sender.tag.tostring, False)

    End Sub


    ''' <summary>
    ''' The first call creates the columns and returns without data. A later call with boolShow True
    ''' asks for a search string in BCFind and lists matching goods via GetFindGoods; cancelling the
    ''' search leaves the list unchanged.
    ''' </summary>
    Private Sub FillGoods(Optional ByVal boolShow As Boolean = False)

        If boolNew = True Then Exit Sub

        Dim lvwList As BCListView = CType(BcGrid.GetListView(KEY_GOODS), BCListView)
        With lvwList

            If .Columns.Count = 0 Then
                With .Columns
                    .Add("Prekės pavadinimas", 210)
                    .Add("Komentaras", 180)
                    .Add("Doc.numeris", 110)
                    .Add("Data", 90)
                    .Add("Kiekis", 90, HorizontalAlignment.Right)

                End With

                Exit Sub
            ElseIf boolShow = False Then
                Exit Sub
            End If
            .SmallImageList = BCMainUI.ImageList16

            Dim frm As New BCFind
            With frm
                .BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000200", False)
                .ShowCheckBoxes = False
                frm.ShowDialog()

                If frm.PressOK = False Then Exit Sub
                Dim Cursor1 = Cursor.Current
                Cursor.Current = Cursors.WaitCursor
                ' Single quotes in the search text are doubled so the text stays inside its quoted
                ' parameter.
                Dim parameters As String = String.Format("'{0}','{1}'", _
                                            BCObjectUIO.OIDR, _
                                            Replace(.FindString, "'", "''"))

                With Me.BCObjectUIO.Properties("GetFindGoods", parameters)

                    If .ErrCode <> 0 Then
                        MsgBox(.ErrDescription)
                        Cursor.Current = Cursor1
                        Exit Sub
                    End If
                    Dim table As DataTable = .Ds.Tables(0)
                    lvwList.Items.Clear()
                    lvwList.BeginUpdate()
                    SetCursorWait()

                    For Each r As DataRow In table.Rows

                        With r
                            Dim lvw As ListViewItem

                            Try
                                lvw = lvwList.Items.Add(r("GoodName").ToString)
                                lvw.ImageKey = r("OType").ToString

                                ' The whole DataRow is kept so the goods menu can read both OIDR
                                ' and DocOIDR from it.
                                lvw.Tag = r


                                lvw.SubItems.Add(r("Comment"))

                                lvw.SubItems.Add(r("Number"))

                                lvw.SubItems.Add(r("Date"))
                                ' Amount is shown with up to two decimals and no trailing zeros,
                                ' for example 2.50 as "2.5" and 3 as "3".
                                lvw.SubItems.Add(String.Format("{0:0.##}", r("Amount")))
                            Catch ex As Exception

                            End Try

                        End With
                    Next
                    lvwList.EndUpdate()
                    SetCursorDefault()

                End With

            End With

        End With

    End Sub

    Private Sub mnuGoodSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGoodSettings.Click
        FillGoods(True)

    End Sub

    Private Sub mnuGoodToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGoodToDeskTop.Click
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop(sender.tag("OIDR"), False)
    End Sub

    Private Sub mnuGoodDocumentToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGoodDocumentToDeskTop.Click
        ' Opens the document that contains the selected good, using the DocOIDR column of the row
        ' tagged in FillGoods.
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop(sender.tag("DocOIDR"), True)
    End Sub

    ''' <summary>
    ''' Columns are defined with field names so FillRows can map the GetFirmADDRESSES table
    ''' directly; the last column's text comes from ColumnCoverter_YesNo.
    ''' </summary>
    Private Sub FillFirmAddresses()
        If Me.boolNew = True Then Exit Sub
        Dim lvwList As BCListView = CType(BcGrid.GetListView(KEY_FIRM_ADDRESSES), BCListView)
        With lvwList
            If .Columns.Count = 0 Then
                .AddColumn("AddressType", "Tipas", HorizontalAlignment.Left, 90)
                .AddColumn("Region", "Gyvenvietė", HorizontalAlignment.Left, 90)

                .AddColumn("PostCode", "Indeksas", HorizontalAlignment.Left, 90)
                .AddColumn("Street", "Gatvė", HorizontalAlignment.Left, 120)
                .AddColumn("Bilding", "Namo num.", HorizontalAlignment.Left, 120)
                .AddColumn("Room", "Patalpos num.", HorizontalAlignment.Left, 120)
                .AddColumn("Phone", "Telefonas", HorizontalAlignment.Left, 90)
                .AddColumn("Fax", "Faksas", HorizontalAlignment.Left, 90)
                .AddColumn("EMail", "El. paštas", HorizontalAlignment.Left, 90)
                .AddColumn("FlagMain", "Pagrindinis", HorizontalAlignment.Left, 50, True, AddressOf Me.ColumnCoverter_YesNo)

            End If

            ' An OIDR of eight characters or fewer has no record ID after the object type, so
            ' there is nothing to query.
            If BCObjectUIO.OIDR.Length <= 8 Then Exit Sub

            With Me.BCObjectUIO.Properties("GetFirmADDRESSES", BCObjectUIO.OIDR)
                If .ErrCode <> 0 Then
                    BCMainUI.MessageError(.ErrDescription)
                    Exit Sub
                End If
                lvwList.FillRows(.Table)
            End With
        End With
    End Sub
    ''' <summary>
    ''' Turns FlagMain into "Taip" when it is set and into an empty string when it is false or null.
    ''' </summary>
    Function ColumnCoverter_YesNo(ByVal Item As Object, ByVal Row As DataRow) As String

        If Not Row.IsNull("FlagMain") AndAlso CBool(Row("FlagMain")) = True Then
            Return "Taip"
        Else
            Return String.Empty
        End If

    End Function

    Private Sub FillFirmContacts()

        If Me.boolNew = True Then Exit Sub
        Dim table As DataTable

        Dim lvwList As BCListView = CType(BcGrid.GetListView(KEY_FIRM_CONTACTS), BCListView)
        With lvwList


            If .Columns.Count = 0 Then
                With .Columns
                    .Add("Vardas", 100)
                    .Add("Pavarde", 100)
                    .Add("Gimimo data", 90)
                    .Add("Pareigos", 90)
                    .Add("Telefonas", 90)
                    .Add("Faksas", 90)
                    .Add("El. paštas", 90)
                    .Add("Pastaba", 80)
                    .Add("Pagrindinis", 70)

                End With
            End If

            If BCObjectUIO.OIDR.Length <= 8 Then Exit Sub
            With Me.BCObjectUIO.Properties("GetFirmCONTACTS", BCObjectUIO.OIDR)
                If .ErrCode <> 0 Then Exit Sub
                table = .Ds.Tables(0)
                lvwList.Items.Clear()
                lvwList.BeginUpdate()

                For Each r As DataRow In table.Rows

                    With r
                        Dim lvwItem As ListViewItem

                        Try
                            ' r!Name is shorthand for r("Name"); the other bang lookups below work
                            ' the same way.
                            lvwItem = lvwList.Items.Add(r!Name.ToString)
                            lvwItem.Tag = r

                            lvwItem.SubItems.Add(r!LastName.ToString)
                            If r.IsNull("BirthDate") = True Then
                                lvwItem.SubItems.Add("")
                            Else
                                lvwItem.SubItems.Add(CType(r!BirthDate, Date).ToShortDateString)
                            End If
                            ' The position cell shows the free-text Role when no PersonalTitleID
                            ' is set, and otherwise the TitleName that comes with the row.
                            If r.IsNull("PersonalTitleID") = True Then
                                lvwItem.SubItems.Add(r!Role.ToString)

                            Else
                                lvwItem.SubItems.Add(r("TitleName").ToString)

                            End If

                            lvwItem.SubItems.Add(r!Phone.ToString)
                            lvwItem.SubItems.Add(r!Fax.ToString)
                            lvwItem.SubItems.Add(r!EMail.ToString)
                            lvwItem.SubItems.Add(r!Note.ToString)
                            ' Only main contacts get a value in the last column; other rows simply
                            ' have one cell fewer.
                            If CBool(r("FlagMain")) Then lvwItem.SubItems.Add("Taip")

                        Catch ex As Exception

                        End Try

                    End With
                Next
                lvwList.EndUpdate()


            End With
        End With
    End Sub

    Private Sub mnuAddProperty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddProperty.Click

        ' mnuFirmProperty is shared by the address, server and activity lists, so the list that
        ' opened the menu is found through the menu owner's SourceControl.
        Dim LVName As String = CType(sender.Owner.sourcecontrol, ListView).Name
        EditFirmProperty(LVName, Nothing)

    End Sub


    Private Sub mnuEditProperty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditProperty.Click

        Dim LVName As String = CType(sender.Owner.Sourcecontrol, ListView).Name

        EditFirmProperty(LVName, CType(sender.tag, DataRow))
    End Sub

    ''' <summary>
    ''' Maps the list name to an object type, captions and dialog size; any other name returns
    ''' without opening anything. The child object's FirmID is set to this firm's ID for new and
    ''' existing records alike, and the matching list reloads when the dialog returns boolOK.
    ''' </summary>
    Private Sub EditFirmProperty(ByVal LVName As String, ByVal row As DataRow)

        Dim frmCaption As String = ""
        Dim frmName As String = ""
        Dim objectOID As String = ""
        Dim frmSize As New Size

        Select Case LVName

            Case KEY_FIRM_ADDRESSES
                objectOID = "O0002000"
                frmCaption = My.Resources.con_TEXT_Address
                frmName = My.Resources.cap_TEXT_NewAddress
                frmSize = New System.Drawing.Size(436, 310)

            Case KEY_FIRM_SERVERS
                objectOID = "O0002400"
                frmCaption = My.Resources.con_TEXT_FirmServers
                frmName = My.Resources.cap_TEXT_NewServer
                frmSize = New System.Drawing.Size(436, 110)


            Case KEY_FIRM_ACTIVITIES
                objectOID = "O0002500"
                frmCaption = My.Resources.con_TEXT_FirmActivity
                frmName = My.Resources.cap_TEXT_NewActivity
                frmSize = New System.Drawing.Size(436, 110)


            Case Else
                Exit Sub

        End Select

        Dim frm As New frmFirmProperty
        With frm
            If Not (row Is Nothing) Then
                .Text = frmCaption

                .BCGrid.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO(objectOID, "", False).GetBCObject(row("OIDR"))

            Else
                .Text = frmName

                .BCGrid.BCObjectUIO = CType(BCObjectUIO.BCMainUI.GetObjectUIO(objectOID, "", False), BCObjectUIO)

            End If

            .BCGrid.BCObjectUIO.Fields("FirmID") = BCObjectUIO.Fields("ID")
            .Size = frmSize


            .ShowDialog()
            If .boolOK Then
                FillRelatedListview(LVName)

            End If
        End With
    End Sub
    ''' <summary>
    ''' Contacts use their own dialog. The row is handed to it as well, and FirmID is set to this
    ''' firm's ID before the dialog is shown.
    ''' </summary>
    Private Sub EditContacts(Optional ByVal Row As DataRow = Nothing)

        Dim frm As New frmContacts
        With frm
            If Row Is Nothing Then
                .BCObjectUIO = CType(BCObjectUIO.BCMainUI.GetObjectUIO("O0002100", "", False), BCObjectUIO)
                .Text = "Naujas kontaktas"
            Else
                .BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO(CType(Row("OIDR"), String), "", False)
                .Text = "Kontaktas"
            End If
            .BCObjectUIO.Fields("FirmID") = BCObjectUIO.Fields("ID")
            .Row = Row
            .ShowDialog()
            If .boolOK Then
                FillFirmContacts()

            End If
        End With
    End Sub

    ''' <summary>
    ''' The tagged DataRow supplies the OIDR to delete, and the menu owner's SourceControl name
    ''' selects which list to reload.
    ''' </summary>
    Private Sub mnuDeleteProperty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteProperty.Click
        Dim bcoUIO As BCObjectUIO = CType(BCObjectUIO.BCMainUI.GetObjectUIO(sender.Tag("OIDR"), "", False), BCObjectUIO)
        If Not bcoUIO Is Nothing Then

            With bcoUIO.DeleteBCObject(True)
                If .ErrCode = 0 Then
                    FillRelatedListview(sender.owner.sourceControl.name)
                Else
                    MsgBox(.ErrDescription, MsgBoxStyle.Exclamation, "SyroLix")
                End If
            End With

        End If
    End Sub

    ''' <summary>
    ''' Servers and activities show only their name; the full DataRow is stored in Tag for the
    ''' shared property editor and the delete menu.
    ''' </summary>
    Private Sub FillFirmServers()

        If Me.boolNew = True Then Exit Sub

        Dim table As DataTable
        Dim lvwList As BCListView = CType(BcGrid.GetListView(KEY_FIRM_SERVERS), BCListView)
        With lvwList

            If .Columns.Count = 0 Then
                With .Columns
                    .Add("Vadybininkas", 170)
                End With
            End If

            If BCObjectUIO.OIDR.Length <= 8 Then Exit Sub
            With Me.BCObjectUIO.Properties("GetFirmServers", BCObjectUIO.OIDR)
                If .ErrCode <> 0 Then Exit Sub
                table = .Ds.Tables(0)
                lvwList.Items.Clear()
                lvwList.BeginUpdate()
                For Each r As DataRow In table.Rows

                    With r
                        Dim lvwItem As ListViewItem

                        Try
                            lvwItem = lvwList.Items.Add(r!Name.ToString)
                            lvwItem.Tag = r

                        Catch ex As Exception

                        End Try

                    End With
                Next
                lvwList.EndUpdate()
            End With
        End With
    End Sub

    Private Sub FillFirmActivities()
        If Me.boolNew = True Then Exit Sub

        Dim table As DataTable

        Dim lvwList As BCListView = CType(BcGrid.GetListView(KEY_FIRM_ACTIVITIES), BCListView)
        With lvwList

            If .Columns.Count = 0 Then
                With .Columns
                    .Add("Veiklos pavadinimas", 270)
                End With
            End If
            With Me.BCObjectUIO.Properties("GetFirmActivity", BCObjectUIO.OIDR)
                If .ErrCode <> 0 Then Exit Sub
                table = .Table
                lvwList.Items.Clear()
                lvwList.BeginUpdate()

                For Each r As DataRow In table.Rows

                    With r
                        Dim lvwItem As ListViewItem

                        Try
                            lvwItem = lvwList.Items.Add(r!Preview.ToString)
                            lvwItem.Tag = r

                        Catch ex As Exception

                        End Try

                    End With
                Next
                lvwList.EndUpdate()
            End With
        End With
    End Sub

    ''' <summary>
    ''' Maps a list name back to its Fill method; names not listed here, such as KEY_FIRM_BRANCH,
    ''' are not reloaded.
    ''' </summary>
    Private Sub FillRelatedListview(ByVal ListViewName As String)
        Select Case ListViewName
            Case KEY_FIRM_ADDRESSES
                FillFirmAddresses()
            Case KEY_FIRM_CONTACTS
                FillFirmContacts()
            Case KEY_FIRM_SERVERS
                FillFirmServers()
            Case KEY_FIRM_ACTIVITIES
                FillFirmActivities()

        End Select

    End Sub

    ''' <summary>
    ''' Read-only branch list, rebuilt from GetFirmBranch on each call.
    ''' </summary>
    Private Sub FillFirmBRANCH()
        If Me.boolNew = True Then Exit Sub

        Dim table As DataTable

        Dim lvwList As BCListView = CType(BcGrid.GetListView(KEY_FIRM_BRANCH), BCListView)
        With lvwList

            If .Columns.Count = 0 Then
                With .Columns
                    .Add("Pavadinimas", 180)
                    .Add("Kodas", 110)
                    .Add("Regionas", 100)
                    .Add("Gatvė", 120)
                    .Add("Telefonas", 90)
                    .Add("Faksas", 90)
                    .Add("El. paštas", 100)
                End With
            End If
            If BCObjectUIO.OIDR.Length <= 8 Then Exit Sub

            With Me.BCObjectUIO.Properties("GetFirmBranch", BCObjectUIO.OIDR)
                If .ErrCode <> 0 Then Exit Sub
                table = .Ds.Tables(0)
                lvwList.Items.Clear()
                lvwList.BeginUpdate()

                For Each r As DataRow In table.Rows

                    With r
                        Dim lvwItem As ListViewItem

                        Try
                            lvwItem = lvwList.Items.Add(r!Name.ToString)
                            lvwItem.Tag = r
                            lvwItem.SubItems.Add(r!Code.ToString)
                            lvwItem.SubItems.Add(r!Region.ToString)
                            lvwItem.SubItems.Add(r!Street.ToString)
                            lvwItem.SubItems.Add(r!Tel.ToString)
                            lvwItem.SubItems.Add(r!Fax.ToString)
                            lvwItem.SubItems.Add(r!EMail.ToString)

                        Catch ex As Exception

                        End Try

                    End With
                Next
                lvwList.EndUpdate()
            End With
        End With

    End Sub

    ''' <summary>
    ''' Rebuilds the info list and decides the info label above the grid. The first row that is
    ''' still current, with DateTo null or today or later, supplies the label's text and colour. Any
    ''' rows before it that are past their DateTo remove the label. For example, rows [expired,
    ''' current] remove then create the label, [current, expired] keep it, and an empty table
    ''' removes it.
    ''' </summary>
    Private Sub FillFirmInfo()

        If boolNew = True OrElse Me.BCObjectUIO.OIDR.Length <= 8 Then Exit Sub

        Dim Table As DataTable

        Dim lvwList As BCListView = CType(BcGrid.GetListView(KEY_FIRMInfo), BCListView)
        With lvwList

            If .Columns.Count = 0 Then
                With .Columns
                    .Add("Informacija", 350)
                    .Add("Galioja nuo", 80)
                    .Add("Galioja iki", 80)
                    .Add("Autorius", 120)

                End With

            End If
            With Me.BCObjectUIO.Properties("GetFirmInfo", BCObjectUIO.OIDR)
                If .ErrCode <> 0 Then Exit Sub
                Table = .Ds.Tables(0)
                lvwList.Items.Clear()
                lvwList.BeginUpdate()
                'Update/Refresh Information label 
                Dim show As Boolean = False
                If Table.Rows.Count = 0 Then
                    RemoveInfoLabel()
                End If
                For Each r As DataRow In Table.Rows


                    With r
                        Dim lvwItem As ListViewItem

                        Try
                            If show = False Then
                                If r.IsNull("DateTo") OrElse (Not r.IsNull("DateTo") AndAlso CDate(r("DateTo")).Date >= Date.Today) Then
                                    CreateInfoLabel()
                                    lblInfo.Text = r("Info") & " (" & r("UserName") & ")"
                                    show = True
                                    ' Priority 2 shows in blue, 3 in red and anything else in
                                    ' black, the same mapping used for the list rows below.
                                    Select Case r("Priority")
                                        Case 2
                                            lblInfo.ForeColor = Drawing.Color.Blue
                                        Case 3
                                            lblInfo.ForeColor = Drawing.Color.Red
                                        Case Else
                                            lblInfo.ForeColor = Drawing.Color.Black
                                    End Select
                                Else
                                    RemoveInfoLabel()
                                End If
                            End If

                            lvwItem = lvwList.Items.Add(r("Info").ToString)
                            lvwItem.Tag = r
                            If r.IsNull("DateFrom") = True Then
                                lvwItem.SubItems.Add(String.Empty)
                            Else
                                lvwItem.SubItems.Add(CType(r("DateFrom").ToShortDateString, String))
                            End If

                            If r.IsNull("DateTo") = True Then
                                lvwItem.SubItems.Add(String.Empty)
                            Else
                                lvwItem.SubItems.Add(CType(r("DateTo").ToShortDateString, String))
                            End If

                            lvwItem.SubItems.Add(r("UserName").ToString)
                            Select Case r("Priority")
                                Case 2
                                    lvwItem.ForeColor = Drawing.Color.Blue
                                Case 3
                                    lvwItem.ForeColor = Drawing.Color.Red
                                Case Else
                                    lvwItem.ForeColor = Drawing.Color.Black
                            End Select

                        Catch ex As Exception

                        End Try

                    End With
                Next
                lvwList.EndUpdate()


            End With
        End With

    End Sub
    ''' <summary>
    ''' Creates the label only when no control named "lblInfo" exists, so repeated calls shift the
    ''' grid once. The grid gives up intHeight pixels at the top for the label placed at y 50.
    ''' </summary>
    Private Sub CreateInfoLabel()

        Dim c As Control

        For Each c In Me.Controls
            If c.Name = "lblInfo" Then Exit Sub
        Next
        lblInfo = New System.Windows.Forms.Label()
        With lblInfo
            .Name = "lblInfo"
            .AutoSize = True
            .Location = New System.Drawing.Point(0, 50)
        End With
        Me.Controls.Add(lblInfo)
        With BcGrid
            .Location = New System.Drawing.Point(.Location.X, .Location.Y + intHeight)
            .Size = New System.Drawing.Size(.Width, .Height - intHeight)
        End With

    End Sub

    ''' <summary>
    ''' Removes the label and gives the grid its space back; when no label exists nothing moves,
    ''' which keeps the grid position paired with CreateInfoLabel.
    ''' </summary>
    Private Sub RemoveInfoLabel()

        Dim c As Control

        For Each c In Me.Controls
            If c.Name = "lblInfo" Then
                Me.Controls.Remove(c)
                With BcGrid
                    .Location = New System.Drawing.Point(.Location.X, .Location.Y - intHeight)
                    .Size = New System.Drawing.Size(.Width, .Height + intHeight)
                End With
            End If
        Next

    End Sub

    Private Sub mnuAddNewInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddNewInfo.Click
        EditInfo()

    End Sub

    ''' <summary>
    ''' The info dialog edits through this firm's own object; a null row means a new entry.
    ''' </summary>
    Private Sub EditInfo(Optional ByVal Row As DataRow = Nothing)
        Dim frm As New frmFirmInfo
        With frm
            .BCObjectUIO = Me.BCObjectUIO
            .rowInfo = Row
            .ShowDialog()
            If .boolOK Then
                FillFirmInfo()


            End If
        End With

    End Sub
    Private Sub mnuEditInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditInfo.Click


        ' Tag holds the info DataRow copied in mnuInfo_Opening.
        EditInfo(sender.tag)

    End Sub

    Private Sub mnuDeleteInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteInfo.Click

        ' Deletion goes through a named method with the row's ID rather than a separate object; on
        ' success the list and the label are rebuilt.
        With Me.BCObjectUIO.Methods("DeleteFirmInfo", sender.tag("ID"))
            If .ErrCode <> 0 Then
                MsgBox(.ErrDescription, MsgBoxStyle.Exclamation, "SyroLix")
                Exit Sub
            Else
                FillFirmInfo()
            End If
        End With


    End Sub

    ''' <summary>
    ''' Runs on a worker thread, so it only fetches data; the labels are updated in
    ''' RunWorkerCompleted, which BackgroundWorker raises on the UI thread.
    ''' </summary>
    Private Sub bwDebt_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwDebt.DoWork


        e.Result = GetFirmDebt()


    End Sub
    ''' <summary>
    ''' Groups return Nothing, so the completion handler leaves the labels untouched.
    ''' </summary>
    Private Function GetFirmDebt() As DataRow
        If BCObjectUIO.Fields("GroupFlag") = 1 Then Return Nothing
        Return (CType(BCObjectUIO, FirmUIO)).GetDebt(BCObjectUIO.OIDR).Row


    End Function

    ''' <summary>
    ''' Expects a DataRow with Debittext, CreditText and Color columns, and only the value "Red"
    ''' colours the debt text red. The credit label is then placed at an x equal to the debt label's
    ''' width, so the two read as one line.
    ''' </summary>
    Private Sub bwDebt_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwDebt.RunWorkerCompleted


        If e.Result Is Nothing Then Exit Sub
        With e.Result
            lblDebt.Text = .Item("Debittext")
            lblCredit.Text = .Item("CreditText")

            If .Item("Color") = "Red" Then
                lblDebt.ForeColor = Color.Red
            Else
                lblDebt.ForeColor = Color.Black
            End If

            lblCredit.Location = New System.Drawing.Point(lblDebt.Width, lblCredit.Location.Y)
        End With

    End Sub

    ''' <summary>
    ''' Every context menu follows this pattern. HandleAllMenuItems first enables all items for a
    ''' saved record, or disables all for a new one. Edit and delete are then switched off when
    ''' nothing is selected. Otherwise the selected item's Tag is copied onto them for the click
    ''' handlers to read.
    ''' </summary>
    Private Sub mnuFirmProperty_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuFirmProperty.Opening

        Dim lvw As BCListView = CType(sender.SourceControl, BCListView)
        HandleAllMenuItems(CType(sender, ContextMenuStrip))
        If boolNew = False Then

            If lvw.SelectedItems.Count = 0 Then
                mnuEditProperty.Enabled = False
                mnuDeleteProperty.Enabled = False

            Else
                mnuEditProperty.Enabled = True
                mnuDeleteProperty.Enabled = True
                mnuEditProperty.Tag = lvw.SelectedItems(0).Tag
                mnuDeleteProperty.Tag = lvw.SelectedItems(0).Tag
            End If
        End If
    End Sub
    ''' <summary>
    ''' Items are handled as Object so that every entry in the strip is switched, whatever its item
    ''' type.
    ''' </summary>
    Private Sub HandleAllMenuItems(ByVal mnuStrip As ContextMenuStrip)
        Dim MnuItem As Object
        For Each MnuItem In mnuStrip.Items
            MnuItem.enabled = Not boolNew
        Next
    End Sub

    ''' <summary>
    ''' The Tag is also copied onto mnuAddNewInfo, but its click handler calls EditInfo without a
    ''' row, so adding always starts a new entry.
    ''' </summary>
    Private Sub mnuInfo_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuInfo.Opening

        Dim lvw As BCListView = CType(sender.SourceControl, BCListView)
        HandleAllMenuItems(CType(sender, ContextMenuStrip))
        If boolNew = False Then

            If lvw.SelectedItems.Count = 0 Then
                mnuEditInfo.Enabled = False
                mnuDeleteInfo.Enabled = False

            Else
                mnuEditInfo.Enabled = True
                mnuDeleteInfo.Enabled = True
                mnuAddNewInfo.Tag = lvw.SelectedItems(0).Tag
                mnuEditInfo.Tag = lvw.SelectedItems(0).Tag
                mnuDeleteInfo.Tag = lvw.SelectedItems(0).Tag
            End If
        End If

    End Sub

    Private Sub mnuGoods_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuGoods.Opening
        Dim lvw As BCListView = CType(sender.SourceControl, BCListView)
        HandleAllMenuItems(CType(sender, ContextMenuStrip))
        If boolNew = False Then

            If lvw.SelectedItems.Count = 0 Then
                mnuGoodToDeskTop.Enabled = False
                mnuGoodDocumentToDeskTop.Enabled = False

            Else
                mnuGoodToDeskTop.Enabled = True
                mnuGoodDocumentToDeskTop.Enabled = True
                mnuGoodToDeskTop.Tag = lvw.SelectedItems(0).Tag
                mnuGoodDocumentToDeskTop.Tag = lvw.SelectedItems(0).Tag
            End If
        End If

    End Sub
    Private Sub mnuDiscounts_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuDiscounts.Opening
        Dim lvw As BCListView = CType(sender.SourceControl, BCListView)
        HandleAllMenuItems(CType(sender, ContextMenuStrip))
        If boolNew = False Then

            If lvw.SelectedItems.Count = 0 Then
                mnuEditDiscount.Enabled = False
                mnuDeleteDiscount.Enabled = False

            Else
                mnuEditDiscount.Enabled = True
                mnuDeleteDiscount.Enabled = True
                mnuEditDiscount.Tag = lvw.SelectedItems(0).Tag
                mnuDeleteDiscount.Tag = lvw.SelectedItems(0).Tag
            End If
        End If

    End Sub
    Private Sub mnuGroupFirms_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuGroupFirms.Opening
        Dim lvw As BCListView = CType(sender.SourceControl, BCListView)
        HandleAllMenuItems(CType(sender, ContextMenuStrip))
        If boolNew = False Then

            If lvw.SelectedItems.Count = 0 Then
                mnuGroupFirmToDeskTop.Enabled = False
                mnuGroupFirmDelete.Enabled = False

            Else
                mnuGroupFirmToDeskTop.Enabled = True
                mnuGroupFirmDelete.Enabled = True
                mnuGroupFirmToDeskTop.Tag = lvw.SelectedItems(0).Tag
                mnuGroupFirmDelete.Tag = lvw.SelectedItems(0).Tag
            End If
        End If

    End Sub
    Private Sub mnuDocuments_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuDocuments.Opening

        Dim lvw As BCListView = CType(sender.SourceControl, BCListView)
        HandleAllMenuItems(CType(sender, ContextMenuStrip))

        If boolNew = False Then

            ' The refresh placeholder must not be sent to the desktop or deleted, so an item with
            ' the literal text "Atnaujinkite... " is treated like an empty selection.
            If lvw.SelectedItems.Count > 0 AndAlso lvw.SelectedItems(0).Text <> "Atnaujinkite... " Then
                mnuDocumentTodeskTop.Enabled = True
                mnuDocumentDelete.Enabled = True
                mnuDocumentTodeskTop.Tag = lvw.SelectedItems(0).Tag
                mnuDocumentDelete.Tag = lvw.SelectedItems(0).Tag
            Else

                mnuDocumentTodeskTop.Enabled = False
                mnuDocumentDelete.Enabled = False

            End If
        End If

    End Sub

    Private Sub mnuAccounts_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuAccounts.Opening
        Dim lvw As BCListView = CType(sender.SourceControl, BCListView)
        HandleAllMenuItems(CType(sender, ContextMenuStrip))
        If boolNew = False Then

            ' Edit and delete are enabled together from the selection count.
            Me.mnuAccountsEdit.Enabled = lvw.SelectedItems.Count > 0
            Me.mnuAccountDelete.Enabled = Me.mnuAccountsEdit.Enabled
            If lvw.SelectedItems.Count > 0 Then
                mnuAccountsEdit.Tag = lvw.SelectedItems(0).Tag
                mnuAccountDelete.Tag = lvw.SelectedItems(0).Tag
            End If

        End If
    End Sub
    Private Sub mnuContacts_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuContacts.Opening
        Dim lvw As BCListView = CType(sender.SourceControl, BCListView)
        HandleAllMenuItems(CType(sender, ContextMenuStrip))
        If boolNew = False Then

            If lvw.SelectedItems.Count = 0 Then
                mnuContactEdit.Enabled = False
                mnuContactDelete.Enabled = False

            Else
                mnuContactEdit.Enabled = True
                mnuContactDelete.Enabled = True
                mnuContactEdit.Tag = lvw.SelectedItems(0).Tag
                mnuContactDelete.Tag = lvw.SelectedItems(0).Tag
            End If
        End If

    End Sub
    ''' <summary>
    ''' A request to enable is downgraded to the insert right for a new record or the update right
    ''' for an existing one; a request to disable goes straight to the base.
    ''' </summary>
    Public Overrides Sub ShowButtons(Optional ByVal boolEnabled As Boolean = True)
        With Me.BCMainUI
            If boolEnabled Then

                If boolNew Then
                    boolEnabled = .BCSecurity.IsInsert("CFirms")
                Else
                    boolEnabled = .BCSecurity.IsUpdate("CFirms")
                End If
            End If

            MyBase.ShowButtons(boolEnabled)
        End With

    End Sub
    ''' <summary>
    ''' Replaces the form's object with a new firm that keeps the current parent and group flag, so
    ''' ClearListViews finds the same set of list views. The desktop is then told to refresh its
    ''' entry under the old OIDR.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNew.Click
        Dim fUIO As FirmUIO = CType(BCObjectUIO.GetBCObject("", "", False), FirmUIO)
        With BCObjectUIO

            ' A null or zero ParentID becomes DBNull through ZeroToNull. For example, ParentID 0
            ' leaves the new firm without a parent, while ParentID 12 keeps 12.
            fUIO.Fields("ParentID") = ZeroToNull(If(.Fields.IsNull("ParentID"), 0, CInt(.Fields("ParentID"))))

            fUIO.Fields("GroupFlag") = .Fields("GroupFlag")

            fUIO.Fields("ParentCode") = ""
            fUIO.Fields("Active") = 1
            fUIO.Fields("VATCode") = ""
            fUIO.Fields("EnsCode") = ""

        End With
        Dim OldOIDR = BCObjectUIO.OIDR
        BCObjectUIO = fUIO

        BcGrid.BCObjectUIO = BCObjectUIO
        BcGrid.Refresh()
        ClearListViews()
        BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(OldOIDR)

    End Sub
    ''' <summary>
    ''' Returns Object so the result can be either DBNull.Value or the integer itself.
    ''' </summary>
    Private Function ZeroToNull(ByVal mValue As Int32)
        If mValue = 0 Then
            ZeroToNull = DBNull.Value
        Else
            ZeroToNull = mValue
        End If
    End Function
    ''' <summary>
    ''' Repeats InitForm's state reading for the new object, but keeps the existing list views and
    ''' only clears their items. Accounts and branches are checked for Nothing because InitForm adds
    ''' them only conditionally. The info label is removed and the debt labels are blanked.
    ''' </summary>
    Private Sub ClearListViews()

        With BCObjectUIO

            Me.boolNew = .Fields.IsNull("ID")
            Me.boolGroup = .Fields("GroupFlag") = 1
            Me.ViewMode = BCSystem2007.ViewMode.GetViewMode
            TxtParentSelect.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(.OID & .Fields("ParentID").ToString, False)
            TxtParentSelect.Fields = .Fields
            TxtParentSelect.Refresh()


        End With

        With BcGrid

            If boolGroup = False Then
                .GetListView(KEY_TRAFFIC).Items.Clear()

                .GetListView(KEY_GOODS).Items.Clear()

                If Not CType(.GetListView(KEY_ACCOUNTS), BCListView) Is Nothing Then

                    .GetListView(KEY_ACCOUNTS).Items.Clear()

                End If

                .GetListView(KEY_FIRM_ADDRESSES).Items.Clear()

                .GetListView(KEY_FIRM_CONTACTS).Items.Clear()

                If Not CType(.GetListView(KEY_FIRM_BRANCH), BCListView) Is Nothing Then

                    .GetListView(KEY_FIRM_BRANCH).Items.Clear()
                End If

                .GetListView(KEY_FIRM_SERVERS).Items.Clear()

                .GetListView(KEY_FIRMInfo).Items.Clear()

            Else
                .GetListView(KEY_FIRMS).Items.Clear()

            End If
            .GetListView(KEY_DISCOUNTS).Items.Clear()
        End With
        ShowButtons(False)
        RemoveInfoLabel()
        lblCredit.Text = ""
        lblDebt.Text = ""

    End Sub

    Private Sub mnuContactNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContactNew.Click
        EditContacts()
    End Sub

    Private Sub mnuContactEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContactEdit.Click
        ' Tag holds the contact DataRow copied in mnuContacts_Opening.
        EditContacts(sender.tag)
    End Sub

End Class
