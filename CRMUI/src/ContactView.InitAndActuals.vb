' Sets up and runs the contact editing form: it loads the owning project, binds the contact row's
' columns to the form controls and lays out the address and contact-person pickers. It also
' auto-fills both pickers from the chosen firm and fills the lvwActual list with firm info, open
' tasks, unfinished documents and open repairs. The flag boolChanging stops InputValidation from
' acting while InitForm fills controls, and boolNew switches numbering, preview and auto-fill
' behaviour. Tasks are cached in tlbContactTasks, and tblContactDocuments is filled by the
' documents section and then read by the repairs section, so that order matters. Save, Cancel and
' New rebuild the form through the same routines.
Imports BCBaseViews.Patterns
Imports DalriVan.Extensions
Imports BCViews.Patterns
Imports BCSystem2007
Imports DalriVan

Partial Public Class ContactView
    Inherits Global.BCViews.BCBaseUC

    ''' <summary>
    ''' Sets boolChanging first so the validation callbacks that bindings fire while controls are
    ''' filled exit early. After clearing it, ShowButtons(False) makes the form start with its
    ''' buttons hidden. btnCancel_Click and btnNew_Click also run this to rebuild the form.
    ''' </summary>
    Private Sub InitForm()
        boolChanging = True

        ' The project object is loaded only when none is held, so a re-run keeps it. The lookup
        ' key is a fixed prefix joined to the row's ProjectID.
        If ProjectUIO Is Nothing Then
            ProjectUIO = BCMainUI.GetObjectUIO("O3000204" & BCObjectUIO.Row("ProjectID"))
            IsAutoFillFirmData = ProjectUIO.Row("AutoFillFirmData")
            lblProjectName.Text = ProjectUIO.Preview
        End If

        ' The document and repair flags decide whether RefreshActual adds those sections.
        IsRepaireAvailable = BCSystem.BCSecurity.IsPermission("CRepairOrder")
        IsDocumentAvalable = BCSystem.BCSecurity.IsPermission("CTradingLayout")
        IsContractAvailable = BCSystem.BCSecurity.IsPermission("CContracts")

        ' A row with no ID has not been saved yet. boolNew then makes RefreshFields show a
        ' placeholder number and lets PrepareClientSelecting auto-fill firm data.
        If BCObjectUIO.Row.IsNull("ID") Then
            boolNew = True
            tcContact.SelectTab(tbpContactTasks)
        End If

        ' Binding must come before the layout and client steps, because they read the bound row
        ' and the client selector's selection.
        RefreshFields()
        PrepareAdress()
        PrepareContactPerson()
        PrepareClientSelecting()
        SetUpRejectControls()

        lvwActual_Refresh()
        lvwTasks_Refresh(True)
        RefresAllTypeDocuments(True)

        boolChanging = False

        ShowButtons(False)
    End Sub

    ''' <summary>
    ''' Writes the displayed number, copies project defaults into a new row, opens an edit on the
    ''' row and binds each column to its control with InputValidation as the callback.
    ''' </summary>
    Private Sub RefreshFields()
        Dim dtbData As DataTable = BCObjectUIO.Row.Table

        If boolNew Then
            ' A new contact has no Number yet, so dashes stand in front of the project code. A
            ' saved Number "12" with code "AB" shows as "12AB".
            txtNumber.TextBox.Text = "--------" & ProjectUIO.Row("Code")
            ' The source is copied only when the project table has that column. FirmID is filled
            ' only when empty, so a firm already copied by btnNew_Click is kept.
            If ProjectUIO.Row.Table.Columns.Contains("ContactSourceID") Then
                BCObjectUIO.Row("ContactSourceID") = ProjectUIO.Row("ContactSourceID")
                If BCObjectUIO.Row.IsNull("FirmID") Then
                    BCObjectUIO.Row("FirmID") = ProjectUIO.Row("FirmID")
                End If
            End If
        Else
            txtNumber.TextBox.Text = BCObjectUIO.Row("Number").ToString & ProjectUIO.Row("Code")
        End If

        '------------------------------------------------------------------------------
        BCObjectUIO.Row.BeginEdit()
        '------------------------------------------------------------------------------
        BindControl(dtbData, dtpDate.TextBox, "Date", AddressOf InputValidation, "", "")

        ' Each selector is told which object type it looks up before its ID column is bound.
        txtSSource.BindingObjectOID = "O3000201"
        BindControl(dtbData, txtSSource, "ContactSourceID", AddressOf InputValidation, "", "")

        '------------------------------------------------------------------------------

        BindControl(dtbData, chkReject, "Rejected", AddressOf InputValidation, "", "")

        txtSRejectReason.BindingObjectOID = "O3000203"
        BindControl(dtbData, txtSRejectReason, "RejectTypeID", AddressOf InputValidation, "", "")

        BindControl(dtbData, txtRejectResult, "Result", AddressOf InputValidation, "", "")

        '------------------------------------------------------------------------------

        txtSClient.BindingObjectOID = "O0000100"
        ' The client selection bound here later drives the address and contact-person pickers and
        ' the lvwActual firm sections.
        BindControl(dtbData, txtSClient, "FirmID", AddressOf InputValidation, "", "")
        ' Both the free-text address and the address selector are bound; PrepareAdress decides
        ' which one is shown.
        BindControl(dtbData, txtClientAddress.TextBox, "ClientAddress", AddressOf InputValidation, "", "")

        txtSClientAddress.BindingObjectOID = "O0002000"
        BindControl(dtbData, txtSClientAddress, "ClientAddressID", AddressOf InputValidation, "", "")

        BindControl(dtbData, txtClientContactPerson.TextBox, "ClientContactPerson", AddressOf InputValidation, "", "")

        txtSClientContactPerson.BindingObjectOID = "O0002100"
        BindControl(dtbData, txtSClientContactPerson, "ClientContactPersonID", AddressOf InputValidation, "", "")

        '------------------------------------------------------------------------------
        txtSContract.BindingObjectOID = "O0001601"
        BindControl(dtbData, txtSContract, "ContractID", AddressOf InputValidation, "", "")

        '------------------------------------------------------------------------------

        BindControl(dtbData, txtInformation, "Information", AddressOf InputValidation, "", "")

    End Sub

    ''' <summary>
    ''' With no address ID, the free-text box is shown and the selector shrinks to a 42-pixel button
    ''' at the client selector's right edge; for example, if txtSClient.Right is 500, it spans 458
    ''' to 500. The anchor is cleared before moving so that the new anchor is taken from the new
    ''' bounds.
    ''' </summary>
    Private Sub PrepareAdress()
        If BCObjectUIO.Row.IsNull("ClientAddressID") Then
            txtSClientAddress.Anchor = AnchorStyles.None
            txtClientAddress.Visible = True
            txtSClientAddress.Width = 42
            txtSClientAddress.Left = txtSClient.Right - 42
            txtSClientAddress.Anchor = AnchorStyles.Right Or AnchorStyles.Top
            ' Here the selector cannot be left empty; in the other case it may be.
            txtSClientAddress.AllowNull = False
        Else
            txtSClientAddress.Anchor = AnchorStyles.None
            txtSClientAddress.Width = txtSClient.Width
            txtSClientAddress.Left = txtSClient.Left
            txtSClientAddress.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            txtSClientAddress.AllowNull = True
            txtClientAddress.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Same layout switch as PrepareAdress, for the contact-person free text and selector.
    ''' </summary>
    Private Sub PrepareContactPerson()
        If BCObjectUIO.Row.IsNull("ClientContactPersonID") Then
            txtSClientContactPerson.Anchor = AnchorStyles.None
            txtClientContactPerson.Visible = True
            txtSClientContactPerson.Width = 42
            txtSClientContactPerson.Left = txtSClient.Right - 42
            txtSClientContactPerson.Anchor = AnchorStyles.Right Or AnchorStyles.Top
            txtSClientContactPerson.AllowNull = False
        Else
            txtSClientContactPerson.Anchor = AnchorStyles.None
            txtSClientContactPerson.Width = txtSClient.Width
            txtSClientContactPerson.Left = txtSClient.Left
            txtSClientContactPerson.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            txtSClientContactPerson.AllowNull = True
            txtClientContactPerson.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Picking or clearing an address changes whether the free-text box is needed, so the layout is
    ''' redone.
    ''' </summary>
    Private Sub txtSClientAddress_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSClientAddress.AfterSelect
        PrepareAdress()
    End Sub
    Private Sub txtSClientContactPerson_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSClientContactPerson.AfterSelect
        PrepareContactPerson()
    End Sub

    ''' <summary>
    ''' Picking a client forces auto-fill even for a contact that is already saved.
    ''' </summary>
    Private Sub txtSClient_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSClient.AfterSelect
        PrepareClientSelecting(True)
    End Sub

    ''' <summary>
    ''' Enables the dependent pickers and limits them to the chosen firm. When the contact is new or
    ''' the call is forced, and the project allows it, it also picks a default address and contact
    ''' person.
    ''' </summary>
    Private Sub PrepareClientSelecting(Optional ByVal boolForce As Object = False)
        ' The address and contact-person pickers can be used only while a client is selected.
        txtSClientContactPerson.SelectEnable = Not txtSClient.SelectedRow Is Nothing
        txtSClientAddress.SelectEnable = Not txtSClient.SelectedRow Is Nothing

        If txtSClientAddress.SelectEnable Then
            ' The firm's OIDR is passed quoted as the query parameter, so both pickers list only
            ' that firm's entries.
            txtSClientContactPerson.SQLCommandParameters = String.Format(" '{0}'", txtSClient.BCObjectUIO.OIDR)
            txtSClientAddress.SQLCommandParameters = String.Format(" '{0}'", txtSClient.BCObjectUIO.OIDR)
        End If

        ' A saved contact keeps its stored address and contact person unless the call is forced;
        ' auto-fill also needs the project's AutoFillFirmData flag.
        If Not boolNew AndAlso Not boolForce Then Return
        If Not IsAutoFillFirmData Then Return

        ' Earlier selections are cleared so that nothing from a previous firm stays when the new
        ' firm has no rows.
        txtSClientContactPerson.SelectedRow = Nothing
        txtSClientAddress.SelectedRow = Nothing

        Dim rsData As BOResult
        Dim uioFirm As BCObjectUIO = txtSClient.SelectedObject
        With uioFirm
            ' An ErrCode other than 0 skips the address step without any message.
            rsData = .Properties("GetFirmADDRESSES", .OIDR)

            If rsData.ErrCode = 0 Then
                ' Sorted highest first by RegionSortOrder + (100000 - SortOrder*100). For example,
                ' RegionSortOrder 5 with SortOrder 1 gives 99905, which beats SortOrder 3 at
                ' 99705. Lower SortOrder therefore wins unless region orders differ by 200 or
                ' more. With no rows, a text address is built from the firm record instead.
                Dim rowAdresses = (From row In rsData.Rows Select DRow = CType(row, DataRow) Order By DRow("RegionSortOrder") + (100000 - DRow("SortOrder") * 100) Descending Select DRow).ToArray

                If rowAdresses.Length > 0 Then
                    txtSClientAddress.SelectedRow = rowAdresses(0)
                Else
                    txtClientAddress.TextBox.Text = GetFirmAddress(uioFirm)
                End If
            End If

            rsData = .Properties("DO0000100_GetFirmCONTACTS", .OIDR)
            If rsData.ErrCode = 0 Then
                ' The key IsMain + (1000 - SortOrder * 10) is compared as a number, highest
                ' first. For example, IsMain 1 with SortOrder
                ' 2 gives 981.
                Dim rowContactPerson = (From row In rsData.Rows Select DRow = CType(row, DataRow) Order By DRow("IsMain") + (1000 - DRow("SortOrder") * 10) Descending Select DRow).ToArray

                ' With no contact rows, the firm's Director value is put in the free-text contact
                ' box.
                If rowContactPerson.Length > 0 Then
                    txtSClientContactPerson.SelectedRow = rowContactPerson(0)
                Else
                    txtClientContactPerson.TextBox.Text = .Row("Director").ToString
                End If
            End If
        End With

        ' Selections changed above, so both layouts are redone.
        PrepareAdress()
        PrepareContactPerson()
    End Sub

    ''' <summary>
    ''' Builds street, then region name, then phone. Street "Main 1", region "North" and Tel "555"
    ''' give "Main 1, North, 555". The comma before the region is added only when both parts are
    ''' non-empty. If the region lookup fails, an error is shown and only the street is returned.
    ''' </summary>
    Private Function GetFirmAddress(ByVal FirmUIO As BCObjectUIO) As String
        GetFirmAddress = FirmUIO.Row("Street").ToString()
        If Not FirmUIO.Row.IsNull(("RegionId")) Then
            Dim rowRegion As BOResult = FirmUIO.Properties("GetRegionName", FirmUIO.OIDR)
            If rowRegion.ErrCode <> 0 Then
                BCMainUI.MessageError(rowRegion.ErrDescription)
                Exit Function
            End If
            If GetFirmAddress.Length > 0 AndAlso rowRegion.Row("Name").ToString.Length > 0 Then
                GetFirmAddress += ", "
            End If
            GetFirmAddress += rowRegion.Row("Name").ToString
            rowRegion = Nothing
        End If
        If FirmUIO.Row("Tel").ToString.Length > 0 Then
            GetFirmAddress += ", " & FirmUIO.Row("Tel").ToString
        End If
    End Function

#Region " ListView Pattern "

#Region " lvwActual - Actual "
    '------------------------------------------------------------------------------
    '------------------------------------------------------------------------------

    Private Sub lvwActual_Refresh()

        ' Columns, font, images and the bold header font are set up only on the first call.
        ' lvwBoldFont is used by every section header, so this must run before the section
        ' routines.
        If lvwActual.Columns.Count = 0 Then
            lvwActual.AddColumn("CommonInfo", String.Empty, HorizontalAlignment.Left, 400, True, "")
            lvwActual.AddColumn("DetailInfo", String.Empty, HorizontalAlignment.Left, 700, False, "")
            lvwActual.AddColumn("ManagerInfo", String.Empty, HorizontalAlignment.Left, 200, False, "")
            '------------------------------------------------------------------------------
            lvwActual.RefreshDelegate = AddressOf lvwActual_Refresh

            lvwActual.Font = ApplicationSettings.Font
            ' The 9-point bold font marks the grey section header rows.
            lvwBoldFont = New Font(lvwActual.Font.FontFamily, 9, FontStyle.Bold)
            lvwActual.SmallImageList = BCMainUI.ImageList16
        End If

        ' Passing True reloads tasks from the data source; btnSave_Click calls RefreshActual
        ' without it and reuses the cached table.
        RefreshActual(True)
    End Sub

#Region " Refresh Misc "
    ''' <summary>
    ''' Clears the list and adds sections in order: firm info, tasks, documents, repairs. Documents
    ''' must come before repairs because repairs filter the documents table. If the firm section
    ''' fails, all later sections are skipped, and only the firm section's error is reported.
    ''' </summary>
    Private Sub RefreshActual(Optional ByVal boolRefresh As Boolean = False)
        lvwActual.Items.Clear()

        Dim rsData As BOResult = RefreshActualInformation()
        If rsData.ErrCode = 0 Then
            RefreshActualTasks(boolRefresh)
        End If


        If IsDocumentAvalable AndAlso rsData.ErrCode = 0 Then
            RefreshActualDocuments()
        End If

        If IsRepaireAvailable AndAlso rsData.ErrCode = 0 Then
            RefreshActualRepairs()
        End If

        ' When GetFirmInfo fails, the user sees this error after the exclamation already shown by
        ' RefreshActualInformation.
        If rsData.ErrCode <> 0 Then
            BCMainUI.MessageError(rsData.ErrDescription)
        End If

    End Sub

    ''' <summary>
    ''' Always adds the header row and returns success. A client OIDR shorter than 9 characters
    ''' leaves only the header.
    ''' </summary>
    Private Function RefreshActualInformation() As BOResult
        Dim rsData As BOResult

        '------------------------------------------------------------------------------
        ' Common info part
        '------------------------------------------------------------------------------
        rsData = New BOResult
        rsData.ErrCode = 0

        With lvwActual.Items.Add(My.Resources.con_ContactView_FirmCommonInfo)
            .Font = lvwBoldFont
            .BackColor = Color.FromArgb(240, 240, 240)
            .Tag = New LVItemTypeInfo With {.Type = LVItemType.lviFirmInfo, .OID = String.Empty}
        End With

        If txtSClient.BCObjectUIO.OIDR.Length < 9 Then Return rsData

        '' Debt part
        If Not txtSClient.SelectedOIDR = BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo("OIDR") Then

            Dim uio As IGetDebt = TryCast(txtSClient.BCObjectUIO, IGetDebt)
            If uio IsNot Nothing Then
                Dim rowDebt = uio.GetMyDebt.Row
                With lvwActual.Items.Add(rowDebt("Debttext").ToString)
                    .SubItems.Add(rowDebt("CreditText").ToString)
                    ' The debt row's colour is stored as an ARGB integer.
                    .ForeColor = Color.FromArgb(CInt(rowDebt("Color")))
                    .Tag = New LVItemTypeInfo With {.Type = LVItemType.lviFirmInfo, .OID = String.Empty}
                    .ToolTipText = My.Resources.con_ContactView_DoublClick
                End With

            End If
        End If

        ' firm info part
        rsData = BCMainUI.GetObjectUI("O0000100").Properties("GetFirmInfo", String.Format("'{0}',1", txtSClient.SelectedOIDR))
        ' On failure the message is shown and the error is returned, which makes RefreshActual
        ' skip the other sections.
        If rsData.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(rsData.ErrDescription)
            Return rsData
        End If

        Dim tblData As DataTable = rsData.Table

        Dim itmData As ListViewItem
        Dim rowData As DataRow
        ' Each info row becomes an item that keeps its DataRow in the Tag. Priority 2 is shown
        ' blue and 3 red; other values keep the default colour.
        For Each rowData In tblData.Rows
            itmData = lvwActual.Items.Add(rowData("Info").ToString)
            itmData.Tag = New LVItemTypeInfo With {.Type = LVItemType.lviFirmInfo, .OID = String.Empty, .Row = rowData}
            If rowData("Priority") = 2 Then
                itmData.ForeColor = Color.Blue
            End If
            If rowData("Priority") = 3 Then
                itmData.ForeColor = Color.Red
            End If

        Next

        Return rsData
    End Function

    ''' <summary>
    ''' The header shows the total task count and the count with Completed = 0; for example, 5 tasks
    ''' with 2 open fills the template with 5 and 2. Only the open tasks are then listed.
    ''' </summary>
    Private Function RefreshActualTasks(Optional ByVal boolRefresh As Boolean = False) As BOResult
        '------------------------------------------------------------------------------
        ' Тема: 
        ' Опис: Оновлення закладок 'Задачі'
        '------------------------------------------------------------------------------

        Dim tblData As BOResult = GetContactTasks(boolRefresh)
        If tblData.ErrCode <> 0 Then
            Return tblData
        End If

        Dim rowData() As DataRow = tblData.Table.Select("Completed = 0")
        '------------------------------------------------------------------------------

        With lvwActual.Items.Add(String.Format(My.Resources.con_ContactView_TaskCommonInfo, tblData.Rows.Count, rowData.Length))
            .Font = lvwBoldFont
            .BackColor = Color.FromArgb(240, 240, 240)
            .Tag = New LVItemTypeInfo With {.Type = LVItemType.lviTask, .OID = "O3000400"}
        End With

        If rowData.Length = 0 Then Return tblData

        Dim item As ListViewItem
        Dim rowTask As DataRow

        Dim sitem As ListViewItem.ListViewSubItem

        For Each rowTask In rowData
            item = lvwActual.Items.Add(String.Format(My.Resources.con_ContactCenterView_lvwActual_TemplateTaskInfo, rowTask("TaskTypeName").ToString, rowTask("StatusTypeName").ToString, rowTask("PlanDate").ToString))
            With item
                .Tag = New LVItemTypeInfo With {.Type = LVItemType.lviTask, .OID = "O3000400", .Row = rowTask}
                .ImageKey = BCObjectUIO.GetIconKey(rowTask("OType")).Icon
                ' Line breaks are removed so the description fits one subitem line.
                sitem = .SubItems.Add(RemoveString(rowTask("Description").ToString, vbCrLf, CompareMethod.Binary))
                .ToolTipText = .Text
                .SubItems.Add(rowTask("TargetManagerName").ToString)

                ' Priority 2 gets no icon, 3 gets PriorityHigh and any other value such as 1 gets
                ' PriorityLow.
                If rowTask("Priority") <> 2 Then
                    Dim skey As String = "PriorityLow"
                    If rowTask("Priority") = 3 Then
                        skey = "PriorityHigh"
                    End If
                    lvwActual.SubItemIcon(item, sitem, skey)
                End If
            End With
        Next

        '------------------------------------------------------------------------------
        Return tblData
    End Function

    ''' <summary>
    ''' Tasks are cached in tlbContactTasks. Without boolRefresh and with a cached table, the cache
    ''' is wrapped in a new successful BOResult. Otherwise the data is queried, and whatever table
    ''' comes back is stored.
    ''' </summary>
    Private Function GetContactTasks(Optional ByVal boolRefresh As Boolean = False) As BOResult
        '------------------------------------------------------------------------------
        ' Тема: Задачи для Контакты
        ' Опис: 
        '------------------------------------------------------------------------------
        If Not boolRefresh AndAlso tlbContactTasks IsNot Nothing Then
            Dim rsResult As New BOResult
            rsResult.ErrCode = 0
            rsResult.Table = tlbContactTasks
            rsResult.Rows = tlbContactTasks.Rows
            Return rsResult
        End If
        '------------------------------------------------------------------------------
        Dim rsData As BOResult = BCObjectUIO.Properties("GetContactTasks", BCObjectUIO.OIDR)
        '------------------------------------------------------------------------------
        tlbContactTasks = rsData.Table
        '------------------------------------------------------------------------------

        Return rsData
    End Function


#End Region

#Region " Refresh Documents "
    ''' <summary>
    ''' Without the CDocumentGroupLock permission the function returns before loading, so
    ''' tblContactDocuments keeps whatever it held, and RefreshActualRepairs reads that next.
    ''' </summary>
    Private Function RefreshActualDocuments() As BOResult
        Dim rsData As New BOResult
        rsData.ErrCode = 0

        If Not BCMainUI.BCSecurity.IsPermission("CDocumentGroupLock") Then Exit Function

        rsData = BCObjectUIO.Properties("GetContactDocuments", BCObjectUIO.OIDR)

        If rsData.ErrCode <> 0 Then
            Return rsData
        End If

        '------------------------------------------------------------------------------
        tblContactDocuments = rsData.Table

        tblContactDocuments.TableName = "CRMContactDocuments"

        ' Keeps O1000100 rows with SortOrder other than 1 that either have DocDebt > 0 or are not
        ' completed. A row with SortOrder 2, Completed 1 and DocDebt 10 is kept; any row with
        ' SortOrder 1 is dropped.
        Dim unfinishedDocumentRows() As DataRow = tblContactDocuments.Select("OIDR LIKE 'O1000100%' and ((SortOrder<>1 AND DocDebt>0) OR (Completed=0 AND SortOrder<>1) ) ")

        ' The header shows all O1000100 documents and how many of them pass the unfinished filter.
        With lvwActual.Items.Add(String.Format(My.Resources.con_ContactView_DocumentCommonInfo, tblContactDocuments.Select("OIDR LIKE 'O1000100%'").Length, unfinishedDocumentRows.Length))
            .Font = lvwBoldFont
            .BackColor = Color.FromArgb(240, 240, 240)
            .Tag = New LVItemTypeInfo With {.Type = LVItemType.lviDocument, .OID = String.Empty}
        End With

        Dim item As ListViewItem
        Dim rowDocument As DataRow
        Dim sitem As ListViewItem.ListViewSubItem
        For Each rowDocument In unfinishedDocumentRows
            item = lvwActual.Items.Add(rowDocument("Preview").ToString)
            With item
                .Tag = New LVItemTypeInfo With {.Type = LVItemType.lviDocument, .OID = "O1000100", .Row = rowDocument}
                ' The icon comes from the document object UI, evaluated for this row.
                .ImageKey = BCMainUI.GetObjectUI("O1000100").GetIconKey(rowDocument).Icon
                ' add group info in this line
                If Not rowDocument("OIDR") Like "O3020100*" Then
                    sitem = .SubItems.Add(GetDocumentInfo(rowDocument))
                End If
                .ToolTipText = .Text
            End With
        Next
        '------------------------------------------------------------------------------

        Return rsData

    End Function


#End Region

#Region " Refresh Repairs "
    ''' <summary>
    ''' The repairs header is always added; rows follow only when the documents table has been
    ''' loaded.
    ''' </summary>
    Private Sub RefreshActualRepairs()
        Dim rowFilter() As DataRow

        With lvwActual.Items.Add(My.Resources.con_ContactView_Repairs)
            .Font = lvwBoldFont
            .BackColor = Color.FromArgb(240, 240, 240)
            .Tag = New LVItemTypeInfo With {.Type = LVItemType.lviRepair, .OID = String.Empty}
        End With

        If tblContactDocuments Is Nothing Then Exit Sub

        ' Open repairs are the O3020100 rows that are not completed, taken from the table
        ' RefreshActualDocuments loaded.
        rowFilter = tblContactDocuments.Select("OIDR LIKE 'O3020100%' AND completed=0")

        FillRepairs(lvwActual, rowFilter)

    End Sub
#End Region
#End Region

#End Region

#Region " Input Validation "
    ''' <summary>
    ''' The bindings call this as their conversion callback; it sets whether Save and Cancel are
    ''' shown. During InitForm it does nothing. Without insert or update rights, the buttons are
    ''' left as they were.
    ''' </summary>
    Private Sub InputValidation(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        If boolChanging Then Exit Sub
        '------------------------------------------------------------------------------
        If boolNew Then
            If Not BCSystem.BCSecurity.IsInsert("CCRMContacts") Then Exit Sub
        Else
            If Not BCSystem.BCSecurity.IsUpdate("CCRMContacts") Then Exit Sub
        End If
        '------------------------------------------------------------------------------
        If chkReject.Checked AndAlso Not txtSRejectReason.IsValid Then
            ShowButtons(False)
            Exit Sub
        End If
        '------------------------------------------------------------------------------
        ShowButtons(txtSSource.IsValid AndAlso txtSClient.IsValid)
        '------------------------------------------------------------------------------
    End Sub

#End Region

#Region " Save "
    ''' <summary>
    ''' After a successful save of a row that still has no Number, the row is re-read and the
    ''' desktop entry is refreshed. The form is then rebound and the lists are redrawn using the
    ''' cached tasks.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        '------------------------------------------------------------------------------
        If Save(txtNumber.TextBox.Text, Nothing) AndAlso BCObjectUIO.Row.IsNull("Number") Then
            BCObjectUIO.Read(False)
            BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(BCObjectUIO.OIDR)
        End If

        RefreshFields()
        RefreshActual()
        'refresh documents and splitters for documents
        RefresAllTypeDocuments(False, False)
        PrepareAdress()
        PrepareContactPerson()
        '------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' An unnumbered contact previews as its ID followed by the project code; ID 57 with code "AB"
    ''' gives "57AB".
    ''' </summary>
    Public Overrides Function GetPreview(ByVal Preview As String) As String
        If BCObjectUIO.Row.IsNull("Number") Then
            GetPreview = BCObjectUIO.Row("ID").ToString & ProjectUIO.Row("Code")
        Else
            GetPreview = Preview
        End If
        '------------------------------------------------------------------------------
    End Function

#End Region

#Region " Cancel "
    ''' <summary>
    ''' Drops the edits opened by BeginEdit in RefreshFields and rebuilds the whole form from the
    ''' restored row.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        BCObjectUIO.Row.CancelEdit()
        InitForm()
    End Sub
#End Region

#Region "New "
    ''' <summary>
    ''' Discards current edits and creates a new contact that copies the project, source, firm,
    ''' address, contact person and contract. It then swaps it into the form and raises a desktop
    ''' refresh with both the old and new OIDR. If no object is returned, nothing changes.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        '------------------------------------------------------------------------------
        BCObjectUIO.Row.CancelEdit()
        '------------------------------------------------------------------------------
        Dim uioContact As BCObjectUIO = BCObjectUIO.GetBCObject("O3000100")
        If uioContact Is Nothing Then
            Exit Sub
        End If
        '------------------------------------------------------------------------------
        uioContact.Row("ProjectID") = BCObjectUIO.Row("ProjectID")
        uioContact.Preview = My.Resources.con_mnu_Contact_New.RemoveString("&", CompareMethod.Binary)
        uioContact.Row("ContactSourceID") = BCObjectUIO.Row("ContactSourceID")
        uioContact.Row("FirmID") = BCObjectUIO.Row("FirmID")
        uioContact.Row("ClientAddress") = BCObjectUIO.Row("ClientAddress")
        uioContact.Row("ClientContactPerson") = BCObjectUIO.Row("ClientContactPerson")
        uioContact.Row("ContractID") = BCObjectUIO.Row("ContractID")
        uioContact.Row("ClientAddressID") = BCObjectUIO.Row("ClientAddressID")
        uioContact.Row("ClientContactPersonID") = BCObjectUIO.Row("ClientContactPersonID")

        ' Because boolNew is set before InitForm, its PrepareClientSelecting call may replace the
        ' copied address and contact person when the project has auto-fill on.
        boolNew = True
        '------------------------------------------------------------------------------
        Dim strOID = MyBase.BCObjectUIO.OIDR
        Me.BCObjectUIO = uioContact
        InitForm()
        ToolTipText = String.Empty
        RaiseEventRefreshObjectOnDesktop(strOID, uioContact.OIDR)
        '------------------------------------------------------------------------------
    End Sub
#End Region

End Class
