' Hosts an embedded Word editor for a template or document record. InitForm reads the record row,
' and LoadWordDocument loads either the stored template or, for a new document, the file returned
' by DocumentUIO.Word_OpenXML_FillTags from the template and DocumentFUIO. Saving writes the
' edited file's bytes into the record's ImageContent. Templates first pass through Open XML
' routines that regroup each {…} or <…> tag into a single run. A context popup and menu items
' insert tag names and tag-table layouts at the cursor, and Word-automation routines fill tag
' values into text and repeating table rows. boolChanging stops button validation while the form
' fills itself.
Imports BCSystem2007
Imports BCViews
Imports System.IO

Imports ReportUI

Imports Microsoft.Office.Interop
Imports Microsoft.Office
Imports Microsoft.Office.Core

Imports System
Imports System.Text

Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing

Public Class frmWordDocument

    ''' <summary>
    ''' The popup handler is attached here, before the form loads, so it is in place whenever the
    ''' editor control raises WordContextMenuAdded.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler WinWordControl.WordContextMenuAdded, AddressOf WinWordControl_WordContextMenuAdded
    End Sub

    ''' <summary>
    ''' Object whose printable tags are passed to the tag filler for a new document; on saving a new
    ''' DOC record, its OIDR and OID are copied into the record's FOIDR and FOID.
    ''' </summary>
    Private _DocumentFUIO As BCObjectUIO
    Public Property DocumentFUIO() As BCObjectUIO
        Get
            Return _DocumentFUIO
        End Get
        Set(ByVal Value As BCObjectUIO)
            _DocumentFUIO = Value
        End Set
    End Property

    ''' <summary>
    ''' Owner OID written into FOID when a new DOC record is saved; when it is empty, btnSave_Click
    ''' takes it from DocumentFUIO.OID, and CreateNewDocument copies it from the current record.
    ''' </summary>
    Private _DocumentFOID As String
    Public Property DocumentFOID() As String
        Get
            Return _DocumentFOID
        End Get
        Set(ByVal Value As String)
            _DocumentFOID = Value
        End Set
    End Property

    ''' <summary>
    ''' Source loaded into the editor. InitForm falls back to the edited record itself when none was
    ''' set, and mnuTemplateLoad_Click replaces it with a template the user picks.
    ''' </summary>
    Private _TemplateUIO As ExportUIO
    Public Property TemplateUIO() As ExportUIO
        Get
            Return _TemplateUIO
        End Get
        Set(ByVal Value As ExportUIO)
            _TemplateUIO = Value
        End Set
    End Property

    ''' <summary>
    ''' Value given to the Word document's Saved flag in InitForm when saving is allowed, so a
    ''' caller can open the form already marked as changed.
    ''' </summary>
    Public Property IsSaved() As Boolean = True
    ''' <summary>
    ''' When set, InitForm loads the content and then turns it at once into a fresh record through
    ''' CreateNewDocument(False), keeping the loaded text; the flag is cleared so this happens only
    ''' once.
    ''' </summary>
    Public Property MakeAsNew() As Boolean = False
    ''' <summary>
    ''' Backing value for CanSave; InitForm reads it directly when deciding whether to enable the
    ''' save button.
    ''' </summary>
    Private Property _CanSave() As Boolean = True

    ''' <summary>
    ''' Setting this shows or hides the save, group, name and new-record controls together, so a
    ''' read-only view has no control left for storing or renaming the record.
    ''' </summary>
    Public Property CanSave() As Boolean
        Set(ByVal value As Boolean)
            btnSave.Visible = value
            txtSGroup.Visible = value
            txtlName.Visible = value
            btnNew.Visible = value
            _CanSave = value
        End Set
        Get
            Return _CanSave
        End Get
    End Property


    ''' <summary>
    ''' Once InitForm starts it, this timer checks every second whether Word reports unsaved edits,
    ''' and revalidates the buttons when it does.
    ''' </summary>
    Private WithEvents wordCheckSavedTimer As New System.Windows.Forms.Timer
    ''' <summary>
    ''' One-shot timer that forces the editor to resize a second after the first load, in the legacy
    ''' interface only.
    ''' </summary>
    Private WithEvents wordFirstResize As New System.Windows.Forms.Timer
    ''' <summary>
    ''' The Word document now shown; it stays Nothing when loading fails, and the timer and tag code
    ''' check for that before using it.
    ''' </summary>
    Private WithEvents aDocument As Word.Document

    ''' <summary>
    ''' The legacy interface runs InitForm directly on the UI thread; otherwise InitForm is handed
    ''' to RunWorkerAsync.
    ''' </summary>
    Private Sub frmWordDocument_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If BCMainUI.IsLegacyBCInterface() Then
            InitForm()
        Else
            Me.RunWorkerAsync(AddressOf InitForm, Nothing, False)
        End If
    End Sub

    ''' <summary>
    ''' Reads the record row, prepares the Word control, fills the name and group fields and loads
    ''' the content. boolChanging stays True throughout, so change events raised while the fields
    ''' are filled do not run ValidateControls.
    ''' </summary>
    Private Sub InitForm()


        DocumentUIO = BCObjectUIO


        btnCancel.Visible = False

        boolChanging = True

        Row = BCObjectUIO.Fields

        ' A record without an ID has not been stored yet; boolNew later decides whether saving a
        ' DOC copies the owner references into the row.
        boolNew = Row.IsNull("ID")

        If TemplateUIO Is Nothing Then
            TemplateUIO = BCObjectUIO
        End If


        ' If the Word control cannot be pre-activated, the error is shown (its inner exception
        ' when there is one) and the whole form is disabled, so no later step runs.
        Try
            Me.WinWordControl.PreActivate()

            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            BCMainUI.MessageError(String.Format("Klaida!{0}{0}{1}", vbCrLf, If(ex.InnerException, ex).ToString()))
            Me.Enabled = False
            Return


        End Try

        ' The group picker's OIDR is the fixed prefix followed by the row's ParentID.
        Dim ParentOIDR As String = "O0005000" & Row("ParentID").ToString

        txtSGroup.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(ParentOIDR, False)

        txtlName.TextBox.Text = Row("Name").ToString()

        FOID = Row("FOID").ToString()

        ' Any TYPE starting with TEMPL counts as a template, and every other value is a document.
        ' This choice steers LoadWordDocument's source and the tree filter in
        ' txtSGroup_BCTreeViewBeforeRefresh.
        If Row("TYPE").ToString.StartsWith("TEMPL") Then
            DocumentTYPE = "TEMPL"
        Else
            DocumentTYPE = "DOC"
        End If

        ' Errors in this block are swallowed, so a failed load still reaches the button setup and
        ' the clearing of boolChanging below.
        Try
            LoadWordDocument()

            ' Exit Try skips both timers, so a record made new this way is never polled for
            ' changes.
            If MakeAsNew Then
                MakeAsNew = False
                CreateNewDocument(False)
                Exit Try
            End If

            If boolNeedFirstResize Then
                wordFirstResize.Interval = 1000
                wordFirstResize.Start()
            End If
            ' Only documents that can be saved are polled. Saved is set first, so the poller
            ' starts from the caller's IsSaved state and not from whatever loading left behind.
            If Not aDocument Is Nothing AndAlso CanSave Then
                aDocument.Saved = IsSaved
                With wordCheckSavedTimer
                    .Interval = 1000
                    .Start()
                End With
            End If
        Catch ex As Exception

        End Try

        ' When the template source has no ID, Save is enabled at once, without waiting for an
        ' edit.
        If TemplateUIO.Row.IsNull("ID") AndAlso _CanSave Then
            btnSave.Enabled = True
        End If

        boolChanging = False


        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Owner OID read from the record. It is used to fetch tmpDocumentFUIO for the tag lists, and
    ''' joined with DocumentTYPE to form the group tree's refresh parameter.
    ''' </summary>
    Private FOID As String
    ''' <summary>
    ''' TEMPL or DOC, set once in InitForm from the record's TYPE.
    ''' </summary>
    Private DocumentTYPE As String

    Private Row As DataRow
    ''' <summary>
    ''' The edited record as an ExportUIO, taken in InitForm. Its TYPE decides whether a save runs
    ''' the Open XML tag preparation, and its tag-filling and template-selection methods are used
    ''' here.
    ''' </summary>
    Private DocumentUIO As ExportUIO

    ''' <summary>
    ''' Picks the editor's source in three cases. Any TYPE ending in RTF loads the template object
    ''' directly. A new DOC record gets the filled-template file, falling back to converting an
    ''' old-format template. Everything else loads the template object as stored. On any failure an
    ''' empty document is loaded and the message is shown.
    ''' </summary>
    Private Sub LoadWordDocument()
        Dim FilePath As String
        Try
            If BCObjectUIO.Row("TYPE").ToString.EndsWith("RTF") Then
                WinWordControl.LoadDocument(TemplateUIO)
            ElseIf DocumentTYPE = "DOC" AndAlso BCObjectUIO.Row.IsNull("ID") Then
                FilePath = String.Empty
                Try
                    ' The old-format conversion runs both when the filler returns an empty path
                    ' and when it throws. In the empty-path case, errors from the conversion are
                    ' ignored and the path stays empty.
                    FilePath = DocumentUIO.Word_OpenXML_FillTags(TemplateUIO, _DocumentFUIO, BCObjectUIO.Row("Name"))
                    Try
                        If FilePath.Length = 0 Then
                            FilePath = TryToConvertWordDocumentFromOldFormat(TemplateUIO)
                        End If
                    Catch ex2 As Exception
                    End Try
                Catch ex As Exception
                    FilePath = TryToConvertWordDocumentFromOldFormat(TemplateUIO)
                End Try
                WinWordControl.LoadDocument(FilePath)
            Else
                WinWordControl.LoadDocument(TemplateUIO)
            End If
            ' aDocument follows whatever the control now holds; if an error stops the code before
            ' this line, aDocument keeps its previous value.
            aDocument = WinWordControl.document
        Catch ex As Exception
            WinWordControl.LoadDocument(String.Empty)
            BCMainUI.MessageError(ex.Message)
        End Try
        ' A freshly loaded or filled document is marked saved, so the change poller reacts only to
        ' the user's own edits.
        Try
            If Not aDocument Is Nothing Then
                aDocument.Saved = True
            End If
        Catch ex As Exception
        End Try
        ' With no document, Word itself is made visible and the save button is hidden.
        If aDocument Is Nothing Then
            Me.WinWordControl.wd.Visible = True
            btnSave.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Writes the template's stored bytes to a .doc file, has the editor open and save it, regroups
    ''' split tags in the saved file, stores those bytes back into the template row and runs the tag
    ''' filler again. Returns an empty path when the template has no content; on any error it
    ''' returns the last path it reached.
    ''' </summary>
    Private Function TryToConvertWordDocumentFromOldFormat(ByRef TemplateUIO As ExportUIO) As String
        If TemplateUIO.Row.IsNull("ImageContent") Then
            Return String.Empty
        End If
        Dim FilePath As String = String.Empty
        FilePath = ExportUIO.PrepareContent(TemplateUIO.Row("ImageContent"), "doc", "")
        Try
            Me.WinWordControl.LoadDocument(FilePath)
            Me.WinWordControl.Save()
            Me.WinWordControl.ActiveDocument.Close()
            ' The path is read again from the control after saving and closing, and the following
            ' steps work on that file.
            FilePath = Me.WinWordControl.filename

            Word_OpenXML_PrepareTagsForSave(FilePath)

            Dim aContent() As Byte
            aContent = BCFunctions.GetFileImage(FilePath)
            ' If the saved file cannot be read back, the converted file is returned unfilled.
            If aContent Is Nothing Then
                Return Me.WinWordControl.filename
            Else
                TemplateUIO.Row("ImageContent") = aContent
                FilePath = DocumentUIO.Word_OpenXML_FillTags(TemplateUIO, _DocumentFUIO, "")
            End If
        Catch ex As Exception
        End Try
        Return FilePath
    End Function

    ''' <summary>
    ''' Closing is refused only when the base class refuses. Otherwise the poller is stopped before
    ''' the Word control is torn down, and teardown errors are ignored so the close always goes
    ''' ahead.
    ''' </summary>
    Public Overrides Function QueryRemove() As Boolean
        If Not MyBase.QueryRemove Then
            Return False
        End If
        wordCheckSavedTimer.Stop()
        wordCheckSavedTimer = Nothing
        Try
            RemoveContextMenu()
            Me.WinWordControl.CloseControl()
            Me.WinWordControl.Dispose()
        Catch ex As Exception
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Every document change the control reports revalidates the buttons.
    ''' </summary>
    Private Sub WinWordControl_DocumentChanged() Handles WinWordControl.DocumentChanged
        ValidateControls()
    End Sub
    ''' <summary>
    ''' Does nothing while boolChanging is set, so filling fields from code never toggles the
    ''' buttons. The form counts as valid when the name box holds any text, and ShowButtons receives
    ''' that result.
    ''' </summary>
    Private Sub ValidateControls()
        If boolChanging Then
            Return
        End If
        Dim IsValideData As Boolean

        IsValideData = txtlName.TextBox.TextLength > 0


        ShowButtons(IsValideData)

        If IsValideData Then
            wordCheckSavedTimer.Stop()
        Else
            wordCheckSavedTimer.Stop()
        End If
    End Sub


    ''' <summary>
    ''' Save is disabled while the work runs and re-enabled at each early exit, so a double click
    ''' cannot store twice and a failed step still lets the user retry.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        btnSave.Enabled = False
        Application.DoEvents()

        With BCObjectUIO.Row
            .Item("Name") = txtlName.TextBox.Text.Trim()
            If Not txtSGroup.SelectedRow Is Nothing Then
                ' When the 9th character (index 8) of the selected node's OIDR is T or D, ParentID
                ' becomes 0; for any other node, the node's ID becomes the parent.
                If txtSGroup.SelectedRow.Item("OIDR").ToString.Substring(8, 1) = "T" OrElse txtSGroup.SelectedRow.Item("OIDR").ToString.Substring(8, 1) = "D" Then
                    .Item("ParentID") = 0
                Else
                    .Item("ParentID") = txtSGroup.SelectedRow.Item("ID")
                End If
            End If
            ' Content is cleared, and only ImageContent carries the saved file's bytes.
            .Item("Content") = DBNull.Value
            Dim FilePath As String
            ' An empty path from the control means Word did not save, and nothing is written to
            ' the record.
            FilePath = Me.WinWordControl.Save()
            If FilePath.Length = 0 Then
                btnSave.Enabled = True
                Exit Sub
            End If
            ' Only templates go through the Open XML tag regrouping. If it fails,
            ' Word_OpenXML_PrepareTagsForSave has already shown the error, and the save stops
            ' here.
            If DocumentUIO.Row("TYPE").ToString.StartsWith("TEMPL") Then
                If Not Word_OpenXML_PrepareTagsForSave(FilePath) Then
                    btnSave.Enabled = True
                    Exit Sub
                End If
            End If
            Dim aContent() As Byte
            aContent = BCFunctions.GetFileImage(FilePath)
            If aContent Is Nothing Then
                btnSave.Enabled = True
                Exit Sub
            End If
            .Item("ImageContent") = aContent
            ' Owner references are attached only to a record that is new (loaded without an ID, or
            ' made new) and whose TYPE starts with DOC.
            If boolNew AndAlso DocumentUIO.Row("TYPE").ToString.StartsWith("DOC") Then
                If Not DocumentFUIO Is Nothing Then
                    BCObjectUIO.Row("FOIDR") = DocumentFUIO.OIDR
                End If
                If DocumentFOID Is Nothing OrElse DocumentFOID.Length = 0 Then
                    If Not DocumentFUIO Is Nothing Then
                        DocumentFOID = DocumentFUIO.OID
                    End If
                End If
                If Not DocumentFOID Is Nothing Then
                    BCObjectUIO.Row("FOID") = DocumentFOID
                End If
            End If
        End With
        With BCObjectUIO
            ' The record is stored under its trimmed name, polling restarts, and the dialog is
            ' closed with True.
            Save(.Row("Name").ToString, Nothing)
        End With
        wordCheckSavedTimer.Start()

        CloseModalDialog(True)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        CreateNewDocument(True)
    End Sub

    ''' <summary>
    ''' Swaps the edited record for a blank one that copies ParentID, GroupFlag, owner references
    ''' and TYPE from the current record, and sets boolNew. The old OIDR is reported with the new
    ''' one through RaiseEventRefreshObjectOnDesktop. With ClearContent False the editor keeps its
    ''' current text, which is how MakeAsNew turns a loaded document into an unsaved copy.
    ''' </summary>
    Private Sub CreateNewDocument(ByVal ClearContent As Boolean)
        Dim newBCObjectUIO As BCObjectUIO
        Dim OIDRdelete As String

        newBCObjectUIO = BCObjectUIO.GetBCObject(String.Empty)
        With BCObjectUIO.Fields
            newBCObjectUIO.Row("ParentID") = .Item("ParentID")
            newBCObjectUIO.Row("GroupFlag") = .Item("GroupFlag")
            newBCObjectUIO.Row("ParentCode") = String.Empty
            newBCObjectUIO.Row("FOID") = .Item("FOID")
            newBCObjectUIO.Row("FOIDR") = .Item("FOIDR")
            ' DocumentFOID follows the copied owner, so btnSave_Click writes the same FOID into
            ' the new record.
            DocumentFOID = newBCObjectUIO.Row("FOID")
            newBCObjectUIO.Row("TYPE") = .Item("TYPE")
        End With
        txtlName.TextBox.Text = String.Empty
        ' The name is emptied and the buttons hidden, so a name must be entered, which
        ' ValidateControls then picks up, before saving.
        ShowButtons(False)
        boolNew = True
        OIDRdelete = BCObjectUIO.OIDR

        BCObjectUIO = newBCObjectUIO
        ToolTipText = String.Empty

        If ClearContent Then
            WinWordControl.LoadDocument(BCObjectUIO)
        End If

        RaiseEventRefreshObjectOnDesktop(OIDRdelete, newBCObjectUIO.OIDR)

    End Sub

    Private Sub txtSGroup_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSGroup.AfterSelect
        ValidateControls()
    End Sub

    ''' <summary>
    ''' On a full tree refresh, the owner OID joined with TEMPL or DOC is passed as the parameter;
    ''' for example, FOID X on a template gives XTEMPL.
    ''' </summary>
    Private Sub txtSGroup_BCTreeViewBeforeRefresh(sender As Object, e As ViewEventRefreshArgs) Handles txtSGroup.BCTreeViewBeforeRefresh
        If e.IsMainNodeRefresh Then
            e.Params = FOID + DocumentTYPE
        End If
    End Sub

    ''' <summary>
    ''' Nodes whose GroupFlag is 0 are not added, so only group nodes can be picked as the parent.
    ''' </summary>
    Private Sub txtSGroup_BCTreeViewNodeAdd(sender As Object, e As ViewEventNodeArgs) Handles txtSGroup.BCTreeViewNodeAdd
        e.Cancel = e.Row("GroupFlag") = 0
    End Sub

    Private Sub txtlName_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtlName.ValueChanged
        ValidateControls()
    End Sub

    ''' <summary>
    ''' Runs every second; once Word reports unsaved edits, the buttons are revalidated. Exceptions
    ''' from reading the document are ignored.
    ''' </summary>
    Private Sub wordCheckSavedTamier_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles wordCheckSavedTimer.Tick
        Try
            If aDocument Is Nothing Then
                Exit Sub
            End If
            If Not aDocument.Saved Then
                ValidateControls()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The timer and the flag are cleared before the interface check, so the resize is tried at
    ''' most once, and only in the legacy interface.
    ''' </summary>
    Private Sub wordFirstResize_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles wordFirstResize.Tick
        wordFirstResize.Stop()
        boolNeedFirstResize = False
        If Not BCMainUI.IsLegacyBCInterface Then
            Return
        End If
        WinWordControl.ForceResize()
    End Sub

    ''' <summary>
    ''' Suggests the current file name without its folder: for folder\a.docx the dialog is offered
    ''' a.docx, while a path whose only backslash is at index 0 is kept whole. The editor saves
    ''' first so the copy holds the current edits, and an existing target file is overwritten.
    ''' </summary>
    Private Sub btnSaveToLocalDrive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveToLocalDrive.Click
        Dim FilePath As String
        FilePath = WinWordControl.filename
        If FilePath.LastIndexOf("\") > 0 Then
            FilePath = FilePath.Substring(FilePath.LastIndexOf("\") + 1)
        End If
        FilePath = Catalogue.GetFileNameForSaving("Word (*.docx)|*.docx", FilePath)
        If FilePath.Length = 0 Then
            Return
        End If
        Try
            WinWordControl.Save()
            File.Copy(WinWordControl.filename, FilePath, True)
        Catch ex As Exception
            BCMainUI.MessageError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Cleared by the first resize tick; InitForm starts the resize timer only while this is True.
    ''' </summary>
    Private boolNeedFirstResize As Boolean = True

    ''' <summary>
    ''' Owner object whose tag lists drive the popup, the description menus and the Open XML
    ''' preparation; each user fetches it from FOID when it is still Nothing.
    ''' </summary>
    Private tmpDocumentFUIO As BCObjectUIO = DocumentFUIO

    ''' <summary>
    ''' An OIDR shorter than nine characters is treated as no choice. The chosen template is
    ''' reloaded with boolChanging set, so the reload does not revalidate the buttons.
    ''' </summary>
    Private Sub mnuTemplateLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTemplateLoad.Click
        Dim TemplateOIDR As String = DocumentUIO.TemplateSelect(DocumentUIO.Row("FOID").ToString, String.Empty, String.Empty, False)
        If TemplateOIDR.Length < 9 Then
            Return
        End If
        TemplateUIO = BCMainUI.GetObjectUIOtemp(TemplateOIDR, True)
        If Not TemplateUIO Is Nothing Then
            If TemplateUIO.Row Is Nothing Then Return
            boolChanging = True
            LoadWordDocument()
            boolChanging = False
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Converts the file at the editor's current path and opens the result; an empty returned path
    ''' shows nothing.
    ''' </summary>
    Private Sub btnConvertToHTML_Click(sender As System.Object, e As System.EventArgs) Handles btnConvertToHTML.Click
        Dim FilePath As String
        FilePath = BCCSharpCore.BCCoverter.BCConvertDocxToHTML(WinWordControl.filename)
        If FilePath.Length > 0 Then
            BCFunctions.ShowFile(FilePath)
        End If
    End Sub

    ''' <summary>
    ''' Fills values from DocumentFUIO's printable tags into the open document through Word
    ''' automation, plain tags first and then repeating table rows. Returns with no change when
    ''' there is no source object or no tags.
    ''' </summary>
    Private Sub FillTags()
        If DocumentFUIO Is Nothing Then Return
        Dim PrintableTags As BCSystem2007.documentTags
        PrintableTags = DocumentFUIO.PrintableDocumentTags(False)
        If PrintableTags Is Nothing Then
            Return
        End If
        PrintPlaneTagas(PrintableTags)
        PrintTables(PrintableTags)
    End Sub

    ''' <summary>
    ''' Every plain tag is replaced across the whole document with its value for its group's row.
    ''' Line feeds become carriage returns, because Word marks a paragraph end with CR.
    ''' </summary>
    Private Sub PrintPlaneTagas(ByVal documenttags As BCSystem2007.documentTags)
        Dim rng As Word.Range

        For Each Tagss As BCSystem2007.documentPlainTags In documenttags.plainTags
            For Each aTag As BCSystem2007.documentTag In Tagss.plainTags
                rng = aDocument.Application.ActiveDocument.Content
                With rng.Find
                    .Execute(aTag.TAG, ReplaceWith:=Replace(aTag.TagValue(Tagss.plainTagsRow, Nothing), Chr(10), Chr(13)), Replace:=Word.WdReplace.wdReplaceAll)
                End With
            Next
        Next
    End Sub

    ''' <summary>
    ''' For each table group the search repeats: FindTable deletes the key it found, so the next
    ''' pass reaches the next table carrying the same key. When FindTable returns -1, the loop moves
    ''' on to the next group.
    ''' </summary>
    Private Sub PrintTables(ByVal documentTags As BCSystem2007.documentTags)
        Dim tablePosition As TablePosition

        For Each P_Tag As BCSystem2007.documentTableTags In documentTags.tablesTags
Find_Next_Table:
            tablePosition = FindTable(P_Tag)

            If tablePosition.tableIndex = -1 Then Continue For

            FillTableTags(P_Tag, tablePosition)

            GoTo Find_Next_Table
        Next

    End Sub

    ''' <summary>
    ''' Returns the 1-based table and row of the first cell whose text starts with the key, after
    ''' deleting that key from the cell. Both indexes stay -1 when the key is absent, or appears
    ''' only outside the start of a cell. The document-wide Find is a presence check before every
    ''' cell is scanned.
    ''' </summary>
    Private Function FindTable(ByVal table As BCSystem2007.documentTableTags) As TablePosition
        Dim position As New TablePosition

        position.tableIndex = -1
        position.tagRowIndex = -1

        With aDocument.Application.ActiveDocument.Content
            If .Find.Execute(FindText:=table.Key) Then
                Dim tableindex As Integer = -1
                Try
                    For a As Integer = 1 To aDocument.Tables.Count
                        For i As Integer = 1 To aDocument.Tables.Item(a).Rows.Count
                            For ii As Integer = 1 To aDocument.Tables.Item(a).Rows.Item(i).Cells.Count
                                If aDocument.Tables.Item(a).Rows(i).Cells(ii).Range.Text.StartsWith(table.Key) Then
                                    position.tableIndex = a
                                    position.tagRowIndex = i
                                    With aDocument.Tables.Item(a).Rows(i).Cells(ii).Range.Find
                                        .Execute(table.Key, ReplaceWith:=String.Empty, Replace:=Word.WdReplace.wdReplaceOne)
                                    End With
                                    Return position
                                End If
                            Next
                        Next
                    Next
                Catch ex As Exception
                End Try
            End If
        End With

        Return position
    End Function

    ''' <summary>
    ''' Expands the tag row into one row per data row. The tag row is copied and pasted once for
    ''' each data row after the first, so three data rows give two pastes. Filling then walks rows
    ''' down from the tag row, column by column. A simple cell gets the value as its whole text; a
    ''' complex cell has only its tag replaced, keeping its other text.
    ''' </summary>
    Private Sub FillTableTags(ByVal tableTags As BCSystem2007.documentTableTags, ByVal TablePosition As TablePosition)
        Dim tableIndex As Integer = TablePosition.tableIndex
        Dim tagRowIndex As Integer = TablePosition.tagRowIndex
        Dim currentRowIndex As Integer = TablePosition.tagRowIndex

        Try
            Dim rngCopy As Word.Range
            Dim index As Integer

            rngCopy = aDocument.Tables.Item(tableIndex).Rows.Item(tagRowIndex).Range
            rngCopy.Select()
            ' Copying goes through the system clipboard, replacing whatever the user last copied.
            rngCopy.Copy()

            For index = 2 To tableTags.tableRows.Count()
                rngCopy = aDocument.Tables.Item(tableIndex).Range
                rngCopy.Start = rngCopy.Start + rngCopy.StoryLength
                rngCopy.PasteAndFormat(Microsoft.Office.Interop.Word.WdRecoveryType.wdTableOriginalFormatting)
            Next
            ' Tag positions are read once from the tag row, before any cell is overwritten, and
            ' reused for every copied row, since each copy has the same layout.
            Dim columnTags As List(Of ColumnTag) = CreateTableTagCollectionByCells(tagRowIndex, aDocument.Tables.Item(tableIndex))
            currentRowIndex = tagRowIndex

            For Each tableRow As System.Data.DataRow In tableTags.tableRows

                For columnIndex As Integer = 1 To aDocument.Tables.Item(tableIndex).Columns.Count
                    Dim documentTagWithFlagIsComplex As Object
                    ' Matches the column's tags to the group's row tags by their text, so only
                    ' tags the group knows are filled and any other tag stays in the cell. Item is
                    ' read late-bound below, to get the anonymous type's fields.
                    documentTagWithFlagIsComplex = (From column In columnTags Join documentTag In tableTags.tableRowTags _
                                                    On column.TagName Equals documentTag.TAG _
                                                    Where column.ColumnNumber = columnIndex _
                                                    Select documentTag, IsComplexTag = column.IsComplexTag).ToArray

                    For Each Item As Object In documentTagWithFlagIsComplex
                        Dim documentTag As BCSystem2007.documentTag
                        documentTag = Item.documentTag
                        If Item.IsComplexTag = False Then
                            aDocument.Tables.Item(tableIndex).Cell(currentRowIndex, columnIndex).Range.Text = documentTag.TagValue(tableRow, tableTags.ds)
                        Else
                            With aDocument.Tables.Item(tableIndex).Cell(currentRowIndex, columnIndex).Range.Find
                                Try
                                    .Execute(documentTag.TAG.ToString(), ReplaceWith:=documentTag.TagValue(tableRow, tableTags.ds), Replace:=Word.WdReplace.wdReplaceAll)
                                Catch ex As Exception
                                End Try
                            End With
                        End If

                    Next


                Next

                ' Each data row fills the next table row down.
                currentRowIndex += 1

            Next

            tableIndex += 1

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Collects the tags in one row's cells, each running from &lt; to the next &gt;. In a cell
    ''' reading &lt;Qty&gt; pcs, &lt;Qty&gt; is complex because letters follow it; a lone
    ''' &lt;Qty&gt; followed only by the cell's end marks is simple. Every tag after the first in a
    ''' cell is complex, and a &lt; without a closing &gt; ends that cell's scan.
    ''' </summary>
    Private Function CreateTableTagCollectionByCells(ByVal iRow As Integer, ByVal wordTable As Word.Table) As List(Of ColumnTag)
        Dim columnTags As New List(Of ColumnTag)
        Dim columnCount As Integer = wordTable.Columns.Count
        For iCol As Integer = 1 To columnCount
            Dim wordCell As Word.Cell = wordTable.Cell(iRow, iCol)
            Dim fistTag As Boolean = True
            Dim tagCount As Integer = 1
            Dim rangeText As String = wordCell.Range.Text.ToString()
            While rangeText.IndexOf("<") >= 0
                Dim startIndex As Integer = rangeText.IndexOf("<")
                rangeText = rangeText.Substring(startIndex)
                Dim endIndex As Integer = rangeText.IndexOf(">", 0)
                If endIndex < 0 Then Exit While

                Dim tagText As String = rangeText.Substring(0, endIndex + 1)

                rangeText = rangeText.Substring(tagText.Length)

                Dim column As New ColumnTag
                column.TagName = tagText
                column.ColumnNumber = iCol
                If tagCount > 1 OrElse CheckTagStatus(rangeText) = True Then
                    column.IsComplexTag = True
                Else
                    column.IsComplexTag = False
                End If
                columnTags.Add(column)
                tagCount += 1
            End While
        Next
        Return columnTags
    End Function

    ''' <summary>
    ''' True when the text after a tag holds any letter, digit, punctuation or another &lt;.
    ''' Whitespace and control characters, such as Word's end-of-cell marks, are skipped, and empty
    ''' text gives False. &lt; is tested separately because Unicode classes it as a math symbol, not
    ''' punctuation.
    ''' </summary>
    Private Function CheckTagStatus(ByVal text As String) As Boolean
        Dim chArray() As Char = text.ToCharArray()
        For Each ch As Char In chArray
            If Char.IsLetterOrDigit(ch) = True Then
                Return True
            Else
                If Char.IsPunctuation(ch) = True OrElse ch = "<" Then
                    Return True
                Else
                    Continue For
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' One tag found in the tag row: its text with delimiters, its 1-based column, and whether it
    ''' must be replaced inside the cell instead of overwriting the whole cell.
    ''' </summary>
    Private Structure ColumnTag
        Dim TagName As String
        Dim ColumnNumber As Integer
        Dim IsComplexTag As Boolean
    End Structure

    ''' <summary>
    ''' 1-based table and row of a located table key, or -1 in both when it is not found.
    ''' </summary>
    Private Structure TablePosition
        Public tableIndex As Integer
        Public tagRowIndex As Integer
    End Structure

    ''' <summary>
    ''' Popup supplied by the editor control's event; the tag buttons are added to it.
    ''' </summary>
    Private buttonPopUp As CommandBarPopup
    ''' <summary>
    ''' Every button added, kept so RemoveContextMenu can delete them when the form closes.
    ''' </summary>
    Private colButtons As New Collections.ObjectModel.Collection(Of CommandBarButton)
    Private AtributeID As UInteger

    Private Sub mnuPrintAllTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintAllTags.Click
        FillAllTagsDescription()
    End Sub

    ''' <summary>
    ''' Inserts at the cursor a list of every plain tag, one per line, followed by a two-row table
    ''' for each table group.
    ''' </summary>
    Private Sub FillAllTagsDescription()
        If tmpDocumentFUIO Is Nothing Then
            tmpDocumentFUIO = BCMainUI.GetObjectUIOtemp(FOID, True)
        End If
        If tmpDocumentFUIO Is Nothing Then Return

        Dim PrintableTags As documentTags
        PrintableTags = tmpDocumentFUIO.PrintableDocumentTags(True)
        If PrintableTags Is Nothing Then Return

        Dim selRng As Word.Selection
        selRng = aDocument.Application.Selection

        FillPlainTagDescription(selRng, PrintableTags)
        FillTablesDescription(selRng, PrintableTags)
    End Sub

    ''' <summary>
    ''' Deletes each added button and then the popup. The collection is set to Nothing, so a second
    ''' call returns at once. Errors are ignored.
    ''' </summary>
    Private Sub RemoveContextMenu()
        Try
            If colButtons Is Nothing Then Return
            For Each Ctrl As CommandBarButton In colButtons
                Ctrl.Delete()
            Next

            colButtons.Clear()
            colButtons = Nothing

            If Not buttonPopUp Is Nothing Then
                buttonPopUp.Delete()
                buttonPopUp = Nothing
            End If
            Application.DoEvents()
            GC.Collect()
            Application.DoEvents()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Fills the popup of text codes that the editor control added: all codes, each table's codes and each plain code.
    ''' The buttons are kept in colButtons for RemoveContextMenu. Written from its callers.
    ''' </summary>
    Private Sub WinWordControl_WordContextMenuAdded(ByVal sender As Object, ByVal e As ContextMenuAddedEventArgs)
        If tmpDocumentFUIO Is Nothing Then tmpDocumentFUIO = BCMainUI.GetObjectUIOtemp(FOID, True)
        If tmpDocumentFUIO Is Nothing Then Return
        Dim DocTags As BCSystem2007.documentTags = tmpDocumentFUIO.PrintableDocumentTags(True)
        If DocTags Is Nothing Then Return
        buttonPopUp = e.CommandBarPopup
        ' Table buttons carry their group key in Tag, which ClickTagAllTableTags uses to find the
        ' group again; plain tag buttons carry the tag text itself.
        AddHandler AddTagButton("Visi kodai", "").Click, AddressOf ClickfFillAllTagsButton
        For Each TableTags As BCSystem2007.documentTableTags In DocTags.tablesTags
            AddHandler AddTagButton(TableTags.Description, TableTags.Key).Click, AddressOf ClickTagAllTableTags
        Next
        For Each PlainTags As BCSystem2007.documentPlainTags In DocTags.plainTags
            For Each aTag As BCSystem2007.documentTag In PlainTags.plainTags
                AddHandler AddTagButton(aTag.Description, aTag.TAG).Click, AddressOf ClickTagButton
            Next
        Next
    End Sub

    ''' <summary>
    ''' Appends a button at the end of the popup; Tag holds the data that the click handlers read
    ''' back.
    ''' </summary>
    Private Function AddTagButton(ByVal Caption As String, ByVal Tag As String) As CommandBarButton
        Dim btn As CommandBarButton = CType(buttonPopUp.Controls.Add(MsoControlType.msoControlButton), CommandBarButton)
        btn.Caption = Caption
        btn.Tag = Tag
        colButtons.Add(btn)
        Return btn
    End Function

    Private Sub ClickfFillAllTagsButton(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean)
        FillAllTagsDescription()
    End Sub

    ''' <summary>
    ''' The tag groups are fetched again, and the group matching the button's key is inserted at the
    ''' cursor as a description table.
    ''' </summary>
    Private Sub ClickTagAllTableTags(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean)
        Dim selRng As Word.Selection
        Dim DocTags As BCSystem2007.documentTags

        selRng = aDocument.Application.Selection
        DocTags = tmpDocumentFUIO.PrintableDocumentTags(True)
        FillTableTagDescription(selRng, DocTags.TableTagsItem(Ctrl.Tag))
    End Sub

    ''' <summary>
    ''' Replaces the current selection with the tag text, so a selected word becomes the clicked
    ''' tag.
    ''' </summary>
    Private Sub ClickTagButton(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean)
        Dim selRng As Word.Selection
        selRng = aDocument.Application.Selection
        selRng.Text = Ctrl.Tag
    End Sub

    ''' <summary>
    ''' Cell separator in the text later converted to a Word table; a description or tag containing
    ''' | would split its cell.
    ''' </summary>
    Private Const conSeparator As String = "|"

    ''' <summary>
    ''' Writes all plain tag names, one per line, over the selection, then moves the selection start
    ''' past the inserted text so the table descriptions follow it.
    ''' </summary>
    Private Sub FillPlainTagDescription(ByVal rng As Word.Selection, ByVal DocTags As BCSystem2007.documentTags)

        Dim seString As New StringBuilder
        For Each Tagss As BCSystem2007.documentPlainTags In DocTags.plainTags
            For Each aTag As BCSystem2007.documentTag In Tagss.plainTags
                seString.Append(aTag.TAG)
                seString.AppendLine()
            Next
        Next
        rng.Text = seString.ToString
        rng.Start = rng.Start + seString.ToString.Length()
    End Sub

    ''' <summary>
    ''' Inserts one description table per table group, in order, each starting where the previous
    ''' one left the selection.
    ''' </summary>
    Private Sub FillTablesDescription(ByVal rng As Word.Selection, ByVal DocTags As BCSystem2007.documentTags)
        Dim TheSeparator As Object

        TheSeparator = Word.WdTableFieldSeparator.wdSeparateByTabs

        For Each Tag_Table As documentTableTags In DocTags.tablesTags
            FillTableTagDescription(rng, Tag_Table)
        Next
    End Sub
    ''' <summary>
    ''' Builds two lines and converts them into a table. For tags TA and TB, described as DA and DB
    ''' under key K, the text becomes DA|DB, a line break, then KTA |TB with a trailing space. The
    ''' last separator of each line is removed, the first becoming the line break. K at the start of
    ''' the second row's first cell is what FindTable later looks for.
    ''' </summary>
    Private Sub FillTableTagDescription(ByVal rng As Word.Selection, ByVal TableTags As BCSystem2007.documentTableTags)
        Dim stbBuilder As New StringBuilder
        Dim F_first As Boolean = True

        For Each aTag As documentTag In TableTags.tableRowTags
            stbBuilder.AppendFormat("{0}{1}", aTag.Description, conSeparator)
        Next

        If stbBuilder.ToString.Contains(conSeparator) Then
            stbBuilder.Replace(conSeparator, vbCrLf.ToString, stbBuilder.ToString.LastIndexOf(conSeparator), 1)
        End If

        For Each aTag As documentTag In TableTags.tableRowTags
            If F_first Then
                F_first = False
                stbBuilder.Append(TableTags.Key)
            End If
            stbBuilder.AppendFormat("{0} {1}", aTag.TAG, conSeparator)
        Next
        If stbBuilder.ToString.Contains(conSeparator) Then
            stbBuilder.Replace(conSeparator, String.Empty, stbBuilder.ToString.LastIndexOf(conSeparator), 1)
        End If
        ' The selection is collapsed first, so the text is added at the cursor without replacing
        ' selected content.
        rng.Collapse()
        rng.InsertBefore(stbBuilder.ToString)
        rng.InsertParagraphAfter()
        rng.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphRight
        ' Each | becomes a cell boundary and each line a table row.
        rng.ConvertToTable("|", Format:=Word.WdTableFormat.wdTableFormatGrid1, ApplyBorders:=True)
        ' The start is pushed to the end of the story and a paragraph added, so the next inserted
        ' group begins in a paragraph of its own after this table.
        rng.Start += rng.StoryLength
        rng.InsertParagraphAfter()
        rng.Start += rng.StoryLength
    End Sub

#Region "XML manipulation"

    ''' <summary>
    '''   Perform some finalising manipulation on the saved document. 
    '''   Because word is written with visual something features rather than document markup in mind
    '''      some manipulations are required to complete after the initial save.
    '''   There are two purposes.
    '''      1. To join text of the one tag that is split into multiple runs in the xml that represent the word document
    '''      2. isolate tags (the part of text enclosed within delimiters e.g. braces, arrow brackets, etc) within their own element
    '''         that can be processed independently of the label or any other closely located text.
    '''   This function load the document saved by the user into an ooxml document object in memory
    '''      and runs both parts of the manipulation if needed.
    ''' </summary>
    ''' <returns>a boolean value to indicate if the load and manipulation work correctly
    '''   if an exception is thrown during the process then, unfortunately, nothing works as expected
    '''   the test is to prevent the addition in case there is nothing to happen.
    ''' </returns>
    Private Function Word_OpenXML_PrepareTagsForSave(ByVal SavedPath As String) As Boolean
        If tmpDocumentFUIO Is Nothing Then
            tmpDocumentFUIO = BCMainUI.GetObjectUIOtemp(FOID, True)
        End If
        ' With no owner object or no tag lists there is nothing to regroup, and True lets the save
        ' continue.
        If tmpDocumentFUIO Is Nothing Then Return True
        Dim PrintableTags As documentTags
        PrintableTags = tmpDocumentFUIO.PrintableDocumentTags(True)
        If PrintableTags Is Nothing Then Return True
        Try
            ' The file is opened for editing, so changes to the in-memory Open XML tree are
            ' written back to it when the package closes.
            Using wordDoc As WordprocessingDocument = WordprocessingDocument.Open(SavedPath, True)
                Dim doc As DocumentFormat.OpenXml.Wordprocessing.Document = wordDoc.MainDocumentPart.Document
                Word_OpenXML_PreparePlainTagsForSave(doc, PrintableTags)
                Word_OpenXML_PrepareTableTagsForSave(doc, PrintableTags)
                wordDoc.Close()
                wordDoc.Dispose()
            End Using
        Catch ex As Exception
            BCMainUI.MessageError(ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Regroups {…} tags in every body paragraph and in the paragraphs directly inside cells of
    ''' body-level tables. Each paragraph is passed again and again, because one pass changes at
    ''' most one tag and reports True; the loop ends when a pass changes nothing.
    ''' </summary>
    Private Sub Word_OpenXML_PreparePlainTagsForSave(ByVal doc As DocumentFormat.OpenXml.Wordprocessing.Document, ByVal DocTags As BCSystem2007.documentTags)
        Dim elements() As OpenXmlElement = doc.Body.Elements(Of Wordprocessing.Paragraph)().ToArray
        For Each p As Wordprocessing.Paragraph In elements
            Do While PassParagraphForJoinTagInOneRun(p, "{", "}")

            Loop
        Next
        For Each table As Wordprocessing.Table In doc.MainDocumentPart.Document.Body.Elements(Of Wordprocessing.Table)().ToList
            For Each tablerow As Wordprocessing.TableRow In table.Elements(Of Wordprocessing.TableRow)().ToList
                For Each tablecell As Wordprocessing.TableCell In tablerow.Elements(Of Wordprocessing.TableCell)().ToList
                    elements = tablecell.Elements(Of Wordprocessing.Paragraph)().ToArray
                    For Each p As Wordprocessing.Paragraph In elements
                        Do While PassParagraphForJoinTagInOneRun(p, "{", "}")

                        Loop
                    Next
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Runs only when the owner defines table groups; then each body-level table row is regrouped
    ''' for &lt;…&gt; tags first, and afterwards for {…} tags.
    ''' </summary>
    Private Sub Word_OpenXML_PrepareTableTagsForSave(ByVal doc As DocumentFormat.OpenXml.Wordprocessing.Document, ByVal DocTags As BCSystem2007.documentTags)
        Dim TableKeys() As String = (From T As documentTableTags In DocTags.tablesTags Select T.Key).ToArray()
        If TableKeys.Length = 0 Then
            Return
        End If
        For Each table As Wordprocessing.Table In doc.MainDocumentPart.Document.Body.Elements(Of Wordprocessing.Table)().ToList
            For Each tablerow As Wordprocessing.TableRow In table.Elements(Of Wordprocessing.TableRow)().ToList
                Join_TAG_In_One_Run(tablerow, "<", ">")
                Join_TAG_In_One_Run(tablerow, "{", "}")
            Next
        Next
    End Sub

    ''' <summary>
    ''' Repeats passes over the row until a pass changes nothing, then returns the same row object.
    ''' </summary>
    Private Function Join_TAG_In_One_Run(ByVal Row As Wordprocessing.TableRow, Optional ByVal DelimeterTagStart As String = "<", Optional ByVal DelimeterTagEnd As String = ">") As Wordprocessing.TableRow
        Do While PassTableRowForJoinTagInOneRun(Row, DelimeterTagStart, DelimeterTagEnd)
        Loop

        Return Row
    End Function

    ''' <summary>
    ''' Stops at the first paragraph that changed, because a split or join alters the run list that
    ''' the rest of the scan would rely on; the caller then starts a fresh pass.
    ''' </summary>
    Private Function PassTableRowForJoinTagInOneRun(ByRef Row As Wordprocessing.TableRow, Optional ByVal DelimeterTagStart As String = "<", Optional ByVal DelimeterTagEnd As String = ">") As Boolean
        Dim Cells As List(Of Wordprocessing.TableCell) = Row.Elements(Of Wordprocessing.TableCell)().ToList
        For Each Cell As Wordprocessing.TableCell In Cells
            For Each paragraph As Wordprocessing.Paragraph In Cell.Elements(Of Wordprocessing.Paragraph)().ToList
                If PassParagraphForJoinTagInOneRun(paragraph, DelimeterTagStart, DelimeterTagEnd) = True Then
                    Return True
                End If
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' Makes at most one change per call and returns True when it did, False when the paragraph
    ''' needs nothing more. A paragraph that is exactly one tag, such as {Name} spread over several
    ''' runs, is merged into one run and returns False, since no further change can apply.
    ''' </summary>
    Private Function PassParagraphForJoinTagInOneRun(ByVal p As Wordprocessing.Paragraph, _
                                                     ByVal DelimeterTagStart As String, _
                                                     ByVal DelimeterTagEnd As String) As Boolean
        ' A paragraph with no start delimiter anywhere has no tag to fix.
        If p.InnerText.LastIndexOf(DelimeterTagStart) < 0 Then
            Return False
        End If

        ' The paragraph is a single tag: its only start delimiter is the first character and its
        ' first end delimiter is the last.
        If p.InnerText.StartsWith(DelimeterTagStart) AndAlso p.InnerText.EndsWith(DelimeterTagEnd) AndAlso p.InnerText.LastIndexOf(DelimeterTagStart) = 0 AndAlso p.InnerText.IndexOf(DelimeterTagEnd) = p.InnerText.Length - 1 Then
            If p.Descendants(Of Wordprocessing.Run).ToList.Count() = 1 Then
                Return False
            End If
            JoinTagInParagraph(p)
            Return False
        End If

        Dim runIndex As Integer = -1    ' the index of the run where the start marker is found
        Dim endRunIndex As Integer = -1 ' the index of the run where the end marker is found
        Dim currentIndex As Integer = 0 ' the loop increment value that will increment with each run passed
        Dim startTagIndex As Integer = -1   ' the position in the current text element where the start marker is found
        Dim endTagIndex As Integer = -1     ' the position in the current text element where the end marker is found

        ' Walks text elements in run order. A tag inside one run is isolated by SplitRun; a tag
        ' spanning runs is merged by JoinRun. For runs 'Total {Su' and 'm}', the start is found at
        ' 6 in run 0 and the end at 1 in run 1, so JoinRun receives runs 0 and 1 with indexes 6
        ' and 1.
        For Each runs As Wordprocessing.Run In p.Descendants(Of Wordprocessing.Run).ToList
            For Each text As Wordprocessing.Text In runs.Elements(Of Wordprocessing.Text).ToList
                If startTagIndex = -1 Then
                    startTagIndex = text.Text.IndexOf(DelimeterTagStart)
                    If startTagIndex > -1 Then
                        runIndex = currentIndex
                        endTagIndex = -1
                    End If
                End If
                If startTagIndex > -1 Then
                    endTagIndex = text.Text.IndexOf(DelimeterTagEnd)
                    If endTagIndex > -1 Then
                        If runIndex = currentIndex Then
                            ' Within one run, the tag is split out only when the start comes
                            ' before the end and the text is not already just the tag (start at 0
                            ' and end on the last character); otherwise both indexes reset and the
                            ' search goes on.
                            If startTagIndex < endTagIndex AndAlso Not (startTagIndex <= 0 AndAlso endTagIndex = text.Text.Length() - 1) Then
                                SplitRun(text, startTagIndex, endTagIndex)
                                Return True
                            End If
                        Else
                            JoinRun(p, runIndex, currentIndex, startTagIndex, endTagIndex)
                            Return True
                        End If
                        startTagIndex = -1
                        endTagIndex = -1
                    End If
                End If
            Next
            ' currentIndex counts runs, not text elements, so it matches the run list that JoinRun
            ' builds from the same paragraph.
            currentIndex += 1
        Next
        Return False
    End Function

    ''' <summary>
    ''' Puts the paragraph's whole text into the first run that has a text element and removes every
    ''' later run that has one; runs without text are kept. The merged tag takes the first run's
    ''' formatting.
    ''' </summary>
    Private Sub JoinTagInParagraph(ByVal p As Wordprocessing.Paragraph)
        Dim runList As List(Of Wordprocessing.Run) = p.Descendants(Of Wordprocessing.Run).ToList
        Dim inserted As Boolean = False

        For Each runs As Wordprocessing.Run In runList

            Dim runText As Wordprocessing.Text = runs.Elements(Of Wordprocessing.Text).FirstOrDefault
            If inserted = False AndAlso Not runText Is Nothing Then
                runText.Text = p.InnerText
                inserted = True
            ElseIf Not runText Is Nothing Then
                runs.Remove()
            End If
        Next
    End Sub

    ''' <summary>
    '''    full split or self contained split of text elements within a run
    ''' </summary>
    ''' <param name="t">reference to the current text element of the run</param>
    ''' <param name="StartTagIndex">reference to index where the start delimeter is found</param>
    ''' <param name="EndTagIndex">reference to index where the end delimieter is found</param>
    Private Sub SplitRun(ByRef t As Wordprocessing.Text, ByRef StartTagIndex As Integer, ByRef EndTagIndex As Integer)
        ' Text before the tag moves into a new run inserted before the current one, copying the
        ' run's attributes and properties so its formatting is unchanged.
        If StartTagIndex > 0 Then
            Dim firstRun As New Wordprocessing.Run
            Dim firstText As Wordprocessing.Text

            firstRun.SetAttributes(t.Parent.GetAttributes)
            Dim firstRunProperties As Wordprocessing.RunProperties = CType(t.Parent, Wordprocessing.Run).RunProperties
            If Not firstRunProperties Is Nothing Then
                firstRun.RunProperties = firstRunProperties.Clone
            End If

            firstText = t.Clone
            ' Preserve keeps leading and trailing spaces in the split-off pieces, which would
            ' otherwise be dropped as insignificant whitespace.
            firstText.Space = SpaceProcessingModeValues.Preserve
            firstText.Text = t.Text.Substring(0, StartTagIndex)
            firstRun.AppendChild(Of Wordprocessing.Text)(firstText)
            t.Parent.InsertBeforeSelf(Of Wordprocessing.Run)(firstRun)
        End If
        ' Text after the tag moves into a new run placed after the current one. For 'Dear {Name},'
        ' with start 5 and end 10, the runs become 'Dear ', '{Name}' and ','.
        If EndTagIndex <> t.Text.Length - 1 Then
            Dim secondRun As New Wordprocessing.Run
            Dim secondText As Wordprocessing.Text

            secondText = t.Clone
            secondText.Space = SpaceProcessingModeValues.Preserve

            secondRun.SetAttributes(t.Parent.GetAttributes)
            Dim secondRunProperties As Wordprocessing.RunProperties = CType(t.Parent, Wordprocessing.Run).RunProperties
            If Not secondRunProperties Is Nothing Then
                secondRun.RunProperties = secondRunProperties.Clone
            End If

            secondText.Text = t.Text.Substring(EndTagIndex + 1, t.Text.Length - EndTagIndex - 1)
            secondRun.AppendChild(Of Wordprocessing.Text)(secondText)
            t.Parent.InsertAfterSelf(Of Wordprocessing.Run)(secondRun)
        End If
        ' The original run keeps only the tag; this step comes last because both pieces above are
        ' cut from the unchanged text.
        t.Text = t.Text.Substring(StartTagIndex, EndTagIndex + 1 - StartTagIndex)
    End Sub

    ''' <summary>
    ''' Moves a tag that starts in one run and ends in a later one into a single run, then removes
    ''' the runs the move emptied. Indexes point into the paragraph's run list, counted the same way
    ''' as in PassParagraphForJoinTagInOneRun, and only the first text element of each run is read.
    ''' </summary>
    Private Sub JoinRun(ByVal p As Wordprocessing.Paragraph, ByVal StartTagRunIndex As Integer, ByVal EndTagRunIndex As Integer, ByVal StartTagIndex As Integer, ByVal EndTagIndex As Integer)
        Dim runList As List(Of Wordprocessing.Run) = p.Descendants(Of Wordprocessing.Run).ToList
        Dim startRunText As Wordprocessing.Text = runList.Item(StartTagRunIndex).Elements(Of Wordprocessing.Text).FirstOrDefault
        Dim startTags As String = startRunText.Text.Substring(StartTagIndex)
        Dim endRunText As Wordprocessing.Text = runList.Item(EndTagRunIndex).Elements(Of Wordprocessing.Text).FirstOrDefault
        Dim endTags As String = endRunText.Text

        ' The text of every run between the two ends is appended whole.
        For index As Integer = StartTagRunIndex + 1 To EndTagRunIndex - 1
            startTags = startTags & runList.Item(index).Elements(Of Wordprocessing.Text).FirstOrDefault.Text
        Next
        Dim beginRemovalIndex As Integer = 0
        Dim finishRemovalIndex As Integer = 0
        Dim lastRun As Wordprocessing.Text = runList.Item(EndTagRunIndex).Elements(Of Wordprocessing.Text).FirstOrDefault
        startTags = startTags & lastRun.Text.Substring(0, EndTagIndex + 1)
        ' A tag at the start of its run takes over that run. Otherwise the start run keeps the
        ' text before the tag, and the tag is written into the following run, which is why removal
        ' starts two runs later. In the 'Total {Su' + 'm}' case, run 0 keeps 'Total ' and run 1
        ' becomes '{Sum}', with nothing removed.
        If StartTagIndex = 0 Then
            startRunText.Text = startTags
            beginRemovalIndex = StartTagRunIndex + 1
        Else
            startRunText.Text = startRunText.Text.Substring(0, StartTagIndex)
            runList.Item(StartTagRunIndex + 1).Elements(Of Wordprocessing.Text).FirstOrDefault.Text = startTags
            beginRemovalIndex = StartTagRunIndex + 2
        End If
        ' Text after the tag in the last run stays in that run, unless the tag itself was written
        ' into the last run (start not at 0, runs adjacent); then that text moves into a new run
        ' cloned after it. Either way, the last run is left out of the removal.
        If EndTagIndex <> lastRun.Text.Length - 1 Then
            If StartTagIndex = 0 OrElse StartTagRunIndex + 1 <> EndTagRunIndex Then

                endTags = endTags.Substring(EndTagIndex + 1, endTags.Length - EndTagIndex - 1)
                lastRun.Text = endTags

            Else

                Dim secondRun As New Wordprocessing.Run
                Dim secondText As Wordprocessing.Text
                Dim secondRunProperties As Wordprocessing.RunProperties

                secondText = lastRun.Clone
                secondText.Space = SpaceProcessingModeValues.Preserve

                secondRun.SetAttributes(lastRun.Parent.GetAttributes)
                secondRunProperties = CType(lastRun.Parent, Wordprocessing.Run).RunProperties
                If Not secondRunProperties Is Nothing Then
                    secondRun.RunProperties = secondRunProperties.Clone
                End If

                secondText.Text = endTags.Substring(EndTagIndex + 1, endTags.Length - EndTagIndex - 1)
                secondRun.AppendChild(Of Wordprocessing.Text)(secondText)
                lastRun.Parent.InsertAfterSelf(Of Wordprocessing.Run)(secondRun)
            End If
            finishRemovalIndex = EndTagRunIndex - 1
        Else
            ' When the tag ends its last run, that run's text has been fully absorbed, so it is
            ' included in the removal range.
            finishRemovalIndex = EndTagRunIndex
        End If
        ' Removal uses the list captured on entry, so the indexes stay valid while runs are
        ' detached.
        For RemoveRunIndex As Integer = beginRemovalIndex To finishRemovalIndex
            runList.Item(RemoveRunIndex).Remove()
        Next
    End Sub

#End Region

End Class
