' Manages the contact's documents list and its task printouts. It shows a context menu for each
' kind of document item, opens, adds, edits and deletes attachments, and links dropped documents,
' repairs or files to the contact. It also prints a landscape task card, exports the contact to
' Word from a template, and fills the task list with linked tasks nested under their parents.
' boolNew blocks most of these actions while the contact is unsaved.
' BeforeContextMenuInicialization puts the list view in a menu's Tag, and the menu handlers read
' it back from there. The report is built section by section in display order: title, contact
' details, description and documents, a task heading, then the task table.
Imports BCSystem2007
Imports DalriVan
Imports System.IO
Imports System.Windows.Forms
Imports CommonUI
Imports ReportUI
Imports ReportUI.Catalogue
Partial Public Class ContactView
    Inherits BCViews.BCBaseUC

    ''' <summary>
    ''' Runs the named procedure with the contact's quoted OIDR and the document ID. For example,
    ''' OIDR X and ID 42 give the argument text 'X',42. On a nonzero ErrCode it shows the message
    ''' and returns False without refreshing. On success it reloads both the actual list and the
    ''' documents list so the new link appears. The drag-and-drop caller ignores the return value.
    ''' </summary>
    Private Function AddDocumentToContact(ByVal Procedure As String, ByVal DocumentID As Integer) As Boolean
        Dim rsltProc As BOResult = BCObjectUIO.Properties(Procedure, $"'{BCObjectUIO.OIDR}',{DocumentID}")
        If rsltProc.ErrCode <> 0 Then BCMainUI.MessageError(rsltProc.ErrDescription) : Return False
        rsltProc = Nothing
        RefreshActual(False)
        lvwDocuments_Refresh()
        Return True
    End Function

    ''' <summary>
    ''' Suppresses the menu for an unsaved contact. Otherwise Show, Edit and Delete are enabled only
    ''' when the selected item carries a data row. The cast depends on mnuAttachment.Tag having been
    ''' set to the list view in BeforeContextMenuInicialization, with an item selected. The enabled
    ''' state of Add is not changed here.
    ''' </summary>
    Private Sub mnuAttachment_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuAttachment.Opening
        If boolNew Then e.Cancel = True : Exit Sub
        With DirectCast(mnuAttachment.Tag, ListView)
            With DirectCast(.SelectedItems(0).Tag, LVItemTypeInfo)
                mnuAttachmentShow.Enabled = .Row IsNot Nothing
                mnuAttachmentEdit.Enabled = mnuAttachmentShow.Enabled
                mnuAttachmentDelete.Enabled = mnuAttachmentShow.Enabled
            End With
        End With
    End Sub

    ''' <summary>
    ''' Passes the selected item's row, which is not Nothing because Opening disables this entry for
    ''' items without a row.
    ''' </summary>
    Private Sub mnuAttachmentEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAttachmentEdit.Click
        With DirectCast(mnuAttachment.Tag, ListView)
            With DirectCast(.SelectedItems(0).Tag, LVItemTypeInfo)
                EditAttachment(.Row)
            End With
        End With
    End Sub

    ''' <summary>
    ''' A Nothing row tells EditAttachment to create a new attachment instead of editing one.
    ''' </summary>
    Private Sub mnuAttachmentAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAttachmentAdd.Click
        EditAttachment(Nothing)
    End Sub

    ''' <summary>
    ''' Reads the selection from lvwDocuments directly rather than through the menu Tag. Items
    ''' without a row are ignored. If the delete procedure reports an error, the message is shown
    ''' and the list is left unrefreshed.
    ''' </summary>
    Private Sub mnuAttachmentDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAttachmentDelete.Click
        With DirectCast(lvwDocuments.SelectedItems(0).Tag, LVItemTypeInfo)
            If .Row Is Nothing Then Exit Sub
            Dim rsltProc As BOResult
            rsltProc = BCObjectUIO.Properties("DeleteCRMImage", .Row("ID").ToString)
            If rsltProc.ErrCode <> 0 Then BCMainUI.MessageError(rsltProc.ErrDescription) : Exit Sub
            rsltProc = Nothing
            lvwDocuments_Refresh()
        End With
    End Sub

    Private Sub mnuAttachmentShow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAttachmentShow.Click
        With DirectCast(mnuAttachment.Tag, ListView)
            With DirectCast(.SelectedItems(0).Tag, LVItemTypeInfo)
                ShowAttachment(.Row)
            End With
        End With
    End Sub

    ''' <summary>
    ''' Expects a non-Nothing row, which every caller checks first. It fetches the stored content by
    ''' the attachment ID and hands the content and the attachment name to ShowFileImage. The wait
    ''' cursor is reset on the error path before the message appears, and again after a successful
    ''' display.
    ''' </summary>
    Private Sub ShowAttachment(ByVal row As DataRow)
        SetCursorWait()
        Dim rsltProc As BOResult = BCObjectUIO.Properties("GetCRMImage", row("ID").ToString)
        If rsltProc.ErrCode <> 0 Then SetCursorDefault() : BCMainUI.MessageError(rsltProc.ErrDescription) : Exit Sub
        BCFunctions.ShowFileImage(rsltProc.Row("Content"), row("Name"))
        rsltProc = Nothing
        SetCursorDefault()
    End Sub

    ''' <summary>
    ''' A Nothing row means a new attachment. Name optionally pre-fills a file path, which is how
    ''' dropped files arrive. The dialog receives the contact row as its parent, the attachments
    ''' table and the contact object. The list is reloaded only when the dialog is not cancelled,
    ''' and Using disposes the form either way.
    ''' </summary>
    Private Sub EditAttachment(ByVal row As DataRow, Optional ByVal Name As String = "")
        Using frmEdit As New frmContactAttachment
            frmEdit.ParentRow = BCObjectUIO.Row
            frmEdit.Row = row
            frmEdit.FilePath = Name
            frmEdit.TableSource = tlbContactAttachments
            frmEdit.BCObjectUIO = BCObjectUIO
            If frmEdit.ShowDialog = DialogResult.Cancel Then Exit Sub
            lvwDocuments_Refresh()
        End Using
    End Sub

    ''' <summary>
    ''' Clears the menu first, so nothing pops up when no item is selected, when the type is not
    ''' listed, or when the cast fails. A failed cast is swallowed by the empty Catch. The chosen
    ''' menu's Tag receives the list view, and its handlers read it back from there.
    ''' </summary>
    Private Sub lvwDocuments_BeforeContextMenuInicialization(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewContexMenuEventArgs) Handles lvwDocuments.BeforeContextMenuInicialization
        e.ContextMenuStrip = Nothing
        If lvwDocuments.SelectedItems.Count = 0 Then Exit Sub
        Try
            Dim clsLVItemTypeInfo = CType(lvwDocuments.SelectedItems(0).Tag, LVItemTypeInfo)
            With clsLVItemTypeInfo
                Select Case .Type
                    Case LVItemType.lviDocument
                        e.ContextMenuStrip = mnuDocuments
                        mnuDocuments.Tag = lvwDocuments
                    Case LVItemType.lviAttachment
                        e.ContextMenuStrip = mnuAttachment
                        mnuAttachment.Tag = lvwDocuments
                    Case LVItemType.lviRepair
                        e.ContextMenuStrip = mnuRepairs
                        mnuRepairs.Tag = lvwDocuments
                    Case Else
                End Select
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Double-click only opens attachments that have a row. Documents, repairs and attachments
    ''' without a row do nothing.
    ''' </summary>
    Private Sub lvwDocument_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwDocuments.DoubleClick
        If lvwDocuments.SelectedItems.Count = 0 Then Exit Sub
        With DirectCast(lvwDocuments.SelectedItems(0).Tag, LVItemTypeInfo)
            If .Type = LVItemType.lviAttachment AndAlso .Row IsNot Nothing Then ShowAttachment(.Row)
        End With
    End Sub

    ''' <summary>
    ''' Requires update rights on CCRMContacts and a saved contact. Plain string data is preferred;
    ''' otherwise the first path of a file drop is used. Only the text before the first "|" is
    ''' examined.
    ''' </summary>
    Private Sub lvwDocuments_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwActual.DragDrop, lvwDocuments.DragDrop
        If BCSystem.BCSecurity.IsUpdate("CCRMContacts") = False Then Exit Sub
        If boolNew Then Exit Sub
        Dim strFiles() As String
        Dim strFile As String = CStr(e.Data.GetData(GetType(String)))
        If strFile Is Nothing Then
            Dim strFiles2() As String = e.Data.GetData(DataFormats.FileDrop)
            If strFiles2 IsNot Nothing AndAlso strFiles2.Length > 0 Then strFile = strFiles2(0)
        End If
        If strFile Is Nothing Then Exit Sub
        strFiles = strFile.Split("|")
        If strFiles.Length = 0 Then Exit Sub
        Dim temp As String = strFiles(0)
        ' The two prefixes are eight characters long, so a length of at least nine guarantees at
        ' least one character after the prefix.
        If temp.Length < 9 Then Exit Sub
        ' "O" & 1000100 concatenates to the text O1000100. Substring(8) takes everything after
        ' that prefix as the ID, so O1000100123 links document 123. CInt requires that remainder
        ' to be numeric.
        If temp.StartsWith("O" & 1000100) Then
            AddDocumentToContact("AddDocumentLink", CInt(temp.Substring(8)))
        ElseIf temp.StartsWith("O" & 3020100) Then
            AddDocumentToContact("AddRepairLink", CInt(temp.Substring(8)))
        ElseIf File.Exists(temp) Then
            EditAttachment(Nothing, temp)
        End If
    End Sub

    ''' <summary>
    ''' Copy is offered for any dragged data. Filtering happens only on drop.
    ''' </summary>
    Private Sub lvwActual_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwActual.DragEnter, lvwDocuments.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' Only lvwActual handles DragOver. lvwDocuments relies on the effect set in DragEnter.
    ''' </summary>
    Private Sub lvwActual_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwActual.DragOver
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' An unsaved contact cannot be printed, so the click is ignored.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If Not boolNew Then Report()
    End Sub

    ''' <summary>
    ''' Builds the task card report and shows it. Each Sections.Add call appends a section, so the
    ''' order of the blocks below is the order on the page.
    ''' </summary>
    Private Sub Report()
        SetCursorWait()
        Dim obj As BCObjectUIO
        Dim rowThis As DataRow
        Dim ReportClass As New clsActiveReport
        With ReportClass
            .PageOrientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
            .FontName = "Microsoft Sans Serif"
            .FontSize = 8
            .PageNumbering = ReportPageNumbering.PageCount
            .UserSignature = BCSystem.BCSettings.UserSettings.FullName
            .CreationDateTime = ReportCreationDate.Date
            .Excel = True
            With .Sections.Add(ReportSectionType.Header, False)
                With .Rows
                    .Row("Užduočių kortelė", DataDynamics.ActiveReports.TextAlignment.Center, 12, True, True)
                    .Row()
                End With
            End With
            With ReportClass.Sections.Add(ReportSectionType.FreeStyle, False)
                With .Columns
                    ' Two caption/value pairs sit side by side in widths 3, 4, 4 and 10.
                    .Column("", "Captions1", , 0.0001, 3, DataDynamics.ActiveReports.TextAlignment.Center)
                    .Column("", "Values1", , 0.0001, 4, DataDynamics.ActiveReports.TextAlignment.Center)
                    .Column("", "Captions2", , 0.0001, 4, DataDynamics.ActiveReports.TextAlignment.Center)
                    .Column("", "Values2", , 0.0001, 10, DataDynamics.ActiveReports.TextAlignment.Center)
                End With
                .TableWithoutHeader = True
                ' Error trapping is suspended only while reading the contact row, and On Error
                ' GoTo 0 restores normal handling right after.
                On Error Resume Next
                rowThis = BCObjectUIO.Row
                On Error GoTo 0
                With .Rows.Add
                    .Cell(String.Format("{0}:", My.Resources.conTAG_Description_CRMContacts_EntryNumber), "Captions1", , , True)
                    ' The entry number is the contact Number followed directly by the project
                    ' Code. For example, 15 and AB give 15AB.
                    .Cell(rowThis("Number") & ProjectUIO.Row("Code"), "Values1")
                    .Cell(String.Format("{0}:", My.Resources.conTAG_Description_CRMContacts_Customer), "Captions2", , , True)
                    .Cell(txtSClient.BCObjectUIO.Row("Name"), "Values2")
                End With
                With .Rows.Add
                    .Cell(String.Format("{0}:", My.Resources.conTAG_Description_CRMContacts_CRMData), "Captions1", , , True)
                    .Cell(rowThis("Date"), "Values1")
                    .Cell(String.Format("{0}:", My.Resources.conTAG_Description_CRMContacts_CustomerAddress), "Captions2", , , True)

                    .Cell(rowThis("ClientAddress").ToString, "Values2")
                End With
                With .Rows.Add
                    .Cell(String.Format("{0}:", My.Resources.conTAG_Description_CRMContacts_WhoRegister), "Captions1", , , True)
                    ' The registering manager is looked up by key prefix plus ManagerID and shown
                    ' as first name, a space, then last name.
                    obj = CType(BCMainUI.GetObjectUIO("O0001401" & rowThis("ManagerID").ToString), BCObjectUIO)
                    .Cell(obj.Row("Name") & " " & obj.Row("LastName"), "Values1")
                    .Cell(String.Format("{0}:", My.Resources.conTAG_Description_CRMContacts_PersonForContact), "Captions2", , , True)
                    .Cell(rowThis("ClientContactPerson").ToString, "Values2")
                    ' obj is reassigned here to the contact source object, and the next row reads
                    ' its Name. Moving this line after that row would print the wrong object's
                    ' name.
                    obj = CType(BCMainUI.GetObjectUIO("O3000201" & rowThis("ContactSourceID").ToString), BCObjectUIO)
                End With
                With .Rows.Add
                    .Cell(String.Format("{0}:", My.Resources.conTAG_Description_CRMContacts_AcceptonType), "Captions1", , , True)
                    .Cell(obj.Fields("Name"), "Values1")
                End With
                With .Rows.Add
                    .Cell(String.Format("{0}:", My.Resources.conTAG_Description_CRMContacts_IsRejected), "Captions1", , , True)
                    ' CBool of the Rejected field selects the localized Yes or No text.
                    If CBool(rowThis("Rejected")) Then
                        .Cell(My.Resources.con_Text_Yes, "Values1")
                    Else
                        .Cell(My.Resources.con_Text_No, "Values1")
                    End If
                    .Cell(String.Format("{0}:", My.Resources.conTAG_Description_CRMContacts_Contract), "Captions2", , , True)
                    obj = CType(BCMainUI.GetObjectUIO("O0001601" & rowThis("ContractID").ToString), BCObjectUIO)
                    .Cell(obj.Fields("Name"), "Values2")
                End With
                .Rows.Add()
            End With
            ' The second section pairs a narrow caption column with a wide value column for the
            ' longer texts.
            With ReportClass.Sections.Add(ReportSectionType.FreeStyle, False)
                .TableWithoutHeader = True
                With .Columns
                    .Column(String.Empty, "Captions1", , 0.0001, 3)
                    .Column(String.Empty, "Values1", , 0.0001, 13)
                End With
                With .Rows.Add
                    .Cell(String.Format("{0}:", My.Resources.conTAG_Description_CRMContacts_Description), "Captions1", , , True)
                    ' Concatenating with "" turns a DBNull Information value into an empty string,
                    ' because the VB & operator treats DBNull as empty.
                    .Cell(rowThis("Information") & "", "Values1")
                End With
                With .Rows.Add
                    .Cell(String.Format("{0}:", My.Resources.conTAG_Description_CRMContacts_Solution), "Captions1", , , True)
                    .Cell(rowThis("Result").ToString, "Values1")
                End With
                With .Rows.Add
                    Dim strDocs As String = String.Empty
                    ' Joins the Preview of every contact document with ", " and then trims the
                    ' trailing separator. For example, A and B become "A, B, " and then "A, B". An
                    ' empty table leaves the cell empty.
                    For Each row As DataRow In tblContactDocuments.Select
                        strDocs &= String.Concat(row("Preview"), ", ")
                    Next
                    If strDocs.Length > 0 Then strDocs = strDocs.Substring(0, strDocs.Length - 2)
                    .Cell(String.Format("{0}:", My.Resources.conTAG_Description_CRMContacts_Documents), "Captions1", , , True)
                    .Cell(strDocs, "Values1")
                End With
                .Rows.Add()
            End With

            With ReportClass.Sections.Add(ReportSectionType.Header, False)
                With .Rows
                    .Row()
                    .Row(My.Resources.con_CRM_Tasks, DataDynamics.ActiveReports.TextAlignment.Center, 12, True)
                    .Row()
                End With
            End With
            ' ReportAddColumn stores each key as "Key" plus the field name, and ReportAddRow
            ' strips that prefix to read the field. The widths here differ from the list view's
            ' pixel widths.
            Dim sectionTasks As clsReportSection = ReportClass.Sections.Add(ReportSectionType.FreeStyle, False)
            ReportAddColumn(sectionTasks, "TaskTypeName", My.Resources.con_ContactCenterView_lvwTasksColumn_Type, 4)
            ReportAddColumn(sectionTasks, "Description", My.Resources.con_ContactCenterView_lvwTasksColumn_Description, 8)
            ReportAddColumn(sectionTasks, "StatusTypeName", My.Resources.con_ContactCenterView_lvwTasksColumn_StatusTypeName, 2)
            ReportAddColumn(sectionTasks, "PlanDate", My.Resources.con_ContactCenterView_lvwTasksColumn_PlanDate, 3)
            ReportAddColumn(sectionTasks, "CompleteDate", My.Resources.con_ContactCenterView_lvwTasksColumn_CompleteDate, 3)
            ReportAddColumn(sectionTasks, "TargetManagerName", My.Resources.con_ContactCenterView_lvwTasksColumn_TargetManagerName, 3)
            ReportAddColumn(sectionTasks, "ManagerName", My.Resources.con_ContactCenterView_lvwTasksColumn_ManagerName, 3)

            ' Tasks are printed by PlanDate ascending, the reverse of the list view. Each task row
            ' is followed by its dated status rows.
            For Each row As DataRow In tlbContactTasks.Select(String.Empty, "PlanDate asc")
                ReportAddRow(row, sectionTasks)
            Next

            SetCursorDefault()
            ' The cursor is reset before showing. If the first Show raises an error, it is retried
            ' with True as its first argument, and On Error Resume Next lets Err.Number be tested.
            On Error Resume Next
            ReportClass.Show(, , , "PDFExport")

            If Err.Number <> 0 Then ReportClass.Show(True, , , "PDFExport")
        End With
        ReportClass = Nothing
    End Sub
    ''' <summary>
    ''' Fills one report row from the task row. The status column gets five spaces because statuses
    ''' are listed in the rows that follow. The task's status rows are then appended by its ID.
    ''' </summary>
    Private Sub ReportAddRow(ByVal Row As DataRow, ByVal ReportSection As clsReportSection)
        With ReportSection.Rows.Add
            For Each Column As clsSectionColumn In ReportSection.Columns.Columns
                If Column.Key.Contains("StatusTypeName") = False Then
                    .Cell(Row(Column.Key.RemoveString("Key")), Column.Key)
                Else
                    .Cell(Space(5), Column.Key)
                End If
            Next
        End With
        ReportAddStatuseRow(Row("ID"), ReportSection)
    End Sub
    ''' <summary>
    ''' Loads the task object by key prefix plus ID and exits quietly if it is not found. Only
    ''' statuses with a Date are used, oldest first. Each status becomes one row: Description and
    ''' StatusTypeName come from the status, CompleteDate shows the status Date as yyyy.MM.dd HH:mm,
    ''' and the other columns are blank.
    ''' </summary>
    Private Sub ReportAddStatuseRow(ByVal TaskId As Integer, ByVal ReportSection As clsReportSection)
        Dim clsSectionRow As clsSectionRow = Nothing
        Dim ContactTask As BCObjectUIO = CType(BCMainUI.GetObjectUIO("O3000400" & TaskId), BCObjectUIO)
        If ContactTask Is Nothing Then Exit Sub
        Dim tblStatuses As DataTable = ContactTask.Ds.Tables("CRMContactTaskStatuses")

        For Each Row As DataRow In tblStatuses.Select("not Date is null", "Date asc")
            clsSectionRow = ReportSection.Rows.Add
            For Each Column As clsSectionColumn In ReportSection.Columns.Columns
                If Column.Key.Contains("Description") OrElse Column.Key.Contains("StatusTypeName") Then
                    clsSectionRow.Cell(Row(Column.Key.RemoveString("Key")), Column.Key)
                ElseIf Column.Key.Contains("CompleteDate") Then
                    clsSectionRow.Cell(String.Format("{0:yyyy.MM.dd HH:mm}", Row("Date")), Column.Key)
                Else
                    clsSectionRow.Cell(Space(5), Column.Key)
                End If
            Next
        Next
        ' The bottom border goes only on the last status row, separating one task block from the
        ' next. A task with no dated statuses gets no border.
        If clsSectionRow IsNot Nothing Then clsSectionRow.BorderBottom = True
    End Sub

    ''' <summary>
    ''' Prefixing the key with "Key" is required by the readers. For example, PlanDate becomes
    ''' KeyPlanDate, which RemoveString turns back into PlanDate.
    ''' </summary>
    Private Sub ReportAddColumn(ByVal ReportSection As clsReportSection, ByVal Name As String, ByVal Caption As String, ByVal width As Integer)
        ReportSection.Columns.Column(Caption, "Key" & Name, , , width, DataDynamics.ActiveReports.TextAlignment.Center)
    End Sub

    ''' <summary>
    ''' Uses the project's DocumentTemplateID. When that ID is empty, the key is just the
    ''' eight-character prefix, so the user is asked to pick a template. If the result is still
    ''' shorter than nine characters, nothing is exported.
    ''' </summary>
    Private Sub btnExportToWord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToWord.Click
        Dim uio As DalriVan.IExportUIO = BCMainUI.GetObjectUIOtemp("O0005000", True)
        Dim strURIO As String = "O0005000" & ProjectUIO.Row("DocumentTemplateID").ToString
        If strURIO.Length < 9 Then strURIO = uio.TemplateSelect("O" & 3000100, String.Empty, String.Empty)
        If strURIO.Length < 9 Then Exit Sub
        Dim obj As BCObjectUIO = BCMainUI.GetObjectUIOtemp(strURIO, True)
        ' The document title puts the contact preview first and the template name in parentheses.
        ' For example, C-5 and Letter give "C-5 (Letter)".
        uio.CreateDocumentFromTemplate(strURIO, String.Empty, BCObjectUIO, "O" & 3000100, True, String.Format("{1} ({0})", obj.Row("Name").ToString, BCObjectUIO.Preview))
    End Sub

#Region "Užduočių sąrašas"
    Private Shared conShift As String = " ."

    ''' <summary>
    ''' Columns and dependent-row settings are created only on the first call, when the list has no
    ''' columns. boolRefresh is passed through to GetContactTasks. On a nonzero ErrCode the list is
    ''' left unchanged without a message.
    ''' </summary>
    Private Sub lvwTasks_Refresh(Optional ByVal boolRefresh As Boolean = False)
        If lvwTasks.Columns.Count = 0 Then
            lvwTasks.AddColumn("TaskTypeName", My.Resources.con_ContactCenterView_lvwTasksColumn_Type, HorizontalAlignment.Left, 100).DependentItemConverter = AddressOf DependentColumnConverter_TaskTypeName
            lvwTasks.AddColumn("Description", My.Resources.con_ContactCenterView_lvwTasksColumn_Description, HorizontalAlignment.Left, 400)
            lvwTasks.AddColumn("StatusTypeName", My.Resources.con_ContactCenterView_lvwTasksColumn_StatusTypeName, HorizontalAlignment.Left, 60)
            lvwTasks.AddColumn("PlanDate", My.Resources.con_ContactCenterView_lvwTasksColumn_PlanDate, HorizontalAlignment.Left, 100, True, AddressOf ContactCenterView.ColumnCoverter_PlaneDate)
            lvwTasks.AddColumn("CompleteDate", My.Resources.con_ContactCenterView_lvwTasksColumn_CompleteDate, HorizontalAlignment.Left, 100, True, "yyyy.MM.dd HH:mm")
            lvwTasks.AddColumn("TargetManagerName", My.Resources.con_ContactCenterView_lvwTasksColumn_TargetManagerName, HorizontalAlignment.Left, 120)
            lvwTasks.AddColumn("ManagerName", My.Resources.con_ContactCenterView_lvwTasksColumn_ManagerName, HorizontalAlignment.Left, 120)
            lvwTasks.RowKey = "ID"
            lvwTasks.DependentTableName = "CRMContactTasks"
            lvwTasks.DependentRowForingKey = "LinkedTaskID"
            lvwTasks.SmallImageList = BCMainUI.ImageList16
        End If
        Dim rsltProc As BOResult = GetContactTasks(boolRefresh)
        If rsltProc.ErrCode <> 0 Then Exit Sub
        Dim tblContactTasks As DataTable = rsltProc.Table
        ' Tasks with a null LinkedTaskID are top-level. The rest are passed as dependent rows,
        ' matched to their parents through LinkedTaskID.
        Dim rows() As DataRow = tblContactTasks.Select("LinkedTaskID is null", "PlanDate Desc")
        ' When no task is top-level, every task is shown as a flat list, so linked tasks whose
        ' parents are absent still appear.
        If rows.Length = 0 Then
            rows = tblContactTasks.Select(String.Empty, "PlanDate Desc")
            lvwTasks.FillRows(rows)
        Else
            lvwTasks.FillRows(rows, tblContactTasks.Select("not LinkedTaskID is null", "PlanDate Desc"))
        End If
    End Sub

#End Region

End Class
