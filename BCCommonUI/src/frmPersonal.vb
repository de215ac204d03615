' Shows an editable person record in a grid, with a parent-group selector and, for non-group
' records, list views of accounts and documents. Load sets the layout from GroupFlag, then
' InitForm runs on the base worker, reading insert and update rights for the OID and adding list
' views. Grid edits go through ValidateInput to enable Save and Cancel. Context menu and
' double-click handlers route by list view name to address or account dialogs, which refill their
' list on confirm. boolNew, boolGroup, boolInsert, boolUpdate and ViewMode are shared state that
' every handler reads.
Imports DalriVan

Public Class frmPersonal
    Inherits BCViews.BCBaseUC

    ''' <summary>
    ''' The menu and double-click handlers compare a list view's Name with these keys to pick the
    ''' edit routine or the refill.
    ''' </summary>
    Const KEY_USER_ADDRESSES = "UserAddresses"
    Const KEY_ACC = "ACC"
    Const KEY_TRAFFIC = "Traffic"

    ''' <summary>
    ''' Set from GroupFlag at load. True hides the account and document lists, lets the parent be
    ''' cleared, and makes a parentless record get ParentID 0 on save.
    ''' </summary>
    Dim boolGroup As Boolean = False

    ''' <summary>
    ''' Set in InitForm only for the two handled OIDs and left False for any other, so ValidateInput
    ''' then never enables the buttons.
    ''' </summary>
    Dim boolInsert As Boolean
    Dim boolUpdate As Boolean
    ''' <summary>
    ''' True only when Name is non-null and non-blank after trimming. It gates the Save button and
    ''' the button display in TxtParentSelect_AfterSelect.
    ''' </summary>
    Dim boolValidateName As Boolean

    'Laiko parametrai, kuriuos nurodė vartotojas
    Dim ViewMode As BCSystem2007.ViewMode.typeViewMode

    Public Overrides Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Get
            Return MyBase.BCObjectUIO
        End Get
        Set(ByVal Value As BCSystem2007.BCObjectUIO)
            ' Keeps the base object and the grid bound to the same instance.
            MyBase.BCObjectUIO = Value
            BcGrid.BCObjectUIO = Value
        End Set
    End Property
#Region         "Methods.Form"
    Private Sub frmPersonal_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' Group records get the narrower caption column. In both cases the selector margin is the
        ' caption width plus 10 (115→125, 250→260).
        boolGroup = (BCObjectUIO.Fields("GroupFlag") = 1)
        If boolGroup Then
            BcGrid.CaptionWidth = 115
            TxtParentSelect.TextBoxLeftMargin = 125
        Else
            BcGrid.CaptionWidth = 250
            TxtParentSelect.TextBoxLeftMargin = 260
        End If

        MyBase.RunWorkerAsync(AddressOf InitForm, Nothing, False)
    End Sub
    Private Sub BcGrid_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles BcGrid.Changed
        ValidateInput(e)
    End Sub
    Private Sub InitForm()
        With BCObjectUIO
            ' A missing ID marks an unsaved record. Menus, the list fills and ValidateInput all
            ' branch on this.
            boolNew = .Fields.IsNull("ID")
            ViewMode = BCSystem2007.ViewMode.GetViewMode()

            ' The selector's source key is the OID with ParentID appended: OID "O0001401" and
            ' ParentID 7 give "O00014017".
            TxtParentSelect.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(.OID & .Fields("ParentID").ToString, False)
            TxtParentSelect.Fields = .Fields
            TxtParentSelect.Refresh()
            ' Only group records may have their parent cleared. Non-group records on the first OID
            ' also get AllowNull False.
            TxtParentSelect.ShowButtonClear = boolGroup
        End With
        ToolTipText = BCSystem2007.BCMainUI.FillAuditInfo(BCObjectUIO)

        ' For this OID the account list is added only with update rights. For the other OID both
        ' lists are always added, but FillAccounts still leaves the list empty without update
        ' rights.
        If BCObjectUIO.OID = "O0001401" Then
            boolInsert = BCMainUI.BCSecurity.IsInsert("CPersonal", "")
            boolUpdate = BCMainUI.BCSecurity.IsUpdate("CPersonal", "")

            ' New is offered only from an already saved record, and only with insert rights.
            btnNew.Enabled = boolInsert AndAlso Not boolNew
            With BcGrid
                If Not boolGroup Then
                    TxtParentSelect.AllowNull = False

                    If boolUpdate Then

                        With .AddListView(KEY_ACC, My.Resources.con_User_ACCOUNTS)
                            .ContextMenuStrip = mnuCommon
                        End With

                        FillAccounts()

                    End If


                End If
                .Refresh()
            End With
        End If

        If BCObjectUIO.OID = "O0001402" Then
            boolInsert = BCMainUI.BCSecurity.IsInsert("CPerson", "")
            boolUpdate = BCMainUI.BCSecurity.IsUpdate("CPerson", "")

            btnNew.Enabled = boolInsert AndAlso Not boolNew

            If Not boolGroup Then
                With BcGrid
                    With .AddListView(KEY_ACC, My.Resources.con_User_ACCOUNTS)
                        .ContextMenuStrip = mnuCommon
                    End With

                    FillAccounts()

                    With .AddListView(KEY_TRAFFIC, My.Resources.con_TEXT_Documents)
                        .EnableMenuToDeskTop = True
                    End With
                    FillTraffic(False)

                End With
            End If
        End If

        BcGrid.Refresh()
        ' Computed after loading so the first grid edit enables Save correctly even if Name is not
        ' the field edited.
        boolValidateName = Not (BCObjectUIO.Fields.IsNull("Name") OrElse Trim(CStr(BCObjectUIO.Fields("Name"))).Length = 0)
    End Sub
    ''' <summary>
    ''' Does nothing unless the user holds the right matching the mode (insert for new, update for
    ''' existing). Any permitted edit enables Cancel. Name validity is recomputed only when the
    ''' changed field is Name (case-insensitive).
    ''' </summary>
    Private Sub ValidateInput(ByVal e As BCViews.BCGridEventArgs)

        If boolNew AndAlso Not boolInsert Then Exit Sub
        If Not boolNew AndAlso Not boolUpdate Then Exit Sub


        btnCancel.Enabled = True

        If e.FieldName.ToUpper = "NAME" Then
            boolValidateName = Not (BCObjectUIO.Fields.IsNull("Name") OrElse Trim(CStr(BCObjectUIO.Fields("Name"))).Length = 0)

        End If
        btnSave.Enabled = boolValidateName

    End Sub
    ''' <summary>
    ''' Exits early for new, group or read-only records, or when no address list view exists.
    ''' Columns are created once, then rows are rebuilt from GetUserAddresses.
    ''' </summary>
    Private Sub FillAddresses()
        If boolNew Then Exit Sub
        If boolGroup Then Exit Sub
        If Not boolUpdate Then Exit Sub

        Dim lvw As BCBaseViews.BCListView = BcGrid.GetListView(KEY_USER_ADDRESSES)
        If lvw Is Nothing Then Exit Sub

        If lvw.Columns.Count = 0 Then
            With lvw.Columns
                .Add("Tipas", 90)
                .Add("Gyvenvietė", 120)
                .Add("Indeksas", 90)
                .Add("Gatvė", 120)
                .Add("Namo num.", 90)
                .Add("Patalpos num.", 90)
                .Add("Telefonas", 90)
                .Add("Faksas", 90)
                .Add("El. paštas", 100)
                .Add("Pagrindinis", 70)
            End With
        End If

        ' An OIDR of 8 characters or fewer skips loading. FillAccounts uses the same threshold
        ' written as < 9.
        If BCObjectUIO.OIDR.Length <= 8 Then Exit Sub
        Dim res As DalriVan.BOResult = _
            BCObjectUIO.Properties("GetUserAddresses", BCObjectUIO.OIDR)
        If res.ErrCode <> 0 Then Exit Sub

        Dim dt As DataTable = res.Ds.Tables(0)
        Dim r As DataRow
        Dim item As ListViewItem
        lvw.Items.Clear()
        lvw.BeginUpdate()
        For Each r In dt.Rows
            With r
                ' A row that throws is skipped silently, though its item may already have been
                ' added with only some columns.
                Try
                    item = lvw.Items.Add(.Item("AddressType").ToString)
                    item.Tag = r

                    item.SubItems.Add(.Item("Region").ToString)
                    item.SubItems.Add(.Item("PostCode").ToString)
                    item.SubItems.Add(.Item("Street").ToString)
                    item.SubItems.Add(.Item("Building").ToString)
                    item.SubItems.Add(.Item("Room").ToString)
                    item.SubItems.Add(.Item("Phone").ToString)
                    item.SubItems.Add(.Item("Fax").ToString)
                    item.SubItems.Add(.Item("EMail").ToString)
                    ' The last column gets "Taip" only when FlagMain is true. Otherwise that
                    ' sub-item is absent.
                    If .Item("FlagMain") Then item.SubItems.Add("Taip")

                Catch ex As Exception

                End Try
            End With
        Next
        lvw.EndUpdate()

    End Sub

    ''' <summary>
    ''' Works in two phases. The first call on an empty list builds the columns and a single
    ''' placeholder row with image key "More". Double-clicking that row calls FillTraffic(True),
    ''' which loads documents for the period and replaces all rows. A False call on a non-empty list
    ''' ends with dt Nothing and exits.
    ''' </summary>
    Private Sub FillTraffic(Optional ByVal bRefresh As Boolean = False)

        Dim dt As DataTable = Nothing
        Dim lvw As BCBaseViews.BCListView = BcGrid.GetListView(KEY_TRAFFIC)
        Dim item As ListViewItem
        If lvw.Items.Count = 0 AndAlso Not bRefresh Then
            With lvw.Columns
                .Add(My.Resources.con_Personal_lvwDocuments_Column_DGroup, 200)
                .Add(My.Resources.con_Personal_lvwDocuments_Column_Number, 150)
                .Add(My.Resources.con_Personal_lvwDocuments_Column_Date, 120)
                With .Add(My.Resources.con_Personal_lvwDocuments_Column_Sum, 150)
                    .TextAlign = HorizontalAlignment.Right
                End With
                With .Add(My.Resources.con_Personal_lvwDocuments_Column_Debt, 150)
                    .TextAlign = HorizontalAlignment.Right
                End With
            End With
            lvw.SmallImageList = BCObjectUIO.BCMainUI.ImageList16
            item = lvw.Items.Add(My.Resources.Resources.con_Caption_Refresh, "More")
            With item.SubItems
                .Add("")
                .Add("")
                .Add("")
            End With
            ' The placeholder defers the document query until the user asks for it.
            Exit Sub
        End If

        If bRefresh Then
            dt = Nothing
            SetCursorWait()
            ' GetParameters supplies the quoted OIDR and date range. On error the cursor is
            ' restored and the list is kept unchanged.
            Dim res As DalriVan.BOResult = BCObjectUIO.Properties("GetTraffic", GetParameters())
            If res.ErrCode <> 0 Then
                SetCursorDefault()
                Exit Sub
            End If
            dt = res.Ds.Tables(0)
            SetCursorDefault()
        End If

        ' Or evaluates both operands, which is harmless here since both are plain checks.
        If Len(BCObjectUIO.OIDR) <= 8 Or dt Is Nothing Then Exit Sub

        Dim r As DataRow
        Dim sumDebt As Decimal
        lvw.Items.Clear()
        For Each r In dt.Rows
            With r
                Try
                    item = lvw.Items.Add(.Item("DocName").ToString)
                    ' This string Tag is overwritten below, so each document item ends up tagged
                    ' with its DataRow.
                    item.Tag = r("OIDR").ToString
                    item.ImageKey = .Item("OType").ToString
                    item.SubItems.Add(If(.IsNull("Number"), "", CStr(.Item("Number"))))
                    item.SubItems.Add(If(.IsNull("Date"), "", CStr(.Item("Date"))))
                    item.SubItems.Add(Format(.Item("Suma"), "#0.00"))
                    ' The Debt column shows the magnitude, while the running total applies Sign:
                    ' debts 100 (Sign 1) and 30 (Sign -1) sum to 70.
                    item.SubItems.Add(Format(Math.Abs(.Item("Debt")), "#0.00"))
                    sumDebt += .Item("Debt") * .Item("Sign")
                    item.Tag = r
                Catch ex As Exception

                End Try
            End With
        Next

        ' A bold totals row is appended only when at least one document row was added, with the
        ' absolute total in the Debt column.
        If lvw.Items.Count > 0 Then
            item = lvw.Items.Add(" ")
            With item.SubItems
                .Add(" ")
                .Add(" ")
                .Add(" ")
                .Add(Format(Math.Abs(sumDebt), "#0.00"))
            End With
            item.Font = New Font(item.Font, FontStyle.Bold)
        End If
    End Sub
#End Region

#Region			"Methods.Form.txtSelect"
    Private Sub TxtParentSelect_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtParentSelect.AfterSelect


        ' Picking a parent shows the Save and Cancel buttons only if the name is already valid.
        If Not boolValidateName Then Exit Sub

        ShowButtons(True)


    End Sub

    Private Sub TxtParentSelect_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles TxtParentSelect.BCTreeViewNodeClick
        With e
            ' Rejects nodes that are not groups (GroupFlag 0), and stops an existing group from
            ' choosing itself as its own parent.
            .Cancel = (e.Row.Item("GroupFlag") = 0 OrElse _
                       (boolGroup AndAlso Not boolNew AndAlso e.Row.Item("ID") = BCObjectUIO.Row.Item("ID")))
        End With
    End Sub
#End Region

    'Aktualizuoja grido sąrašo datu parametrus
    Private Function GetParameters() As String

        ' Uses the explicit period when set. Otherwise it covers the last ViewDays days with an
        ' open end, e.g. ViewDays 30 gives today minus 30 days to 9999-12-31. The result is three
        ' quoted, comma-separated values: OIDR, from and to.
        Dim DATE_FROM As Date
        Dim DATE_TO As Date
        If ViewMode.boolByPeriod Then
            DATE_FROM = ViewMode.DateFrom
            DATE_TO = ViewMode.DateTo
        Else
            DATE_FROM = DateAdd("d", -ViewMode.ViewDays, Date.Today)
            DATE_TO = New Date(9999, 12, 31)
        End If


        Return String.Format("'{0}','{1}','{2}'", BCObjectUIO.OIDR, DATE_FROM.ToUniversalSQLDateString(""), DATE_TO.ToUniversalSQLDateString(""))


    End Function


    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Re-reading the object discards unsaved edits. Only on success are the grid refreshed and
        ' the buttons hidden.
        Dim res As DalriVan.BOResult = BCObjectUIO.Read(False)

        If res.ErrCode = 0 Then
            BcGrid.Refresh()
            MyBase.ShowButtons(False)
        Else
            MessageBox.Show(res.ErrDescription, BCObjectUIO.BCCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub


    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Captures the new-record state before saving, so the address and account lists are filled
        ' afterwards only for a record that was new when Save was clicked.
        Dim boolNewTemp As Boolean = boolNew
        'Parametrai irašomi prie asmens (tabloje User02). diferencijuojame pagal sąlygą
        If BCObjectUIO.OID = "O0001402" And Not boolNew Then

            ' Runs only for the second OID on existing records and may revert name edits before
            ' Save.
            CheckPersonInDocument()
        End If

        If boolGroup AndAlso BCObjectUIO.Row.IsNull("ParentID") Then
            BCObjectUIO.Row("ParentID") = 0
        End If

        With BCObjectUIO
            ' The save caption is the first and last name joined by a space.
            Save(String.Format("{0} {1}", .Fields("Name").ToString, .Fields("LastName").ToString), Nothing)
            MyBase.CloseModalDialog(True)
            If boolNewTemp Then
                FillAddresses()
                FillAccounts()
                boolNewTemp = False
            End If
        End With

    End Sub

    ''' <summary>
    ''' If the first cell of GetUser02IsUsedInDocuments is above 0 and the user lacks CPerson_CH,
    ''' changed Name and LastName are reset to their original row versions on both this object and
    ''' the grid's object. On a query error it only shows a message, and the caller still saves.
    ''' </summary>
    Private Sub CheckPersonInDocument()
        Dim res As DalriVan.BOResult = BCObjectUIO.Properties("GetUser02IsUsedInDocuments", String.Format("'{0}'", BCObjectUIO.OIDR))
        If (res.ErrCode <> 0) Then
            BCSystem2007.BCMainUI.MessageError(res.ErrDescription)
            Exit Sub
        End If

        Dim dt As DataTable = res.Table
        If dt.Rows(0).Item(0) > 0 Then
            Dim bChange As Boolean = False
            With BCObjectUIO
                If .Fields("Name").ToString <> .Fields("Name", DataRowVersion.Original).ToString AndAlso Not .BCSecurity.IsPermission("CPerson_CH", "") Then
                    .Fields("Name") = .Fields("Name", DataRowVersion.Original)
                    BcGrid.BCObjectUIO.Fields("Name") = .Fields("Name", DataRowVersion.Original)
                    bChange = True
                End If

                If .Fields("LastName").ToString <> .Fields("LastName", DataRowVersion.Original).ToString AndAlso Not .BCSecurity.IsPermission("CPerson_CH", "") Then
                    .Fields("LastName") = .Fields("LastName", DataRowVersion.Original)
                    BcGrid.BCObjectUIO.Fields("LastName") = .Fields("LastName", DataRowVersion.Original)
                    bChange = True
                End If

                If bChange Then BcGrid.Refresh()

            End With
        End If
    End Sub
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Creates a blank object, copies ParentID, GroupFlag and Active from the current record
        ' (plus PermanentResidenceIndetification for the second OID), and clears ParentCode.
        Dim New_User02 As UserUIO = BCObjectUIO.GetBCObject("", "", False)

        With BCObjectUIO.Fields
            New_User02.Fields("ParentID") = .Item("ParentID")
            New_User02.Fields("GroupFlag") = .Item("GroupFlag")
            New_User02.Fields("ParentCode") = String.Empty
            New_User02.Fields("Active") = .Item("Active")
            If BCObjectUIO.OID = "O0001402" Then
                New_User02.Fields("PermanentResidenceIndetification") = .Item("PermanentResidenceIndetification")
            End If

        End With
        ' The previous OIDR is kept so the desktop can refresh that record after the form switches
        ' to the new object.
        Dim soids As String = BCObjectUIO.OIDR
        BCObjectUIO = New_User02
        BcGrid.BCObjectUIO = BCObjectUIO
        BcGrid.Refresh()

        With BCObjectUIO
            ' Recomputed because the form now holds the unsaved object, which has no ID.
            boolNew = .Fields.IsNull("ID")
            TxtParentSelect.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(.OID & .Fields("ParentID").ToString, False)
            TxtParentSelect.Fields = .Fields
            TxtParentSelect.Refresh()
        End With
        ToolTipText = ""

        BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(soids)
    End Sub

#Region         "Methods.Override"
    Public Overrides Sub ShowButtons(Optional ByVal boolEnabled As Boolean = True)

        ' Enabling re-checks the CPersonal insert or update right for either OID. Disabling passes
        ' straight through.
        If boolEnabled Then
            If boolNew Then
                boolEnabled = BCMainUI.BCSecurity.IsInsert("CPersonal", "")
            Else
                boolEnabled = BCMainUI.BCSecurity.IsUpdate("CPersonal", "")
            End If
        End If

        MyBase.ShowButtons(boolEnabled)
    End Sub


#End Region


#Region "Adresai"

    Private Sub mnuAddItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuItemAdd.Click
        ' The sender is the menu item; its owner strip's SourceControl is the list view that
        ' opened the menu.
        Dim lvw As ListView = CType(sender.owner, ContextMenuStrip).SourceControl
        Select Case lvw.Name
            Case KEY_USER_ADDRESSES
                EditAddress()
            Case KEY_ACC
                EditAccount()
        End Select
    End Sub

    ''' <summary>
    ''' A row opens the existing address by its OIDR, and Nothing starts a new one. Either way it is
    ''' linked through User02ID, and the list is refilled only when the dialog reports OK.
    ''' </summary>
    Private Sub EditAddress(Optional ByVal row As DataRow = Nothing)
        Dim f As New frmUserAddress()
        If row IsNot Nothing Then
            f.Text = My.Resources.con_TEXT_Address
            f.BcGrid.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO("O0002600", "", False).GetBCObject(row.Item("OIDR"))
        Else
            f.Text = My.Resources.cap_TEXT_NewAddress
            f.BcGrid.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO("O0002600", "", False)
        End If
        f.BcGrid.BCObjectUIO.Fields("User02ID") = BCObjectUIO.Fields("ID")
        f.ShowDialog()

        If f.boolOK Then
            FillAddresses()
        End If

        f = Nothing
    End Sub
#End Region


    Private Sub mnuItemEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuItemEdit.Click
        Dim lvw As ListView = CType(sender.owner, ContextMenuStrip).SourceControl
        Select Case lvw.Name
            Case KEY_USER_ADDRESSES
                ' Passes the first selected item's DataRow Tag, which the Opening handler allows
                ' only when a selection exists.
                EditAddress(lvw.SelectedItems(0).Tag)
            Case KEY_ACC
                EditAccount(lvw.SelectedItems(0).Tag)
        End Select
    End Sub

    Private Sub mnucommon_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuCommon.Opening
        Dim lvw As ListView = CType(sender.SourceControl, ListView)
        ' All items are disabled for unsaved records. Delete requires Edit to be enabled, so it
        ' needs both update rights and a selection.
        If Not boolNew Then
            mnuItemAdd.Enabled = boolUpdate
            mnuItemEdit.Enabled = boolUpdate AndAlso lvw.SelectedItems.Count > 0
            mnuItemDelete.Enabled = boolUpdate AndAlso mnuItemEdit.Enabled
            If lvw.SelectedItems.Count > 0 Then
                ' Delete later reads OIDR from this stored DataRow.
                mnuItemEdit.Tag = lvw.SelectedItems(0).Tag
                mnuItemDelete.Tag = lvw.SelectedItems(0).Tag
            End If
        Else
            mnuItemAdd.Enabled = False
            mnuItemEdit.Enabled = False
            mnuItemDelete.Enabled = False
        End If
    End Sub

    Private Sub mnuItemDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuItemDelete.Click
        ' This local shadows the form's object. It loads the selected row's object by OIDR, and
        ' the deleted object's OID decides which list to refill.
        Dim BCObjectUIO As BCSystem2007.BCObjectUIO = Me.BCObjectUIO.BCMainUI.GetObjectUIO(mnuItemDelete.Tag.Item("OIDR"), "", False)

        If BCObjectUIO IsNot Nothing Then
            Dim soid As String = BCObjectUIO.OID
            If BCObjectUIO.DeleteBCObject(True).ErrCode = 0 Then
                SetCursorWait()
                Select Case soid
                    Case "O0002600"     'Adresai
                        FillAddresses()
                    Case "O0000500"     'sąskaitos
                        FillAccounts()
                End Select
                SetCursorDefault()
            End If
        End If
    End Sub

    Private Sub BcGrid_ListViewDoubleClick(ByVal sender As Object, _
                                           ByVal e As System.EventArgs) Handles BcGrid.ListViewDoubleClick
        ' For the document list, only the "More" placeholder reacts, because loaded document rows
        ' carry their OType as image key.
        If sender.SelectedItems.Count = 0 Then Exit Sub

        Dim i As ListViewItem = sender.SelectedItems(0)

        Select Case sender.name
            Case KEY_USER_ADDRESSES
                EditAddress(i.Tag)
            Case KEY_ACC
                EditAccount(i.Tag)
            Case KEY_TRAFFIC
                If i.ImageKey = "More" Then FillTraffic(True)
        End Select


    End Sub

#Region "Accounts"
    ''' <summary>
    ''' Columns are created once. Items are cleared before the guards, so new, group or read-only
    ''' records always show an empty list.
    ''' </summary>
    Private Sub FillAccounts()
        Dim lvw As BCBaseViews.BCListView = BcGrid.GetListView(KEY_ACC)
        If lvw Is Nothing Then
            Exit Sub
        End If
        If lvw.Columns.Count = 0 Then
            With lvw
                .AddColumn("AccountNumber", My.Resources.con_Personal_lvwAccount_Column_AccountNumber, HorizontalAlignment.Left, 150)
                .AddColumn("BankName", My.Resources.con_Personal_lvwAccount_Column_BankName, HorizontalAlignment.Left, 150)
                .AddColumn("CardType", My.Resources.con_Personal_lvwAccount_Column_CardType, HorizontalAlignment.Left, 110)
                .AddColumn("CardNumber", My.Resources.con_Personal_lvwAccount_Column_CardNumber, HorizontalAlignment.Left, 140)
                .AddColumn("ValidFrom", My.Resources.con_Personal_lvwAccount_Column_ValidFrom, HorizontalAlignment.Left, 100, False, "d")
                .AddColumn("ValidTo", My.Resources.con_Personal_lvwAccount_Column_ValidTo, HorizontalAlignment.Left, 100, False, "d")
            End With
        End If
        lvw.Items.Clear()
        If boolNew Then
            Exit Sub
        End If
        If boolGroup Then
            Exit Sub
        End If

        If Not boolUpdate Then
            Exit Sub
        End If

        If BCObjectUIO.OIDR.Length < 9 Then Exit Sub

        ' On error the message is shown and the list stays empty. Rows are filled only when the
        ' result has any.
        Dim res As DalriVan.BOResult = BCObjectUIO.Properties("GetAccounts", String.Format("'{0}'", BCObjectUIO.OIDR))
        If res.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(res.ErrDescription)
            Exit Sub
        End If

        If res.Ds.Tables(0).Rows.Count > 0 Then
            lvw.FillRows(res.Ds.Tables(0))
        End If

    End Sub

    ''' <summary>
    ''' A row edits the existing account by OIDR, and Nothing creates one. FOIDR links the account
    ''' to this record's OIDR, and the list is refilled only when the dialog reports OK.
    ''' </summary>
    Private Sub EditAccount(Optional ByVal row As DataRow = Nothing)
        Dim f As frmUserAccount = New frmUserAccount
        If row IsNot Nothing Then
            f.Text = My.Resources.con_User_ACCOUNT
            f.BCGrid.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO("O0000500", "", False).GetBCObject(row.Item("OIDR"))
        Else
            f.Text = My.Resources.con_User_NEW_ACCOUNT
            f.BCGrid.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO("O0000500", "", False)
        End If

        f.BCGrid.BCObjectUIO.Fields("FOIDR") = BCObjectUIO.Fields("OIDR")

        f.ShowDialog()

        If f.boolOK Then
            FillAccounts()
        End If
        f = Nothing
    End Sub

#End Region

End Class
