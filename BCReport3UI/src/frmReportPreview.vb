' Builds a tabular print preview from a report definition object, shows it in an ActiveReports
' viewer and adds export buttons to the viewer's toolbar. Assigning ReportBCObjectUIO calls
' CreateReport. CreateReport reads layout settings from the object's Fields and adds a header
' section with the title and the active filters. It then adds a column section filled with one row
' per result-table row, appends a footer section and shows the result in ReportViewer. On load, a
' prebuilt ActiveReport3 passed through ReportToDisplay is run instead; otherwise a separator and
' five export buttons are inserted. ReportViewer_ToolClick matches the clicked caption against the
' same resource strings, and its Excel exports act on the Report field from the last CreateReport.
#Region " Imports "


Imports BCBaseViews
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.ActiveReports3
Imports ReportUI



#End Region

Public Class frmReportPreview

#Region " Public Properties..."

    Private _reportBCOBjectUIO As BCReport3UIO
    Public Property ReportBCObjectUIO() As BCReport3UIO
        Get
            Return _reportBCOBjectUIO
        End Get
        Set(ByVal value As BCReport3UIO)
            _reportBCOBjectUIO = value
            ' Setting the property rebuilds the whole report at once, and any exception raised
            ' while building goes to MessageError instead of reaching the code that assigned it.
            Try
                CreateReport()
            Catch ex As Exception
                BCSystem2007.BCMainUI.MessageError(ex.ToString)
            End Try
        End Set
    End Property

    Private Sub frmReportPreview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Two modes: without a prebuilt report the viewer gets export buttons and its content
        ' comes from CreateReport; with one, its document is bound to the viewer and Run fills it.
        If ReportToDisplay Is Nothing Then
            Dim separator As New DataDynamics.ActiveReports.Toolbar.Separator
            separator.Enabled = True
            separator.Id = 777
            separator.Visible = True
            ' The separator takes toolbar position intButtonPlace (9), and each export button goes
            ' one slot after it.
            Me.ReportViewer.Toolbar.Tools.Insert(intButtonPlace, separator)

            Me.InsertExportButtonInToolbar(My.Resources.con_Export_Caption_ToPDF)
            Me.InsertExportButtonInToolbar(My.Resources.con_Export_Caption_ToEXCEL)
            Me.InsertExportButtonInToolbar(My.Resources.con_Export_Caption_ToEXCEL_UsingExcel)
            Me.InsertExportButtonInToolbar(My.Resources.con_Export_Caption_ToHTML)
            Me.InsertExportButtonInToolbar(My.Resources.con_Export_Caption_ToRTF)
        Else
            ' The document is bound to the viewer before Run, so the viewer shows the document
            ' that the run fills.
            Me.ReportViewer.Document = ReportToDisplay.Document
            Me.ReportToDisplay.Run()
        End If
    End Sub

    ''' <summary>
    ''' Only the Load handler reads this property, so it must be set before the form loads to have
    ''' any effect.
    ''' </summary>
    Private _ReportToDisplay As Global.DataDynamics.ActiveReports.ActiveReport3
    Public Property ReportToDisplay() As Global.DataDynamics.ActiveReports.ActiveReport3
        Get
            Return _ReportToDisplay
        End Get
        Set(ByVal value As Global.DataDynamics.ActiveReports.ActiveReport3)
            _ReportToDisplay = value
        End Set
    End Property

#End Region

#Region " Private Types"

    ''' <summary>
    ''' Built by CreateReport and used again by both Excel export paths in ReportViewer_ToolClick.
    ''' </summary>
    Private Report As clsActiveReport

    Private LSI As System.Windows.Forms.ListViewItem.ListViewSubItem
    Private CH As System.Windows.Forms.ColumnHeader

    Private Date1 As Date, Date2 As Date

    Private mMenuCode As String

    Private Const TXT_GROUPBYFIELD As String = "#"
    Private Const TXT_TOTALFIELD As String = "$"

    Private mouseX As Integer 'Per resize listview colonne bilanciate

#End Region

#Region " Menu Constants"

    Private Const conMnu_ExportWord As String = "101"

#Region " Agenda Menu constants"

    Private Const conMnu_OnDeskTop As String = "102"


#End Region

#End Region

#Region " Public Function..."

    ''' <summary>
    ''' An empty or Nothing column list, or a Nothing result table, ends the build early; in those
    ''' cases Show is never reached and the viewer gets no new content.
    ''' </summary>
    Public Sub CreateReport(Optional ByVal bExport2Excel As Boolean = False)
        Dim clsReportSectionX As clsReportSection
        Dim sReportColumns() As DataRow
        Dim dtReportResultX As DataTable
        Dim clsSectionRowX As clsSectionRow
        Dim decReportColumnWidth As Decimal
        Dim drReportField As clsRowField
        Dim drReportColumn As DataRow

        Dim bAddRowNumber As Boolean
        Dim dictGroupsNamesWithAggregateFunction As New Generic.Dictionary(Of String, String)
        Dim dictFieldCaptionWithName As New Generic.Dictionary(Of String, String)
        Dim dictNamesToSumX As New Generic.Dictionary(Of String, String)
        Dim bReportSortedByGroupsFields As Boolean = False
        Dim eReportCreatedDate As Catalogue.ReportCreationDate = Catalogue.ReportCreationDate.CurrentDate

        Dim bNoTopSheets As Boolean = False
        Dim bNoBottomSheets As Boolean = False

        Dim bCenterPage As Boolean = True
        '--------------------------------------------
        Report = New clsActiveReport
        With Report
            '---------------------------------------------
            'BCDLL Settings
            'User
            If BCObjectUIO.BCSettings.ApplicationSettings.MyCompanyInfo IsNot Nothing Then
                ' The caption joins the company name and code with a line break between them, and
                ' it is set only when company info exists.
                .FirmCaption = String.Format(My.Resources.con_Print_Format_FirmCaption, _
                     BCObjectUIO.BCSettings.ApplicationSettings.MyCompanyInfo.Item("Name").ToString, _
                     vbNewLine, _
                     BCObjectUIO.BCSettings.ApplicationSettings.MyCompanyInfo.Item("Code").ToString)
            End If

            'Proprieta' generali
            If ReportBCObjectUIO.Fields("FontName").ToString.Length = 0 Then
                ' An empty FontName field falls back to Courier New.
                .FontName = "Courier New"
            Else
                .FontName = ReportBCObjectUIO.Fields("FontName")
            End If
            .FontSize = ReportBCObjectUIO.Fields("FontSize")
            .PageNumbering = ReportBCObjectUIO.Fields("PageNumbering")
            If ReportBCObjectUIO.Fields("UserSignature") <> 0 Then
                ' LTrim removes the leading space left when the title is empty, so only the full
                ' name is printed.
                .UserSignature = LTrim(BCObjectUIO.BCSettings.UserSettings.Title.ToString & " " & _
                                       BCObjectUIO.BCSettings.UserSettings.FullName.ToString)
            Else
                .UserSignature = String.Empty
            End If
            .CreationDateTime = ReportBCObjectUIO.Fields("CreationDateTime")
            .TopMargin = ReportBCObjectUIO.Fields("TopMargin")
            .LeftMargin = ReportBCObjectUIO.Fields("LeftMargin")
            .RightMargin = ReportBCObjectUIO.Fields("RightMargin")
            .BottomMargin = ReportBCObjectUIO.Fields("BottomMargin")
            .Excel = True

            ' The first section holds the title and the filter lines written by ReportHeader.
            clsReportSectionX = .Sections.Add(Catalogue.ReportSectionType.ReportHeader)
        End With


        'Intestazione pagina
        ReportHeader(clsReportSectionX)

        'Sections
        clsReportSectionX = Report.Sections.Add(Catalogue.ReportSectionType.PageHeader)
        With clsReportSectionX 'PAGE Header
            ' Nonzero grid-line flags turn on vertical and horizontal borders for the data
            ' section.
            .SectionBorderColumns = (ReportBCObjectUIO.Fields("GridLinesVer") <> 0)
            .SectionBorderRows = (ReportBCObjectUIO.Fields("GridLinesHor") <> 0)
        End With

        ' Width accumulator in centimetres; it starts at the row-number width when numbering is on
        ' and then adds each column's Width.
        Dim sngTotalPageWidth As Double 'Total width of report, in centimeter
        'ROW NUMBERS_-----------------------------------------------
        If CBool(ReportBCObjectUIO.Fields("RowNumbers")) Then
            With clsReportSectionX.Columns
                ' The key "RowNumber" must match the key used when filling rows below.
                .Column("Nr.", "RowNumber", 0, Nothing, ReportBCObjectUIO.Fields("RowNumberWidth"))
            End With
            sngTotalPageWidth = CDbl(ReportBCObjectUIO.Fields("RowNumberWidth"))
        End If

        'PRINT REPORT HEADERS
        '------------------------------------------------------------
        sReportColumns = ReportBCObjectUIO.GetReportColumns()

        If sReportColumns IsNot Nothing Then
            ' An empty column array exits here, before orientation, data rows and Show.
            If sReportColumns.Length = 0 Then Exit Sub
            decReportColumnWidth = 40
            For Each drReportColumn In sReportColumns

                ' The 40 default is always replaced by the column's own Width. Every column also
                ' uses the report font size, and its Name is added to a dictionary, so a duplicate
                ' Name throws there.
                decReportColumnWidth = CDec(drReportColumn("Width"))

                With clsReportSectionX.Columns
                    .Column(CStr(drReportColumn("Caption")), _
                            CStr(drReportColumn("Name")), _
                            0, _
                            Nothing, _
                            Convert.ToDouble(decReportColumnWidth), _
                            TextAlignment.Center, _
                            TextAlignment.Left, _
                            CByte(ReportBCObjectUIO.Fields("FontSize")))
                End With
                'Per i calcoli dei totali
                dictFieldCaptionWithName.Add(CStr(drReportColumn("Name")), 0)
                'calcola larghezza totale
                sngTotalPageWidth += drReportColumn("Width")
            Next
            'Pagina verticale o orizzontale?
            With Report
                ' Example: row numbers 1 cm plus columns of 8 and 9 cm give 18 > 17, so the page
                ' is landscape; a total of exactly 17 stays portrait.
                If sngTotalPageWidth > 17 Then
                    .PageOrientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
                Else
                    .PageOrientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait
                End If
            End With

            'Now there are no groups for report 3

            dtReportResultX = ReportBCObjectUIO.ReportResultTable
            ' A missing result table ends the build without showing anything.
            If dtReportResultX Is Nothing Then Exit Sub
            Dim IsNotEmptyRow As Boolean
            Dim drReportRow As DataRow
            For Each drReportRow In dtReportResultX.Rows
                ' The new row already holds a space in every column, so columns never assigned
                ' (such as RowNumber with numbering off) still have a cell.
                clsSectionRowX = NewRowReport(clsReportSectionX)
                IsNotEmptyRow = False
                'Insert in Group section table the correspondant field
                '-----------------------------------------------------
                If CBool(ReportBCObjectUIO.Fields("RowNumbers")) Then
                    ' The row number is read from the result table's own RowNumber column, not
                    ' counted here.
                    clsSectionRowX.Item("RowNumber").Value = drReportRow("RowNumber").ToString
                End If
                'Body section part of row
                For Each drReportColumn In sReportColumns
                    ' Cells are matched to result columns by Name, so the result table is expected
                    ' to have a column of the same name.
                    drReportField = clsSectionRowX.Item(drReportColumn.Item("Name"))
                    With drReportField
                        Try
                            ' When the read fails, the exception text becomes the cell value, so
                            ' one bad column does not stop the report.
                            .Value = drReportRow.Item(drReportColumn.Item("Name")).ToString ' eventually null values??
                        Catch ex As Exception
                            .Value = ex.Message
                        End Try

                        ' Once any body cell is non-empty the flag stays True. For example, values
                        ' "", "", "5" give False, False, True. A DBNull value reads as an empty
                        ' string, and the RowNumber cell is not checked.
                        If (Not IsNotEmptyRow AndAlso _
                          .Value.ToString.Length <= 0) Then
                            IsNotEmptyRow = False
                        Else
                            IsNotEmptyRow = True
                        End If

                        ' Val reads the leading number of the stored alignment and casts it to the
                        ' Windows Forms enum; text that does not parse yields 0 (Left), and any
                        ' value other than Center or Right falls to Left.
                        Select Case CType(Val(drReportColumn("Alignment").ToString), HorizontalAlignment)
                            Case HorizontalAlignment.Center
                                .Alignment = TextAlignment.Center
                            Case HorizontalAlignment.Right
                                .Alignment = TextAlignment.Right
                            Case Else
                                .Alignment = TextAlignment.Left
                        End Select
                    End With
                Next
                ' A row whose body cells are all empty is removed; this works only because the row
                ' just added is the section's last row.
                If Not IsNotEmptyRow Then RemoveReportEmptyRow(clsReportSectionX)
            Next

            '05102009 Aggiunge SPAZIO tra contenuto tabella e piede pagina
            clsReportSectionX = Report.Sections.Add(Catalogue.ReportSectionType.ReportHeader)
            With clsReportSectionX.Rows
                .Row(String.Empty)
                .Row(ReportBCObjectUIO.Fields("ReportFooter").ToString)
            End With
            '------------------------------------------------------------------------
            'Visualizzazione
            Report.Show(Me.ReportViewer)
        End If
    End Sub


    ''' <summary>
    ''' Writes the report name as a centred size-12 title and a blank row. When PrintSettings is
    ''' non-null and nonzero, it also writes one line per filter, in ParOrder order, shaped as
    ''' "Caption: value1, value2".
    ''' </summary>
    Private Sub ReportHeader(ByVal ReportSection As clsReportSection)
        Dim sReportFilters As String
        Dim sReportFiltersName As String
        Dim sReportFiltersCaptionValue As String
        Dim sReportFilterGUID As String

        sReportFilters = String.Empty
        sReportFiltersName = String.Empty
        sReportFiltersCaptionValue = String.Empty
        sReportFilterGUID = String.Empty
        ReportSection.Rows.Row(ReportBCObjectUIO.Fields("Name"), TextAlignment.Center, 12, True, True)
        ReportSection.Rows.Row("")
        If Not (IsDBNull(ReportBCObjectUIO.Fields("PrintSettings"))) AndAlso _
            ReportBCObjectUIO.Fields("PrintSettings") <> 0 Then

            Dim dtReportFilters As DataTable = ReportBCObjectUIO.ReportFilters
            ' Filter values come from a table looked up by name in the object's dataset and are
            ' linked to filters through ReportFilterGUID.
            Dim dtReportFilterValues As DataTable = ReportBCObjectUIO.Ds.Tables("ReportFilterValues3")
            Dim drReportFilterValues() As DataRow
            Dim drReportFilter, drReportFilterValue As DataRow

            For Each drReportFilter In dtReportFilters.Select(String.Empty, "ParOrder", DataViewRowState.CurrentRows)

                drReportFilterValues = dtReportFilterValues.Select( _
                    String.Format("ReportFilterGUID='{0}'", drReportFilter("GUID").ToString), _
                    String.Empty, _
                    DataViewRowState.CurrentRows)
                For Each drReportFilterValue In drReportFilterValues
                    ' Values with an empty CaptionValue are skipped, so a filter whose values are
                    ' all empty prints no line.
                    If drReportFilterValue("CaptionValue").ToString.Length > 0 Then
                        ' Values of consecutive filters sharing a Name are joined. Example: "Zone"
                        ' with A and B, then "Type" with X, holds "Zone: A, B" until X arrives,
                        ' writes it, then holds "Type: X" until the flush below.
                        If sReportFiltersName <> drReportFilter("Name") Then
                            If sReportFilters.Length > 0 Then
                                ReportSection.Rows.Row(sReportFilters)
                            End If

                            sReportFilters = String.Format("{0}: {1}", _
                                drReportFilter(My.Resources.conReportCaption), _
                                drReportFilterValue(My.Resources.conReportCaptionValue))
                        Else
                            sReportFilters &= String.Format(", {0}", _
                                drReportFilterValue(My.Resources.conReportCaptionValue))
                        End If

                        sReportFiltersName = drReportFilter("Name")
                    End If
                Next
            Next

            ' Writes the last pending filter line, which no later Name change has flushed.
            If sReportFilters.Length > 0 Then
                ReportSection.Rows.Row(sReportFilters)
            End If
            ReportSection.Rows.Row("")
        End If
    End Sub

    ''' <summary>
    ''' Adds a row to the section and creates a cell holding a single space for every column key, so
    ''' later code can address any column by key.
    ''' </summary>
    Private Function NewRowReport(ByVal ReportSection As clsReportSection) As clsSectionRow
        Dim clsSectionColumnX As clsSectionColumn
        With ReportSection
            NewRowReport = .Rows.Add
            For Each clsSectionColumnX In .Columns.Columns
                NewRowReport.Cell(" ", clsSectionColumnX.Key)
            Next
        End With
    End Function

    ''' <summary>
    ''' Deletes the section's last row, which callers rely on being the row just added.
    ''' </summary>
    Private Sub RemoveReportEmptyRow(ByVal ReportSection As clsReportSection)

        With ReportSection
            With .Rows
                .DeleteLastRow()
            End With
        End With

    End Sub

#End Region

#Region " Toolbar for exporting reports"

    ''' <summary>
    ''' Position 9 is the separator; the position is incremented before each insert, so the five
    ''' buttons land at 10 to 14. IDs are assigned before incrementing, giving 999 to 1003.
    ''' </summary>
    Private intButtonPlace As Integer = 9
    Private intID As Integer = 999
    Private Sub InsertExportButtonInToolbar(ByVal Caption As Object)
        Dim button As New DataDynamics.ActiveReports.Toolbar.Button
        button.ButtonStyle = DataDynamics.ActiveReports.Toolbar.ButtonStyle.Text
        button.Visible = True
        button.Enabled = True
        button.Id = intID
        button.Caption = Caption
        intButtonPlace += 1
        intID += 1
        Me.ReportViewer.Toolbar.Tools.Insert(intButtonPlace, button)
    End Sub

    ''' <summary>
    ''' Dispatches on the clicked tool's caption, so built-in viewer tools reach Case Else and do
    ''' nothing. Each export caption must differ from the others to reach its own branch.
    ''' </summary>
    Private Sub ReportViewer_ToolClick(ByVal sender As Object, ByVal e As DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs) Handles ReportViewer.ToolClick
        Dim export As Object
        Dim _fileName, _defaultExt As String

        Select Case e.Tool.Caption
            Case My.Resources.con_Export_Caption_ToPDF
                _fileName = "Report.pdf"
                _defaultExt = "pdf"

                export = New DataDynamics.ActiveReports.Export.Pdf.PdfExport
                export.NeverEmbedFonts = ""

            Case My.Resources.con_Export_Caption_ToEXCEL
                ' Both Excel paths work on the Report object rather than the viewer document and
                ' skip the save dialog below.
                Report.ExportToExcelNew(Report.Sections)
                Exit Sub
            Case My.Resources.con_Export_Caption_ToEXCEL_UsingExcel
                ' DoEvents lets the wait cursor appear before the Excel export blocks the UI
                ' thread.
                Me.Cursor = Windows.Forms.Cursors.WaitCursor
                System.Windows.Forms.Application.DoEvents()
                Report.Export2Excel()
                Me.Cursor = Windows.Forms.Cursors.Default
                Exit Sub
            Case My.Resources.con_Export_Caption_ToHTML
                _fileName = "Report.html"
                _defaultExt = "html"
                export = New DataDynamics.ActiveReports.Export.Html.HtmlExport
            Case My.Resources.con_Export_Caption_ToRTF
                _fileName = "Report.rtf"
                _defaultExt = "rtf"
                export = New DataDynamics.ActiveReports.Export.Rtf.RtfExport
            Case Else
                Exit Sub
        End Select

        ' Only the PDF, HTML and RTF branches reach this point; if the dialog is not confirmed
        ' with OK, nothing is exported.
        With Me.SaveFileDialog
            .FileName = _fileName
            .DefaultExt = _defaultExt
            .RestoreDirectory = True
            If .ShowDialog <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            ' Export the selected document.
            export.Export(Me.ReportViewer.Document, .FileName)
        End With
    End Sub

#End Region

End Class
