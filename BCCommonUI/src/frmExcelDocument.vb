' Hosts an embedded Excel workbook that edits either a template or a document built from one, and
' saves it back into the business object's row as a file image. InitForm runs on load, picks DOC
' or TEMPL from the row's TYPE, loads the workbook through LoadExcelDocument and starts two
' timers: one-shot resize, and polling of the workbook's Saved flag. Workbook edits, name edits
' and group picks all route to ValidateControls, which is skipped while boolChanging is set during
' setup. A context-menu popup of tag buttons writes tag descriptions and tag codes into the active
' sheet. QueryRemove tears down the menu and the control in a fixed order.
Imports BCCommonUI.BCMainUI
Imports System.Threading
Imports System.Globalization
Imports WinExcelControl
Imports BCViews.BCBASEUserControl
Imports BCSystem2007

Imports Microsoft.Office.Core

Partial Public Class frmExcelDocument
    Inherits BCViews.BCBaseUC

    Public Sub New()
        InitializeComponent()
        ' The handler fills the popup each time the control raises this event, so the popup is
        ' kept in buttonPopUp and its buttons in colButtons until RemoveContextMenu deletes them.
        AddHandler WinExcelControl.ExcelContextMenuAdded, AddressOf WinControl_ContextMenuAdded
    End Sub

    Private _DocumentFUIO As BCSystem2007.BCObjectUIO
    Public Property DocumentFUIO() As BCSystem2007.BCObjectUIO
        Get
            Return _DocumentFUIO
        End Get
        Set(ByVal value As BCSystem2007.BCObjectUIO)
            _DocumentFUIO = value
        End Set
    End Property

    Private _DocumentFOID As String
    Public Property DocumentFOID() As String
        Get
            Return _DocumentFOID
        End Get
        Set(ByVal value As String)
            _DocumentFOID = value
        End Set
    End Property
    Private _TemplateUIO As ExportUIO
    Public Property TemplateUIO() As ExportUIO
        Get
            Return _TemplateUIO
        End Get
        Set(ByVal value As ExportUIO)
            _TemplateUIO = value
        End Set
    End Property

    ''' <summary>
    ''' Copied into the workbook's Saved flag in InitForm, after LoadExcelDocument has already set
    ''' it to True.
    ''' </summary>
    Private _IsSaved As Boolean = True
    Public Property IsSaved() As Boolean
        Get
            Return _IsSaved
        End Get
        Set(ByVal value As Boolean)
            _IsSaved = value
        End Set
    End Property
    ''' <summary>
    ''' One-shot: InitForm resets it to False before calling CreateNewDocument(False), so the loaded
    ''' content stays but is attached to a new object.
    ''' </summary>
    Private _MakeAsNew As Boolean = False
    Public Property MakeAsNew() As Boolean
        Get
            Return _MakeAsNew
        End Get
        Set(ByVal value As Boolean)
            _MakeAsNew = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to True, so the save controls' visibility is only changed when a caller assigns
    ''' CanSave.
    ''' </summary>
    Private Property _CanSave() As Boolean = True

    Public Property CanSave() As Boolean
        Set(ByVal value As Boolean)
            ' Hides or shows the save button, the group picker, the name box and the new button
            ' together.
            Me.btnSave.Visible = value
            Me.txtSGroup.Visible = value
            Me.txtlName.Visible = value
            Me.btnNew.Visible = value
            _CanSave = value
        End Set
        Get
            Return _CanSave
        End Get
    End Property

    Private FOID As String
    Private DocumentTYPE As String
    Private Row As DataRow

    ''' <summary>
    ''' Starts at 5000 ms from InitForm, then drops to 1000 ms after its first tick;
    ''' ValidateControls stops it and btnSave_Click restarts it.
    ''' </summary>
    Private WithEvents ExcelCheckSavedTimer As New System.Windows.Forms.Timer
    ''' <summary>
    ''' Ticks once, 1000 ms after InitForm, then stops itself.
    ''' </summary>
    Private WithEvents ExcelFirstResize As New System.Windows.Forms.Timer
    Private WithEvents _Workbook As Microsoft.Office.Interop.Excel.Workbook
    ''' <summary>
    ''' True only until the first tick of ExcelCheckSavedTimer, which uses it to change the interval
    ''' once.
    ''' </summary>
    Dim boolSetCultureToPrevious As Boolean = True
    Dim boolNeedFirstResize As Boolean = True

    ''' <summary>
    ''' Field initializers run before any caller can set DocumentFUIO, so this starts as Nothing and
    ''' is loaded lazily from FOID in FillAllTagsDescription and WinControl_ContextMenuAdded.
    ''' </summary>
    Private tmpDocumentFUIO As BCSystem2007.BCObjectUIO = Me.DocumentFUIO

    Private Sub frmExcelDocument_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The legacy interface initializes synchronously; otherwise InitForm runs through
        ' RunWorkerAsync.
        If IsLegacyBCInterface Then
            Me.InitForm()
        Else
            Me.RunWorkerAsync(AddressOf Me.InitForm, Nothing, False)
        End If

    End Sub

    Private Sub InitForm()
        DocumentUIO = CType(BCObjectUIO, ExportUIO)

        btnCancel.Visible = False
        ' Keeps ValidateControls from acting on the name and group values set below; cleared at
        ' the end of this method.
        boolChanging = True
        Row = BCObjectUIO.Fields
        ' A row with no ID is treated as new, which later lets btnSave_Click attach document
        ' links.
        boolNew = Row.IsNull("ID")

        ' With no separate template, the edited object itself serves as the template that
        ' LoadExcelDocument opens.
        If TemplateUIO Is Nothing Then
            TemplateUIO = CType(BCObjectUIO, ExportUIO)
        End If

        ' If the Excel control cannot start, the form is disabled and setup stops before any row
        ' values are read.
        Try
            WinExcelControl.PreActivate()
            Application.DoEvents()
        Catch ex As Exception
            BCMainUI.MessageError(String.Format("Klaida!{0}{0}{1}", vbCrLf, If(ex.InnerException, ex).ToString))
            Me.Enabled = False
            Exit Sub
        End Try

        Dim s As String
        ' The parent ID is appended to a fixed prefix to build the key for the group picker's
        ' current value.
        s = "O0005000" & Row.Item("ParentID").ToString
        txtSGroup.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(s, False)

        txtlName.TextBox.Text = Row.Item("Name").ToString

        FOID = Row.Item("FOID").ToString
        ' Any TYPE starting with TEMPL is a template; everything else, including an empty TYPE, is
        ' a document.
        If Row.Item("TYPE").ToString.StartsWith("TEMPL") Then
            DocumentTYPE = "TEMPL"
        Else
            DocumentTYPE = "DOC"
        End If
        Try
            Me.LoadExcelDocument()

            If Me.MakeAsNew = True Then
                Me.MakeAsNew = False
                CreateNewDocument(False)
            End If

            Try
                If boolNeedFirstResize Then
                    ExcelFirstResize.Interval = 1000
                    ExcelFirstResize.Start()
                End If
            Catch ex As Exception

            End Try
            ' The Saved flag and polling are applied only when a workbook loaded and saving is
            ' allowed.
            If Not _Workbook Is Nothing Then
                If CanSave Then
                    With _Workbook
                        .Saved = IsSaved
                    End With
                    With Me.ExcelCheckSavedTimer
                        .Interval = 5000
                        .Start()
                    End With
                End If
            End If

        Catch ex As Exception

        End Try

        ' A template row with no ID has never been stored, so Save is enabled up front without
        ' waiting for an edit.
        If TemplateUIO.Row.IsNull("ID") Then
            If CanSave = True Then
                Me.btnSave.Enabled = True
            End If
        End If
        boolChanging = False
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Loads the workbook from tags filled in from the template, or from the template itself, and
    ''' leaves _Workbook pointing at the control's workbook.
    ''' </summary>
    Private Sub LoadExcelDocument()
        Dim docString As String
        Try
            ' Only a new document (DOC with no ID) is generated by filling the template's tags
            ' from DocumentFUIO under the row's name; every other case opens the template content
            ' as is.
            If DocumentTYPE = "DOC" AndAlso BCObjectUIO.Row.IsNull("ID") Then
                docString = DocumentUIO.Excel_OpenXML_FillTags( _
                    TemplateUIO, _
                    _DocumentFUIO, _
                    BCObjectUIO.Row.Item("Name"), True)
                WinExcelControl.LoadWorkbook(docString)
            Else
                WinExcelControl.LoadWorkbook(TemplateUIO)
            End If
            _Workbook = Me.WinExcelControl.Workbook

        Catch ex As Exception
            ' On failure an empty workbook is loaded and the error shown; _Workbook keeps whatever
            ' it held before.
            WinExcelControl.LoadWorkbook(String.Empty)
            BCMainUI.MessageError(ex.Message)

        End Try

        If Not _Workbook Is Nothing Then
            ' A fresh load counts as unchanged, so polling does not flag it until the user edits.
            _Workbook.Saved = True
        Else
            ' With no workbook, Excel is made visible and saving is hidden.
            WinExcelControl.Excel.Visible = True
            btnSave.Visible = False
        End If

    End Sub
    Public Overrides Function QueryRemove() As Boolean
        ' A veto from the base class leaves the control and menu untouched.
        If Not MyBase.QueryRemove() Then Return False

        Try
            ExcelCheckSavedTimer.Stop()
            ExcelCheckSavedTimer = Nothing
        Catch ex As Exception

        End Try

        ' Menu removal and control shutdown run under en-US; the culture is restored from the
        ' control's oldCulture afterwards.
        Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Application.DoEvents()
        Try
            _Workbook = Nothing
            Me.RemoveContextMenu()
        Catch ex As Exception

        End Try
        Application.DoEvents()
        Try
            WinExcelControl.CloseControl()
            WinExcelControl.Dispose()
            Application.DoEvents()
        Catch ex As Exception
        End Try
        ' Read from the control after Dispose but before the field is set to Nothing below, which
        ' would make this access fail.
        Thread.CurrentThread.CurrentCulture = WinExcelControl.oldCulture
        WinExcelControl = Nothing
        Application.DoEvents()

        Return True
    End Function
    Private Const conSeparator As String = "|"
    Private buttonPopUp As Microsoft.Office.Core.CommandBarPopup
    Private colButtons As New System.Collections.ObjectModel.Collection(Of Microsoft.Office.Core.CommandBarButton)


    Private Sub WinExcelControl_DocumentChanged() Handles WinExcelControl.WorkbookChanged
        Me.ValidateControls()
    End Sub

    ''' <summary>
    ''' Shows the buttons only when the name box has text; returns early while boolChanging is set.
    ''' </summary>
    Private Sub ValidateControls()
        If Me.boolChanging Then Exit Sub
        Dim boolOK As Boolean = (Me.txtlName.TextBox.TextLength > 0)

        Me.ShowButtons(boolOK)

        ' Either outcome stops the polling timer; btnSave_Click restarts it.
        If boolOK Then
            Me.ExcelCheckSavedTimer.Stop()
        Else
            Me.ExcelCheckSavedTimer.Stop()
        End If

    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim docImage As Byte()
        Dim strFileName As String

        ' Disabled during the save so a second click cannot start another; re-enabled on each
        ' early exit.
        btnSave.Enabled = False
        Application.DoEvents()

        With Me.BCObjectUIO.Row
            .Item("Name") = txtlName.TextBox.Text.Trim
            ' The parent becomes 0 when no group is picked or when the picked row's OIDR has T or
            ' D as its ninth character (index 8); otherwise the group's ID is used.
            If Me.txtSGroup.SelectedRow Is Nothing OrElse Me.txtSGroup.SelectedRow.Item("OIDR").ToString.Substring(8, 1) = "T" OrElse Me.txtSGroup.SelectedRow.Item("OIDR").ToString.Substring(8, 1) = "D" Then
                .Item("ParentID") = 0
            Else
                .Item("ParentID") = Me.txtSGroup.SelectedRow.Item("ID")
            End If

            ' Content is cleared and the file image goes into ImageContent; an early exit below
            ' leaves Name, ParentID and the cleared Content already in the row.
            .Item("Content") = DBNull.Value
            strFileName = WinExcelControl.Save()
            ' An empty file name from Save means nothing was written, so the object is not stored.
            If strFileName.Length = 0 Then
                btnSave.Enabled = True
                Exit Sub
            End If
            docImage = BCFunctions.GetFileImage(strFileName)
            If docImage Is Nothing Then
                btnSave.Enabled = True
                Exit Sub
            End If

            .Item("ImageContent") = docImage

            ' Only a new document is linked to DocumentFUIO; DocumentFOID falls back to that
            ' object's OID when blank.
            If boolNew AndAlso DocumentUIO.Fields("TYPE").ToString.StartsWith("DOC") Then
                DocumentUIO.Fields("FOIDR") = DocumentFUIO.OIDR
                If String.IsNullOrEmpty(DocumentFOID) Then
                    DocumentFOID = DocumentFUIO.OID
                End If
                DocumentUIO.Fields("FOID") = DocumentFOID
            End If

        End With
        With BCObjectUIO
            Me.Save(.Fields("Name").ToString, Nothing)
        End With
        ExcelCheckSavedTimer.Start()

        ' Closes the dialog with a positive result after storing the row.
        CloseModalDialog(True)
    End Sub

    Private DocumentUIO As ExportUIO

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        CreateNewDocument(True)
    End Sub

    ''' <summary>
    ''' Replaces the edited object with a blank one that keeps the old one's parent, group flag,
    ''' FOID and TYPE, so a save creates a new record.
    ''' </summary>
    Private Sub CreateNewDocument(ByVal ClearContent As Boolean)
        Dim newBCObjectUIO As BCSystem2007.BCObjectUIO

        newBCObjectUIO = Me.BCObjectUIO.GetBCObject(String.Empty)

        With Me.BCObjectUIO.Fields
            newBCObjectUIO.Fields("ParentID") = .Item("ParentID")
            newBCObjectUIO.Fields("GroupFlag") = .Item("GroupFlag")
            newBCObjectUIO.Fields("ParentCode") = String.Empty
            newBCObjectUIO.Fields("FOID") = .Item("FOID")
            newBCObjectUIO.Fields("TYPE") = .Item("TYPE")
        End With
        Me.txtlName.TextBox.Text = String.Empty
        ' Buttons stay hidden until ValidateControls sees a non-empty name.
        Me.ShowButtons(False)

        Me.boolNew = True
        ' The old OIDR is kept so the desktop can swap the old entry for the new one.
        Dim pOIDR As String = Me.BCObjectUIO.OIDR
        Me.BCObjectUIO = newBCObjectUIO
        DocumentUIO = CType(BCObjectUIO, ExportUIO)
        Me.ToolTipText = String.Empty
        ' True from btnNew reloads an empty workbook from the new object; False keeps the current
        ' content.
        If ClearContent Then
            Me.WinExcelControl.LoadWorkbook(CType(BCObjectUIO, ExportUIO))
            _Workbook = Me.WinExcelControl.Workbook
        End If
        Me.RaiseEventRefreshObjectOnDesktop(pOIDR, newBCObjectUIO.OIDR)
    End Sub

    Private Sub txtSGroup_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSGroup.AfterSelect
        Me.ValidateControls()
    End Sub

    Private Sub txtSGroup_BCTreeViewBeforeRefresh(ByVal sender As Object, ByVal e As BCViews.ViewEventRefreshArgs) Handles txtSGroup.BCTreeViewBeforeRefresh
        If e.IsMainNodeRefresh Then
            ' For a main-node refresh the tree gets FOID with the type appended, e.g. FOID 123
            ' gives 123DOC.
            e.Params = FOID & DocumentTYPE
        End If
    End Sub

    Private Sub txtSGroup_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSGroup.BCTreeViewNodeAdd
        ' Rows with GroupFlag 0 are not added, so the picker lists only groups.
        e.Cancel = (e.Row.Item("GroupFlag") = 0)
    End Sub

    Private Sub txtlName_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtlName.ValueChanged
        Me.ValidateControls()
    End Sub

    ''' <summary>
    ''' Polls the workbook; an unsaved change runs ValidateControls, which stops this timer.
    ''' </summary>
    Private Sub ExcelCheckSavedTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExcelCheckSavedTimer.Tick
        Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")

        Try
            ' Exit here still runs Finally, but skips the interval change below, so that change
            ' waits for a loaded workbook.
            If _Workbook Is Nothing Then Exit Sub
            If Not _Workbook.Saved Then
                ValidateControls()
            End If
        Catch ex As Exception

        Finally
            Thread.CurrentThread.CurrentCulture = WinExcelControl.oldCulture
        End Try
        ' First tick only: restarts the timer at 1000 ms instead of the initial 5000 ms.
        If boolSetCultureToPrevious Then
            Me.ExcelCheckSavedTimer.Stop()
            ExcelCheckSavedTimer.Interval = 1000
            boolSetCultureToPrevious = False
            Thread.CurrentThread.CurrentCulture = WinExcelControl.oldCulture
            Me.ExcelCheckSavedTimer.Start()
        End If
    End Sub

    Private Sub ExcelFirstResize_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExcelFirstResize.Tick

        Me.ExcelFirstResize.Stop()
        Try
            boolNeedFirstResize = False
            ' The flag is cleared for both interfaces, but only the legacy interface forces a
            ' resize.
            If Not IsLegacyBCInterface Then Exit Sub

            WinExcelControl.ForceResize()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnSaveToLocalDrive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveToLocalDrive.Click
        Dim filename As String
        filename = Me.WinExcelControl.filename
        ' Keeps the part after the last backslash as the suggested name, e.g. C:\tmp\a.xlsx gives
        ' a.xlsx; a backslash only at index 0 leaves the string unchanged.
        Dim pos As Integer = filename.LastIndexOf("\")
        If pos > 0 Then
            filename = filename.Substring(pos + 1)
        End If
        filename = Catalogue.GetFileNameForSaving("Excel (*.xlsx)|*.xlsx", filename)
        If filename.Length = 0 Then Exit Sub

        Try
            ' Saves first so the copy includes current edits; the target is overwritten if it
            ' exists.
            Me.WinExcelControl.Save()
            System.IO.File.Copy(Me.WinExcelControl.filename, filename, True)
        Catch ex As Exception
            BCMainUI.MessageError(ex.Message)

        End Try

    End Sub

    Private Sub mnuPrintAllTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDocument.Click
        Me.FillAllTagsDescription()
    End Sub

    ''' <summary>
    ''' Writes every plain tag, then every table, into the active sheet; the plain list leaves the
    ''' active cell below itself, so the tables start there.
    ''' </summary>
    Private Sub FillAllTagsDescription()
        Dim DocTags As BCSystem2007.documentTags
        If Me.tmpDocumentFUIO Is Nothing Then
            Me.tmpDocumentFUIO = BCMainUI.GetObjectUIOtemp(Me.FOID, True)
        End If
        If Me.tmpDocumentFUIO Is Nothing Then Exit Sub

        DocTags = Me.tmpDocumentFUIO.PrintableDocumentTags(True)

        If DocTags Is Nothing Then Exit Sub
        Me.FillPlainTagDescription(DocTags)
        Me.FillTablesDescription(DocTags)
    End Sub

    ''' <summary>
    ''' Deletes the tag buttons and the popup; after this colButtons is Nothing, so later calls
    ''' return at once.
    ''' </summary>
    Private Sub RemoveContextMenu()

        If colButtons Is Nothing Then Exit Sub
        Dim btn As CommandBarButton

        Try
            For Each btn In colButtons
                btn.Delete()
            Next
            colButtons.Clear()
            colButtons = Nothing

            If Not buttonPopUp Is Nothing Then
                buttonPopUp.Delete()
                buttonPopUp = Nothing
            End If

        Catch ex As Exception
            colButtons = Nothing
            buttonPopUp = Nothing
        End Try
        Application.DoEvents()
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Fills the popup of text codes that the editor control added: all codes, each table's codes and each plain code.
    ''' The buttons are kept in colButtons for RemoveContextMenu. Written from its callers.
    ''' </summary>
    Private Sub WinControl_ContextMenuAdded(ByVal sender As Object, ByVal e As ContextMenuAddedEventArgs)
        If tmpDocumentFUIO Is Nothing Then tmpDocumentFUIO = BCMainUI.GetObjectUIOtemp(FOID, True)
        If tmpDocumentFUIO Is Nothing Then Return
        Dim DocTags As BCSystem2007.documentTags = tmpDocumentFUIO.PrintableDocumentTags(True)
        If DocTags Is Nothing Then Return
        buttonPopUp = e.CommandBarPopup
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
    ''' Adds a button to buttonPopUp holding the caption and, in Tag, the code to insert; it is
    ''' tracked in colButtons so RemoveContextMenu can delete it.
    ''' </summary>
    Private Function AddTagButton(ByVal Caption As String, ByVal Tag As String) As CommandBarButton
        Dim btn As CommandBarButton = CType(buttonPopUp.Controls.Add(MsoControlType.msoControlButton), CommandBarButton)
        btn.Caption = Caption
        btn.Tag = Tag
        colButtons.Add(btn)
        Return btn
    End Function

    Private Sub ClickfFillAllTagsButton(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean)
        Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.FillAllTagsDescription()
        Thread.CurrentThread.CurrentCulture = WinExcelControl.oldCulture
    End Sub

    Private Sub ClickTagAllTableTags(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean)
        Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")

        ' The button's Tag holds the table key, used to look the table up again from freshly read
        ' tags.
        FillTableTagDescription(Me.tmpDocumentFUIO.PrintableDocumentTags(True).TableTagsItem(Ctrl.Tag))
        Thread.CurrentThread.CurrentCulture = WinExcelControl.oldCulture
    End Sub

    Private Sub ClickTagButton(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean)
        Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")

        Dim ActiveCell As Microsoft.Office.Interop.Excel.Range
        ActiveCell = _Workbook.Application.ActiveCell
        Try
            ' Writes the tag code kept in the button's Tag into the active cell; a refusal from
            ' Excel is shown as information.
            ActiveCell.Value2 = Ctrl.Tag
        Catch ex As Exception
            BCMainUI.MessageInformation(ex.Message)
        End Try
        Thread.CurrentThread.CurrentCulture = WinExcelControl.oldCulture

    End Sub

    ''' <summary>
    ''' Lists the plain tags as a two-column block starting at the active cell: description with a
    ''' colon, tag one column right, one tag per row.
    ''' </summary>
    Private Sub FillPlainTagDescription(ByVal DocTags As BCSystem2007.documentTags)
        Dim ACellRow As Integer
        Dim ACellColumn As Integer
        Dim tmpActiveWorkSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim plainTagItem As BCSystem2007.documentPlainTags
        Dim plainTagDef As BCSystem2007.documentTag

        ' ACellRow holds the column index and ACellColumn the row index; Cells takes them as (row,
        ' column).
        ACellRow = _Workbook.Application.ActiveCell.Column
        ACellColumn = _Workbook.Application.ActiveCell.Row

        tmpActiveWorkSheet = _Workbook.ActiveSheet

        For Each plainTagItem In DocTags.plainTags
            For Each plainTagDef In plainTagItem.plainTags
                tmpActiveWorkSheet.Cells(ACellColumn, ACellRow).Value = plainTagDef.Description & ":"
                tmpActiveWorkSheet.Cells(ACellColumn, ACellRow + 1).Value = plainTagDef.TAG
                ACellColumn = ACellColumn + 1
            Next
        Next
        ' Leaves one blank row under the block, e.g. start C5 with three tags fills C5:D7 and
        ' activates C9.
        tmpActiveWorkSheet.Cells(ACellColumn + 1, ACellRow).Activate()
    End Sub

    Private Sub FillTablesDescription(ByVal DocTags As BCSystem2007.documentTags)
        Dim tableTagItem As BCSystem2007.documentTableTags

        For Each tableTagItem In DocTags.tablesTags
            FillTableTagDescription(tableTagItem)
        Next

    End Sub

    ''' <summary>
    ''' Draws a two-row table at the active cell: descriptions across the first row, tag codes in
    ''' matching columns of the second, the first code prefixed with the table key.
    ''' </summary>
    Private Sub FillTableTagDescription(ByVal TableTags As BCSystem2007.documentTableTags)

        Dim _
            ACellRow, _
            ACellColumn As Integer
        Dim tmpActiveWorkSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim tmpCell As Microsoft.Office.Interop.Excel.Range
        Dim tableRowTagDef As BCSystem2007.documentTag
        Dim StartRowTags As Boolean

        ACellRow = _Workbook.Application.ActiveCell.Column
        ACellColumn = _Workbook.Application.ActiveCell.Row

        tmpActiveWorkSheet = _Workbook.ActiveSheet

        tmpCell = tmpActiveWorkSheet.Cells(ACellColumn, ACellRow)
        With tmpCell
            .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        End With

        For Each tableRowTagDef In TableTags.tableRowTags
            tmpCell = tmpActiveWorkSheet.Cells(ACellColumn, ACellRow)
            tmpCell.Value = tableRowTagDef.Description
            With tmpCell
                .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

            End With

            ACellRow = ACellRow + 1
        Next

        ACellColumn = ACellColumn + 1

        ' The second row restarts at the active cell's column, so each code sits under its
        ' description.
        ACellRow = _Workbook.Application.ActiveCell.Column
        StartRowTags = True
        tmpCell = tmpActiveWorkSheet.Cells(ACellColumn, ACellRow)

        With tmpCell
            .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        End With
        For Each tableRowTagDef In TableTags.tableRowTags
            tmpCell = tmpActiveWorkSheet.Cells(ACellColumn, ACellRow)
            With tmpCell
                .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

            End With
            If StartRowTags Then
                StartRowTags = False
                tmpCell.Value = TableTags.Key & tableRowTagDef.TAG
            Else
                tmpCell.Value = tableRowTagDef.TAG
            End If

            ACellRow = ACellRow + 1
        Next

        ' Activates the cell two rows below the code row in the starting column, e.g. start B3
        ' with two tags fills B3:C4 and activates B6; an empty tag list still moves to B6.
        tmpCell = tmpActiveWorkSheet.Cells(ACellColumn + 2, _Workbook.Application.ActiveCell.Column)
        tmpCell.Activate()
    End Sub


End Class
