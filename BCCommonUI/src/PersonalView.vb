' Runs an editor view for a person record: it shows the record's fields in a grid, a group
' selector, and sub-lists of bank accounts, addresses, documents and document deliveries. The
' form's load runs InitForm in the background, which reads insert and update rights, then creates
' and fills the sub-lists according to the object's OID. Grid edits go through ValidateInput,
' which enables Save only while Name is non-blank. A context menu shared by the sub-lists, and
' double-clicks on them, send add, edit and delete actions to the matching editor dialog by list
' name, and each list is reloaded after a change. The rights flags, boolNew, ViewMode and the
' delivery table are shared state read by these handlers.
Imports System.ComponentModel
Imports DalriVan

Public Class PersonalView

#Region " Private Constants "

    ''' <summary>
    ''' Each key is both the name given to a sub-list by AddListView and the value that the menu and
    ''' double-click handlers compare lvw.Name against to choose an action.
    ''' </summary>
    Private Const KEY_USER_ADDRESSES As String = "UserAddresses"
    Private Const KEY_ACC As String = "ACC"
    Private Const KEY_TRAFFIC As String = "Traffic"
    Private Const KEY_DeliveryAddress As String = "DeliveryAddress"

#End Region

#Region " Private Members "

    ''' <summary>
    ''' Set in InitForm from the rights of the security object chosen by OID; ValidateInput and the
    ''' context menu read these flags.
    ''' </summary>
    Private boolInsert As Boolean
    Private boolUpdate As Boolean
    ''' <summary>
    ''' True while the Name field holds non-blank text; it decides whether Save is enabled and
    ''' whether a group change shows the buttons.
    ''' </summary>
    Private boolValidateName As Boolean
    ''' <summary>
    ''' Created once, on the first FillDocuments call, and reused for every later refresh.
    ''' </summary>
    Private lvwDocuments As BCBaseViews.BCListView
    ''' <summary>
    ''' Period or day-count settings read by GetParameters; set when the object is assigned and
    ''' replaced after the settings dialog.
    ''' </summary>
    Private ViewMode As BCSystem2007.ViewMode.typeViewMode
    Private lvwDeliveryAddress As BCBaseViews.BCListView
    ''' <summary>
    ''' Last delivery table loaded by FillDelivery; EditDelivery needs it as the dialog's data
    ''' source and does nothing while it is Nothing.
    ''' </summary>
    Private tblDeliveries As DataTable = Nothing

#End Region

#Region " NameSpace Constructor "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region

#Region " Public Override Proprties "

    ''' <summary>
    ''' Assigning the object also binds it to the grid and loads the current view mode, so both are
    ''' ready before InitForm runs.
    ''' </summary>
    Public Overloads Overrides Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Get
            Return MyBase.BCObjectUIO
        End Get
        Set(ByVal Value As BCSystem2007.BCObjectUIO)
            MyBase.BCObjectUIO = Value

            Me.BcGrid.BCObjectUIO = Value
            ViewMode = BCSystem2007.ViewMode.GetViewMode
        End Set
    End Property

#End Region

#Region " Private Methods "

    Private Sub frmPersonal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' InitForm runs through the base's worker rather than directly in the Load handler.
        RunWorkerAsync(AddressOf InitForm, Nothing, False)
    End Sub

    Private Sub BcGrid_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles BcGrid.Changed
        ValidateInput(e)
    End Sub

    ''' <summary>
    ''' Builds the view for the current object: decides new versus existing, binds the group
    ''' selector, reads rights, and adds and fills the sub-lists that suit the OID.
    ''' </summary>
    Private Sub InitForm()
        Dim boolObjectRight As String

        With Me.BCObjectUIO
            ' A record with no ID is treated as new; this flag gates most of the sub-list loading
            ' and the menu items.
            boolNew = .Fields.IsNull("ID")

            ' The group selector gets the object found under the OID followed by ParentID, and
            ' shares the record's Fields so that a selection writes into the record.
            txtSGroup.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(.OID & .Fields("ParentID").ToString, False)
            txtSGroup.Fields = .Fields
            txtSGroup.Refresh()
        End With

        ToolTipText = BCSystem2007.BCMainUI.FillAuditInfo(Me.BCObjectUIO)

        ' The security object checked depends on the OID: "CPersonal" for O0001401 and "CPerson"
        ' for any other.
        If BCObjectUIO.OID = "O0001401" Then
            boolObjectRight = "CPersonal"
        Else
            boolObjectRight = "CPerson"
        End If

        Me.boolInsert = BCMainUI.BCSecurity.IsInsert(boolObjectRight, "")
        Me.boolUpdate = BCMainUI.BCSecurity.IsUpdate(boolObjectRight, "")
        ' New is offered only to a user with the insert right, and only when an existing record is
        ' open.
        Me.btnNew.Enabled = (Me.boolInsert AndAlso Not Me.boolNew)

        If BCObjectUIO.OID = "O0001401" Then
            If Me.boolUpdate Then
                ' For O0001401 the accounts list is added only when the user has the update right;
                ' without it no accounts list exists and FillAccounts returns at once.
                Dim lvwTemp As BCBaseViews.BCListView = Me.BCGrid.AddListView(KEY_ACC, My.Resources.con_User_ACCOUNTS)
                lvwTemp.ContextMenuStrip = Me.mnuCommon
                lvwTemp = Nothing

                Me.FillAccounts()

            End If
        End If

        ' For O0001402, accounts, addresses and documents are always added, whatever the update right.
        If BCObjectUIO.OID = "O0001402" Then
            Dim lvwTemp As BCBaseViews.BCListView = Me.BCGrid.AddListView(KEY_ACC, My.Resources.con_User_ACCOUNTS)

            lvwTemp.ContextMenuStrip = Me.mnuCommon
            lvwTemp = Me.BCGrid.AddListView(KEY_USER_ADDRESSES, My.Resources.con_TEXT_Address)
            lvwTemp.ContextMenuStrip = Me.mnuCommon
            lvwTemp = Nothing

            Me.FillAccounts()
            Me.FillAddresses()
            Me.FillDocuments()
        End If

        ' Deliveries are loaded for every OID, new records included.
        Me.FillDelivery()
        Me.BCGrid.Refresh()
        ' Sets the starting name validity so that Save reflects a record that already has a name.
        Me.boolValidateName = Not ((BCObjectUIO.Fields.IsNull("Name")) OrElse (Trim(CStr(BCObjectUIO.Fields.Item("Name"))).Length = 0))
    End Sub

    ''' <summary>
    ''' Enables Cancel after any edit the user has the right to make; Save follows the name check.
    ''' Without the right for the record's state, nothing changes.
    ''' </summary>
    Private Sub ValidateInput(ByVal e As BCViews.BCGridEventArgs)
        If (boolNew AndAlso Not Me.boolInsert) OrElse _
         (Not boolNew AndAlso Not Me.boolUpdate) Then Return

        btnCancel.Enabled = True
        ' Name validity is recalculated only when Name itself changed, matched case-insensitively,
        ' and otherwise the stored result is kept.
        If e.FieldName.ToUpper = "NAME" Then
            Me.boolValidateName = Not ((BCObjectUIO.Fields.IsNull("Name")) OrElse (Trim(CStr(BCObjectUIO.Fields.Item("Name"))).Length = 0))
        End If
        btnSave.Enabled = Me.boolValidateName
    End Sub

    ''' <summary>
    ''' Fills the addresses list for an existing record when the user has the update right; new
    ''' records and missing lists are skipped.
    ''' </summary>
    Private Sub FillAddresses()
        If Not Me.boolNew Then
            If Not Me.boolUpdate Then Return

            Dim lvwTemp As BCBaseViews.BCListView
            lvwTemp = Me.BCGrid.GetListView(KEY_USER_ADDRESSES)

            If lvwTemp Is Nothing Then Return

            Dim lvwitem As ListViewItem
            Dim tblTemp As DataTable
            Dim res As DalriVan.BOResult

            ' Columns have fixed header texts and are added only on the first fill, so repeated
            ' reloads do not duplicate them.
            If lvwTemp.Columns.Count = 0 Then
                With lvwTemp.Columns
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

            ' A record reference of eight characters or fewer is not queried; FillAccounts and
            ' FillDocuments apply the same length limit.
            If BCObjectUIO.OIDR.Length <= 8 Then Return
            res = BCObjectUIO.Properties("GetUserAddresses", BCObjectUIO.OIDR)
            If res.ErrCode <> 0 Then Return

            tblTemp = res.Ds.Tables(0)
            res = Nothing

            ' Items are cleared before BeginUpdate; EndUpdate at the end repaints once after all
            ' rows are added.
            lvwTemp.Items.Clear()
            lvwTemp.BeginUpdate()

            Dim row As DataRow

            For Each row In tblTemp.Rows
                With row
                    Try
                        lvwitem = lvwTemp.Items.Add(.Item("AddressType").ToString)
                        ' The source DataRow is stored in the Tag so that edit and delete can read
                        ' the address's OIDR later.
                        lvwitem.Tag = row

                        lvwitem.SubItems.Add(.Item("Region").ToString)
                        lvwitem.SubItems.Add(.Item("PostCode").ToString)
                        lvwitem.SubItems.Add(.Item("Street").ToString)
                        lvwitem.SubItems.Add(.Item("Building").ToString)
                        lvwitem.SubItems.Add(.Item("Room").ToString)
                        lvwitem.SubItems.Add(.Item("Phone").ToString)
                        lvwitem.SubItems.Add(.Item("Fax").ToString)
                        lvwitem.SubItems.Add(.Item("EMail").ToString)

                        ' The last column gets text only for the main address; other rows end one
                        ' sub-item short.
                        If CBool(.Item("FlagMain")) Then
                            lvwitem.SubItems.Add("Taip")
                        End If
                    Catch ex As Exception

                    End Try
                End With
            Next

            lvwTemp.EndUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Refresh delegate for the documents list; a new record has nothing to load.
    ''' </summary>
    Private Sub RefreshDocuments()
        If boolNew Then Return
        Me.FillDocuments(True)
    End Sub
    ''' <summary>
    ''' Without bRefresh, the first call only builds the columns and a placeholder row; documents
    ''' are fetched only when bRefresh is True (double-click on the placeholder, the settings menu,
    ''' or the list's refresh delegate).
    ''' </summary>
    Private Sub FillDocuments(Optional ByVal bRefresh As Boolean = False)
        Dim tblTemp As DataTable = Nothing
        If lvwDocuments Is Nothing Then
            lvwDocuments = Me.BCGrid. _
                AddListView(KEY_TRAFFIC, My.Resources.con_TEXT_Documents)
            lvwDocuments.EnableMenuToDeskTop = True
            lvwDocuments.RefreshDelegate = New BCBaseViews.BCListView.ListViewRefreshDelegate(AddressOf RefreshDocuments)
            lvwDocuments.ContextMenuStrip = Me.mnuDocument
        End If

        ' Once the placeholder exists the list is no longer empty, so later non-refresh calls go
        ' on to the load part, where tblTemp stays Nothing and the method returns.
        If lvwDocuments.Items.Count = 0 AndAlso Not bRefresh Then
            With lvwDocuments.Columns
                .Add(My.Resources.con_Personal_lvwDocuments_Column_DGroup, 200)
                .Add(My.Resources.con_Personal_lvwDocuments_Column_Number, 150)

                .Add(My.Resources.con_Personal_lvwDocuments_Column_Date, 120)

                Dim ColTemp As System.Windows.Forms.ColumnHeader
                ColTemp = .Add(My.Resources.con_Personal_lvwDocuments_Column_Sum, 150)
                ColTemp.TextAlign = HorizontalAlignment.Right
                ColTemp = Nothing

                ColTemp = .Add(My.Resources.con_Personal_lvwDocuments_Column_Debt, 150)
                ColTemp.TextAlign = HorizontalAlignment.Right
                ColTemp = Nothing
            End With

            lvwDocuments.SmallImageList = Me.BCObjectUIO.BCMainUI.ImageList16
            ' The placeholder row carries the image key "More"; the double-click handler looks for
            ' that key to start loading.
            With lvwDocuments.Items.Add(My.Resources.con_Caption_Refresh, "More").SubItems
                .Add(String.Empty)
                .Add(String.Empty)
                .Add(String.Empty)
            End With
            Return
        End If

        Dim res As DalriVan.BOResult
        If bRefresh Then
            Me.SetCursorWait()
            ' The query takes the record reference and the date range built by GetParameters.
            res = Me.BCObjectUIO.Properties("GetTraffic", GetParameters)
            If res.ErrCode <> 0 Then
                Me.SetCursorDefault()
                Return
            End If

            tblTemp = res.Ds.Tables(0)
            res = Nothing
            Me.SetCursorDefault()
        End If

        ' Or evaluates both sides here, so this test runs for every call that reaches it.
        If Len(BCObjectUIO.OIDR) <= 8 Or tblTemp Is Nothing Then Return

        Dim row As DataRow
        Dim lvwitem As ListViewItem
        lvwDocuments.Items.Clear()
        Dim DebtSum As Decimal
        For Each row In tblTemp.Rows
            With row
                Try
                    lvwitem = lvwDocuments.Items.Add(.Item("DocName").ToString)
                    ' The Tag first takes the OIDR string and is replaced by the whole row once
                    ' the row is filled; if the row fails midway, the string stays.
                    lvwitem.Tag = .Item("OIDR").ToString
                    lvwitem.ImageKey = .Item("OType").ToString

                    With lvwitem.SubItems
                        .Add(row.Item("Number"))
                        .Add(row.Item("Date"))
                        .Add(Format(row.Item("Suma"), "#0.00"))
                        ' Each row shows the debt as a positive number, while the sign is kept for
                        ' the total below.
                        .Add(Format(Math.Abs(row.Item("Debt")), "#0.00"))
                    End With
                    ' The total weights each debt by its Sign column: debts 10 with sign 1 and 4
                    ' with sign -1 give 10 - 4 = 6.
                    DebtSum += .Item("Debt") * .Item("Sign")
                    lvwitem.Tag = row
                Catch ex As Exception

                End Try
            End With
        Next

        ' The bold total row puts the absolute total under the fifth column (debt): the item text
        ' fills column one and three blank sub-items fill columns two to four. A total of -6 shows
        ' as "6.00".
        If lvwDocuments.Items.Count > 0 Then
            lvwitem = lvwDocuments.Items.Add(" ")
            With lvwitem.SubItems
                .Add(" ")
                .Add(" ")
                .Add(" ")
                Dim SumSub As System.Windows.Forms.ListViewItem.ListViewSubItem
                SumSub = .Add(Format(Math.Abs(DebtSum), "#0.00"))
                lvwitem.Font = New System.Drawing.Font(lvwitem.Font, FontStyle.Bold)
            End With
        End If

    End Sub

    ''' <summary>
    ''' After the period dialog is confirmed, the new view mode is stored and the documents are
    ''' reloaded with it; on cancel nothing changes.
    ''' </summary>
    Private Sub mnuDocumentSettings_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDocumentSettings.Click
        If Not BCSystem2007.ViewMode.Show(Me.ViewMode) Then Return

        Me.ViewMode = BCSystem2007.ViewMode.ReturnTypeViewMode
        FillDocuments(True)
    End Sub

    Private Sub txtSGroup_AfterSelect(ByVal sender As Object, ByVal e As EventArgs) Handles txtSGroup.AfterSelect
        ' A group change shows the Save and Cancel buttons only when the record already has a
        ' valid name.
        If Not boolValidateName Then Return
        ShowButtons()
    End Sub

    Private Sub txtSGroup_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSGroup.BCTreeViewNodeAdd
        ' Nodes whose GroupFlag is 0 are cancelled, so the selector offers only group nodes.
        e.Cancel = e.Row.Item("GroupFlag") = 0
    End Sub

    ''' <summary>
    ''' Builds the argument string "'OIDR','from','to'" for the documents query.
    ''' </summary>
    Private Function GetParameters() As String
        Dim dDateFrom, dDateTo As Date

        If ViewMode.boolByPeriod Then
            dDateFrom = ViewMode.DateFrom
            dDateTo = ViewMode.DateTo
        Else
            ' Without a fixed period the range runs from ViewDays before today to an open
            ' far-future end; with ViewDays = 30 it starts thirty days back.
            dDateFrom = DateAdd("d", -ViewMode.ViewDays, Date.Today)
            dDateTo = New Date(9999, 12, 31)
        End If

        Return String.Format("'{0}','{1}','{2}'", _
            Me.BCObjectUIO.OIDR, _
            dDateFrom.ToUniversalSQLDateString(""), _
            dDateTo.ToUniversalSQLDateString(""))
    End Function

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Cancel reloads the record through Read(False) to drop the edits; on success the grid is
        ' repainted and the buttons are disabled.
        Dim res As DalriVan.BOResult = Me.BCObjectUIO.Read(False)
        If res.ErrCode <> 0 Then
            MessageBox.Show(res.ErrDescription, Me.BCObjectUIO.BCCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Me.BCGrid.Refresh()
            MyBase.ShowButtons(False)
        End If
        res = Nothing
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        ' boolNew is copied before saving so that addresses and accounts are reloaded only for a
        ' record that was new when Save was pressed.
        Dim boolNewTemp As Boolean = boolNew
        ' For existing O0001402 records, name changes are checked against document use before
        ' saving.
        If BCObjectUIO.OID = "O0001402" And Not boolNew Then
            CheckPersonInDocument()
        End If
        With Me.BCObjectUIO

            ' The save caption is the first name and last name joined by a space.
            Me.Save(String.Format("{0} {1}", .Fields("Name").ToString, .Fields("LastName").ToString), Nothing)
        End With
        Me.CloseModalDialog(True)
        If boolNewTemp Then
            Me.FillAddresses()
            Me.FillAccounts()
            boolNewTemp = False
        End If
    End Sub

    ''' <summary>
    ''' Asks whether the person is used in documents; if the count in the first cell is above zero,
    ''' Name and LastName changes are undone for a user without the "CPerson_CH" permission. If the
    ''' query fails, an error is shown and nothing is undone.
    ''' </summary>
    Private Sub CheckPersonInDocument()
        Dim res As DalriVan.BOResult
        res = BCObjectUIO.Properties("GetUser02IsUsedInDocuments", String.Format("'{0}'", BCObjectUIO.OIDR))
        If res.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(res.ErrDescription)
            Return
        End If
        Dim tbl As DataTable
        tbl = res.Table
        res = Nothing
        If tbl.Rows(0).Item(0) > 0 Then
            Dim CancelEdit As Boolean = False
            ' A change is found by comparing the current value with the row's Original version.
            If BCObjectUIO.Fields.Item("Name").ToString <> BCObjectUIO.Fields.Item("Name", DataRowVersion.Original).ToString AndAlso Not BCObjectUIO.BCSecurity.IsPermission("CPerson_CH", "") Then
                'Rollback data
                BCObjectUIO.Fields.Item("Name") = BCObjectUIO.Fields.Item("Name", DataRowVersion.Original)
                ' The grid's object is reset too, so that the grid and the saved record show the
                ' same value.
                Me.BcGrid.BCObjectUIO.Fields.Item("Name") = BCObjectUIO.Fields.Item("Name", DataRowVersion.Original)
                CancelEdit = True
            End If
            If BCObjectUIO.Fields.Item("LastName").ToString <> BCObjectUIO.Fields.Item("LastName", DataRowVersion.Original).ToString AndAlso Not BCObjectUIO.BCSecurity.IsPermission("CPerson_CH", "") Then
                'Rollback data
                BCObjectUIO.Fields.Item("LastName") = BCObjectUIO.Fields.Item("LastName", DataRowVersion.Original)
                Me.BcGrid.BCObjectUIO.Fields.Item("LastName") = BCObjectUIO.Fields.Item("LastName", DataRowVersion.Original)
                CancelEdit = True
            End If
            ' The grid is repainted only when a value was reverted.
            If CancelEdit Then
                Me.BcGrid.Refresh()
            End If

        End If

    End Sub
    ''' <summary>
    ''' Replaces the open record with a blank one in the same place: ParentID, GroupFlag and Active
    ''' are copied, ParentCode is cleared, and for O0001402 the residence field is copied too.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim oTemp As UserUIO
        oTemp = CType(Me.BCObjectUIO.GetBCObject(""), UserUIO)

        With Me.BCObjectUIO.Fields
            oTemp.Fields.Item("ParentID") = .Item("ParentID")
            oTemp.Fields.Item("GroupFlag") = .Item("GroupFlag")
            oTemp.Fields.Item("ParentCode") = ""
            oTemp.Fields.Item("Active") = .Item("Active")
            If Me.BCObjectUIO.OID = "O0001402" Then
                oTemp.Fields.Item("PermanentResidenceIndetification") = .Item("PermanentResidenceIndetification")
            End If
        End With

        ' The old reference is kept so the desktop can be told which object was replaced by which.
        Dim strOIDR As String = Me.BCObjectUIO.OIDR

        Me.BCObjectUIO = oTemp
        Me.BCGrid.BCObjectUIO = Me.BCObjectUIO
        Me.BCGrid.Refresh()

        With Me.BCObjectUIO
            ' The new object has no ID, so boolNew becomes True; this in turn disables the
            ' sub-list menus until the record is saved.
            boolNew = .Fields.IsNull("ID")
            Me.boolValidateName = Not ((.Fields.IsNull("Name")) OrElse (Trim(CStr(.Fields.Item("Name"))).Length = 0))

            txtSGroup.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(.OID & .Fields("ParentID").ToString, False)
            txtSGroup.Fields = .Fields
            txtSGroup.Refresh()
        End With
        ' Audit details belonged to the previous record, so the tooltip is cleared.
        ToolTipText = ""
        Me.RaiseEventRefreshObjectOnDesktop(strOIDR, oTemp.OIDR)
    End Sub

    ''' <summary>
    ''' An enable request is reduced to the "CPersonal" insert right for new records or the update
    ''' right for existing ones; a disable request is passed on unchanged.
    ''' </summary>
    Public Overrides Sub ShowButtons(Optional ByVal boolEnabled As Boolean = True)
        If boolEnabled Then
            If boolNew Then
                boolEnabled = BCMainUI.BCSecurity.IsInsert("CPersonal", "")
            Else
                boolEnabled = BCMainUI.BCSecurity.IsUpdate("CPersonal", "")
            End If
        End If
        MyBase.ShowButtons(boolEnabled)
    End Sub

    ''' <summary>
    ''' Opens the address dialog: with a row it edits the object found by that row's OIDR, without a
    ''' row it creates one. The address is linked to this person through User02ID = ID, and the list
    ''' is reloaded only when the dialog reports OK.
    ''' </summary>
    Private Sub EditAddress(Optional ByVal row As DataRow = Nothing)
        Dim ed As New PersonalAddressView
        With ed
            If Not (row Is Nothing) Then
                .Text = My.Resources.con_TEXT_Address
                .BcGrid.BCObjectUIO = Me.BCObjectUIO.BCMainUI.GetObjectUIO("O0002600"). _
                    GetBCObject(row.Item("OIDR"))
            Else
                .Text = My.Resources.cap_TEXT_NewAddress
                .BcGrid.BCObjectUIO = Me.BCObjectUIO.BCMainUI.GetObjectUIO("O0002600")
            End If
            .BcGrid.BCObjectUIO.Fields.Item("User02ID") = BCObjectUIO.Fields.Item("ID")
            .ShowDialog()
            If .boolOK Then
                Me.FillAddresses()
            End If
        End With
    End Sub

    Private Sub mnuAddItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuItemAdd.Click
        ' The clicked list is found through the menu item's owning strip and the control that
        ' opened it.
        Dim lvw As ListView = CType(CType(sender.owner, ContextMenuStrip).SourceControl, ListView)
        Select Case lvw.Name
            Case KEY_USER_ADDRESSES
                EditAddress()
            Case KEY_ACC
                EditAccount()
            Case KEY_DeliveryAddress
                EditDelivery()
        End Select
    End Sub

    Private Sub mnuItemEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuItemEdit.Click
        Dim lvw As ListView = CType(CType(sender.owner, ContextMenuStrip).SourceControl, ListView)
        Select Case lvw.Name
            Case KEY_USER_ADDRESSES
                ' Edit uses the first selected item; the Opening handler enables Edit only when
                ' there is a selection.
                EditAddress(CType(lvw.SelectedItems(0).Tag, System.Data.DataRow))
            Case KEY_ACC
                EditAccount(CType(lvw.SelectedItems(0).Tag, System.Data.DataRow))
            Case KEY_DeliveryAddress
                EditDelivery(CType(lvw.SelectedItems(0).Tag, System.Data.DataRow))
        End Select
    End Sub

    ''' <summary>
    ''' On a new record every item is disabled. On an existing one, Add needs the update right, Edit
    ''' also needs a selection, and Delete follows Edit. The selected row is stored in the Edit and
    ''' Delete tags.
    ''' </summary>
    Private Sub mnucommon_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles mnuCommon.Opening
        Dim lvw As ListView = sender.SourceControl
        If Not boolNew Then
            mnuItemAdd.Enabled = boolUpdate

            mnuItemEdit.Enabled = boolUpdate AndAlso lvw.SelectedItems.Count > 0
            mnuItemDelete.Enabled = boolUpdate AndAlso mnuItemEdit.Enabled

            If lvw.SelectedItems.Count > 0 Then
                mnuItemEdit.Tag = lvw.SelectedItems(0).Tag
                mnuItemDelete.Tag = lvw.SelectedItems(0).Tag
            End If
        Else
            mnuItemAdd.Enabled = False
            mnuItemEdit.Enabled = False
            mnuItemDelete.Enabled = False
        End If
    End Sub

    Private Sub mnuItemDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuItemDelete.Click
        Dim objTemp As BCSystem2007.BCObjectUIO
        Dim lvw As ListView = CType(sender.owner, ContextMenuStrip).SourceControl

        Me.SetCursorWait()
        Select Case lvw.Name
            Case KEY_USER_ADDRESSES
                ' The row stored in the Delete tag by the Opening handler supplies the OIDR of the
                ' object to delete.
                objTemp = Me.BCObjectUIO.BCMainUI.GetObjectUIO(mnuItemDelete.Tag.Item("OIDR"))
                If objTemp Is Nothing Then
                    Me.SetCursorDefault()
                    Exit Sub
                End If
                ' The list is reloaded only after a delete with no error code.
                If objTemp.DeleteBCObject(True).ErrCode = 0 Then
                    Me.FillAddresses()
                End If
            Case KEY_ACC
                objTemp = Me.BCObjectUIO.BCMainUI.GetObjectUIO(mnuItemDelete.Tag.Item("OIDR"))
                If objTemp Is Nothing Then
                    Me.SetCursorDefault()
                    Exit Sub
                End If
                If objTemp.DeleteBCObject(True).ErrCode = 0 Then
                    Me.FillAccounts()
                End If
            Case KEY_DeliveryAddress
                ' Delivery rows are deleted from the shared table instead of through an object,
                ' using the current selection.
                Me.DeleteDelivery(CType(lvw.SelectedItems(0).Tag, System.Data.DataRow))
        End Select
        ' The cursor is reset on every way out of this handler.
        Me.SetCursorDefault()
    End Sub

    Private Sub BcGrid_ListViewDoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles BcGrid.ListViewDoubleClick
        If sender.SelectedItems.Count = 0 Then Return

        Dim lvwitem As ListViewItem = sender.SelectedItems(0)
        Select Case sender.name
            Case KEY_USER_ADDRESSES
                EditAddress(CType(lvwitem.Tag, System.Data.DataRow))
            Case KEY_ACC
                EditAccount(CType(lvwitem.Tag, System.Data.DataRow))
            Case KEY_DeliveryAddress
                EditDelivery(CType(lvwitem.Tag, System.Data.DataRow))
            Case KEY_TRAFFIC
                ' In the documents list only the placeholder row starts a load; a double-click on
                ' any other document row does nothing here.
                If lvwitem.ImageKey = "More" Then
                    FillDocuments(True)
                End If
        End Select
    End Sub

#Region " Accounts "

    ''' <summary>
    ''' Fills the accounts list when it exists. Columns are defined once, with the two validity
    ''' dates formatted with "d". For a new record the list stays empty; for an existing one it
    ''' needs the update right and a reference of at least nine characters.
    ''' </summary>
    Private Sub FillAccounts()
        Dim lvw As BCBaseViews.BCListView = Me.BCGrid.GetListView(KEY_ACC)
        If lvw Is Nothing Then Exit Sub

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

        If Not Me.boolNew Then
            If Not Me.boolUpdate Then Exit Sub
            If Me.BCObjectUIO.OIDR.Length < 9 Then Exit Sub
            ' The reference is passed wrapped in single quotes, as the only argument.
            Dim res As DalriVan.BOResult = Me.BCObjectUIO.Properties("GetAccounts", String.Format("'{0}'", Me.BCObjectUIO.OIDR))
            If res.ErrCode <> 0 Then
                BCSystem2007.BCMainUI.MessageError(res.ErrDescription)
                Exit Sub
            End If

            ' Rows are filled only when the first table has any; otherwise the list stays cleared.
            If res.Ds.Tables(0).Rows.Count > 0 Then
                lvw.FillRows(res.Ds.Tables(0))
            End If

            res = Nothing
        End If


    End Sub

    ''' <summary>
    ''' Opens the bank-account dialog for an existing row (by its OIDR) or a new account. The
    ''' account is linked through FOIDR = the person's OIDR, and the list is reloaded on OK.
    ''' </summary>
    Private Sub EditAccount(Optional ByVal row As DataRow = Nothing)
        Dim ed As New PersonalBankAccountView
        With ed
            If Not (row Is Nothing) Then
                .Text = My.Resources.con_User_ACCOUNT
                .BCGrid.BCObjectUIO = Me.BCObjectUIO.BCMainUI.GetObjectUIO("O0000500"). _
                GetBCObject(row.Item("OIDR"))
            Else
                .Text = My.Resources.con_User_NEW_ACCOUNT
                .BCGrid.BCObjectUIO = Me.BCObjectUIO.BCMainUI.GetObjectUIO("O0000500")
            End If
            .BCGrid.BCObjectUIO.Fields.Item("FOIDR") = BCObjectUIO.Fields.Item("OIDR")
            .ShowDialog()
            If .boolOK Then
                Me.FillAccounts()
            End If
        End With
    End Sub

#End Region

#Region " Delivery Address "

    ''' <summary>
    ''' Builds the delivery list with its columns on the first call, then on each call loads
    ''' deliveries for this record in the current culture. The result is kept in tblDeliveries as
    ''' the data source for the delivery dialog.
    ''' </summary>
    Private Sub FillDelivery()
        If lvwDeliveryAddress Is Nothing Then
            lvwDeliveryAddress = BcGrid.AddListView(KEY_DeliveryAddress, My.Resources.con_User_DocumentDelivery)
            lvwDeliveryAddress.ContextMenuStrip = mnuCommon
            With lvwDeliveryAddress
                .AddColumn("DocumentName", "Dokumentas", HorizontalAlignment.Left, 250)
                .AddColumn("DocymentDeliveryTypeName", "Siuntimo būdas", HorizontalAlignment.Left, 120)
                .AddColumn("Email", "El. paštas", HorizontalAlignment.Left, 120)
                .AddColumn("Country", "Šalys", HorizontalAlignment.Left, 120)
                .AddColumn("City", "Gyvenvietė", HorizontalAlignment.Left, 120)
                .AddColumn("Street", "Gatvė", HorizontalAlignment.Left, 120)
            End With

            lvwDeliveryAddress.ContextMenuStrip = mnuCommon
        End If

        Me.SetCursorWait()
        Dim culturename As String = BCSystem2007.BCSystem.BCSettings.ApplicationSettings.CultureName

        Dim res As DalriVan.BOResult = BCSystem2007.BCSystem. _
                                       MainUI.GetObjectUI("O0002700"). _
                                       Properties("GetDocumentDeliveries", String.Format("'{0}','{1}'", Me.BCObjectUIO.OIDR, culturename))

        ' On a failed query, tblDeliveries keeps its previous value and the list is not refilled.
        If res.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(res.ErrDescription)
            Me.SetCursorDefault()
            Exit Sub
        End If

        tblDeliveries = res.Table
        lvwDeliveryAddress.FillRows(tblDeliveries)
        Me.SetCursorDefault()

        res = Nothing

    End Sub

    ''' <summary>
    ''' A Nothing row opens the dialog for a new entry. The dialog works on the shared table, and
    ''' the list is reloaded only when it returns OK.
    ''' </summary>
    Private Sub EditDelivery(Optional ByVal row As DataRow = Nothing)
        If Me.tblDeliveries Is Nothing Then Exit Sub

        Dim ed As New DeliveryView
        With ed
            .Text = My.Resources.con_User_DocumentDelivery
            .Row = row
            .TableSource = Me.tblDeliveries
            .BCObjectUIO = Me.BCObjectUIO

            If .ShowDialog() <> DialogResult.OK Then
                Exit Sub
            End If

            Me.FillDelivery()
        End With
    End Sub

    ''' <summary>
    ''' The row is marked deleted in the shared table, and the whole table, named
    ''' "DocumentDeliveries", is passed to SaveProperties. The list is reloaded only when there is
    ''' no error code.
    ''' </summary>
    Private Sub DeleteDelivery(ByVal row As DataRow)

        row.Table.TableName = "DocumentDeliveries"
        row.Delete()

        Dim res As DalriVan.BOResult = BCSystem2007.BCSystem.MainUI.SaveProperties(row.Table, "")

        If res.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(res.ErrDescription)
            Exit Sub
        End If

        res = Nothing

        Me.FillDelivery()
    End Sub

#End Region

#End Region

End Class
