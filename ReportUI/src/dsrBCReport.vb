' Builds a DataDynamics ActiveReports report at run time from the sections in mySections, where
' each section is either one full-width line of text or a table with columns and rows. The column
' text boxes are created once in ReportStart and then reused, renamed, resized and refilled for
' each record. FetchData walks sections and rows as if they were records, setting SectionIndex and
' RowIndex, and Detail_Format reads them to show a single line, a table caption row (row 0) or a
' data row. CreateTableHeader stores the column layout in arrColumns and dicColumnKeys, which
' FillInheritedProperties, FillTableRow and the merge helpers then read, and CreatePageHeader
' repeats the captions of the last printed table at the top of later pages. The public my* fields
' and mySections must be set before the report runs.
Imports DalriVan
Imports BCSystem2007

''' <summary>
''' Derives from ActiveReport3 so that its ReportStart, FetchData, Format and BeforePrint events
''' drive the whole layout; mySections is read in ReportStart and FetchData without a check, so it
''' must be assigned before Run.
''' </summary>
Public Class dsrBCReport
    Inherits DataDynamics.ActiveReports.ActiveReport3

#Region "Definitions"
    ''' <summary>
    ''' Per-column state of the table section being printed, one element per arrColumns index;
    ''' CreateTableHeader fills it from the section's columns, and FillInheritedProperties and
    ''' FillTableRow read it for every data row.
    ''' </summary>
    Private Structure CtlProperties   'Laikinai saugojam
        Dim Key As String
        Dim IgnoreRepeatedValues As Boolean
        Dim PageSum As Boolean
        ''' <summary>
        ''' Left and Width are already scaled by 0.3937 and rounded to 4 places, ready to copy into
        ''' a text box.
        ''' </summary>
        Dim Left As Decimal
        Dim Width As Decimal

        Dim SectionBorderBottom, SectionBorderColumns, SectionBorderRows As Boolean  'ruoz.v. iš stulpelio
        Dim FieldFormat As String  'iš stulpelio

        Dim FieldAlignment As DataDynamics.ActiveReports.TextAlignment
        Dim FieldVerticalAlignment As DataDynamics.ActiveReports.VerticalTextAlignment
        Dim FieldFontName As String
        Dim FieldFontSize As Byte
        Dim FieldBorderTop, FieldBorderLeft, FieldBorderRight, FieldBorderBottom As Boolean
        Dim FieldForeColor, FieldBackColor As System.Drawing.Color
        ''' <summary>
        ''' Value this column printed in the previous row; FillTableRow compares against it to blank
        ''' repeated values.
        ''' </summary>
        Dim FieldValue As Object
        Dim FieldSum As Double

     End Structure

    ''' <summary>
    ''' Font sizes outside 6..14 inclusive are ignored and replaced by the report or column default;
    ''' SetHeight has a separate row height for each size in this range.
    ''' </summary>
    Private Const conMinFontSize As Byte = 6
    Private Const conMaxFontSize As Byte = 14
    Private Const KeyPrefix As String = "F"
    Private Const conVisoLape As String = "Viso lape:"
    Private Const conExcel As String = "Eksportas į EXCEL"
    ''' <summary>
    ''' PrepareTableColumns gives the detail boxes this name plus a 0-based index so
    ''' CreateTableHeader can find them by position before renaming each to its column key;
    ''' CreatePageHeader does the same with the page-header prefix.
    ''' </summary>
    Private Const conDetailControlTemporaryName As String = "AC_DetailControl"
    Private Const conPageHeaderControlTemporaryName As String = "AC_PageHeaderControl"


#End Region

#Region "Public variables"
    ''' <summary>
    ''' Used for MyReportFont and RowHeight, and as the fallback for any out-of-range field or
    ''' column font size.
    ''' </summary>
    Public myReportFontSize As Byte = 10
    Public myReportFontName As String = "Arial"
    ''' <summary>
    ''' 0 shows no page number; 1 and 2 put it in the page header (right-aligned and centred), 3 in
    ''' the page footer on the right, and any other value in the footer centred.
    ''' </summary>
    Public myPageNumbering As Byte = 1
    Public myFirmName As String = String.Empty
    Public myUserSignature As String = String.Empty
    Public myCreationDateTime As String = String.Empty
    Public myExcel As Boolean = True

    ''' <summary>
    ''' Sections are read 1-based, from Item(1) to Item(Count).
    ''' </summary>
    Public mySections As clsReportSections
#End Region

#Region "Private variables"
    ''' <summary>
    ''' Section that FetchData last moved to; it becomes Nothing when NextSection rejects a section,
    ''' which ends the report.
    ''' </summary>
    Private ActiveReportSection As clsReportSection
    ''' <summary>
    ''' Row height for the report font, set from SetHeight in ReportStart; at the default size 10 it
    ''' is 0.17.
    ''' </summary>
    Private RowHeight As Double = 0
    ''' <summary>
    ''' Type of the section most recently examined by NextSection; FetchData reads it to pick the
    ''' starting RowIndex, and Detail_Format reads it to choose how to prepare the controls.
    ''' </summary>
    Private SectionType As Catalogue.ReportSectionType = Catalogue.ReportSectionType.SingleRow
    ''' <summary>
    ''' 1-based index of the current section; it is 0 only before the first FetchData.
    ''' </summary>
    Private SectionIndex As Integer = 0
    ''' <summary>
    ''' Section that last printed a row, so the page header repeats that table's captions; it stays
    ''' 0 until a row has been formatted.
    ''' </summary>
    Private SectionIndexForPageHeader As Integer = 0
    ''' <summary>
    ''' 0 is a table's caption row and 1 to Rows.Count are data rows; a single-row section starts at
    ''' 1.
    ''' </summary>
    Private RowIndex As Integer = 0
    ''' <summary>
    ''' Set by FetchData when a new section begins, and cleared by Detail_Format once it has
    ''' prepared the controls for that section.
    ''' </summary>
    Private bNextSection As Boolean = False
    Private bIsPageSum As Boolean = False
    Private bPageFooterReady As Boolean = False
    Private bExportProcessing As Boolean = False
    Private bProcessing As Boolean = False
    Private MyReportFont As Drawing.Font
    Private PageCount As Integer = 0
    Private SectionLeftMargin As Double

    ''' <summary>
    ''' Maps each column key to its column index, stored as a string and parsed back with CInt; it
    ''' is rebuilt for every table section.
    ''' </summary>
    Private dicColumnKeys As New Dictionary(Of String, String)
    Private arrColumns() As CtlProperties
    ''' <summary>
    ''' Detail height captured at the end of ReportStart and restored before each record, because a
    ''' headerless table sets the height to 0 for its caption row.
    ''' </summary>
    Private DetailHeight As Single
#End Region


#Region "Events"
    ''' <summary>
    ''' Runs once before any record. The font and RowHeight must be built first, because
    ''' CreateControls and the Set* helpers size their boxes with them, and the column boxes must
    ''' exist before FetchData asks for the first record.
    ''' </summary>
    Private Sub ActiveReport_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        SetLicense("<ACTIVEREPORTS_LICENSE_KEY>") 'ActiveReports v3.0 DPK

        ' bProcessing stays true until NextSection rejects a section; after that, FetchData
        ' reports EOF on every call.
        bProcessing = True
        bExportProcessing = False

        ' MyReportFont is shared by every box that CreateControls and the Set* helpers create.
        MyReportFont = New Drawing.Font(myReportFontName, myReportFontSize, Drawing.FontStyle.Regular)

        RowHeight = SetHeight(myReportFontSize)
        CreateControls()

        SetFirmName()
        CheckPageSum()
        SetPageNumbering()
        SetUserSignature()
        SetCreationDateTime()

        ' With SectionIndex at 0, the first FetchData sets bNextSection and moves to section 1.
        SectionIndex = 0
        DetailHeight = Detail.Height
    End Sub
    ''' <summary>
    ''' PageCount is the number of pages started so far; PageHeader_BeforePrint uses it to leave the
    ''' first page's header alone.
    ''' </summary>
    Private Sub dsrBCReport_PageStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.PageStart
        PageCount += 1
    End Sub

    ''' <summary>
    ''' Each call is one detail record. It advances RowIndex within the current section and, on the
    ''' first call or when the rows run out, moves to the next section and sets bNextSection for
    ''' Detail_Format. A table with 3 rows yields RowIndex 0 (captions), 1, 2 and 3, then the next
    ''' section; a single-row section yields RowIndex 1 and then moves on.
    ''' </summary>
    Private Sub BCReport_FetchData(ByVal sender As System.Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles MyBase.FetchData
        ' SectionIndex is checked before it is advanced, so the last section can still be entered
        ' when SectionIndex equals Count; NextSection then returns Nothing for Count+1 and the
        ' report stops.
        If SectionIndex > mySections.Count OrElse Not bProcessing Then
            eArgs.EOF = True
            Exit Sub
        Else
            eArgs.EOF = False
            ' Reset on every record so that a page break set at a section boundary does not repeat
            ' on the rows that follow.
            Me.Detail.NewPage = DataDynamics.ActiveReports.NewPage.None
        End If

        bNextSection = (SectionIndex = 0)
        If SectionIndex > 0 Then
            RowIndex += 1
            If RowIndex > ActiveReportSection.Rows.Count Then
                ' The break is set on the record that starts the next section, so a section
                ' flagged PageBreak is followed by a new page.
                If ActiveReportSection.PageBreak Then _
                    Me.Detail.NewPage = DataDynamics.ActiveReports.NewPage.Before
                bNextSection = True
            End If
        End If

        If bNextSection Then
            SectionIndex += 1

            ActiveReportSection = NextSection(SectionIndex)
            ' A section with no rows, or a non-single-row section with no columns, ends the whole
            ' report here, and the sections after it are not printed.
            If ActiveReportSection Is Nothing Then
                bProcessing = False
                eArgs.EOF = True
                Exit Sub
            Else
                ' Tables start at row 0 so that their caption row is formatted as a record of its
                ' own.
                If SectionType = Catalogue.ReportSectionType.SingleRow Then
                    RowIndex = 1
                Else
                    RowIndex = 0
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Formats the record chosen by FetchData: on a section change it first reshapes the controls,
    ''' then fills either the single line, the table caption row or a data row.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        'Category Single row
        Detail.Height = DetailHeight
        If bNextSection Then
            If SectionType = Catalogue.ReportSectionType.SingleRow Then
                PrepareSingleRow()
            Else
                PrepareTableColumns()
            End If
            bNextSection = False
        End If

        ' ActiveReportSection is Nothing only after FetchData has already ended the report.
        If ActiveReportSection Is Nothing Then Exit Sub
        If ActiveReportSection.SectionType = Catalogue.ReportSectionType.SingleRow Then
            FillSingleRow()
            ' Recorded only for printed rows, never for caption rows, so the page header follows
            ' the section whose data is on the page.
            SectionIndexForPageHeader = SectionIndex
            Exit Sub
        End If

        ' Category Table, row 0
        If RowIndex = 0 Then

            ' Row 0 lays out the caption boxes and fills arrColumns and dicColumnKeys, which every
            ' data row of the section depends on; without a header the row then collapses to 0
            ' height.
            CreateTableHeader()
            If RowIndex = 0 AndAlso ActiveReportSection.TableWithoutHeader Then Detail.Height = 0.0F
        Else
            SectionIndexForPageHeader = SectionIndex

            ' Column defaults are applied first and field values second, because FillTableRow
            ' overrides only what each field sets.
            FillInheritedProperties()
            FillTableRow()
        End If

    End Sub
    Private Sub Detail_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.BeforePrint
        'Sitos procedurades atliekamos dėl to, kad detail nepadėtų  iš pradžių nustatytų detail height 
        If Detail Is Nothing Then Exit Sub
        ' In single-row sections the boxes keep their sizes unless txtRow exists but is hidden;
        ' exceptions here, for example when ActiveReportSection is Nothing, are swallowed so
        ' printing continues.
        Try
            If ActiveReportSection.SectionType = Catalogue.ReportSectionType.SingleRow Then
                If Detail.Controls.Item("txtRow") Is Nothing OrElse Detail.Controls.Item("txtRow").Visible Then Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try
            ' Keeps the caption row of a headerless table at 0 height and skips the stretching
            ' below.
            If ActiveReportSection.SectionType = Catalogue.ReportSectionType.Table AndAlso RowIndex = 0 AndAlso ActiveReportSection.TableWithoutHeader Then
                Detail.Height = 0.0!
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Dim ctl As DataDynamics.ActiveReports.TextBox
        Try
            ' Stretches every detail box to the section height at print time minus 0.006943576, so
            ' all boxes in the row end at the same line; any exception in this loop is swallowed.
            For Each ctl In Detail.Controls
                ctl.Height = Detail.Height - 0.006943576
            Next
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Detail_AfterPrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.AfterPrint
        If ActiveReportSection IsNot Nothing AndAlso ActiveReportSection.SectionType = Catalogue.ReportSectionType.SingleRow Then Exit Sub

    End Sub

    ''' <summary>
    ''' Rebuilt on every page so that it shows the captions of the section stored in
    ''' SectionIndexForPageHeader.
    ''' </summary>
    Private Sub PageHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader.Format
        CreatePageHeader()
    End Sub
    Private Sub PageHeader_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader.BeforePrint
        ' The first page keeps its header as formatted; on later pages each box is stretched to
        ' the bottom of the header, so a box at Top 0.236 in a 0.406 header gets height 0.17.
        If PageCount = 1 Then Exit Sub

        Dim ctl As DataDynamics.ActiveReports.TextBox
        For Each ctl In PageHeader.Controls
            ctl.Height = PageHeader.Height - ctl.Top
        Next
    End Sub
#End Region

#Region "Private methods"
    ''' <summary>
    ''' Shows only txtRow at RowHeight; every other detail box is hidden with zero height so it
    ''' takes no space in the line.
    ''' </summary>
    Private Sub PrepareSingleRow()
        Dim ctl As DataDynamics.ActiveReports.TextBox
        For Each ctl In Me.Detail.Controls
            With ctl
                If .Name = "txtRow" Then
                    .Height = RowHeight
                    .Visible = True
                Else
                    .Height = 0.0!
                    .Visible = False
                End If
            End With
        Next
    End Sub
    '
    Private Sub FillSingleRow()
        ' The row's one field fills txtRow across the print width, in the field's font and alignment.
        Dim rowField As clsRowField = mySections.Item(SectionIndex).Rows.Item(RowIndex).Fields(1)
        Dim FontSize As Byte = rowField.FontSize
        ' A size outside 6..14 falls back to the report size, and the box height comes from
        ' SetHeight for the size used; size 12, for example, gives 0.19.
        If FontSize < conMinFontSize OrElse FontSize > conMaxFontSize Then FontSize = myReportFontSize
        With txtRow
            .Width = Me.PrintWidth
            .Height = CSng(SetHeight(FontSize))
            .Font = Catalogue.GetFont(myReportFontName, FontSize, rowField.FontBold, rowField.FontUnderline, rowField.FontItalic)
            .Alignment = rowField.Alignment
            .Text = Convert.ToString(rowField.Value)
        End With
    End Sub
    '
    Private Sub PrepareTableColumns()
        ' Walks the detail boxes in collection order, hides txtRow and every box after the first
        ' Columns.Count others, and names the boxes it shows AC_DetailControl0, 1, ... so
        ' CreateTableHeader can pick them by column position. With 3 columns and 5 column boxes,
        ' the last 2 boxes are hidden.
        Dim iColCount As Integer = 0
        Dim nCols As Integer = ActiveReportSection.Columns.Count
        Dim ctl As DataDynamics.ActiveReports.TextBox
        For Each ctl In Me.Detail.Controls
            With ctl
                If .Name = "txtRow" OrElse iColCount = nCols Then
                    .Height = 0.0!
                    .Visible = False
                Else
                    iColCount += 1
                    .Name = conDetailControlTemporaryName & (iColCount - 1).ToString
                    .Height = RowHeight
                    .Visible = True
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Returns the section at the given 1-based index only if it can be printed: it must exist,
    ''' have at least one row and, unless it is single-row, at least one column. It also stores the
    ''' section's type in SectionType, even when the section is then rejected for having no columns.
    ''' </summary>
    Private Function NextSection(ByVal SectionIndex As Integer) As clsReportSection
        Dim aReportSection As clsReportSection = Nothing

        If SectionIndex <= mySections.Count Then
            aReportSection = mySections.Item(SectionIndex)
            If aReportSection.Rows.Count < 1 Then
                aReportSection = Nothing
            Else
                SectionType = aReportSection.SectionType
                If SectionType <> Catalogue.ReportSectionType.SingleRow Then
                    If aReportSection.Columns.Count < 1 Then aReportSection = Nothing
                End If
            End If
        End If

        Return aReportSection
    End Function
    '
    Private Sub CreateTableHeader()
        'Esminė saugoma informacija:
        'Detail section. Controls günijimo tvarką
        'PageHeader controls pavadinimai ir ilgis
        'ArrColumns array
        Dim Align As DataDynamics.ActiveReports.TextAlignment
        Dim MyFontSize As Double
        Dim VAligment As DataDynamics.ActiveReports.VerticalTextAlignment
        Dim lMergedLeftControl As Integer = -1
        Dim txtBox As DataDynamics.ActiveReports.TextBox
        Dim ColIndex As Integer
        Dim ColWidth As Decimal = 0.0D
        Dim dNext As Decimal

        ' Each table section starts from empty key and column state; arrColumns keeps one element
        ' even when the section has no columns.
        dicColumnKeys.Clear()
        ReDim arrColumns(0)
 
        If ActiveReportSection.Columns.Count = 0 Then Exit Sub

        Dim rSectionColumn As clsSectionColumn

        With ActiveReportSection
            Dim bSectionBorderTop As Boolean = .SectionBorderTop
            Dim bSectionBorderLeft As Boolean = .SectionBorderLeft
            Dim bSectionBorderRight As Boolean = .SectionBorderRight
            Dim bSectionBorderBottom As Boolean = .SectionBorderBottom
            Dim bSectionBorderColumns As Boolean = .SectionBorderColumns
            Dim bSectionBorderRows As Boolean = .SectionBorderRows
            ' The margin and all widths are multiplied by 0.3937 and rounded, so a LeftMargin of 1
            ' gives 0.394 as the first column's left edge.
            SectionLeftMargin = Math.Round(.LeftMargin * 0.3937, 3)

            dNext = RoundDecimal(CDec(SectionLeftMargin), 4)
            ColIndex = -1
            For Each rSectionColumn In .Columns.Columns
                ' Columns are taken only while HeaderRowNr is 0; the first column with any other
                ' value ends the method, so neither it nor any later column gets an arrColumns
                ' entry, a key or a box.
                If rSectionColumn.HeaderRowNr <> 0 Then Exit Sub
                ColIndex += 1
                ' arrColumns already has element 0 from the ReDim above, so it grows only from the
                ' second column on, keeping the earlier entries.
                If ColIndex > 0 Then ReDim Preserve arrColumns(ColIndex)
                ' Defaults every column starts with; the column's own settings override them
                ' below.
                With arrColumns(ColIndex)
                    .SectionBorderBottom = bSectionBorderBottom
                    .SectionBorderColumns = bSectionBorderColumns
                    .SectionBorderRows = bSectionBorderRows
                    .FieldAlignment = Align.Left
                    .FieldVerticalAlignment = VAligment.Middle
                    .FieldFontSize = myReportFontSize
                    .FieldFontName = myReportFontName
                    .FieldForeColor = Drawing.Color.Black
                    .FieldBackColor = Drawing.Color.Transparent
                    .FieldSum = 0.0D
                End With


                MyFontSize = myReportFontSize
                With rSectionColumn
                    ' Widths above 28 are capped on the column object itself, so CreatePageHeader
                    ' also sees the capped width.
                    If .Width > 28 Then .Width = 28
                    ' Dictionary.Add throws when two columns share a key, so keys must be unique
                    ' within a section.
                    dicColumnKeys.Add(.Key, ColIndex.ToString)
                    arrColumns(ColIndex).Key = .Key
                    ' ColWidth here is the caption row height: 0 without a header, otherwise the
                    ' column Height scaled by 0.3937, or 0.236 when Height is not positive.
                    If ActiveReportSection.TableWithoutHeader Then
                        ColWidth = 0.0D
                    Else
                        If .Height > 0 Then ColWidth = RoundDecimal(CDec(.Height * 0.3937), 4) Else ColWidth = 0.236D
                    End If

                    ' Only Right and Center are taken from the column; any other value prints the
                    ' caption left-aligned. Field alignment and vertical alignment follow the same
                    ' pattern, with Middle as the vertical default.
                    If .Alignment = Align.Right OrElse .Alignment = Align.Center Then
                        Align = .Alignment
                    Else
                        Align = Align.Left
                    End If
                    VAligment = .VerticalAligment

                    If .FieldAlignment = Align.Right OrElse .FieldAlignment = Align.Center Then arrColumns(ColIndex).FieldAlignment = .FieldAlignment
                    If .FieldVerticalAlignment = VAligment.Bottom OrElse .FieldVerticalAlignment = VAligment.Top Then arrColumns(ColIndex).FieldVerticalAlignment = .FieldVerticalAlignment
                    If .FontSize >= conMinFontSize AndAlso .FontSize <= conMaxFontSize Then MyFontSize = .FontSize
                    If .FieldFontSize >= conMinFontSize AndAlso .FieldFontSize <= conMaxFontSize Then arrColumns(ColIndex).FieldFontSize = .FieldFontSize
                    ' Only the first column carries the section's left border into the data rows.
                    If ColIndex = 0 Then If bSectionBorderLeft Then arrColumns(ColIndex).FieldBorderLeft = bSectionBorderLeft


                    ' Example: with a left edge of 0.394 and a column Width of 5, Left is 0.394
                    ' and Width is 1.9685, and the next column starts at 0.394 + 1.9685 + 0.006 =
                    ' 2.3685.
                    arrColumns(ColIndex).Left = RoundDecimal(dNext, 4)
                    arrColumns(ColIndex).Width = RoundDecimal(CDec(.Width * 0.3937), 4)
                    arrColumns(ColIndex).IgnoreRepeatedValues = .IgnoreRepeatedValues
                    arrColumns(ColIndex).PageSum = .FieldPageSum
                    If .FieldPageSum Then bIsPageSum = True
                    ' A usable mask switches the column to Courier New, so the spaces NumFormat
                    ' pads with are as wide as digits and the values line up.
                    If UserFieldFormatByMask(.FieldFormat) Then
                        arrColumns(ColIndex).FieldFormat = .FieldFormat
                        arrColumns(ColIndex).FieldFontName = "Courier New"
                    Else
                        arrColumns(ColIndex).FieldFormat = ""
                    End If
                End With

                ' Found by the temporary name from PrepareTableColumns, then renamed to the column
                ' key; FillTableRow, MergeControls and HideMergedControls look the box up by that
                ' key afterwards.
                txtBox = Detail.Controls.Item(conDetailControlTemporaryName & ColIndex.ToString)
                With txtBox
                    .Name = rSectionColumn.Key
                    .Top = 0.0!
                    .Left = Convert.ToSingle(dNext)
                    .Width = Convert.ToSingle(arrColumns(ColIndex).Width)
                    dNext = RoundDecimal(CDec(Convert.ToSingle(dNext) + .Width + 0.006), 4)

                    ' The caption row uses the column Height worked out above, not RowHeight.
                    .Height = Convert.ToSingle(ColWidth)

                    ' Without a header the caption boxes get no borders. With a header, each box
                    ' has top, bottom and right lines and only the first adds a left line, so
                    ' neighbouring boxes share one divider.
                    If ActiveReportSection.TableWithoutHeader Then
                        .Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
                        .Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
                        If ColIndex = 0 Then
                            .Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
                        Else
                            .Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None

                        End If
                        .Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
                    Else
                        .Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Thin
                        .Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Thin
                        If ColIndex = 0 Then
                            .Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Thin
                        Else
                            .Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
                        End If
                        .Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Thin
                    End If
                    .Font = Catalogue.GetFont(myReportFontName, MyFontSize, rSectionColumn.FontBold, False, False)
                    .Alignment = Align
                    .VerticalAlignment = VAligment
                    .ForeColor = rSectionColumn.ForeColor
                    .BackColor = rSectionColumn.BackColor
                    ' The caption text goes into the detail box itself, because row 0 is printed
                    ' as a detail record.
                    .Text = rSectionColumn.Caption

                    Dim omg As Decimal = CDec(.Width)
                    omg = CDec(.Left)

                End With

            Next
        End With

    End Sub
    '
    Private Sub CreatePageHeader()
        'Formuoja fiksuoto pločio krašto lentelę
        'Jeigu nepadidinamas PageHeader aukštis, tai kyla daug nesklandumų.
        Dim Align As DataDynamics.ActiveReports.TextAlignment
        Dim MyFontSize As Double
        Dim VAligment As DataDynamics.ActiveReports.VerticalTextAlignment
        Dim lMergedLeftControl As Integer = -1
        Dim dRowHeight As Double = 0.0D
        Dim txtBox As DataDynamics.ActiveReports.TextBox
        Dim ColIndex As Integer = 0
        Dim dNext As Double

        ' Before any row has printed there is no section to repeat, so the header is left as it
        ' is.
        If SectionIndexForPageHeader = 0 Then Exit Sub
        Dim ThisSection As clsReportSection = mySections.Item(SectionIndexForPageHeader)

        ' A single-row section needs no captions, so all header boxes except the page number are
        ' hidden.
        If ThisSection.SectionType = Catalogue.ReportSectionType.SingleRow Then
            For Each txtBox In PageHeader.Controls
                With txtBox
                    If .Name <> "txtPageNumber" Then
                        .Height = 0.0!
                        .Visible = False
                    End If
                End With
            Next
        Else

            If ThisSection.Columns.Count = 0 Then Exit Sub
            ' Same pass as PrepareTableColumns, but over the header boxes and skipping
            ' txtPageNumber: the first Columns.Count boxes get the names AC_PageHeaderControl0, 1,
            ' ... and the rest are hidden.
            For Each txtBox In PageHeader.Controls
                With txtBox
                    If .Name <> "txtPageNumber" Then
                        If ColIndex = ThisSection.Columns.Count Then
                            .Height = 0.0!
                            .Visible = False

                        Else
                            ColIndex += 1
                            .Name = conPageHeaderControlTemporaryName & (ColIndex - 1).ToString
                            .Height = RowHeight
                            .Visible = True

                        End If
                    End If
                End With
            Next

            Dim tmpSectionColumn As clsSectionColumn

            ' Left edges, widths and the 0.006 gap are computed as in CreateTableHeader, so the
            ' header boxes line up with the detail columns below them.
            dNext = Math.Round(ThisSection.LeftMargin * 0.3937, 3)
            ColIndex = -1
            'Iš naujo imam headerio duomenis:
            For Each tmpSectionColumn In ThisSection.Columns.Columns
                With tmpSectionColumn
                    ' Unlike in CreateTableHeader, a column with another HeaderRowNr is skipped
                    ' here instead of ending the loop.
                    If .HeaderRowNr = 0 Then
                        ColIndex += 1
                        MyFontSize = myReportFontSize
                        If .Width > 28 Then .Width = 28
                        If .Height > 0 Then dRowHeight = Math.Round(.Height * 0.3937, 4) Else dRowHeight = 0.236R
                        If .Alignment = Align.Right OrElse .Alignment = Align.Center Then
                            Align = .Alignment
                        Else
                            Align = Align.Left
                        End If
                        VAligment = .VerticalAligment
                        If .FontSize >= conMinFontSize AndAlso .FontSize <= conMaxFontSize Then MyFontSize = .FontSize
                        txtBox = PageHeader.Controls.Item(conPageHeaderControlTemporaryName & ColIndex.ToString)
                        With txtBox
                            ' Renamed to the key plus "Unical", so the name differs from the
                            ' detail box, which carries the bare key.
                            .Name = tmpSectionColumn.Key & "Unical"
                            ' When the page number sits in the page header (1 or 2), captions
                            ' start 0.236 lower to leave its line free.
                            If myPageNumbering = 1 OrElse myPageNumbering = 2 Then
                                .Top = 0.236
                            Else
                                .Top = 0.0!
                            End If

                            .Left = CSng(dNext)
                            .Width = Convert.ToSingle(RoundDecimal(CDec(tmpSectionColumn.Width * 0.3937), 4))
                            dNext += .Width + 0.006
                            .Height = CSng(dRowHeight)
                            ' Each box gets only top, bottom and left lines; the right line is
                            ' added once, to the last box, after the loop.
                            With .Border
                                .TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Thin
                                .BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Thin
                                .LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Thin
                            End With

                            .Font = Catalogue.GetFont(myReportFontName, MyFontSize, tmpSectionColumn.FontBold, False, False)
                            .Alignment = Align
                            .VerticalAlignment = VAligment
                            .ForeColor = tmpSectionColumn.ForeColor
                            .BackColor = tmpSectionColumn.BackColor
                            .Text = tmpSectionColumn.Caption
                        End With
                    End If
                End With
            Next
            If Not txtBox Is Nothing Then _
                txtBox.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Thin
            ' The header height is fixed at 0.236 plus RowHeight (0.406 at size 10), whatever the
            ' caption heights are.
            PageHeader.Height = CSng(0.236 + RowHeight)

        End If

    End Sub
    '
    Private Function UserFieldFormatByMask(ByVal sMask As String) As Boolean
        ' An empty mask means no formatting. A non-empty mask must contain at least one of #, 0 or
        ' . (Like treats # inside brackets as a literal); otherwise the user sees an error message
        ' and the column prints its values unformatted.
        If sMask.Length = 0 Then Return False

        If Not sMask Like "*[#0.]*" Then
            BCMainUI.MessageError("Wrong field format mask!" & sMask)
            'User message
            Return False
        End If

        Return True
    End Function
    '
    Private Function NumFormat(ByVal sValue As String, ByVal sMask As String) As String
        ' Pads a numeric string to the width of the mask, with as many decimals as the mask
        ' allows; a non-numeric value, or an empty value or mask, comes back unchanged.
        Dim BeforeFraction As Integer = 0
        Dim AfterFraction As Integer = 0

        Dim Result As String = sValue
        If sValue.Length = 0 OrElse sMask.Length = 0 Then Return sValue
        If IsNumeric(sValue) = False Then Return sValue
        ' With a dot in the mask, Leng counts the mask without the dot, BeforeFraction counts the
        ' characters after the dot, and AfterFraction counts those between the dot and the first #
        ' after it. For "###0.00##": i = 5, Leng = 8, BeforeFraction = 4 and AfterFraction = 2;
        ' with no # after the dot, AfterFraction equals BeforeFraction.
        Dim i As Integer = InStr(1, sMask, ".")
        Dim Leng As Integer
        If i = 0 Then
            Leng = sMask.Length
        Else
            Leng = sMask.Length - 1
            BeforeFraction = Leng - i + 1
            Dim j As Integer = InStr(i + 1, sMask, "#")
            If j = 0 Then
                AfterFraction = BeforeFraction
            Else
                AfterFraction = j - i - 1
            End If
        End If

        ' Zero is built from spaces by hand. Without decimals it is a right-aligned 0 if the mask
        ' has a 0, and blanks otherwise; for "###0.00##" it is 3 spaces, "0.00" and 2 spaces,
        ' still 9 characters.
        If sValue = 0 Then
            If BeforeFraction = 0 Then
                i = InStr(1, sMask, "0")
                If i = 0 Then
                    Result = Space(sMask.Length)
                Else
                    Result = Space(Leng - 1) & "0"
                End If
            ElseIf AfterFraction = 0 Then
                i = InStr(1, sMask, "0")
                If i = 0 Then
                    Result = Space(sMask.Length)
                Else
                    Result = Space(Leng - BeforeFraction - 1) & "0" & Space(BeforeFraction + 1)
                End If
            Else
                Result = Space(Leng - BeforeFraction - 1) & FormatNumber(0, AfterFraction) & Space(BeforeFraction - AfterFraction)
            End If
            Return Result
        End If

        ' Rounds to BeforeFraction decimals without digit grouping; a result longer than the mask
        ' returns the original text instead.
        Result = FormatNumber(sValue, BeforeFraction, , , TriState.False)

        If Result.Length > sMask.Length Then Return sValue
        i = Leng
        If BeforeFraction > 0 Then
            i += 1
        End If

        ' Left-pads to the mask length, so all values in a column end at the same position.
        Result = Space(i - Result.Length) & Result

        If BeforeFraction = 0 Then Return Result
        Dim DecimFraction As String = Microsoft.VisualBasic.Right(Result, BeforeFraction)

        ' If all decimals are optional and zero, the dot and decimals become spaces. Otherwise
        ' trailing zeros are cut one at a time, from the last decimal back to the first optional
        ' one, and replaced with spaces. For "12.5" with "###0.00##": "  12.5000" loses two zeros
        ' and "  12.50  " is returned.
        If AfterFraction = 0 AndAlso DecimFraction = StrDup(BeforeFraction, "0") Then
            Result = Result.Substring(0, Leng - BeforeFraction) & Space(BeforeFraction + 1)
        Else
            Dim lAfterSpace As Integer = 0
            For i = BeforeFraction To AfterFraction + 1 Step -1
                If Mid(DecimFraction, i, 1) <> "0" Then Exit For
                Result = Result.Substring(0, Leng - BeforeFraction + i)
                lAfterSpace += 1
            Next
            Result &= Space(lAfterSpace)
        End If
        Return Result
    End Function
    '
    Private Sub FillInheritedProperties()
        'Esminė saugoma informacija:
        'Detail.Column variable (N1)
        'ArrColumns array with arrColumns.Left , arrColumns.Width  (N1)
        Dim SectionRow As clsSectionRow
        Dim bIsLastRow As Boolean

        ' Resets each visible detail box to its column's defaults before FillTableRow applies the
        ' row's own fields, so text and borders from the previous row do not carry over. Visible
        ' boxes are matched to arrColumns by order, because PrepareTableColumns showed exactly the
        ' boxes that CreateTableHeader then named, in the same order.
        SectionRow = ActiveReportSection.Rows.Item(RowIndex)
        bIsLastRow = (RowIndex = ActiveReportSection.Rows.Count)

        Dim iUpper As Integer = arrColumns.GetUpperBound(0)
        Dim ThisColIndex As Integer = -1
        Dim oControl As DataDynamics.ActiveReports.TextBox
        For Each oControl In Detail.Controls
            With oControl
                ' ThisColIndex stops at the last arrColumns entry, so any extra visible boxes are
                ' left untouched.
                If .Visible AndAlso ThisColIndex < iUpper Then
                    ThisColIndex += 1
                    .Alignment = arrColumns(ThisColIndex).FieldAlignment
                    .VerticalAlignment = arrColumns(ThisColIndex).FieldVerticalAlignment
                    .Font = Catalogue.GetFont(arrColumns(ThisColIndex).FieldFontName, arrColumns(ThisColIndex).FieldFontSize, SectionRow.FontBold, False, False)
                    .ForeColor = arrColumns(ThisColIndex).FieldForeColor
                    .BackColor = arrColumns(ThisColIndex).FieldBackColor

                    .Text = String.Empty

                    With .Border

                        ' A top line can come from the column, the row or the section's row lines;
                        ' a left line is drawn only on the first column, because every box draws
                        ' its own right line.
                        If arrColumns(ThisColIndex).FieldBorderTop OrElse SectionRow.BorderTop OrElse arrColumns(ThisColIndex).SectionBorderRows Then
                            .TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Thin
                        Else
                            .TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
                        End If
                        .LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None

                        If ThisColIndex = 0 AndAlso (arrColumns(ThisColIndex).FieldBorderLeft OrElse SectionRow.BorderLeft OrElse arrColumns(ThisColIndex).SectionBorderColumns) Then
                            .LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Thin
                        End If

                        If arrColumns(ThisColIndex).FieldBorderRight OrElse _
                            SectionRow.BorderRight OrElse arrColumns(ThisColIndex).SectionBorderColumns OrElse _
                            arrColumns(ThisColIndex).FieldBorderLeft OrElse SectionRow.BorderLeft OrElse arrColumns(ThisColIndex).SectionBorderColumns Then
                            .RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Thin
                        Else
                            .RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
                        End If

                        ' The last row of a table with a header always gets a bottom line, which
                        ' closes the table.
                        If arrColumns(ThisColIndex).FieldBorderBottom OrElse SectionRow.BorderBottom OrElse arrColumns(ThisColIndex).SectionBorderRows OrElse _
                            (bIsLastRow AndAlso Not ActiveReportSection.TableWithoutHeader) Then
                            .BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Thin
                        Else
                            .BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
                        End If
                    End With

                    ' RestoreIgnoredValues turns off repeat-blanking for this column for the rest
                    ' of the section; it stays off until CreateTableHeader rebuilds arrColumns for
                    ' the next table.
                    If SectionRow.RestoreIgnoredValues Then arrColumns(ThisColIndex).IgnoreRepeatedValues = False

                End If
            End With
        Next

    End Sub
    '
    Private Function FillTableRow() As Integer
        'Esminė saugoma informacija:
        'Detail.Column variable (N1)
        'ArrColumns array with arrColumns.Left , arrColumns.Width  (N1)

        Dim Align As DataDynamics.ActiveReports.TextAlignment
        Dim MyFontSize As Single
        Dim VAligment As DataDynamics.ActiveReports.VerticalTextAlignment
        Dim bFieldBorderTop As Boolean
        Dim bFieldBorderRight As Boolean
        Dim bFieldBorderLeft As Boolean
        Dim bFieldBorderBottom As Boolean
        Dim bFontBold As Boolean
        Dim bFontItalic As Boolean
        Dim bFontUnderline As Boolean
        Dim MyFontSizeReferred As Byte
        Dim objBackColor As Object
        Dim objForeColor As Object
        Dim FieldValue As Object
        Dim ColumnKey As String
        Dim txtBox As DataDynamics.ActiveReports.TextBox
        Dim sFormattedValue As String
        Dim objColor As System.Drawing.Color

        Dim SectionRow As clsSectionRow
        ' Applies each field of the current row to the box named by its key, on top of the
        ' defaults set by FillInheritedProperties.
        SectionRow = ActiveReportSection.Rows.Item(RowIndex)

        Dim rowField As clsRowField
        Dim ColIndex, lMergedLeftControl, lMergedFields As Integer
        lMergedLeftControl = -1
        lMergedFields = 0

        For Each rowField In SectionRow.Fields
            With rowField
                ColumnKey = .Key
                '--
                If dicColumnKeys.ContainsKey(ColumnKey) Then
                    ColIndex = CInt(dicColumnKeys.Item(ColumnKey))
                Else

                    ' An unknown key shows a message box and leaves the rest of the row unfilled;
                    ' fields earlier in the row keep their text.
                    MsgBox("Invalid key of the field " & .Value & vbCrLf & ColumnKey, MsgBoxStyle.Exclamation, "ActiveReport")
                    rowField = Nothing
                    SectionRow = Nothing
                    Exit Function
                End If
                '--
                Align = .Alignment
                VAligment = .VerticalAlignment
                bFontBold = .FontBold
                bFontItalic = .FontItalic
                bFontUnderline = .FontUnderline
                objForeColor = .ForeColor

                objBackColor = .BackColor


                MyFontSizeReferred = .FontSize

                bFieldBorderTop = .BorderTop
                bFieldBorderLeft = .BorderLeft
                bFieldBorderRight = .BorderRight
                bFieldBorderBottom = .BorderBottom

                FieldValue = .Value
                If .Merge <> 0 Then
                    lMergedLeftControl = ColIndex
                End If

            End With

            ' An out-of-range field size falls back to the report font size, not to the column's
            ' size.
            If MyFontSizeReferred < conMinFontSize OrElse MyFontSizeReferred > conMaxFontSize Then
                MyFontSizeReferred = myReportFontSize
            End If

            txtBox = Detail.Controls.Item(ColumnKey)

            With txtBox

                If bFieldBorderBottom AndAlso .Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None Then
                    .Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Thin
                End If

                .Left = CSng(arrColumns(ColIndex).Left)
                .Width = CSng(arrColumns(ColIndex).Width)
                .Height = CSng(RowHeight)

                .Font = Catalogue.GetFont(arrColumns(ColIndex).FieldFontName, MyFontSizeReferred, bFontBold, False, False)

                ' Any of the three horizontal alignments from the field replaces the column
                ' default; vertically only Top and Bottom do, so Middle keeps the column's
                ' setting.
                If Align = Align.Right OrElse Align = Align.Center OrElse Align = Align.Left Then
                    .Alignment = Align

                End If

                If VAligment = VAligment.Bottom OrElse VAligment = VAligment.Top Then .VerticalAlignment = VAligment

                Dim color As Drawing.Color

                ' The field's fore and back colours are applied in every case.
                If arrColumns(ColIndex).FieldForeColor <> CType(objForeColor, Drawing.Color) Then
                    .ForeColor = objForeColor
                Else
                    .ForeColor = objForeColor
                End If

                If arrColumns(ColIndex).FieldBackColor <> CType(objBackColor, Drawing.Color) Then
                    .BackColor = objBackColor
                Else
                    .BackColor = objBackColor
                End If

                ' A field's top line is honoured only from the second data row on.
                If RowIndex > 1 AndAlso bFieldBorderTop Then
                    txtBox.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Thin
                End If
                If bFieldBorderLeft Then txtBox.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Thin
                If bFieldBorderRight Then txtBox.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Thin

                If RowIndex = ActiveReportSection.Rows.Count AndAlso Not ActiveReportSection.TableWithoutHeader Then txtBox.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Thin

                ' Repeat-blanking compares against the value kept from this column's previous row
                ' and skips row 1. The value is stored even when blanked, so a run of equal values
                ' prints only once. Blanking comes before mask formatting, and an empty text
                ' passes through NumFormat unchanged.
                sFormattedValue = FieldValue.ToString
                If RowIndex > 1 AndAlso arrColumns(ColIndex).IgnoreRepeatedValues AndAlso arrColumns(ColIndex).FieldValue = FieldValue Then sFormattedValue = String.Empty
                If arrColumns(ColIndex).FieldFormat.Length > 0 Then sFormattedValue = NumFormat(sFormattedValue, arrColumns(ColIndex).FieldFormat)
                .Text = sFormattedValue
                arrColumns(ColIndex).FieldValue = FieldValue

                Dim Deb As Decimal = CDec(txtBox.Width)
                Deb = CDec(txtBox.Left)
            End With
            ' A positive Merge widens this box over the next Merge columns; only the last merge
            ' found in the row is passed to HideMergedControls after the loop.
            If rowField.Merge > 0 Then
                lMergedLeftControl = ColIndex
                lMergedFields = rowField.Merge
                MergeControls(ColumnKey, lMergedFields)
            End If

        Next

        If lMergedLeftControl >= 0 AndAlso lMergedFields > 0 Then
            HideMergedControls(lMergedLeftControl, lMergedFields)
        End If
    End Function
#End Region

    Private Sub CreateControls()
        'Suranda length max before printing

        Dim iColCount As Integer = 0

        ' Creates one detail box and one page-header box for each column index up to the largest
        ' column count of any Table section, so every later table can reuse them; sections with 3
        ' and 5 columns give 5 pairs. The boxes start hidden, unnamed and zero-wide, and are named
        ' and sized per section later.
        Dim iCount As Integer = mySections.Count
        Dim i As Integer
        Dim tmpRepSection As clsReportSection
        Dim tmpSectionColumn As clsSectionColumn
        Dim txtBox As DataDynamics.ActiveReports.TextBox
        Dim ColumnCount As Integer

        For i = 1 To iCount
            tmpRepSection = mySections.Item(i)
            With tmpRepSection
                If .SectionType = Catalogue.ReportSectionType.Table Then
                    ColumnCount = tmpRepSection.Columns.Count
                    If ColumnCount > iColCount Then
                        Dim j As Integer
                        For j = iColCount + 1 To ColumnCount

                            txtBox = New DataDynamics.ActiveReports.TextBox
                            With txtBox
                                .Name = String.Empty
                                .Font = MyReportFont
                                .Top = 0.0!
                                .Width = 0.0!
                                .Height = RowHeight

                                .Alignment = DataDynamics.ActiveReports.TextAlignment.Left

                                ' CanGrow comes from the column of the first section that needed
                                ' this index; boxes that can grow are centred vertically, and
                                ' fixed ones are aligned to the top.
                                .CanGrow = tmpRepSection.Columns.Item(j).CanGrow
                                If .CanGrow Then
                                    .VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
                                Else
                                    .VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Top
                                End If

                                .Text = String.Empty
                                .Visible = False

                            End With

                            Me.Detail.Controls.Add(txtBox)

                            txtBox = New DataDynamics.ActiveReports.TextBox
                            With txtBox
                                .Name = String.Empty
                                .Font = MyReportFont
                                .Top = 0.0!
                                .Width = 0.0!
                                .Height = RowHeight

                                .Alignment = DataDynamics.ActiveReports.TextAlignment.Left
                                .Text = String.Empty
                                .Visible = False
                                .CanGrow = tmpRepSection.Columns.Item(j).CanGrow
                            End With

                            PageHeader.Controls.Add(txtBox)
                        Next
                        iColCount = ColumnCount
                    End If
                    tmpSectionColumn = Nothing
                End If
            End With
            tmpRepSection = Nothing
        Next i
    End Sub
    Private Sub SetFirmName()
        ' With no firm name, the lblFirmName box is left as it is; otherwise it spans the print
        ' width at one row height.
        If myFirmName.Length = 0 Then Exit Sub
        Dim txtBox As DataDynamics.ActiveReports.TextBox
        txtBox = CType(Me.ReportHeader.Controls.Item("lblFirmName"), DataDynamics.ActiveReports.TextBox)
        With txtBox
            .Font = MyReportFont
            .Width = Me.PrintWidth
            .Height = CSng(RowHeight)
            .Alignment = DataDynamics.ActiveReports.TextAlignment.Left
            .Text = myFirmName
            .Visible = True
        End With
    End Sub

    Private Sub SetPageNumbering()
        If myPageNumbering = 0 Then Exit Sub
        Dim Page As New DataDynamics.ActiveReports.TextBox
        With Page
            .Name = "txtPageNumber"
            .Font = MyReportFont
            .Width = Me.PrintWidth
            .Height = CSng(RowHeight)
            ' A running page-count summary, so each page shows its own number.
            .SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
            .SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
            If myPageNumbering = 1 OrElse myPageNumbering = 3 Then
                .Alignment = DataDynamics.ActiveReports.TextAlignment.Right
            Else
                .Alignment = DataDynamics.ActiveReports.TextAlignment.Center
            End If

            .Visible = True
        End With
        ' Values 1 and 2 place the number in the page header, which is why CreatePageHeader starts
        ' the captions 0.236 lower in that case.
        If myPageNumbering = 1 OrElse myPageNumbering = 2 Then
            Me.PageHeader.Controls.Add(Page)
        Else
            Me.PageFooter.Controls.Add(Page)
        End If
    End Sub
    '
    Private Sub SetUserSignature()
        ' When a signature is given, it becomes the first line of the report footer.
        If myUserSignature.Length = 0 Then Exit Sub
        Dim txtBox As New DataDynamics.ActiveReports.TextBox

        With txtBox
            .Name = "txtUserSignature"
            .Font = MyReportFont

            .Top = 0.0!
            .Width = Me.PrintWidth

            .Height = CSng(RowHeight)
            .Alignment = DataDynamics.ActiveReports.TextAlignment.Left
            .Text = myUserSignature
            .Visible = True
        End With

        Me.ReportFooter.Controls.Add(txtBox)
    End Sub
    '
    Private Sub SetCreationDateTime()
        If myCreationDateTime.Length = 0 Then Exit Sub
        Dim txtBox As New DataDynamics.ActiveReports.TextBox
        With txtBox
            .Name = "txtCurrentTime"
            .Font = MyReportFont
            ' Placed one row below the signature when there is one; the footer height is then set
            ' to end at this box's bottom, for example 0.34 with both lines at size 10.
            If myUserSignature.Length = 0 Then
                .Top = 0.0
            Else
                .Top = CSng(RowHeight)
            End If
            .Width = Me.PrintWidth

            .Height = CSng(RowHeight)

            .Alignment = DataDynamics.ActiveReports.TextAlignment.Left
            .Text = myCreationDateTime
            .Visible = True
        End With

        Me.ReportFooter.Controls.Add(txtBox)

        Me.ReportFooter.Height = txtBox.Top + txtBox.Height
    End Sub

    Private Sub CheckPageSum()
        ' Scans Table sections for a column with HeaderRowNr 0 and FieldPageSum set, and stops at
        ' the first one it finds.
        Dim PageSumExists As Boolean = False

        Dim iCount As Integer = mySections.Count
        Dim i As Integer
        Dim ThisSection As clsReportSection
        Dim tmpSectionColumn As clsSectionColumn

        For i = 1 To iCount
            ThisSection = mySections.Item(i)
            With ThisSection
                If .SectionType = Catalogue.ReportSectionType.Table Then
                    Dim ColCount As Integer
                    For ColCount = 1 To .Columns.Count
                        With .Columns.Item(ColCount)
                            If .HeaderRowNr = 0 Then
                                If .FieldPageSum Then
                                    PageSumExists = True
                                    Exit For
                                End If
                            End If
                        End With
                        tmpSectionColumn = Nothing
                    Next ColCount
                    If PageSumExists Then Exit For
                End If
            End With
            ThisSection = Nothing
        Next i
    End Sub
    ''' <summary>
    ''' Gives the row height for a font size: sizes 6 to 13 rise by 0.01 from 0.13, size 14 gets
    ''' 0.23, and any other size gets 0.166.
    ''' </summary>
    Private Function SetHeight(ByVal FontSize As Byte) As Double

        Dim Res As Double = 0.166
        Select Case FontSize
            Case 6
                Res = 0.13
            Case 7
                Res = 0.14
            Case 8
                Res = 0.15
            Case 9
                Res = 0.16
            Case 10
                Res = 0.17
            Case 11
                Res = 0.18
            Case 12
                Res = 0.19
            Case 13
                Res = 0.2
            Case 14
                Res = 0.23
        End Select

        Return Res

    End Function

    Private Sub MergeControls(ByVal sKey As String, ByVal nMerge As Integer)
        ' Widens the box for sKey to the sum of the widths of its own column and the next nMerge
        ' columns, clamped at the last column; with widths 1.0, 1.5 and 2.0 and nMerge 2 from
        ' column 0, the box becomes 4.5 wide.
        If nMerge = 0 Then Exit Sub
        If dicColumnKeys.ContainsKey(sKey) = False Then Exit Sub
        Dim LeftColumn As Integer = CInt(Me.dicColumnKeys.Item(sKey))
        Dim RightColumn As Integer = LeftColumn + nMerge

        Dim iUpper As Integer = arrColumns.GetUpperBound(0)
        If RightColumn > iUpper Then
            RightColumn = iUpper
        End If
        Dim dWidth As Double = 0.0D
        Dim iColIndex As Integer
        For iColIndex = LeftColumn To RightColumn

            dWidth += Convert.ToDouble(arrColumns(iColIndex).Width)
        Next

        Detail.Controls.Item(sKey).Width = CSng(dWidth)
    End Sub

    Private Sub HideMergedControls(ByVal LeftControlIndex As Integer, ByVal MergedFieldCount As Integer)
        ' Clears the text of the boxes the widened box now covers and removes their left lines,
        ' plus the right lines of all but the last, so the covered range keeps only its outer
        ' right edge. The boxes stay visible under the widened one, and the range is clamped to
        ' the last column as in MergeControls.
        If MergedFieldCount = 0 Then Exit Sub

        Dim RightControlIndex As Integer = LeftControlIndex + MergedFieldCount
        Dim iUpper As Integer = arrColumns.GetUpperBound(0)
        If RightControlIndex > iUpper Then
            RightControlIndex = iUpper
        End If
        Dim txtBox As DataDynamics.ActiveReports.TextBox
        Dim iColIndex As Integer
        For iColIndex = LeftControlIndex + 1 To RightControlIndex
            txtBox = Detail.Controls.Item(arrColumns(iColIndex).Key)
            With txtBox
                .Text = ""
                .Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
                If iColIndex < RightControlIndex Then
                    .Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
                End If
            End With
        Next
    End Sub

End Class
