' Lets a contact view list and manage what is linked to a contact: trade documents, repair orders
' and file attachments in lvwDocuments, plus context menus for the lvwActual list and a project
' picker for new contacts. RefresAllTypeDocuments rebuilds lvwDocuments as grouped sections, each
' started by a grey bold header row whose Tag has no Row. Every list item carries an
' LVItemTypeInfo in its Tag, which the context menu handlers read to decide what to offer and
' which record to act on. Linking and unlinking go through BCObjectUIO.Properties calls, after
' which the lists are refreshed; new documents and repairs are linked only once the opened object
' reports AfterSaveObject.
Imports BCSystem2007.BCSystem.BCSettings
Imports BCSystem2007.BCSystem
Imports BCSystem2007.BCMainUI
Imports BCBaseViews
Imports DalriVan
Imports System.Linq
Imports BCSystem2007

Partial Public Class ContactView
    Inherits BCViews.BCBaseUC

#Region "ActualItems"
    ''' <summary>
    ''' Clears the menu first so that only a selected item of a recognised type gets one. The chosen
    ''' menu's Tag is set to lvwActual because the document and repair menu handlers read their
    ''' target list view back from that Tag. Any failure, such as a Tag that is not an
    ''' LVItemTypeInfo, leaves no menu shown.
    ''' </summary>
    Private Sub lvwActual_BeforeContextMenuInicialization(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewContexMenuEventArgs) Handles lvwActual.BeforeContextMenuInicialization
        e.ContextMenuStrip = Nothing
        If lvwActual.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        Try
            Dim LVItemTypeInfo = CType(lvwActual.SelectedItems(0).Tag, LVItemTypeInfo)
            Select Case LVItemTypeInfo.Type
                Case LVItemType.lviTask
                    e.ContextMenuStrip = Me.mnuTasks
                Case LVItemType.lviDocument, LVItemType.lviAttachment
                    e.ContextMenuStrip = Me.mnuDocuments
                    Me.mnuDocuments.Tag = lvwActual
                Case LVItemType.lviRepair
                    e.ContextMenuStrip = Me.mnuRepairs
                    Me.mnuRepairs.Tag = lvwActual
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Dispatches on the item's object code rather than its Type; only task rows with a data row
    ''' open an editor. Errors, including having no selected item, are swallowed by the empty Catch.
    ''' </summary>
    Private Sub lvwActual_ItemDoubleClick(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwActual.ItemDoubleClick
        Try
            Dim LVItemTypeInfo = CType(lvwActual.SelectedItems(0).Tag, LVItemTypeInfo)
            Select Case LVItemTypeInfo.OID
                Case "O3000400"
                    If Not LVItemTypeInfo.Row Is Nothing Then
                        Me.EditTasks(LVItemTypeInfo.Row, Nothing)
                    End If
                Case "O1000100"

            End Select
        Catch ex As Exception
        End Try
    End Sub
    Private Sub chkReject_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkReject.CheckStateChanged
        Call SetUpRejectControls()
    End Sub
    ''' <summary>
    ''' Shows the reject reason and result only while the reject box is checked; unchecking also
    ''' clears both, so no earlier reason or result stays on a contact that is no longer rejected.
    ''' </summary>
    Private Sub SetUpRejectControls()
        txtSRejectReason.Visible = chkReject.Checked
        txtRejectResult.Visible = chkReject.Checked
        If Not chkReject.Checked Then
            txtSRejectReason.BindingObjectID = Nothing
            txtRejectResult.Text = String.Empty
        End If
    End Sub
    ''' <summary>
    ''' The project picker is offered only for a new contact that has no tasks yet, so a project
    ''' cannot be changed once work hangs off it. The menu opens under the clicked label, using its
    ''' Left and Bottom.
    ''' </summary>
    Private Sub lblProject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblProject.DoubleClick, lblProject.Click, lblProjectName.DoubleClick, lblProjectName.Click

        If Not Me.boolNew Then
            Exit Sub
        End If
        If Me.lvwTasks.Items.Count > 0 Then
            Exit Sub
        End If
        PrepareMenuNewCrmContacts()
        If Me.mnuProject.Items.Count > 0 Then
            Me.mnuProject.Show(CType(sender, Control), sender.Left, sender.Bottom)
        End If
    End Sub

    ''' <summary>
    ''' Builds the project menu only once; later calls find items already present and return, so the
    ''' project list is fetched from the server a single time per view.
    ''' </summary>
    Private Sub PrepareMenuNewCrmContacts()
        If Me.mnuProject.Items.Count > 0 Then
            Exit Sub
        End If
        ' Single quotes in the user name are doubled so the name can sit inside the quoted
        ' argument string, e.g. O'Neil is passed as 'O''Neil'. On a non-zero ErrCode the menu is
        ' disabled and left empty.
        Dim boRes As DalriVan.BOResult = BCObjectUIO.Properties("GetProjectList", String.Format("'{0}'", BCSystem.BCSettings.UserSettings.Name.Replace("'", "''")))
        If boRes.ErrCode <> 0 Then
            Me.mnuProject.Enabled = False
            Exit Sub
        End If
        Me.mnuProject.Enabled = True

        ' Each item keeps its project DataRow in Tag for the click handler; the item whose ID
        ' matches the current project's ID starts checked.
        For Each Row As DataRow In boRes.Rows
            Dim mnuItemNewTask As ToolStripMenuItem = Me.mnuProject.Items.Add(Row("Name"))
            mnuItemNewTask.Tag = Row
            If Row("ID") = Me.ProjectUIO.Row("ID") Then
                mnuItemNewTask.Checked = True
            End If
            AddHandler mnuItemNewTask.Click, AddressOf Me.mnuNewProject_Click
        Next
        boRes = Nothing

    End Sub

    ''' <summary>
    ''' Behaves like a radio group: unchecks whichever item was checked and checks the clicked one.
    ''' The contact row then takes the new project's ID, and ProjectUIO is cleared before InitForm
    ''' so the form is rebuilt against the newly chosen project.
    ''' </summary>
    Private Sub mnuNewProject_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim mnuItem = (From mnuItemI In Me.mnuProject.Items.Cast(Of Object)() _
                       Where CType(mnuItemI, ToolStripMenuItem).Checked = True Select CType(mnuItemI, ToolStripMenuItem)).FirstOrDefault

        If Not mnuItem Is Nothing Then
            mnuItem.Checked = False
        End If
        mnuItem = sender
        mnuItem.Checked = True
        Me.ProjectUIO = Nothing
        Me.BCObjectUIO.Row("ProjectID") = mnuItem.Tag.Item("ID")
        Me.InitForm()
    End Sub
#End Region

#Region " LvwDocuments"
    ''' <summary>
    ''' Used as the list view's RefreshDelegate and after unlinking, so it always reloads
    ''' attachments from the server and also refreshes the actual items list.
    ''' </summary>
    Private Sub lvwDocuments_Refresh()
        RefresAllTypeDocuments(True, True)
    End Sub

    ''' <summary>
    ''' boolRefresh forces attachments to be re-queried instead of taken from the cached table;
    ''' IsRefreshActuals also reloads lvwActual. Sections are added in a fixed order: documents,
    ''' then repairs, then attachments, each only when its flag allows.
    ''' </summary>
    Private Sub RefresAllTypeDocuments(Optional ByVal boolRefresh As Boolean = False, Optional ByVal IsRefreshActuals As Boolean = False)
        ' Columns, font, icons and the refresh delegate are set up only on the first call,
        ' detected by the list having no columns yet.
        If Me.lvwDocuments.Columns.Count = 0 Then
            Me.lvwDocuments.AddColumn("CommonInfo", String.Empty, HorizontalAlignment.Left, 400, True, "")
            Me.lvwDocuments.AddColumn("DetailInfo", String.Empty, HorizontalAlignment.Left, 700, False, "")
            Me.lvwDocuments.Font = BCSystem2007.ApplicationSettings.Font
            Me.lvwDocuments.SmallImageList = BCMainUI.ImageList16
            Me.lvwDocuments.RefreshDelegate = AddressOf Me.lvwDocuments_Refresh
        End If

        If IsRefreshActuals Then
            SetCursorWait()
            Me.RefreshActual(True)
            Call SetCursorDefault()
        End If

        Me.lvwDocuments.Items.Clear()
        Dim boRes As DalriVan.BOResult

        If Me.IsDocumentAvalable Then
            Me.RefreshDocuments()
        End If

        If Me.IsRepaireAvailable Then
            Me.RefreshRepairs()
        End If

        'load atachements
        boRes = RefreshAttachments(boolRefresh)

        ' An attachment load error is shown after the document and repair sections have already
        ' been filled, so the list stays partly populated.
        If boRes.ErrCode <> 0 Then
            MessageError(boRes.ErrDescription)
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Adds the attachments header even when there are no attachment rows, then one row per
    ''' attachment with its description on one line, since CR/LF pairs are replaced by spaces. On a
    ''' load error nothing is added and the failed result is returned.
    ''' </summary>
    Private Function RefreshAttachments(Optional ByVal boolRefresh As Boolean = False) As DalriVan.BOResult
        Dim boRes As DalriVan.BOResult = Me.GetContactAttachments(boolRefresh)
        If boRes.ErrCode <> 0 Then
            Return boRes
        End If
        Dim lvwItem As ListViewItem = Me.lvwDocuments.Items.Add(My.Resources.con_ContactView_Attachments)
        lvwItem.Font = Me.lvwBoldFont
        lvwItem.BackColor = Color.FromArgb(240, 240, 240)
        lvwItem.Tag = New LVItemTypeInfo() With {.Type = LVItemType.lviAttachment, .OID = String.Empty}
        lvwItem = Nothing
        For Each Row As DataRow In boRes.Rows
            lvwItem = Me.lvwDocuments.Items.Add(Row.Item("Name").ToString)
            With lvwItem
                .Tag = New LVItemTypeInfo() With {.Type = LVItemType.lviAttachment, .OID = String.Empty, .Row = Row}

                .ImageKey = GetAttachmentIcon(Row.Item("Name"))

                .SubItems.Add(Row.Item("Description").ToString.Replace(ControlChars.CrLf.ToString, " "))
            End With
        Next
        Return boRes
    End Function
    ''' <summary>
    ''' Returns the same icon key for every file name.
    ''' </summary>
    Private Function GetAttachmentIcon(ByVal FileName As String) As String
        Return "CONTRACTTEMPLATES"
    End Function
    ''' <summary>
    ''' Serves attachments from tlbContactAttachments when a cached table exists and no refresh is
    ''' asked for, wrapping it in a result with ErrCode 0. Otherwise it queries the contact's images
    ''' by contact ID and keeps the returned table as the new cache.
    ''' </summary>
    Private Function GetContactAttachments(Optional ByVal boolRefresh As Boolean = False) As DalriVan.BOResult
        If Not boolRefresh AndAlso tlbContactAttachments IsNot Nothing Then
            Dim boResCached As New DalriVan.BOResult
            boResCached.ErrCode = 0
            boResCached.Table = Me.tlbContactAttachments
            boResCached.Rows = Me.tlbContactAttachments.Rows
            Return boResCached
        End If
        Dim BoRes = BCObjectUIO.Properties("GetCRMImages", BCObjectUIO.Row("ID").ToString)
        Me.tlbContactAttachments = BoRes.Table
        Me.tlbContactAttachments.TableName = "CRMImages"
        Return BoRes
    End Function

#Region "RepairItems"
    ''' <summary>
    ''' Adds the trade documents header first, so the section appears even when there is no document
    ''' table. Only rows whose OIDR starts with the document object code and whose SortOrder is 0
    ''' are listed.
    ''' </summary>
    Private Sub RefreshDocuments()
        Dim lvwItem As ListViewItem = Me.lvwDocuments.Items.Add(My.Resources.con_ContactView_TradeDocuments)
        lvwItem.Font = Me.lvwBoldFont
        lvwItem.BackColor = Color.FromArgb(240, 240, 240)
        lvwItem.Tag = New LVItemTypeInfo() With {.Type = LVItemType.lviDocument, .OID = String.Empty}
        lvwItem = Nothing
        If Me.tblContactDocuments Is Nothing Then
            Exit Sub
        End If
        FillDocuments(Me.lvwDocuments, Me.tblContactDocuments.Select("OIDR LIKE 'O1000100%' AND SortOrder=0"))
    End Sub
    ''' <summary>
    ''' Each row is shown by its Preview text, with the icon chosen by the document object UI for
    ''' that row and a summary from GetDocumentInfo in the second column.
    ''' </summary>
    Private Sub FillDocuments(ByVal lvw As ListView, ByVal arrActualDocuments() As DataRow)
        For Each Row As DataRow In arrActualDocuments
            Dim lvwItem = lvw.Items.Add(Row.Item("Preview").ToString)
            With lvwItem
                .Tag = New LVItemTypeInfo() With {.Type = LVItemType.lviDocument, .OID = "O1000100", .Row = Row}
                .ImageKey = BCMainUI.GetObjectUI("O1000100").GetIconKey(Row).Icon
                Dim lvws = .SubItems.Add(Me.GetDocumentInfo(Row))
                .ToolTipText = .Text
            End With
        Next
    End Sub
    ''' <summary>
    ''' Purchase and sale types show sum and debt, with a pay-by date added only when debt is
    ''' positive and PayDate is set; other types show the sum, and offers or orders add a completed
    ''' or not-completed status. Example: a SALE row with debt 50 and a PayDate gives "&lt;date&gt;
    ''' &lt;sum/debt text&gt; &lt;pay-to text&gt;"; with debt 0 the status part is empty, leaving a
    ''' trailing space.
    ''' </summary>
    Private Function GetDocumentInfo(ByVal Row As DataRow) As String
        Dim Result = String.Empty
        Dim StatusText = String.Empty
        If Row.Item("OType").ToString.Contains("PURCHASE") OrElse Row.Item("OType").ToString.Contains("SALE") Then
            Result = String.Format(My.Resources.con_ContactView_DocumentInfo_SALE, Row.Item("DocSum"), Row.Item("DocDebt"))
            If Row.Item("DocDebt") > 0 AndAlso Not Row.IsNull("PayDate") Then
                StatusText = String.Format(My.Resources.con_ContactView_DocumentInfo_SALE_PayTo, CType(Row.Item("PayDate"), Date).ToDateString("yyyy.MM.dd", "HH:mm:ss"))
            End If
        Else
            Result = String.Format(My.Resources.con_ContactView_DocumentInfo_OFFER, Row.Item("DocSum"))
            If Row.Item("OType").ToString.Contains("OFFER") OrElse Row.Item("OType").ToString.Contains("ORDER") Then
                If CType(Row.Item("Completed"), Boolean) Then
                    StatusText = My.Resources.con_ContactView_DocumentInfo_OFFER_Completed
                Else
                    StatusText = My.Resources.con_ContactView_DocumentInfo_OFFER_NotCompleted
                End If
            End If
        End If
        Result = String.Format("{0} {1} {2}", CType(Row.Item("Date"), Date).ToDateString("yyyy.MM.dd", "HH:mm:ss"), Result, StatusText)
        Return Result
    End Function
    ''' <summary>
    ''' Cancels the menu for a new contact or when nothing is selected in the list stored in the
    ''' menu's Tag. Header rows carry no Row, so open and disconnect are disabled on them, while
    ''' creating or connecting a repair stays possible.
    ''' </summary>
    Private Sub mnuRepairs_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuRepairs.Opening

        Dim lvw = CType(Me.mnuRepairs.Tag, ListView)
        If Me.boolNew OrElse lvw.SelectedItems.Count = 0 Then
            e.Cancel = True
            Exit Sub
        End If
        Dim LVItemTypeInfo = CType(lvw.SelectedItems(0).Tag, LVItemTypeInfo)
        Me.mnuRepairToDesktop.Enabled = Not LVItemTypeInfo.Row Is Nothing
        Me.mnuRepairDisconnect.Enabled = Me.mnuRepairToDesktop.Enabled
    End Sub
    ''' <summary>
    ''' Mirrors RefreshDocuments for repairs, but keeps only rows whose OIDR starts with the repair
    ''' object code and whose SortOrder is not 0.
    ''' </summary>
    Private Sub RefreshRepairs()
        Dim lvwItem As ListViewItem = Me.lvwDocuments.Items.Add(My.Resources.con_ContactView_Repairs)
        lvwItem.Font = Me.lvwBoldFont
        lvwItem.BackColor = Color.FromArgb(240, 240, 240)
        lvwItem.Tag = New LVItemTypeInfo() With {.Type = LVItemType.lviRepair, .OID = String.Empty}
        lvwItem = Nothing

        If Me.tblContactDocuments Is Nothing Then
            Exit Sub
        End If

        FillRepairs(Me.lvwDocuments, Me.tblContactDocuments.Select("OIDR LIKE 'O3020100%' AND SortOrder<>0"))

    End Sub

    ''' <summary>
    ''' The second column shows only whether the repair is completed.
    ''' </summary>
    Private Sub FillRepairs(ByVal lvw As ListView, ByVal arrRepairs() As DataRow)
        For Each Row As DataRow In arrRepairs
            Dim lvwItem As ListViewItem = lvw.Items.Add(Row.Item("Preview").ToString)

            With lvwItem
                .Tag = New LVItemTypeInfo() With {.Type = LVItemType.lviRepair, .OID = "O1000100", .Row = Row}
                .ImageKey = BCMainUI.GetObjectUI("O3020100").GetIconKey(Row).Icon
                .ToolTipText = .Text
            End With
            'cell Result
            Dim lvws = lvwItem.SubItems.Add(String.Empty)
            If CType(Row.Item("Completed"), Boolean) Then
                lvws.Text = My.Resources.con_ContactView_DocumentInfo_OFFER_Completed
            Else
                lvws.Text = My.Resources.con_ContactView_DocumentInfo_OFFER_NotCompleted
            End If
        Next
    End Sub
    ''' <summary>
    ''' The user picks a repair type for the selected client; cancelling stops here. The repair
    ''' opens with an identifier built as object code, type ID and client OIDR separated by #, and
    ''' AddNewRepair is called after it is saved.
    ''' </summary>
    Private Sub mnuRepairNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepairNew.Click
        Dim BCObject As Object = BCMainUI.GetObjectUI("O3020100")
        Dim RowRepair As DataRow = BCObject.SelectOrderType(txtSClient)
        If RowRepair Is Nothing Then
            Exit Sub
        End If
        BCMainUI.PutBCObjectToDesktop(String.Format("{0}#{1}#{2}#", "O3020100", RowRepair("ID"), txtSClient.SelectedOIDR), AddressOf Me.AddNewRepair, "AfterSaveObject")
    End Sub
    ''' <summary>
    ''' Called after the new repair is saved, either with the saved object or with only event
    ''' arguments. In the second case the ID is the part of e.OIDR after the 8-character object
    ''' code; for example, an OIDR that is "O3020100" followed by "125" gives "125".
    ''' </summary>
    Private Sub AddNewRepair(ByVal NewRepair As IBCObjectEvents, ByVal e As DalriVan.BCObjectEventArgs)
        Dim RepairID As String
        If NewRepair IsNot Nothing Then
            RepairID = CType(NewRepair, BCSystem2007.BCObjectUIO).Row("ID").ToString
        Else
            RepairID = e.OIDR.Substring(8)
        End If
        If Not Me.AddDocumentToContact("AddRepairLink", RepairID) Then
            Exit Sub
        End If
        ' The after-save handler is detached only once the link was added, and by the same route
        ' it arrived: RemoveHandler on the object, or BCHandlerRemove with the event's GUID.
        If NewRepair IsNot Nothing Then
            RemoveHandler CType(NewRepair, BCSystem2007.BCObjectUIO).AfterSaveObject, AddressOf AddNewRepair
        Else
            BCMainUI.BCHandlerRemove(e.EventGUID)
        End If
    End Sub
    ''' <summary>
    ''' Links an existing repair chosen for the client; the repair ID is taken as everything after
    ''' the 8-character object code in its OIDR.
    ''' </summary>
    Private Sub mnuRepairConnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepairConnect.Click
        Dim BCObject As Object = BCMainUI.GetObjectUI("O3020100")
        Dim RowRepair As DataRow = BCObject.SelectOrder(txtSClient)
        If RowRepair Is Nothing Then
            Exit Sub
        End If
        If Not Me.AddDocumentToContact("AddRepairLink", RowRepair("OIDR").ToString.Substring(8)) Then
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Removes the link by passing the contact's OIDR in quotes and the repair ID cut from the
    ''' row's OIDR. On success both the actual items and the documents list are reloaded.
    ''' </summary>
    Private Sub mnuRepairDisconnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepairDisconnect.Click
        Dim lvw = CType(Me.mnuRepairs.Tag, ListView)
        If lvw.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        Dim LVItemTypeInfo = CType(lvw.SelectedItems(0).Tag, LVItemTypeInfo)
        Dim boRes = BCObjectUIO.Properties("DeleteRepairLink", String.Format("'{0}',{1}", BCObjectUIO.OIDR, LVItemTypeInfo.Row("OIDR").ToString.Substring(8)))
        If boRes.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(boRes.ErrDescription)
            Exit Sub
        End If
        boRes = Nothing
        Me.RefreshActual(False)
        Me.lvwDocuments_Refresh()
    End Sub
    ''' <summary>
    ''' Opens the selected repair by its full OIDR; the Opening handler enables this only for rows
    ''' that carry a data row.
    ''' </summary>
    Private Sub mnuRepairToDesktop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepairToDesktop.Click
        Dim lvw = CType(Me.mnuRepairs.Tag, ListView)
        Dim LVItemTypeInfo = CType(lvw.SelectedItems(0).Tag, LVItemTypeInfo)
        BCMainUI.PutBCObjectToDesktop(LVItemTypeInfo.Row("OIDR"), False)
    End Sub
#End Region

#Region "DocumentItems"
    ''' <summary>
    ''' Same gating as the repairs menu: for a new contact or an empty selection the menu is
    ''' cancelled, and header rows disable open, copy and disconnect.
    ''' </summary>
    Private Sub mnuDocument_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuDocuments.Opening
        Dim lvw = CType(Me.mnuDocuments.Tag, ListView)
        If Me.boolNew OrElse lvw.SelectedItems.Count = 0 Then
            e.Cancel = True
            Exit Sub
        End If
        Dim LVItemTypeInfo = CType(lvw.SelectedItems(0).Tag, LVItemTypeInfo)
        Me.mnuDocumentsToDesktop.Enabled = Not LVItemTypeInfo.Row Is Nothing
        Me.mnuDocumentAddNewFromOld.Enabled = Me.mnuDocumentsToDesktop.Enabled
        Me.mnuDocumentDisconnect.Enabled = Me.mnuDocumentsToDesktop.Enabled
    End Sub
    ''' <summary>
    ''' Opens a new document of the chosen group for the client, using the same identifier layout as
    ''' new repairs, with a wait cursor while the object is placed on the desktop.
    ''' </summary>
    Private Sub mnuDocumentsAddNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDocumentsAddNew.Click

        Dim RowDocument = TradeUI.DocumentsUIO.SelectDocumentGroup(txtSClient, BCViews.BCSelect.enumBCSelectAdjusting.Norm)
        If RowDocument Is Nothing Then
            Exit Sub
        End If
        SetCursorWait()
        BCMainUI.PutBCObjectToDesktop(String.Format("{0}#{1}#{2}#", "O1000100", RowDocument("ID"), txtSClient.SelectedOIDR), AddressOf Me.AddNewDocuments, "AfterSaveObject")
        Call SetCursorDefault()
    End Sub
    ''' <summary>
    ''' Same flow as AddNewRepair, but links the saved object as a document instead of a repair.
    ''' </summary>
    Private Sub AddNewDocuments(ByVal NewDocument As DalriVan.IBCObjectEvents, ByVal e As DalriVan.BCObjectEventArgs)
        Dim DocumentID As String
        If NewDocument IsNot Nothing Then
            DocumentID = CType(NewDocument, BCSystem2007.BCObjectUIO).Row("ID").ToString
        Else
            DocumentID = e.OIDR.Substring(8)
        End If
        If Not Me.AddDocumentToContact("AddDocumentLink", DocumentID) Then
            Exit Sub
        End If
        If NewDocument IsNot Nothing Then
            RemoveHandler CType(NewDocument, BCSystem2007.BCObjectUIO).AfterSaveObject, AddressOf AddNewDocuments
        Else
            BCMainUI.BCHandlerRemove(e.EventGUID)
        End If
    End Sub
    Private Sub mnuDocumentsToDesktop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDocumentsToDesktop.Click
        Dim lvw = CType(Me.mnuDocuments.Tag, ListView)
        If lvw.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        Dim LVItemTypeInfo = CType(lvw.SelectedItems(0).Tag, LVItemTypeInfo)
        BCMainUI.PutBCObjectToDesktop(LVItemTypeInfo.Row("OIDR"), False)
    End Sub
    ''' <summary>
    ''' Creates a new document based on the selected one: the identifier keeps the third slot empty
    ''' and puts the source document's OIDR in the fourth, and the result is linked by
    ''' AddNewDocuments when saved.
    ''' </summary>
    Private Sub mnuDocumentAddNewFromOld_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDocumentAddNewFromOld.Click
        Dim lvw = CType(Me.mnuDocuments.Tag, ListView)
        If lvw.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        Dim LVItemTypeInfo = CType(lvw.SelectedItems(0).Tag, LVItemTypeInfo)
        Dim RowDocument = TradeUI.DocumentsUIO.SelectDocumentGroup(txtSClient, BCViews.BCSelect.enumBCSelectAdjusting.Norm)
        If RowDocument Is Nothing Then
            Exit Sub
        End If
        SetCursorWait()
        BCMainUI.PutBCObjectToDesktop(String.Format("{0}#{1}##{2}", "O1000100", RowDocument("ID"), LVItemTypeInfo.Row("OIDR")), AddressOf Me.AddNewDocuments, "AfterSaveObject")
        Call SetCursorDefault()
    End Sub
    ''' <summary>
    ''' Unlinks the selected document in the same way repairs are unlinked, then reloads both lists.
    ''' </summary>
    Private Sub mnuDocumentDisconnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDocumentDisconnect.Click
        Dim lvw = CType(Me.mnuDocuments.Tag, ListView)
        If lvw.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        Dim LVItemTypeInfo = CType(lvw.SelectedItems(0).Tag, LVItemTypeInfo)
        Dim boRes = BCObjectUIO.Properties("DeleteDocumentLink", String.Format("'{0}',{1}", BCObjectUIO.OIDR, LVItemTypeInfo.Row("OIDR").ToString.Substring(8)))
        If boRes.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(boRes.ErrDescription)
            Exit Sub
        End If
        boRes = Nothing
        Me.RefreshActual(False)
        Me.lvwDocuments_Refresh()
    End Sub
    ''' <summary>
    ''' Links an existing document, passing the selected row's ID directly rather than cutting it
    ''' from an OIDR.
    ''' </summary>
    Private Sub mnuDocumentConnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDocumentConnect.Click
        Dim Row = TradeUI.DocumentsUIO.SelectDocument(txtSClient.textBox, BCViews.BCSelect.enumBCSelectAdjusting.Norm)
        If Row Is Nothing Then
            Exit Sub
        End If
        If Not Me.AddDocumentToContact("AddDocumentLink", Row("ID")) Then
            Exit Sub
        End If
    End Sub
#End Region
#End Region


End Class
