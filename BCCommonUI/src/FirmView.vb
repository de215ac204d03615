' Edits one firm record as a tabbed card: the object's fields sit in BcGrid, and related data
' hangs under it in named list views. The related lists are documents, goods, accounts, addresses,
' contacts, contracts, branches, servers, activities, discounts, deliveries and info notes. Each
' Fill method builds its columns on first use (by checking Columns.Count or a Nothing field), then
' loads rows through a named Properties query keyed by the firm's OIDR. boolNew, set in InitForm
' and ClearListViews, gates nearly every query and menu, so it must be settled before any Fill
' runs. Saving goes through CheckChangePermission, which may revert protected edits and asks about
' duplicate codes. Debt labels are filled by an asynchronous callback, and current info notes are
' drawn as coloured labels that push BcGrid downward.
Imports BCSystem2007, DalriVan
''' <summary>
''' User control inheriting the base card; the list-view names double as keys, so the double-click
''' and menu handlers dispatch on the sender's Name.
''' </summary>
Public Class FirmView
    Inherits BCViews.BCBaseUC

    ''' <summary>
    ''' Holds a debt text, a credit text and a label colour as one value.
    ''' </summary>
    Public Structure DebtProperty
        Public lblDebtText As String
        Public lblCreditText As String
        Public lblColor As System.Drawing.Color
    End Structure

    ''' <summary>
    ''' Document period settings: GetParameters reads them to build the date range for the traffic
    ''' query, and mnuDocumentSettings_Click replaces them.
    ''' </summary>
    Dim ViewMode As BCSystem2007.ViewMode.typeViewMode
    ''' <summary>
    ''' Refers to the most recently created info label; firmInfoCreateInfoLabels uses it after its
    ''' loop to place BcGrid below the last label.
    ''' </summary>
    Dim lblInfo As Label

    Dim KreditLimit As Double
    Dim KreditTerm As Double
    Dim Kredit As Double
    Dim Culture As Globalization.CultureInfo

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
    Const KEY_DeliveryAddress As String = "DeliveryAddress"
    ''' <summary>
    ''' boolInsert and boolUpdate cache the CFirms insert and update rights read in InitForm, and
    ''' ValidateInput checks them. boolValidateName is True only while Name is non-null and
    ''' non-blank, and it gates enabling Save.
    ''' </summary>
    Dim boolInsert, boolUpdate, boolValidateName As Boolean

    ''' <summary>
    ''' Assigning Nothing to a Decimal gives 0; FillDocuments later sets this to the absolute signed
    ''' debt total shown in the traffic list's total row.
    ''' </summary>
    Dim TotallDocumentDebt As Decimal = Nothing
    ''' <summary>
    ''' These list fields stay Nothing until their Fill method first runs, which is why
    ''' ClearListViews null-checks them; each table keeps the last loaded rows.
    ''' </summary>
    Dim lvwContacts As BCBaseViews.BCListView
    Dim tblContacts As DataTable = Nothing
    Dim lvwContracts As BCBaseViews.BCListView
    Dim tblContracts As DataTable = Nothing
    Dim lvwDiscounts As BCBaseViews.BCListView
    Dim tblDiscounts As DataTable = Nothing

    ''' <summary>
    ''' Created lazily by FillDelivery; its Name is compared in the shared mnuFirmProperty handlers
    ''' to tell delivery rows apart from other property rows.
    ''' </summary>
    Dim lvwDeliveryAddress As BCBaseViews.BCListView
    Dim tblDeliveries As DataTable = Nothing


    ''' <summary>
    ''' Captures the current culture and wires the parent selector's AfterSelect by hand so that
    ''' changing the parent can enable Save.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Culture = Globalization.CultureInfo.CurrentCulture
        AddHandler TxtParentSelect.AfterSelect, AddressOf TxtParentSelect_AfterSelect
    End Sub

    ''' <summary>
    ''' Setting the object also hands it to BcGrid and turns off the grid's own validation, so the
    ''' form and its grid always edit the same object.
    ''' </summary>
    Public Overrides Property BCObjectUIO As BCSystem2007.BCObjectUIO
        Get
            Return MyBase.BCObjectUIO
        End Get
        Set(ByVal Value As BCSystem2007.BCObjectUIO)
            MyBase.BCObjectUIO = Value
            BcGrid.BCObjectUIO = Value
            BcGrid.IsCanCheckValidation = False
        End Set
    End Property

    ''' <summary>
    ''' InitForm runs through the base worker call. For an existing firm the debt is requested right
    ''' away; a new firm has no debt, so both labels are hidden.
    ''' </summary>
    Private Sub frmFirm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        MyBase.RunWorkerAsync(New delegateFillAsync(AddressOf InitForm), Nothing, False)
        If Not boolNew Then
            GetDebtAsync()
        Else
            lblCredit.Visible = False
            lblDebt.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Any grid edit re-evaluates whether Save and Cancel may be enabled.
    ''' </summary>
    Private Sub BcGrid_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles BcGrid.Changed
        ValidateInput(e)
    End Sub

    ''' <summary>
    ''' Builds every list view and fills it for the current object. It first derives boolNew from a
    ''' null ID, because each Fill method returns early for a new record. Lists are added in a fixed
    ''' order, and some are added only when a permission or branch check passes.
    ''' </summary>
    Private Sub InitForm()
        Dim BO As BCSystem2007.BCObjectUIO
        BO = BCObjectUIO
        boolNew = BO.Fields.IsNull("ID")
        ViewMode = BCSystem2007.ViewMode.GetViewMode
        ' The parent selector is bound to a temporary object formed from this object's OID
        ' followed by its ParentID, and it shares this object's Fields so that a selection writes
        ' ParentID directly.
        TxtParentSelect.BCObjectUIO = BO.BCMainUI.GetObjectUIOtemp(BO.OID & BO.Fields("ParentID").ToString, False)
        TxtParentSelect.Fields = BO.Fields
        TxtParentSelect.Refresh()
        TxtParentSelect.ShowButtonClear = False
        BO = Nothing

        With BcGrid

            ' Only column setup and a refresh placeholder row happen here; documents load later,
            ' when the placeholder is double-clicked or a menu asks for a refresh.
            .AddListView(KEY_TRAFFIC, My.Resources.con_FIRM_TRAFFIC).ContextMenuStrip = mnuDocuments
            FillDocuments()

            If BCMainUI.BCSecurity.IsSelect("CContracts", "") Then
                FillFirmContracts()
            End If

            .AddListView(KEY_GOODS, My.Resources.con_TEXT_Goods).ContextMenuStrip = mnuGoods
            FillGoods()
            ' The accounts list exists only with the CFirmsAC permission, so other code has to
            ' treat GetListView(KEY_ACCOUNTS) as possibly Nothing.
            If BCObjectUIO.BCSecurity.IsPermission("CFirmsAC", "") Then
                With .AddListView(KEY_ACCOUNTS, My.Resources.con_Firm_Accounts)
                    .ContextMenuStrip = mnuAccounts
                End With
                FillAccount()
            End If
            ToolTipText = BCMainUI.FillAuditInfo(BCObjectUIO)

            .AddListView(KEY_FIRM_ADDRESSES, My.Resources.con_TEXT_Address).ContextMenuStrip = mnuFirmProperty
            FillFirmAddresses()
            FillFirmContacts()

            If Not boolNew Then
                'jei firma yra BRANCH (tai GRUPĖ )..tik tada rodom ja!
                If BCObjectUIO.Properties("CheckBranch", BCObjectUIO.OIDR).Ds.Tables(0).Rows(0).Item("Exist") > 0 Then
                    .AddListView(KEY_FIRM_BRANCH, My.Resources.con_TEXT_FirmBranch)
                    FillFirmBRANCH()
                End If
            End If

            With .AddListView(KEY_FIRM_SERVERS, My.Resources.con_TEXT_FirmServers)
                .ContextMenuStrip = mnuFirmProperty
            End With
            FillFirmServers()

            firmInfoFill()

            With .AddListView(KEY_FIRM_ACTIVITIES, My.Resources.con_TEXT_FirmActivity)
                .ContextMenuStrip = mnuFirmProperty
            End With
            FillFirmActivities()

            FillDiscounts()

            FillDelivery()

            .Refresh()
        End With

        ' Seeds the name flag from the loaded record so that a firm opened with a blank name
        ' cannot be saved until a name is typed.
        boolValidateName = If(BCObjectUIO.Fields.IsNull("Name") OrElse Trim(CStr(BCObjectUIO.Fields("Name"))).Length = 0, False, True)

        boolInsert = BCMainUI.BCSecurity.IsInsert("CFirms", "")
        boolUpdate = BCMainUI.BCSecurity.IsUpdate("CFirms", "")
        ' Creating another firm is offered only to users with insert rights, and only from a firm
        ' that already exists.
        btnNew.Enabled = boolInsert AndAlso Not boolNew
        ShowButtons(False)
    End Sub
    ''' <summary>
    ''' Cancel re-reads the object from storage without forcing it. On failure it shows the message
    ''' and leaves the edited values and buttons as they were; on success it redraws the grid and
    ''' disables the buttons.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim BOR As DalriVan.BOResult
        BOR = BCObjectUIO.Read(False)
        If BOR.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(BOR.ErrDescription)
            Exit Sub
        Else
            BcGrid.Refresh()
            MyBase.ShowButtons(False)
        End If
        BOR = Nothing
    End Sub

    ''' <summary>
    ''' Nothing is saved when CheckChangePermission returns False. boolNew is captured before Save
    ''' so that the info list is filled only when the record was new when saving started.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Not CheckChangePermission() Then Exit Sub
        Dim boolFirstAdd As Boolean = boolNew
        With BCObjectUIO
            If Not MyBase.Save(.Fields("Name").ToString, Nothing) Then Exit Sub

            MyBase.CloseModalDialog(True)
        End With
        If boolFirstAdd Then
            firmInfoFill()
        End If
    End Sub


    ''' <summary>
    ''' Edits are ignored when the user lacks insert rights (new record) or update rights (existing
    ''' record). Name validity is re-checked only when the event names the NAME field; other edits
    ''' reuse the last result.
    ''' </summary>
    Private Sub ValidateInput(ByVal e As BCViews.BCGridEventArgs)
        If boolNew AndAlso Not boolInsert Then Exit Sub
        If Not boolNew AndAlso Not boolUpdate Then Exit Sub
        btnCancel.Enabled = True
        If Not e Is Nothing AndAlso e.FieldName.ToUpper = "NAME" Then
            boolValidateName = Not (BCObjectUIO.Fields.IsNull("Name") OrElse Trim(CStr(BCObjectUIO.Fields("Name"))).Length = 0)

        End If

        ShowButtons(boolValidateName)
    End Sub


    ''' <summary>
    ''' Returns True only when saving may continue. For an existing firm that its documents already
    ''' use, it silently restores Name without CFirmsCH, and ParentID without both CCatalogueCredits
    ''' and CFirmsCH. An error from either backend call ends the function early, which returns
    ''' False.
    ''' </summary>
    Private Function CheckChangePermission() As Boolean
        Dim boolDublicateCode As Boolean

        If Not boolNew Then
            Dim BOR As DalriVan.BOResult
            ' The OIDR is wrapped in single quotes, because the parameter string is passed to the
            ' query as text.
            BOR = BCObjectUIO.Properties("GetFirmIsUsedInDocuments", String.Format("'{0}'", BCObjectUIO.OIDR))

            If BOR.ErrCode <> 0 Then
                BCMainUI.MessageError(BOR.ErrDescription)
                Exit Function
            End If
            Dim Tbl As DataTable
            Tbl = BOR.Table
            BOR = Nothing

            ' Cell 0 of the first row holds the usage count; any value above zero counts as used
            ' in documents.
            If Tbl.Rows(0).Item(0) > 0 Then
                'pakeičia pavadinimą
                If BCObjectUIO.Fields.Item("Name").ToString <> BCObjectUIO.Fields.Item("Name", DataRowVersion.Original).ToString AndAlso Not BCObjectUIO.BCSecurity.IsPermission("CFirmsCH", "") Then
                    BCObjectUIO.Fields("Name") = BCObjectUIO.Fields("Name", DataRowVersion.Original)
                    ' BcGrid shows its own object reference, so the original name is written there
                    ' too before it is redrawn.
                    BcGrid.BCObjectUIO.Fields.Item("Name") = BCObjectUIO.Fields.Item("Name", DataRowVersion.Original)
                    BcGrid.Refresh()
                End If

                'pakeičia Tėvą
                If BCObjectUIO.Fields.Item("ParentID").ToString <> BCObjectUIO.Fields.Item("ParentID", DataRowVersion.Original).ToString Then
                    If Not BCObjectUIO.BCSecurity.IsPermission("CCatalogueCredits", "") OrElse Not BCObjectUIO.BCSecurity.IsPermission("CFirmsCH", "") Then
                        BCObjectUIO.Fields("ParentID") = BCObjectUIO.Fields("ParentID", DataRowVersion.Original)
                        ' The parent selector is rebuilt from the original ParentID so that it
                        ' shows the restored parent and not the rejected choice.
                        TxtParentSelect.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(BCObjectUIO.OID & BCObjectUIO.Fields.Item("ParentID", DataRowVersion.Original).ToString, False)
                    End If
                End If
            End If
        End If

        Dim FirmUIO As FirmUIO = CType(BCObjectUIO, FirmUIO)
        Dim BOR2 As DalriVan.BOResultCommon = FirmUIO.CheckDublicateCode

        If BOR2.ErrCode <> 0 AndAlso BOR2.ErrCode <> 0 Then
            BCMainUI.MessageError(BOR2.ErrDescription)
            Exit Function
        End If
        ' BCProperty False means the code check passed. When it is True, a user with CFirmsCode
        ' may confirm saving anyway, and that answer is stored on the object. Anyone else gets a
        ' warning and the function returns False.
        If Not CType(BOR2.BCProperty, Boolean) Then
            boolDublicateCode = True
        ElseIf BCObjectUIO.BCSecurity.IsPermission("CFirmsCode", "") Then
            boolDublicateCode = BCMainUI.MessageQuestionYesNo(My.Resources.con_msg_Firm_DublicateCode & vbNewLine & My.Resources.con_msg_Question_SaveInfo) = Windows.Forms.DialogResult.Yes
            FirmUIO.IsDublicateCodeChecked = boolDublicateCode

        Else
            BCMainUI.MessageExclamation(My.Resources.con_msg_Firm_DublicateCode)
        End If

        Return boolDublicateCode
    End Function

    ''' <summary>
    ''' Cancels every tree node whose OType is not Group, so only groups can be picked as the
    ''' parent.
    ''' </summary>
    Private Sub TxtParentSelect_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles TxtParentSelect.BCTreeViewNodeAdd
        e.Cancel = e.Row.Item("OType").ToString <> "Group"
    End Sub
    Private Sub TxtParentSelect_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Changing the parent enables saving only once a name is present (as in frmGood).
        If Not boolValidateName Then Exit Sub
        ShowButtons(True)
    End Sub
    ''' <summary>
    ''' Dispatches on the list view's Name. For traffic and discounts, the placeholder row with
    ''' image key More triggers a reload. Discount rows open on the desktop by their OIDR, and the
    ''' other lists open their edit dialogs with the row stored in the item's Tag. New records
    ''' ignore double-clicks.
    ''' </summary>
    Private Sub BcGrid_ListViewDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BcGrid.ListViewDoubleClick

        If boolNew Then Exit Sub
        If sender.SelectedItems.Count = 0 Then Exit Sub
        Dim Item As ListViewItem = sender.SelectedItems(0)
        Select Case sender.name
            Case KEY_TRAFFIC
                If Item.ImageKey = "More" Then FillDocuments(True)
            Case KEY_DISCOUNTS
                If Item Is Nothing Then Exit Sub
                If Item.ImageKey = "More" Then
                    FillDiscounts()
                    Exit Sub
                End If

                BCObjectUIO.BCMainUI.PutBCObjectToDesktop(CStr(Item.Tag("OIDR")), False)
            Case KEY_FIRM_ACTIVITIES, KEY_FIRM_ADDRESSES, KEY_FIRM_SERVERS
                EditFirmProperty(sender.name, Item.Tag)
            Case KEY_FIRMInfo
                If Item Is Nothing Then Exit Sub
                EditInfo(Item.Tag)
            Case KEY_ACCOUNTS
                If Item Is Nothing Then Exit Sub
                EditAccount(Item.Tag)
            Case KEY_FIRM_CONTACTS
                If Item Is Nothing Then Exit Sub
                EditContacts(Item.Tag)
        End Select
    End Sub


    ''' <summary>
    ''' A Nothing row means a new account: a fresh object gets FirmID and FOIDR copied from this
    ''' firm so that it is linked before the dialog opens. The list is reloaded only when the dialog
    ''' reports boolOK.
    ''' </summary>
    Private Sub EditAccount(Optional ByVal Row As DataRow = Nothing)
        Dim frmAccount As New frmAccounts
        If Row Is Nothing Then
            Dim BO As BCSystem2007.BCObjectUIO
            BO = BCObjectUIO.BCMainUI.GetObjectUIO("O0000500")
            BO.Row.Item("FirmID") = BCObjectUIO.Row.Item("ID")
            BO.Row.Item("FOIDR") = BCObjectUIO.Row.Item("OIDR")

            frmAccount.BCGrid.BCObjectUIO = BO
        Else
            frmAccount.BCGrid.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO(CStr(Row.Item("OIDR")))
        End If
        frmAccount.ShowDialog()
        If Not frmAccount.boolOK Then Exit Sub
        FillAccount()
    End Sub

    Private Sub mnuAccountNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAccountNew.Click
        EditAccount()
    End Sub

    Private Sub mnuAccountsEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAccountsEdit.Click
        EditAccount(mnuAccountsEdit.Tag)
    End Sub

    ''' <summary>
    ''' The menu Tag holds the selected row, set in mnuAccounts_Opening; the list reloads only after
    ''' a delete that returns error code 0.
    ''' </summary>
    Private Sub mnuAccountDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAccountDelete.Click
        Dim BO As BCSystem2007.BCObjectUIO
        BO = BCObjectUIO.BCMainUI.GetObjectUIO(mnuAccountDelete.Tag("OIDR"))
        If BO Is Nothing Then Exit Sub
        If BO.DeleteBCObject(True).ErrCode = 0 Then FillAccount()
    End Sub

    ''' <summary>
    ''' Columns are added once. For an existing firm the accounts are reloaded, and a failed query
    ''' restores the cursor and leaves the old items with no message.
    ''' </summary>
    Private Sub FillAccount()
        Dim LVW As BCBaseViews.BCListView
        LVW = BcGrid.GetListView(KEY_ACCOUNTS)
        If LVW.Columns.Count = 0 Then
            With LVW.Columns
                .Add("Numeris", 200)
                .Add("Bankas", 400)
                .Add("Pagrindinė", 200)
            End With
        End If
        If boolNew Then Exit Sub
        Dim BOR As DalriVan.BOResult
        SetCursorWait()

        BOR = BCObjectUIO.Properties("GetAccounts", BCObjectUIO.OIDR)
        If BOR.ErrCode <> 0 Then
            SetCursorDefault()
            Exit Sub
        End If

        Dim rows As DataRowCollection
        rows = BOR.Ds.Tables(0).Rows
        With LVW.Items
            .Clear()
            LVW.BeginUpdate()
            Dim I As DataRow
            For Each I In rows
                With .Add(I.Item("Number").ToString())
                    .SubItems.Add(I.Item("BankName").ToString())

                    ' A true MainAccountFlag shows the literal Taip in the third column; any other
                    ' value leaves the cell blank.
                    If CType(I.Item("MainAccountFlag"), Boolean) Then
                        .SubItems.Add("Taip")
                    Else
                        .SubItems.Add("")
                    End If
                    ' Keeping the DataRow in Tag lets the edit and delete menus reach its OIDR
                    ' later.
                    .Tag = I
                End With
            Next
            LVW.EndUpdate()
        End With
        SetCursorDefault()
    End Sub


    ''' <summary>
    ''' The sender's Tag is the selected document row, copied there by mnuDocuments_Opening.
    ''' </summary>
    Private Sub mnuDocumentTodeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDocumentTodeskTop.Click
        SetCursorWait()
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop(sender.Tag("OIDR"), False)
        SetCursorDefault()
    End Sub

    Private Sub mnuDocumentDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDocumentDelete.Click
        Dim BO As BCSystem2007.BCObjectUIO
        BO = BCObjectUIO.BCMainUI.GetObjectUIO(sender.Tag("OIDR"))
        If BO Is Nothing Then Exit Sub
        If BO.DeleteBCObject(True).ErrCode = 0 Then FillDocuments(True)
    End Sub

    Private Sub mnuDocumentRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDocumentRefresh.Click
        FillDocuments(True)
    End Sub

    Private Sub mnuDocumentSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDocumentSettings.Click
        ' Reloads only when the settings dialog returns True, after taking the chosen view mode
        ' back from it.
        If Not BCSystem2007.ViewMode.Show(ViewMode) Then Exit Sub
        ViewMode = BCSystem2007.ViewMode.ReturnTypeViewMode
        FillDocuments(True)
    End Sub

    ''' <summary>
    ''' Builds three quoted parameters: OIDR, start date and end date. With a fixed period both
    ''' dates come from ViewMode. Otherwise the range starts ViewDays before today (for example 30
    ''' days back when ViewDays is 30) and ends at the largest date literal, so later documents are
    ''' included. The dates are formatted with the current culture.
    ''' </summary>
    Private Function GetParameters() As String
        Dim DateFrom As Date
        Dim DateTo As Date
        If ViewMode.boolByPeriod Then
            DateFrom = ViewMode.DateFrom
            DateTo = ViewMode.DateTo
        Else
            DateFrom = DateAdd("d", -ViewMode.ViewDays, Date.Today)
            DateTo = #12/31/9999#
        End If
        Return String.Format("'{0}','{1}','{2}'", BCObjectUIO.OIDR, DateFrom, DateTo)
    End Function

    ''' <summary>
    ''' On first call, columns plus a More placeholder row are added. Without bRefresh it stops
    ''' there, so opening the form does not query documents. With bRefresh it clears the list, also
    ''' re-requests the debt, and loads the traffic for the ViewMode range.
    ''' </summary>
    Private Sub FillDocuments(Optional ByVal bRefresh As Boolean = False)
        Dim LVW As BCBaseViews.BCListView
        LVW = BcGrid.GetListView(KEY_TRAFFIC)
        If LVW.Columns.Count = 0 Then
            LVW.ShowTotalRow = True
            LVW.SmallImageList = BCMainUI.ImageList16

            LVW.AddColumn("DocName", "Dok. grupė", HorizontalAlignment.Left, 200)
            LVW.AddColumn("Number", "Dok. Nr.", HorizontalAlignment.Left, 200)
            LVW.AddColumn("Date", "Data", HorizontalAlignment.Left, 200, True, "d")
            LVW.AddColumn("Suma", "Suma", HorizontalAlignment.Right, 200, True, "#0.00")
            Dim Column As BCBaseViews.BCColumn
            Column = LVW.AddColumn("Debt", "Skola", HorizontalAlignment.Right, 200, True, "#0.00")
            ' The Debt column requests a total row computed as Sum(Debt);
            ' lvwDocuments_ItemTotallSumFilling then overwrites that total with
            ' TotallDocumentDebt.
            Column.CalculateSum = True
            Column.CalculateSumFormula = "Sum(Debt)"
            LVW.AddColumn("Comment", "Informacija", HorizontalAlignment.Left, 200)
            Dim Item As ListViewItem = LVW.Items.Add(My.Resources.con_Caption_Refresh, "More")
            Item.SubItems.Add(String.Empty)
            Item.SubItems.Add(String.Empty)
            Item.SubItems.Add(String.Empty)
            If Not bRefresh Then Exit Sub
        End If
        If boolNew Then Exit Sub
        If Not bRefresh Then Exit Sub
        LVW.Items.Clear()
        SetCursorWait()
        GetDebtAsync()
        Dim Tbl As DataTable = Nothing
        If bRefresh Then
            Dim BOR As DalriVan.BOResult
            BOR = BCObjectUIO.Properties("GetTraffic", GetParameters)
            If BOR.ErrCode <> 0 Then
                BCMainUI.MessageError(BOR.ErrDescription)
                SetCursorDefault()
                Exit Sub
            End If
            Tbl = BOR.Table
            BOR = Nothing
        End If

        If Tbl Is Nothing Then
            SetCursorDefault()
            Exit Sub
        End If

        ' These handlers are attached only around FillRows and removed straight after, so they
        ' affect only this fill.
        AddHandler LVW.ItemAdd, AddressOf lvwDocuments_ItemAdd
        AddHandler LVW.ItemTotallSumFilling, AddressOf lvwDocuments_ItemTotallSumFilling

        Try
            ' Each row's Debt times Sign is passed through RoundDecimal(2) and the results are
            ' summed; the absolute value is kept. For example, 100 with Sign 1 and 40 with Sign -1
            ' give 60. Any failure, such as a null cell, leaves the previous total in place.
            TotallDocumentDebt = Math.Abs(Tbl.Select().Sum(Function(r) CDec(r("Debt") * r("Sign")).RoundDecimal(2)))
        Catch ex As Exception
        End Try

        LVW.FillRows(Tbl)
        SetCursorDefault()
        RemoveHandler LVW.ItemAdd, AddressOf lvwDocuments_ItemAdd
        RemoveHandler LVW.ItemTotallSumFilling, AddressOf lvwDocuments_ItemTotallSumFilling
    End Sub
    ''' <summary>
    ''' Each document item's icon is looked up by the row's OType.
    ''' </summary>
    Private Sub lvwDocuments_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs)
        e.Item.ImageKey = e.Row.Item("OType").ToString
    End Sub
    Private Sub lvwDocuments_ItemTotallSumFilling(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs)
        e.Row.Item("Debt") = TotallDocumentDebt
    End Sub

    ''' <summary>
    ''' Runs the search only when boolRefresh is set; the initial call from InitForm just adds the
    ''' columns. The user enters criteria in a find dialog, and cancelling it leaves the list
    ''' unchanged.
    ''' </summary>
    Private Sub FillGoods(Optional ByVal boolRefresh As Boolean = False)
        Dim LVW As BCBaseViews.BCListView
        LVW = BcGrid.GetListView(KEY_GOODS)
        If LVW.Columns.Count = 0 Then
            With LVW.Columns
                .Add("Prekės pavadinimas", 210)
                .Add("Komentaras", 180)
                .Add("Dok.numeris", 110)
                .Add("Data", 90)
                .Add("Kiekis", 90, HorizontalAlignment.Right)
            End With
            LVW.SmallImageList = BCMainUI.ImageList16
        End If
        If boolNew Then Exit Sub
        If Not boolRefresh Then Exit Sub
        Dim Find As New BCViews.BCFind
        Dim TBL As DataTable
        With Find
            .BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0000200", False)
            .ShowCheckBoxes = False
            .ShowDialog()
            If Not .PressOk Then Exit Sub
            SetCursorWait()
            Dim Str As String
            ' Single quotes in the search text are doubled so that it stays inside its quoted
            ' parameter; for example, ab'c becomes ab''c.
            Str = String.Format("'{0}','{1}'", BCObjectUIO.OIDR, .FindString.Replace("'", "''"))
            Dim BOR As DalriVan.BOResult
            BOR = BCObjectUIO.Properties("GetFindGoods", Str)
            If BOR.ErrCode <> 0 Then
                MsgBox(BOR.ErrDescription)
                SetCursorDefault()
                Exit Sub
            End If
            TBL = BOR.Ds.Tables(0)
            BOR = Nothing
        End With

        With LVW.Items
            Dim I As DataRow, Item As ListViewItem
            .Clear()
            LVW.BeginUpdate()
            For Each I In TBL.Rows()
                With I
                    ' Each row is added inside its own Try, so a row with a missing or bad cell is
                    ' skipped; because the item is added first, a row may be left only partly
                    ' filled.
                    Try
                        Item = LVW.Items.Add(.Item("GoodName").ToString)
                        Item.ImageKey = .Item("OType").ToString
                        Item.Tag = I
                        Item.SubItems.Add(.Item("Comment"))
                        Item.SubItems.Add(.Item("Number"))
                        Item.SubItems.Add(.Item("Date"))
                        ' The 0.## format drops trailing zeros: 2.50 shows as 2.5 and 3 as 3.
                        Item.SubItems.Add(String.Format("{0:0.##}", .Item("Amount")))
                    Catch ex As Exception
                    End Try
                End With
            Next
            LVW.EndUpdate()
        End With
        SetCursorDefault()
    End Sub

    Private Sub mnuGoodSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGoodSettings.Click
        FillGoods(True)
    End Sub

    Private Sub mnuGoodToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGoodToDeskTop.Click
        ' Opens the goods row's own object, read from its OIDR column.
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop(sender.tag.item("OIDR"), False)
    End Sub

    Private Sub mnuGoodDocumentToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGoodDocumentToDeskTop.Click
        ' Opens the document that holds the goods line, read from the row's DocOIDR column.
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop(sender.tag.item("DocOIDR"), True)
    End Sub

    Private Sub FillFirmAddresses()
        Dim LVW As BCBaseViews.BCListView
        LVW = BcGrid.GetListView(KEY_FIRM_ADDRESSES)
        If LVW.Columns.Count = 0 Then
            With LVW
                .AddColumn("AddressType", "Tipas", HorizontalAlignment.Left, 90)
                .AddColumn("Region", "Gyvenvietė", HorizontalAlignment.Left, 90)
                .AddColumn("PostCode", "Indeksas", HorizontalAlignment.Left, 90)
                .AddColumn("Street", "Gatvė", HorizontalAlignment.Left, 120)
                .AddColumn("Bilding", "Namo num.", HorizontalAlignment.Left, 120)
                .AddColumn("Room", "Patalpos num.", HorizontalAlignment.Left, 120)
                .AddColumn("Phone", "Telefonas", HorizontalAlignment.Left, 90)
                .AddColumn("Fax", "Faksas", HorizontalAlignment.Left, 90)
                .AddColumn("EMail", "El. paštas", HorizontalAlignment.Left, 90)
                .AddColumn("FlagMain", "Pagrindinis", HorizontalAlignment.Left, 50, True, AddressOf ColumnCoverter_YesNo)
            End With
        End If

        If boolNew Then Exit Sub
        ' An OIDR of eight characters or fewer has no record id after the eight-character prefix
        ' (mnuNewDiscount_Click reads the id from Substring(8)), so there is nothing to query.
        If BCObjectUIO.OIDR.Length <= 8 Then Exit Sub

        Dim BOR As DalriVan.BOResult
        BOR = BCObjectUIO.Properties("GetFirmADDRESSES", BCObjectUIO.OIDR)
        If BOR.ErrCode <> 0 Then
            BCMainUI.MessageError(BOR.ErrDescription)
            Exit Sub
        End If
        LVW.FillRows(BOR.Table)
        BOR = Nothing
    End Sub

    ''' <summary>
    ''' Column converter: shows Taip only when FlagMain is non-null and true; null or false gives an
    ''' empty cell.
    ''' </summary>
    Public Function ColumnCoverter_YesNo(ByVal Item As Object, ByVal Row As DataRow) As String
        If Not Row.IsNull("FlagMain") AndAlso CBool(Row.Item("FlagMain")) = True Then
            Return "Taip"
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' mnuFirmProperty is shared by the delivery list and the address, server and activity lists,
    ''' so the source control's name decides which editor opens.
    ''' </summary>
    Private Sub mnuAddProperty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddProperty.Click
        Dim LVWName As String = CType(sender.Owner.sourcecontrol, ListView).Name
        If LVWName = lvwDeliveryAddress.Name Then
            EditDelivery()
        Else
            EditFirmProperty(LVWName, Nothing)
        End If
    End Sub

    Private Sub mnuEditProperty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditProperty.Click
        Dim LVWName As String = CType(sender.Owner.sourcecontrol, ListView).Name
        If LVWName = lvwDeliveryAddress.Name Then
            EditDelivery(sender.tag)
        Else
            EditFirmProperty(LVWName, sender.Tag)
        End If
    End Sub

    ''' <summary>
    ''' Maps the list key to an object type, dialog captions and a dialog size; any other key,
    ''' contacts included, returns without doing anything. An existing row is loaded by its OIDR,
    ''' and a Nothing row creates a new object. FirmID is always set to this firm's ID before the
    ''' dialog opens.
    ''' </summary>
    Private Sub EditFirmProperty(ByVal LVName As String, ByVal row As DataRow)
        Dim strCaption, strNewCaption As String
        strCaption = ""
        strNewCaption = ""
        Dim strOBJ As String
        Dim SZ As Size

        Select Case LVName
            Case KEY_FIRM_ADDRESSES
                strOBJ = "O0002000"
                strCaption = My.Resources.con_TEXT_Address
                strNewCaption = My.Resources.cap_TEXT_NewAddress
                SZ = New Size(629, 310)
            Case KEY_FIRM_SERVERS
                strOBJ = "O0002400"
                strCaption = My.Resources.con_TEXT_FirmServers
                strNewCaption = My.Resources.cap_TEXT_NewServer
                SZ = New Size(629, 110)
            Case KEY_FIRM_ACTIVITIES
                strOBJ = "O0002500"
                strCaption = My.Resources.con_TEXT_FirmActivity
                strNewCaption = My.Resources.cap_TEXT_NewActivity
                SZ = New Size(629, 110)
            Case Else
                Exit Sub
        End Select

        Dim frmFirmProperty As New frmFirmProperty
        With frmFirmProperty
            If Not row Is Nothing Then
                .Text = strCaption
                .BCGrid.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO(strOBJ).GetBCObject(row.Item("OIDR"), String.Empty, False)
            Else
                .Text = strNewCaption
                .BCGrid.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO(strOBJ)
            End If
            .BCGrid.BCObjectUIO.Fields("FirmID") = BCObjectUIO.Fields.Item("ID")
            .Size = SZ
            .ShowDialog()
            ' The list reloads only when the dialog reports boolOK, so a cancelled edit leaves it
            ' unchanged.
            If .boolOK Then
                FillRelatedListview(LVName)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Delivery rows are deleted by saving the table; other property rows are deleted as objects by
    ''' OIDR. After a successful delete, the list named by the menu's source control is reloaded.
    ''' </summary>
    Private Sub mnuDeleteProperty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteProperty.Click
        Dim LVWName As String = CType(sender.Owner.sourcecontrol, ListView).Name
        If LVWName = lvwDeliveryAddress.Name Then
            DeleteDelivery(sender.tag)
            Exit Sub
        End If
        Dim BO As BCSystem2007.BCObjectUIO
        BO = BCObjectUIO.BCMainUI.GetObjectUIO(sender.Tag.Item("OIDR"))
        If BO Is Nothing Then Exit Sub
        Dim BOR As DalriVan.BOResult
        BOR = BO.DeleteBCObject(True)
        If BOR.ErrCode <> 0 Then
            BCMainUI.MessageError(BOR.ErrDescription)
            Exit Sub
        End If
        FillRelatedListview(CType(sender.owner.sourceControl, ListView).Name)
        BOR = Nothing
    End Sub

    ''' <summary>
    ''' A failed query leaves the list as it was and shows no message; each row is added inside its
    ''' own Try and keeps its DataRow in Tag.
    ''' </summary>
    Private Sub FillFirmServers()
        Dim LVW As BCBaseViews.BCListView
        LVW = BcGrid.GetListView(KEY_FIRM_SERVERS)
        If LVW.Columns.Count = 0 Then
            With LVW.Columns
                .Add("Vadybininkas", 170)
            End With
        End If
        If boolNew Then Exit Sub
        Dim BOR As DalriVan.BOResult
        BOR = BCObjectUIO.Properties("GetFirmServers", BCObjectUIO.OIDR)
        If BOR.ErrCode <> 0 Then Exit Sub
        Dim Tbl As DataTable = BOR.Ds.Tables(0)
        BOR = Nothing
        With LVW
            .Items.Clear()
            .BeginUpdate()
            Dim Item As ListViewItem
            Dim Row As DataRow
            For Each Row In Tbl.Rows
                With Row
                    Try
                        Item = LVW.Items.Add(.Item("Name").ToString)
                        Item.Tag = Row
                    Catch ex As Exception
                    End Try
                End With
            Next
            LVW.EndUpdate()
        End With
    End Sub

    Private Sub FillFirmActivities()
        Dim LVW As BCBaseViews.BCListView
        LVW = BcGrid.GetListView(KEY_FIRM_ACTIVITIES)
        If LVW.Columns.Count = 0 Then
            With LVW.Columns
                .Add("Veiklos pavadinimas", 270)
            End With
        End If

        ' The activity query runs before the boolNew check, so for a new firm it still runs but
        ' nothing is shown.
        Dim BOR As DalriVan.BOResult
        BOR = BCObjectUIO.Properties("GetFirmActivity", BCObjectUIO.OIDR)
        If BOR.ErrCode <> 0 Then Exit Sub
        Dim Tbl As DataTable = BOR.Table
        BOR = Nothing
        If boolNew Then Exit Sub
        With LVW
            .Items.Clear()
            .BeginUpdate()
            Dim Item As ListViewItem
            Dim Row As DataRow
            For Each Row In Tbl.Rows
                With Row
                    Try
                        Item = LVW.Items.Add(.Item("Preview").ToString)
                        Item.Tag = Row
                    Catch ex As Exception
                    End Try
                End With
            Next
            LVW.EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Reloads one property list by key; keys outside these four are ignored.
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
    Private Sub FillFirmBRANCH()
        Dim LVW As BCBaseViews.BCListView
        LVW = BcGrid.GetListView(KEY_FIRM_BRANCH)
        If LVW.Columns.Count = 0 Then
            With LVW.Columns
                .Add("Pavadinimas", 180)
                .Add("Kodas", 110)
                .Add("Regionas", 100)
                .Add("Gatvė", 120)
                .Add("Telefonas", 90)
                .Add("Faksas", 90)
                .Add("El. paštas", 100)
            End With
        End If

        ' Fills the branch list, which exists only when InitForm's CheckBranch found branches.
        ' Each row shows name, code, region, street, phone, fax and e-mail.
        If boolNew Then Exit Sub
        Dim BOR As DalriVan.BOResult
        BOR = BCObjectUIO.Properties("GetFirmBranch", BCObjectUIO.OIDR)
        If BOR.ErrCode <> 0 Then Exit Sub
        Dim Tbl As DataTable = BOR.Ds.Tables(0)
        BOR = Nothing
        With LVW
            .Items.Clear()
            .BeginUpdate()
            Dim Item As ListViewItem
            Dim Row As DataRow
            For Each Row In Tbl.Rows
                With Row
                    Try
                        Item = LVW.Items.Add(.Item("Name").ToString)
                        Item.Tag = Row
                        Item.SubItems.Add(.Item("Code").ToString)
                        Item.SubItems.Add(.Item("Region").ToString)
                        Item.SubItems.Add(.Item("Street").ToString)
                        Item.SubItems.Add(.Item("Tel").ToString)
                        Item.SubItems.Add(.Item("Fax").ToString)
                        Item.SubItems.Add(.Item("EMail").ToString)
                    Catch ex As Exception
                    End Try
                End With
            Next
            LVW.EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Groups (GroupFlag 1) have no debt. For others the object is cast to IGetDebt and asked for
    ''' its debt with FillFirmDebtLabel as the callback. An immediate error is shown in red in
    ''' lblDebt, and lblCredit's X is set to lblDebt's width.
    ''' </summary>
    Private Sub GetDebtAsync()
        If BCObjectUIO.Row("GroupFlag") = 1 Then Exit Sub
        Dim BOR As DalriVan.BOResultCommon = CType(BCObjectUIO, DalriVan.IGetDebt).GetMyDebtAsync(Me, AddressOf FillFirmDebtLabel)
        If BOR.ErrCode <> 0 Then
            lblDebt.Text = BOR.ErrDescription
            lblDebt.ForeColor = Color.Red
            lblCredit.Location = New Point(lblDebt.Width, lblCredit.Location.Y)
        End If
    End Sub

    ''' <summary>
    ''' Callback for the debt request. On error it shows the description in red. Otherwise the
    ''' Debttext and CreditText columns fill the labels, and the Color column is read as an ARGB
    ''' integer for lblDebt's text colour.
    ''' </summary>
    Public Sub FillFirmDebtLabel(ByVal BOResult As DalriVan.BOResult)
        If BOResult.ErrCode <> 0 Then
            lblDebt.Text = BOResult.ErrDescription
            lblDebt.ForeColor = Color.Red
            lblCredit.Location = New Point(lblDebt.Width, lblCredit.Location.Y)
            Exit Sub
        End If
        With BOResult.Row
            lblDebt.Text = CType(.Item("Debttext"), String)
            lblCredit.Text = CType(.Item("CreditText"), String)
            lblDebt.ForeColor = System.Drawing.Color.FromArgb(CType(.Item("Color"), Integer))
            lblCredit.Location = New Point(lblDebt.Width, lblCredit.Location.Y)
        End With
    End Sub

    ''' <summary>
    ''' All items are first enabled for existing firms and disabled for new ones. Edit and delete
    ''' then follow the selection, and the selected item's Tag row is copied onto the menu items for
    ''' their click handlers.
    ''' </summary>
    Private Sub mnuFirmProperty_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuFirmProperty.Opening
        Dim LVW As BCBaseViews.BCListView
        LVW = sender.SourceControl
        HandleAllMenuItems(sender) 'for not grouped prop
        If boolNew Then Exit Sub
        If CType(sender.SourceControl, ListView).SelectedItems.Count = 0 Then
            mnuEditProperty.Enabled = False
            mnuDeleteProperty.Enabled = False
        Else
            mnuEditProperty.Enabled = True
            mnuDeleteProperty.Enabled = True
            mnuEditProperty.Tag = CType(sender.SourceControl, ListView).SelectedItems(0).Tag
            mnuDeleteProperty.Tag = CType(sender.SourceControl, ListView).SelectedItems(0).Tag
        End If
    End Sub

    ''' <summary>
    ''' Items are late-bound, so separators and menu items alike get Enabled set to the inverse of
    ''' boolNew.
    ''' </summary>
    Private Sub HandleAllMenuItems(ByVal mnuStrip As ContextMenuStrip)
        Dim mnuItem As Object
        For Each mnuItem In mnuStrip.Items
            mnuItem.enabled = Not boolNew
        Next
    End Sub

    Private Sub mnuInfo_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuInfo.Opening
        Dim LVW As BCBaseViews.BCListView
        LVW = sender.SourceControl
        HandleAllMenuItems(sender) 'for not grouped prop
        If boolNew Then Exit Sub
        If CType(sender.SourceControl, ListView).SelectedItems.Count = 0 Then
            mnuEditInfo.Enabled = False
            mnuDeleteInfo.Enabled = False
        Else
            mnuEditInfo.Enabled = True
            mnuDeleteInfo.Enabled = True
            ' The add item also receives the selected row, although mnuAddNewInfo_Click ignores it
            ' and always creates a new note.
            mnuAddNewInfo.Tag = CType(sender.SourceControl, ListView).SelectedItems(0).Tag
            mnuEditInfo.Tag = CType(sender.SourceControl, ListView).SelectedItems(0).Tag
            mnuDeleteInfo.Tag = CType(sender.SourceControl, ListView).SelectedItems(0).Tag
        End If
    End Sub
    Private Sub mnuGoods_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuGoods.Opening
        Dim LVW As BCBaseViews.BCListView
        LVW = sender.SourceControl
        HandleAllMenuItems(sender) 'for not grouped prop
        If boolNew Then Exit Sub
        If CType(sender.SourceControl, ListView).SelectedItems.Count = 0 Then
            mnuGoodToDeskTop.Enabled = False
            mnuGoodDocumentToDeskTop.Enabled = False
        Else
            mnuGoodToDeskTop.Enabled = True
            mnuGoodDocumentToDeskTop.Enabled = True
            mnuGoodToDeskTop.Tag = CType(sender.SourceControl, ListView).SelectedItems(0).Tag
            mnuGoodDocumentToDeskTop.Tag = CType(sender.SourceControl, ListView).SelectedItems(0).Tag
        End If
    End Sub

    Private Sub mnuDocuments_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuDocuments.Opening
        Dim LVW As BCBaseViews.BCListView
        LVW = sender.SourceControl
        HandleAllMenuItems(sender) 'for not grouped prop
        If boolNew Then Exit Sub
        ' An item whose text equals this literal caption cannot be opened or deleted, in the same
        ' way as an empty selection.
        If CType(sender.SourceControl, ListView).SelectedItems.Count = 0 OrElse CType(sender.SourceControl, ListView).SelectedItems(0).Text = "Atnaujinkite... " Then
            mnuDocumentTodeskTop.Enabled = False
            mnuDocumentDelete.Enabled = False
        Else
            mnuDocumentTodeskTop.Enabled = True
            mnuDocumentDelete.Enabled = True
            mnuDocumentTodeskTop.Tag = CType(sender.SourceControl, ListView).SelectedItems(0).Tag
            mnuDocumentDelete.Tag = CType(sender.SourceControl, ListView).SelectedItems(0).Tag
        End If
    End Sub


    Private Sub mnuAccounts_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuAccounts.Opening
        Dim LVW As BCBaseViews.BCListView = sender.SourceControl
        HandleAllMenuItems(sender) 'for not grouped prop
        If boolNew Then Exit Sub
        ' Delete follows Edit, so both need a selected account.
        mnuAccountsEdit.Enabled = CType(sender.SourceControl, ListView).SelectedItems.Count > 0
        mnuAccountDelete.Enabled = mnuAccountsEdit.Enabled
        If CType(sender.SourceControl, ListView).SelectedItems.Count > 0 Then
            mnuAccountsEdit.Tag = CType(sender.SourceControl, ListView).SelectedItems(0).Tag
            mnuAccountDelete.Tag = CType(sender.SourceControl, ListView).SelectedItems(0).Tag
        End If
    End Sub

    ''' <summary>
    ''' A request to enable is re-checked against CFirms insert rights for a new record or update
    ''' rights otherwise. Every request also needs a valid parent selection; a request to disable
    ''' always stays disabled.
    ''' </summary>
    Public Overrides Sub ShowButtons(Optional ByVal boolEnabled As Boolean = True)
        If boolEnabled Then
            If boolNew Then
                boolEnabled = BCMainUI.BCSecurity.IsInsert("CFirms", "")
            Else
                boolEnabled = BCMainUI.BCSecurity.IsUpdate("CFirms", "")
            End If
        End If
        boolEnabled = boolEnabled AndAlso TxtParentSelect.IsValid
        MyBase.ShowButtons(boolEnabled)
    End Sub

    ''' <summary>
    ''' Replaces the shown object with a blank firm that keeps the current parent and GroupFlag 0.
    ''' The grid and lists are reset for it, and the desktop entry is told to move from the old OIDR
    ''' to the new one.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim NewBCOBject As FirmUIO = CType(MyBase.BCObjectUIO.GetBCObject(String.Empty), FirmUIO)
        NewBCOBject.Fields.Item("ParentID") = BCObjectUIO.Row.Item("ParentID")
        NewBCOBject.Fields.Item("GroupFlag") = 0
        Dim OldOIDR As String
        OldOIDR = MyBase.BCObjectUIO.OIDR
        MyBase.BCObjectUIO = NewBCOBject
        BcGrid.BCObjectUIO = MyBase.BCObjectUIO
        BcGrid.Refresh()
        ClearListViews()
        RaiseEventRefreshObjectOnDesktop(OldOIDR, NewBCOBject.OIDR)
    End Sub

    ''' <summary>
    ''' Turns 0 into DBNull so that it can be written as a database null; for example, 0 gives
    ''' DBNull.Value and 5 gives 5.
    ''' </summary>
    Private Function ZeroToNull(ByVal mValue As Integer) As Object
        If mValue = 0 Then
            Return DBNull.Value
        Else
            Return mValue
        End If
    End Function

    ''' <summary>
    ''' Resets the form after the object is swapped. It re-derives boolNew from the row's ID and
    ''' re-points the parent selector, then clears every list's items without reloading. Lists that
    ''' may never have been created are null-checked first. Info labels are removed and the debt
    ''' text is blanked.
    ''' </summary>
    Private Sub ClearListViews()
        Dim BO As BCSystem2007.BCObjectUIO

        BO = BCObjectUIO
        boolNew = BO.Row.IsNull("ID")
        ViewMode = BCSystem2007.ViewMode.GetViewMode
        TxtParentSelect.BCObjectUIO = BO.BCMainUI.GetObjectUIOtemp(BO.OID & BO.Fields("ParentID").ToString, False)
        TxtParentSelect.Fields = BO.Fields
        TxtParentSelect.Refresh()
        BO = Nothing

        BcGrid.GetListView(KEY_TRAFFIC).Items.Clear()
        BcGrid.GetListView(KEY_GOODS).Items.Clear()
        If BcGrid.GetListView(KEY_ACCOUNTS) IsNot Nothing Then
            BcGrid.GetListView(KEY_ACCOUNTS).Items.Clear()
        End If

        BcGrid.GetListView(KEY_FIRM_ADDRESSES).Items.Clear()
        If BcGrid.GetListView(KEY_FIRM_BRANCH) IsNot Nothing Then
            BcGrid.GetListView(KEY_FIRM_BRANCH).Items.Clear()
        End If

        BcGrid.GetListView(KEY_FIRM_SERVERS).Items.Clear()
        BcGrid.GetListView(KEY_FIRM_ACTIVITIES).Items.Clear()
        If lvwDiscounts IsNot Nothing Then
            lvwDiscounts.ClearItems()
        End If

        If lvwContracts IsNot Nothing Then
            lvwContracts.ClearItems()
        End If

        If lvwContacts IsNot Nothing Then
            lvwContacts.ClearItems()
        End If

        If lvwDeliveryAddress IsNot Nothing Then
            lvwDeliveryAddress.ClearItems()
        End If
        If lvwFirmInfo IsNot Nothing Then
            lvwFirmInfo.ClearItems()
        End If

        firmInfoRemoveInfoLabel()
        lblDebt.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Creates the contacts list on first call. RefreshDelegate lets the list reload itself through
    ''' RefreshFirmContacts. Items are cleared every time, and rows are loaded only for an existing
    ''' firm.
    ''' </summary>
    Private Sub FillFirmContacts()

        If lvwContacts Is Nothing Then
            lvwContacts = BcGrid.AddListView(KEY_FIRM_CONTACTS, My.Resources.con_TEXT_Contacts)
            lvwContacts.AddColumn("Name", My.Resources.con_FirmsDocumentContacts_Captions_FirsName, HorizontalAlignment.Left, 100)
            lvwContacts.AddColumn("LastName", My.Resources.con_FirmsDocumentContacts_Captions_LastName, HorizontalAlignment.Left, 100)
            lvwContacts.AddColumn("BirthDate", My.Resources.con_FirmsDocumentContacts_Captions_BirthDate, HorizontalAlignment.Left, 90, True, "d")
            lvwContacts.AddColumn("PersonalTitleID", My.Resources.con_FirmsDocumentContacts_Captions_Title, HorizontalAlignment.Left, 90, True, New BCBaseViews.BCColumn.ColumnCoverterDelegate(AddressOf ColumnCoverter_PersonalTitle))
            lvwContacts.AddColumn("Phone", My.Resources.con_FirmsDocumentContacts_Captions_Phone, HorizontalAlignment.Left, 90)
            lvwContacts.AddColumn("Fax", My.Resources.con_FirmsDocumentContacts_Captions_Fax, HorizontalAlignment.Left, 90)
            lvwContacts.AddColumn("EMail", My.Resources.con_FirmsDocumentContacts_Captions_EMail, HorizontalAlignment.Left, 90)
            lvwContacts.AddColumn("Note", My.Resources.con_FirmsDocumentContacts_Captions_Note, HorizontalAlignment.Left, 90)
            lvwContacts.AddColumn("FlagMain", My.Resources.con_FirmsDocumentContacts_Captions_FlagMain, HorizontalAlignment.Left, 70, True, New BCBaseViews.BCColumn.ColumnCoverterDelegate(AddressOf BCBaseViews.BCListView.Converter_BoolToString))

            lvwContacts.RefreshDelegate = New BCBaseViews.BCListView.ListViewRefreshDelegate(AddressOf RefreshFirmContacts)

            lvwContacts.ContextMenuStrip = mnuContacts

        End If
        lvwContacts.Items.Clear()
        If boolNew Then Exit Sub
        RefreshFirmContacts()

    End Sub

    ''' <summary>
    ''' On success, tblContacts and the list both hold the new rows; on error, a message is shown
    ''' and the cleared list stays empty.
    ''' </summary>
    Private Sub RefreshFirmContacts()
        SetCursorWait()
        Dim BOR As DalriVan.BOResult
        BOR = BCObjectUIO.Properties("GetFirmCONTACTS", BCObjectUIO.OIDR)
        If BOR.ErrCode <> 0 Then
            BCMainUI.MessageError(BOR.ErrDescription)
            SetCursorDefault()
            Exit Sub
        End If

        tblContacts = BOR.Table
        lvwContacts.FillRows(tblContacts)
        SetCursorDefault()
        BOR = Nothing
    End Sub

    ''' <summary>
    ''' Contacts without a PersonalTitleID show their Role text instead of TitleName.
    ''' </summary>
    Public Function ColumnCoverter_PersonalTitle(ByVal Item As Object, ByVal Row As DataRow) As String
        If Row.IsNull("PersonalTitleID") Then Return Row.Item("Role").ToString
        Return Row.Item("TitleName").ToString
    End Function

    ''' <summary>
    ''' The contacts list reloads only when ShowContact returns an object, which happens when the
    ''' dialog ends with OK.
    ''' </summary>
    Private Sub EditContacts(Optional ByVal Row As DataRow = Nothing)
        If ShowContact(Row, BCObjectUIO.Row.Item("ID")) Is Nothing Then Exit Sub
        FillFirmContacts()
    End Sub

    ''' <summary>
    ''' Shared so that it can be used without a form instance. It loads either a new contact object
    ''' with FirmID preset or the existing one by OIDR, and shows the contact dialog. The result is
    ''' Nothing on a load error or on any result other than OK, and the object otherwise.
    ''' </summary>
    Protected Friend Shared Function ShowContact(ByVal Row As DataRow, ByVal FirmID As Integer) As BCSystem2007.BCObjectUIO
        Dim FORma As New FirmContactView
        Dim bo As BCSystem2007.BCObjectUIO
        If Row Is Nothing Then
            Dim BOR As DalriVan.BCObjectUIOResult
            BOR = DalriVan.RootBCSystem.BCMainUI.GetObjectUIOWithErrors("O0002100")
            If BOR.ErrCode <> 0 Then
                BCMainUI.MessageError(BOR.ErrDescription)
                Return Nothing
            End If

            bo = BOR.BCObjectUIO
            BOR = Nothing
            bo.Row.Item("FirmID") = FirmID
            FORma.Text = "Naujas kontaktas"
        Else
            Dim BOR As DalriVan.BCObjectUIOResult
            BOR = DalriVan.RootBCSystem.BCMainUI.GetObjectUIOWithErrors(CStr(Row.Item("OIDR")))
            If BOR.ErrCode <> 0 Then
                BCMainUI.MessageError(BOR.ErrDescription)
                Return Nothing
            End If
            bo = BOR.BCObjectUIO
            BOR = Nothing
            FORma.Text = "Kontaktas"
        End If
        FORma.BCObjectUIO = bo
        FORma.Row = Row
        If FORma.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            Return Nothing
        End If
        Return bo
    End Function

    ''' <summary>
    ''' The menu does not open for a new firm. Edit needs a selected contact and CFirms update
    ''' rights, and Delete needs the same.
    ''' </summary>
    Private Sub mnuContacts_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuContacts.Opening
        If boolNew Then
            e.Cancel = True
            Exit Sub
        End If

        mnuContactEdit.Enabled = lvwContacts.SelectedItems.Count > 0 AndAlso BCMainUI.BCSecurity.IsUpdate("CFirms", "")
        mnuContactDelete.Enabled = mnuContactEdit.Enabled AndAlso BCMainUI.BCSecurity.IsUpdate("CFirms", "")
    End Sub
    Private Sub mnuContactNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContactNew.Click
        EditContacts()
    End Sub
    Private Sub mnuContactEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContactEdit.Click
        ' The selected item's Tag is the contact DataRow set by FillRows, from which ShowContact
        ' reads OIDR.
        EditContacts(lvwContacts.SelectedItems(0).Tag)
    End Sub
    Private Sub mnuContactDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContactDelete.Click
        Dim BO As BCSystem2007.BCObjectUIO
        BO = BCObjectUIO.BCMainUI.GetObjectUIO(lvwContacts.SelectedItems(0).Tag("OIDR"), True)
        If BO Is Nothing Then Exit Sub
        Dim BOR As DalriVan.BOResult
        BOR = BO.DeleteBCObject(True)
        ' Error code 4 is not reported as a failure, and the list is still reloaded.
        If BOR.ErrCode <> 0 AndAlso BOR.ErrCode <> 4 Then
            BCMainUI.MessageError(BOR.ErrDescription)
            Exit Sub
        End If
        BOR = Nothing
        FillFirmContacts()
    End Sub

    ''' <summary>
    ''' The first call only builds the list with a More placeholder and returns, so contracts load
    ''' when the placeholder is double-clicked, through lvwContracts_ItemDoubleClick, or through the
    ''' list's refresh delegate.
    ''' </summary>
    Private Sub FillFirmContracts()
        If lvwContracts Is Nothing Then
            lvwContracts = BcGrid.AddListView("FIRM_Contracts", My.Resources.con_TEXT_Contracts)
            lvwContracts.AddColumn("ContractNumber", My.Resources.con_FirmsDocumentContracts_Captions_Number, HorizontalAlignment.Left, 100)
            lvwContracts.AddColumn("DateFrom", My.Resources.con_FirmsDocumentContracts_Captions_ValidFrom, HorizontalAlignment.Left, 90, True, "d")
            lvwContracts.AddColumn("DateTo", My.Resources.con_FirmsDocumentContracts_Captions_ValidTo, HorizontalAlignment.Left, 90, True, "d")
            lvwContracts.AddColumn("SumA", My.Resources.con_FirmsDocumentContracts_Captions_Sum, HorizontalAlignment.Right, 100, True, "#0.00")
            lvwContracts.AddColumn("State", My.Resources.con_FirmsDocumentContracts_Captions_State, HorizontalAlignment.Left, 90)
            lvwContracts.AddColumn("Responsible", My.Resources.con_FirmsDocumentContracts_Captions_Manager, HorizontalAlignment.Left, 150)
            lvwContracts.RefreshDelegate = New BCBaseViews.BCListView.ListViewRefreshDelegate(AddressOf RefreshContracts)
            lvwContracts.EnableMenuToDeskTop = True
            lvwContracts.Items.Add(My.Resources.con_Caption_Refresh, "More")
            AddHandler lvwContracts.ItemAdd, AddressOf lvwContracts_ItemAdd
            AddHandler lvwContracts.ItemDoubleClick, AddressOf lvwContracts_ItemDoubleClick
            Exit Sub
        End If
        If boolNew Then Exit Sub
        lvwContracts.Items.Clear()

        RefreshContracts()
    End Sub

    Private Sub RefreshContracts()
        SetCursorWait()
        Dim BOR As DalriVan.BOResult
        BOR = BCObjectUIO.Properties("GetContractsList", BCObjectUIO.OIDR)
        If BOR.ErrCode <> 0 Then
            BCMainUI.MessageError(BOR.ErrDescription)
            SetCursorDefault()
            Exit Sub
        End If

        tblContracts = BOR.Table
        lvwContracts.FillRows(tblContracts)
        SetCursorDefault()
        BOR = Nothing
    End Sub

    Private Sub lvwContracts_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs)
        e.Item.ImageKey = e.Row.Item("OType")
    End Sub
    ''' <summary>
    ''' Only the placeholder has no Row, so only it triggers the load; double-clicks on real
    ''' contract rows are left to the list's own handling.
    ''' </summary>
    Private Sub lvwContracts_ItemDoubleClick(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs)
        If e.Row Is Nothing Then
            FillFirmContracts()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Unlike contracts, discounts are reloaded on every call, including the first one. The list is
    ''' cleared first, so a failed query leaves it empty.
    ''' </summary>
    Private Sub FillDiscounts()
        If lvwDiscounts Is Nothing Then
            lvwDiscounts = BcGrid.AddListView(KEY_DISCOUNTS, My.Resources.con_TEXT_Discounts)

            lvwDiscounts.AddColumn("DiscountTypeName", My.Resources.con_FirmsDiscount_Captions_DiscountTypeName, HorizontalAlignment.Left, 200)
            lvwDiscounts.AddColumn("VariantName", My.Resources.con_FirmsDiscount_Captions_VariantName, HorizontalAlignment.Left, 80, True, New BCBaseViews.BCColumn.ColumnCoverterDelegate(AddressOf ColumnCoverter_VariantName))
            lvwDiscounts.AddColumn("Percent", My.Resources.con_FirmsDiscount_Captions_Percent, HorizontalAlignment.Center, 120, True, New BCBaseViews.BCColumn.ColumnCoverterDelegate(AddressOf ColumnCoverter_Percent))
            lvwDiscounts.AddColumn("GoodName", "", System.Windows.Forms.HorizontalAlignment.Left, 100, True, New BCBaseViews.BCColumn.ColumnCoverterDelegate(AddressOf ColumnCoverter_GoodName))
            lvwDiscounts.AddColumn("FirmName", My.Resources.con_FirmsDiscount_Captions_FirmName, HorizontalAlignment.Left, 90)
            lvwDiscounts.ContextMenuStrip = mnuDiscounts
            AddHandler lvwDiscounts.ItemAdd, AddressOf lvwDiscounts_ItemAdd

        End If
        lvwDiscounts.Items.Clear()

        If boolNew Then Exit Sub
        SetCursorWait()

        Dim BOR As DalriVan.BOResult
        BOR = BCObjectUIO.Properties("GetDiscounts", BCObjectUIO.OIDR)
        If BOR.ErrCode <> 0 Then
            BCMainUI.MessageError(BOR.ErrDescription)
            SetCursorDefault()
            Exit Sub
        End If

        tblDiscounts = BOR.Table
        lvwDiscounts.FillRows(tblDiscounts)
        SetCursorDefault()
        BOR = Nothing
    End Sub

    ''' <summary>
    ''' Appends a percent sign to the raw value; for example, 15 shows as 15%.
    ''' </summary>
    Public Function ColumnCoverter_Percent(ByVal Item As Object, ByVal Row As DataRow) As String
        Return String.Format("{0}%", Item)
    End Function

    ''' <summary>
    ''' With no VariantName the raw value is shown. Otherwise the text is the variant name, then the
    ''' SumFrom amount in brackets, and SumTo is added only when it is above 0. For example, variant
    ''' V with SumFrom 100 and SumTo 0 gives V (caption:100).
    ''' </summary>
    Public Function ColumnCoverter_VariantName(ByVal Item As Object, ByVal Row As DataRow) As String
        If Row.IsNull("VariantName") Then Return Item.ToString

        Dim s As String = String.Format("{0} ({1}:{2}", Row.Item("VariantName"), My.Resources.con_FirmsDiscount_Captions_SumaFrom, Row.Item("SumFrom"))
        If CDbl(Row.Item("SumTo")) > 0 Then
            s = String.Format("{0}, {1}:{2}", s, My.Resources.con_FirmsDiscount_Captions_SumaFrom, Row.Item("SumTo"))
        End If
        s += ")"
        Return s
    End Function

    ''' <summary>
    ''' Discounts inherited from a group show a caption followed by the goods name, and invalid ones
    ''' get a bracketed caption appended; a valid non-inherited discount shows an empty cell.
    ''' </summary>
    Public Function ColumnCoverter_GoodName(ByVal Item As Object, ByVal Row As DataRow) As String
        Dim str As String = String.Empty
        If Row.Item("GoodName").ToString.Length > 0 Then str = String.Format("{0}:{1}", My.Resources.con_FirmsDiscount_Captions_InheritFromGroup, Row.Item("GoodName").ToString)
        If Not Row.Item("Valid") Then
            str += String.Format("({0})", My.Resources.con_FirmsDiscount_Captions_NotValid)
        End If
        Return str
    End Function


    Private Sub lvwDiscounts_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs)
        e.Item.ImageKey = "O1000600"
    End Sub

    Private Sub mnuDiscounts_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuDiscounts.Opening
        If boolNew Then
            e.Cancel = True
            Exit Sub
        End If

        ' Edit needs a selected discount and the CCatalogueDiscounts permission; Delete also needs
        ' CFirms update rights.
        mnuEditDiscount.Enabled = lvwDiscounts.SelectedItems.Count > 0 AndAlso BCMainUI.BCSecurity.IsPermission("CCatalogueDiscounts", "")
        mnuDeleteDiscount.Enabled = mnuEditDiscount.Enabled AndAlso BCMainUI.BCSecurity.IsUpdate("CFirms", "")

    End Sub

    Private Sub mnuRefreshDiscount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRefreshDiscount.Click
        FillDiscounts()
    End Sub

    Private Sub mnuDeleteDiscount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteDiscount.Click
        Dim BO As BCSystem2007.BCObjectUIO
        ' The discount is loaded as a temporary object by the selected row's OIDR, and the list
        ' reloads only after a delete with error code 0.
        BO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(lvwDiscounts.SelectedItems(0).Tag("OIDR"), True)
        If BO Is Nothing Then Exit Sub

        Dim BOR As DalriVan.BOResult
        BOR = BO.DeleteBCObject(True)
        If BOR.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(BOR.ErrDescription)
            Exit Sub
        End If
        FillDiscounts()
        BOR = Nothing
    End Sub

    Private Sub mnuNewDiscount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewDiscount.Click
        Dim BO As BCSystem2007.BCObjectUIO
        BO = BCObjectUIO.BCMainUI.GetObjectUIO("O1000600")
        If BO Is Nothing Then Exit Sub

        ' FirmID is parsed from the OIDR text after its first eight characters; for example, if
        ' those characters are 123 then FirmID is 123.
        BO.Row.Item("FirmID") = CInt(BCObjectUIO.OIDR.Substring(8))
        BO.Preview = My.Resources.con_TXT_DiscountNew
        Dim Form As Object

        ' The new discount opens as a desktop form through the AddBCObjectToDesktop event and not
        ' as a modal dialog, so this list is not reloaded automatically afterwards.
        Form = BO.PrepareBCObjectForDesktop(BO)
        Form.BCObjectUIO = BO
        BO.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = Form})
    End Sub

    Private Sub mnuEditDiscount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditDiscount.Click
        BCObjectUIO.BCMainUI.PutBCObjectToDesktop(lvwDiscounts.SelectedItems(0).Tag("OIDR"), False)
    End Sub


    ''' <summary>
    ''' Builds the delivery list once, sharing the property context menu, then always reloads it.
    ''' The query runs through a separate object UI and takes the firm's OIDR and the application's
    ''' culture name as two quoted parameters.
    ''' </summary>
    Private Sub FillDelivery()
        If lvwDeliveryAddress Is Nothing Then
            lvwDeliveryAddress = BcGrid.AddListView(KEY_DeliveryAddress, My.Resources.con_User_DocumentDelivery)
            lvwDeliveryAddress.AddColumn("DocumentName", My.Resources.con_FirmsDocumentDelivery_Captions_DocumentName, HorizontalAlignment.Left, 250)
            lvwDeliveryAddress.AddColumn("DocymentDeliveryTypeName", My.Resources.con_FirmsDocumentDelivery_Captions_DocymentDeliveryTypeName, HorizontalAlignment.Left, 120)
            lvwDeliveryAddress.AddColumn("Email", My.Resources.con_FirmsDocumentDelivery_Captions_Email, HorizontalAlignment.Left, 120)
            lvwDeliveryAddress.AddColumn("Country", My.Resources.con_FirmsDocumentDelivery_Captions_Country, HorizontalAlignment.Left, 120)

            lvwDeliveryAddress.AddColumn("City", My.Resources.con_FirmsDocumentDelivery_Captions_City, HorizontalAlignment.Left, 120)

            lvwDeliveryAddress.AddColumn("Street", My.Resources.con_FirmsDocumentDelivery_Captions_Street, HorizontalAlignment.Left, 120)
            lvwDeliveryAddress.ContextMenuStrip = mnuFirmProperty
            AddHandler lvwDeliveryAddress.ItemDoubleClick, AddressOf lvwDeliveryAddress_ItemDoubleClick
        End If

        SetCursorWait()

        Dim cultureName As String = BCSystem.BCSettings.ApplicationSettings.CultureName

        Dim BOR As DalriVan.BOResult
        BOR = BCSystem.MainUI.GetObjectUI("O0002700").Properties("GetDocumentDeliveries", _
                                                          String.Format("'{0}','{1}'", _
                                                                        BCObjectUIO.OIDR, _
                                                                        cultureName))
        If BOR.ErrCode <> 0 Then
            BCMainUI.MessageError(BOR.ErrDescription)
            SetCursorDefault()
            Exit Sub
        End If

        tblDeliveries = BOR.Table
        lvwDeliveryAddress.FillRows(tblDeliveries)
        SetCursorDefault()
        BOR = Nothing
    End Sub

    ''' <summary>
    ''' Does nothing until the delivery rows have been loaded, because the editor receives
    ''' tblDeliveries as its source table. A Nothing row means a new entry, and the list reloads
    ''' only on OK.
    ''' </summary>
    Private Sub EditDelivery(Optional ByVal row As DataRow = Nothing)
        If tblDeliveries Is Nothing Then Exit Sub
        Dim DeliveryView As New DeliveryView
        DeliveryView.Text = My.Resources.con_User_DocumentDelivery
        DeliveryView.Row = row
        DeliveryView.TableSource = tblDeliveries
        DeliveryView.BCObjectUIO = BCObjectUIO
        If DeliveryView.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

        FillDelivery()
    End Sub

    ''' <summary>
    ''' The table is renamed before saving so that SaveProperties can find the target. row.Delete
    ''' only marks the row, and the save sends that deletion. The list is reloaded only on success.
    ''' </summary>
    Private Sub DeleteDelivery(ByVal row As DataRow)
        row.Table.TableName = "DocumentDeliveries"
        row.Delete()
        Dim bor As DalriVan.BOResult
        bor = BCSystem.MainUI.SaveProperties(row.Table, "")
        If bor.ErrCode <> 0 Then
            BCMainUI.MessageError(bor.ErrDescription)
            Exit Sub
        End If
        bor = Nothing
        FillDelivery()
    End Sub

    ''' <summary>
    ''' The More placeholder reloads the list; any other row opens its editor with the row bound to
    ''' the item.
    ''' </summary>
    Private Sub lvwDeliveryAddress_ItemDoubleClick(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs)
        If e.Item.ImageKey = "More" Then
            FillDelivery()
        Else
            EditDelivery(e.Row)
        End If
    End Sub


#Region "FirmInfo"

    ''' <summary>
    ''' Declared WithEvents so that lvwFirmInfo_ItemAdding can colour each item as it is added.
    ''' </summary>
    Private WithEvents lvwFirmInfo As BCBaseViews.BCListView
    ''' <summary>
    ''' Loaded by lvwFirmInfo_Refresh; it is shared with the info editor and with
    ''' firmInfoCreateInfoLabels.
    ''' </summary>
    Private tblFirmInfo As DataTable

    ''' <summary>
    ''' The list is refreshed before the labels are rebuilt, because the labels read tblFirmInfo.
    ''' </summary>
    Private Sub firmInfoFill()
        If lvwFirmInfo Is Nothing Then
            lvwFirmInfo = BcGrid.AddListView(KEY_FIRMInfo, My.Resources.con_TEXT_FirmInfo)
            lvwFirmInfo.ContextMenuStrip = mnuInfo
            lvwFirmInfo.AddColumn("Info", "Informacija", HorizontalAlignment.Left, 350)
            lvwFirmInfo.AddColumn("DateFrom", "Galioja nuo", HorizontalAlignment.Left, 80, True, "d")
            lvwFirmInfo.AddColumn("DateTo", "Galioja iki", HorizontalAlignment.Left, 80, True, "d")
            lvwFirmInfo.AddColumn("UserName", "Autorius", HorizontalAlignment.Left, 120)
            lvwFirmInfo.RefreshDelegate = New BCBaseViews.BCListView.ListViewRefreshDelegate(AddressOf lvwFirmInfo_Refresh)
        End If
        If boolNew Then Exit Sub
        lvwFirmInfo_Refresh()
        firmInfoFillLables()
    End Sub

    Const conFirmInfoLableHeight As Short = 24
    Const conFirmInfoLableGapBetweenControl As Integer = 5
    ''' <summary>
    ''' A value of -1 means the original grid position has not been recorded yet; it is set the
    ''' first time any info label is created.
    ''' </summary>
    Dim intFirmInfo_PrimaryBCGrid_LocationY As Integer = -1
    Dim intFirmInfo_PrimaryGap_BetweenSaveTop As Integer = 0 'Gap tarp grido ir mygtuko Save

    ''' <summary>
    ''' Removing first, so that the grid returns to its original place, keeps repeated fills from
    ''' stacking labels or shifting the grid further down.
    ''' </summary>
    Private Sub firmInfoFillLables()
        firmInfoRemoveInfoLabel()
        firmInfoCreateInfoLabels()
    End Sub

    Private Sub firmInfoCreateInfoLabels()
        Dim intY As Integer
        Dim rowsFirmInfo As DataRow()
        ' Keeps notes that have started by today and have no end date or an end date from today
        ' on. It orders them by Priority descending, then by DateFrom ascending, and keeps at most
        ' the first 10.
        rowsFirmInfo = tblFirmInfo.Rows.Cast(Of Object).Select(Function(r) CType(r, DataRow)).Where(Function(r) r.Item("DateFrom") <= Today AndAlso (r.IsNull("DateTo") OrElse r.Item("DateTo") >= Today)) _
            .OrderByDescending(Function(r) r.Item("Priority")) _
            .ThenBy(Function(r) r.Item("DateFrom")) _
            .Select(Function(r) r).Take(10).ToArray

        If rowsFirmInfo.Length = 0 Then Exit Sub

        ' The grid's original top and its gap to Save are recorded once, so later layouts always
        ' start from the original position and not from a shifted one.
        If intFirmInfo_PrimaryBCGrid_LocationY < 0 Then
            intFirmInfo_PrimaryBCGrid_LocationY = BcGrid.Location.Y
            intFirmInfo_PrimaryGap_BetweenSaveTop = btnSave.Top - BcGrid.Bottom  'reikia saugot e primariam kastiniu grido aukši.
        End If

        intY = intFirmInfo_PrimaryBCGrid_LocationY
        For Each row As DataRow In rowsFirmInfo
            lblInfo = New Label()
            ' Every label name starts with lblInfo, the prefix firmInfoRemoveInfoLabel searches
            ' for; adding the current control count makes each name differ from the ones already
            ' added.
            lblInfo.Name = "lblInfo" & Controls.Count.ToString
            lblInfo.Text = String.Format("{0} ({1})", row.Item("Info"), row.Item("UserName"))
            lblInfo.AutoSize = True
            lblInfo.Location = New Point(0, intY)


            lblInfo.ForeColor = getColorForRow(row)
            lblInfo.BackColor = getBackForRow(row)

            Me.Controls.Add(lblInfo)
            ' Labels stack downward. For example, with the grid first at Y 40 and labels 13 pixels
            ' tall, they land at 40 and 58.
            intY += (lblInfo.Height + conFirmInfoLableGapBetweenControl)
        Next

        lblInfo.SendToBack()
        ' Continuing that example, the last label's bottom is 71, so the grid moves to 76. Its
        ' height shrinks so that the recorded gap above Save stays the same.
        BcGrid.Location = New Point(BcGrid.Location.X, lblInfo.Bottom + conFirmInfoLableGapBetweenControl)
        BcGrid.Size = New Size(BcGrid.Width, btnSave.Top - BcGrid.Top - intFirmInfo_PrimaryGap_BetweenSaveTop)
    End Sub

    ''' <summary>
    ''' A non-null Color column, read as an ARGB integer, takes precedence. Otherwise Priority 1, 2
    ''' and 3 give black, blue and red; any other priority reaches the end without a Return, which
    ''' gives the default Color value.
    ''' </summary>
    Private Function getColorForRow(ByVal r As Data.DataRow) As System.Drawing.Color
        If Not r.IsNull("Color") Then
            Return System.Drawing.Color.FromArgb(CInt(r.Item("Color")))
        ElseIf r.Item("Priority") = 1 Then
            Return Color.Black
        ElseIf r.Item("Priority") = 2 Then
            Return Color.Blue
        ElseIf r.Item("Priority") = 3 Then
            Return Color.Red
        End If
    End Function

    ''' <summary>
    ''' Uses BColor as ARGB when present; otherwise it returns the system control colour, which
    ''' lvwFirmInfo_ItemAdding treats as meaning no background.
    ''' </summary>
    Private Function getBackForRow(ByVal r As Data.DataRow) As System.Drawing.Color
        If Not r.IsNull("BColor") Then
            Return System.Drawing.Color.FromArgb(r.Item("BColor"))
        Else
            Return System.Drawing.SystemColors.Control
        End If
    End Function

    ''' <summary>
    ''' Removes every control whose name starts with lblInfo. It then moves the grid back to its
    ''' recorded top and adds the distance moved to its height; for example, moving from 76 back to
    ''' 40 adds 36. With no such labels it returns before touching the grid.
    ''' </summary>
    Private Sub firmInfoRemoveInfoLabel()
        Dim c As Control()
        c = Controls.Cast(Of Object).Select(Function(c1) CType(c1, Control)).Where(Function(c1) c1.Name.StartsWith("lblInfo")).ToArray
        If c.Length = 0 Then Exit Sub
        For Each ControlItem As Control In c
            Controls.Remove(ControlItem)
        Next

        BcGrid.Size = New Size(BcGrid.Width, BcGrid.Height + (BcGrid.Location.Y - intFirmInfo_PrimaryBCGrid_LocationY))
        BcGrid.Location = New Point(BcGrid.Location.X, intFirmInfo_PrimaryBCGrid_LocationY)
    End Sub

    Private Sub mnuAddNewInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddNewInfo.Click

        EditInfo()
    End Sub

    ''' <summary>
    ''' The editor receives the firm, the selected row (Nothing for a new note) and tblFirmInfo. The
    ''' list and labels are rebuilt only when the dialog returns OK.
    ''' </summary>
    Private Sub EditInfo(Optional ByVal Row As DataRow = Nothing)
        Dim frmFirmInfo As New frmFirmInfo
        With frmFirmInfo
            .BCObjectUIO = BCObjectUIO
            .rowInfo = Row
            .tableInfo = tblFirmInfo
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            firmInfoFill()
        End With
    End Sub

    Private Sub mnuEditInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditInfo.Click
        EditInfo(sender.tag)
    End Sub

    Private Sub mnuDeleteInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteInfo.Click
        Dim BOR As DalriVan.BOResult
        ' The note is deleted by the ID column of the row stored in the menu Tag; on success the
        ' list and labels are rebuilt.
        BOR = BCObjectUIO.Methods("DeleteFirmInfo", sender.tag.Item("ID"))
        If BOR.ErrCode <> 0 Then
            MsgBox(BOR.ErrDescription, MsgBoxStyle.Exclamation, "SyroLix")
            Exit Sub
        End If
        firmInfoFill()
        BOR = Nothing
    End Sub

    ''' <summary>
    ''' Serves as both the list's refresh delegate and the loader used by firmInfoFill. The table is
    ''' named after the list key, and rows are shown with the highest ID first.
    ''' </summary>
    Private Sub lvwFirmInfo_Refresh()
        Dim BOR As DalriVan.BOResult
        BOR = BCObjectUIO.Properties("GetFirmInfo", BCObjectUIO.OIDR)
        If BOR.ErrCode <> 0 Then
            BCMainUI.MessageError(BOR.ErrDescription)
            Exit Sub
        End If
        tblFirmInfo = BOR.Table
        BOR.Table.TableName = KEY_FIRMInfo
        BOR = Nothing

        lvwFirmInfo.FillRows(tblFirmInfo.Select(String.Empty, "ID desc"))
    End Sub

    ''' <summary>
    ''' Items take the same colours as the info labels, but the background is changed only when it
    ''' differs from the default control colour.
    ''' </summary>
    Private Sub lvwFirmInfo_ItemAdding(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwFirmInfo.ItemAdding
        e.Item.ForeColor = getColorForRow(e.Row)
        Dim c As System.Drawing.Color
        c = getBackForRow(e.Row)
        If c <> System.Drawing.SystemColors.Control Then e.Item.BackColor = getBackForRow(e.Row)
    End Sub

#End Region
End Class
