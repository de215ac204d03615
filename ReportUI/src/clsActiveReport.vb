' Turns a collection of report sections, made of single-row text blocks and tables, into output.
' The output can be an ActiveReports preview, a PDF file or byte array, or an Excel workbook built
' through Excel automation, an external COM server or the OpenXML SDK. Callers fill Sections and
' set the public layout fields, then call Show or an export method. Show first recomputes
' PageOrientation from the widest table and converts the centimetre margins to inches before
' handing everything to the report designer object. The ListView helpers build a complete
' three-part report and then call Show. ExportToExcelLocally stores shared styles in fields that
' its section helpers read, and both in-process Excel paths write from the second column onward.
Option Explicit On

Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.Export.Pdf
Imports DataDynamics.ActiveReports
Imports System.Windows.Forms
Imports Catalogue

Imports System.IO

Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Extensions
Imports DocumentFormat.OpenXml.Spreadsheet

''' <summary>
''' Exposes PrintListViewAdvanced as the implementation of the shared report interface; the public
''' fields act as the report's layout settings and are read when Show runs.
''' </summary>
<Serializable()> Public Class clsActiveReport
    Implements DalriVan.IReport

    ''' <summary>
    ''' Paper kind applied to the page settings; orientation is decided separately in
    ''' CheckPageOrientation against a fixed 21 cm width.
    ''' </summary>
    Public PaperSize As System.Drawing.Printing.PaperKind = System.Drawing.Printing.PaperKind.A4
    ''' <summary>
    ''' Overwritten by CheckPageOrientation every time Show runs, so a value set by a caller before
    ''' Show has no lasting effect on the printed report.
    ''' </summary>
    Public PageOrientation As DataDynamics.ActiveReports.Document.PageOrientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait
    ''' <summary>
    ''' Base font size in points; Show resets anything outside 6 to 14 to 10, and the Excel export
    ''' only writes a cell size when it differs from this value.
    ''' </summary>
    Public FontSize As Byte = 10
    Public FontName As String = "Arial"

    ''' <summary>
    ''' Margins are in centimetres: Show multiplies them by 0.3937 to get inches, and
    ''' CheckPageOrientation adds left and right to table widths measured in the same unit.
    ''' </summary>
    Public LeftMargin As Double = 2
    Public RightMargin As Double = 0.5
    Public TopMargin As Double = 0.5
    Public BottomMargin As Double = 0.5

    ''' <summary>
    ''' Cast to Byte when passed to the report designer in Show.
    ''' </summary>
    Public PageNumbering As Catalogue.ReportPageNumbering = Catalogue.ReportPageNumbering.TopRight
    Public FirmCaption As String = ""
    Public UserSignature As String = ""
    ''' <summary>
    ''' CurrentDate_Time prints date and time, CurrentDate only the short date, and any other value
    ''' prints no date in the preview or PDF.
    ''' </summary>
    Public CreationDateTime As Catalogue.ReportCreationDate = Catalogue.ReportCreationDate.CurrentDate
    ''' <summary>
    ''' Forwarded to the report designer object in Show as myExcel.
    ''' </summary>
    Public Excel As Boolean = True

    ''' <summary>
    ''' Ordered, 1-based section collection read by Show, CheckPageOrientation and Export2Excel; the
    ''' ExportToExcelNew route takes its sections as a parameter instead.
    ''' </summary>
    Private mvarSections As New clsReportSections
    ''' <summary>
    ''' Becomes the report designer's Name in Show.
    ''' </summary>
    Private mvarCaption As String = "SyroLix"

    ''' <summary>
    ''' Twips per centimetre: 1440 twips per inch divided by 2.54 gives about 567.
    ''' </summary>
    Const Cm2Twips As Integer = 567  'Cm To Twips
    ''' <summary>
    ''' Smallest font size honoured anywhere in the class; smaller field or column sizes, including
    ''' the 0 that callers pass for rows, fall back to a column or report size.
    ''' </summary>
    Const conMinFontSize As Integer = 6

    ''' <summary>
    ''' Set by ExportToExcelLocally and read by ExportToExcel_PlainSection and
    ''' ExportToExcel_TableSection, so they are Nothing until the local export has run.
    ''' </summary>
    Private styleDefault As SpreadsheetStyle
    Private styleDefaultAlignToCenter As SpreadsheetStyle
    Private StyleLeftTopRightLineMediumBold As SpreadsheetStyle

    ''' <summary>
    ''' Preview is an alias of ReturnPDFArray, so both options make Show return the PDF as a byte
    ''' array.
    ''' </summary>
    Public Enum enumOptions
        Show = 0
        ReturnPDFPath = 1
        ReturnPDFArray = 2
        Preview = ReturnPDFArray
    End Enum

    ''' <summary>
    ''' Same numbering as the alignment codes the exports test: 1 selects centring in
    ''' ExportToExcel_PlainSection, and anything above 2 defers to the column's field alignment in
    ''' Export2Excel.
    ''' </summary>
    Public Enum BCAligment
        Center = 1
        Justify = 3
        Left = 0
        Right = 2
    End Enum

    ''' <summary>
    ''' Returns the collection object itself, so callers such as localPrintListView add sections
    ''' directly through it.
    ''' </summary>
    Public ReadOnly Property Sections() As clsReportSections
        Get
            Sections = mvarSections
        End Get
    End Property

    Public Property Caption() As String
        Get
            Caption = mvarCaption
        End Get
        Set(ByVal value As String)
            mvarCaption = value
        End Set
    End Property

    ''' <summary>
    ''' Builds the ActiveReports designer object from the sections and the public layout fields. It
    ''' then either displays it, in a new preview window or in the late-bound oViewer, and returns
    ''' Nothing, or exports it to PDF through PreparePDFImage and returns a path or bytes.
    ''' </summary>
    Public Function Show(Optional ByVal oViewer As Object = Nothing, Optional ByVal bModal As Boolean = False, Optional ByVal Options As enumOptions = enumOptions.Show, Optional ByVal ExportFileName As String = "PDFExport") As Object

        Dim BCReport As New dsrBCReport

        ' With no sections a warning box appears and Nothing is returned, even for the PDF
        ' options, so PDF callers must handle Nothing.
        If mvarSections.Count = 0 Then
            MsgBox("Nėra informacijos", MsgBoxStyle.Exclamation, "Ataskaitos formavimas")
            Return Nothing
        End If

        '-- iškvieta automatinį formato pasikeitima
        CheckPageOrientation()


        ' Out-of-range sizes such as 5 or 16 are replaced by 10 on the instance itself, so the
        ' corrected value also applies to later exports from this object.
        If FontSize < conMinFontSize OrElse FontSize > 14 Then FontSize = 10
        '--- BCReport
        With BCReport
            .Name = mvarCaption
            .myReportFontSize = FontSize
            .myReportFontName = Trim(FontName)
        End With

        ' Centimetres to inches: the default left margin of 2 cm becomes 0.7874, and the 0.5 cm
        ' margins become 0.1969, rounded to four places.
        BCReport.PageSettings.Margins.Left = System.Math.Round(0.3937 * LeftMargin, 4)
        BCReport.PageSettings.Margins.Right = System.Math.Round(0.3937 * RightMargin, 4)
        BCReport.PageSettings.Margins.Top = System.Math.Round(0.3937 * TopMargin, 4)
        BCReport.PageSettings.Margins.Bottom = System.Math.Round(0.3937 * BottomMargin, 4)
        BCReport.PageSettings.PaperKind = PaperSize
        BCReport.PageSettings.Orientation = PageOrientation

        ' Landscape swaps the paper dimensions, so the usable width comes from PaperHeight in that
        ' case.
        Dim dblPageWidth As Double
        With BCReport.PageSettings
            If PageOrientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait Then
                dblPageWidth = .PaperWidth
            Else
                dblPageWidth = .PaperHeight
            End If

            ' Usable width is paper width less both margins and a further 0.01 inch, rounded to
            ' three places; with the default margins 0.7874 + 0.1969 + 0.01 inch are deducted.
            BCReport.PrintWidth = CType(System.Math.Round(dblPageWidth - .Margins.Left - .Margins.Right - 0.01, 3), Single)
        End With


        '-- report parameters
        BCReport.myPageNumbering = CType(PageNumbering, Byte)
        BCReport.myUserSignature = UserSignature

        ' Starts empty so any creation-date option other than the two handled below prints no
        ' date.
        Dim strCreationDateTime As String = String.Empty
        If CreationDateTime = Catalogue.ReportCreationDate.CurrentDate_Time Then
            strCreationDateTime = FormatDateTime(Now, DateFormat.GeneralDate)
        ElseIf CreationDateTime = Catalogue.ReportCreationDate.CurrentDate Then
            strCreationDateTime = FormatDateTime(Now, DateFormat.ShortDate)
        End If
        BCReport.myCreationDateTime = strCreationDateTime

        BCReport.myFirmName = FirmCaption
        BCReport.myExcel = Excel
        ' The designer receives the same collection object held in mvarSections.
        BCReport.mySections = mvarSections

        ' Both display branches return Nothing; only the PDF options reach PreparePDFImage.
        If Options = enumOptions.Show Then
            If oViewer Is Nothing Then
                Dim rptViewer As New rptReport
                rptViewer.Report = BCReport
                ' Gives the preview window a reference back to this instance.
                rptViewer.clsActiveReport = Me
                rptViewer.Show()
            Else
                ' oViewer is late-bound, so it must expose a Document property; a missing one only
                ' fails at run time. The document is attached before the report runs.
                oViewer.Document = BCReport.Document
                BCReport.Run(True)
            End If

            Show = Nothing
        Else
            Return PreparePDFImage(BCReport, Options, ExportFileName)
        End If
    End Function

    ''' <summary>
    ''' Runs the report to completion, then writes the PDF either to a file in the user
    ''' application-data folder, returning the full path, or into memory, returning the bytes; any
    ''' other option returns Nothing. BCReport is typed as Object, so Run and Document are resolved
    ''' at run time.
    ''' </summary>
    Private Function PreparePDFImage(BCReport As Object, ByVal Options As enumOptions, ByVal ExportFileName As String) As Object
        Dim oPDFExport As New DataDynamics.ActiveReports.Export.Pdf.PdfExport
        ' A blank or whitespace-only name falls back to PdfExport, giving PdfExport.pdf.
        If ExportFileName.Trim.Length = 0 Then ExportFileName = "PdfExport"


        ' The document must be fully generated before export so that the page count is known.
        BCReport.Run() 'Paruošiamas dokumentas puslapių skaičiui nustatyti

        ' An empty exclusion list leaves no font barred from embedding.
        oPDFExport.NeverEmbedFonts = String.Empty
        If Options = enumOptions.ReturnPDFPath Then
            ' Folder and file name are joined without a separator, so the settings path must
            ' already end in one; ExportFileName Report gives Report.pdf inside that folder.
            Dim strFullFileName As String = BCSystem2007.BCSystem.BCSettings.ApplicationSettings.UserApplicationDataPath & String.Format("{0}.pdf", ExportFileName)
            oPDFExport.Export(BCReport.Document, strFullFileName)
            Return strFullFileName
        ElseIf Options = enumOptions.ReturnPDFArray Then
            ' The stream exists only for this call; ToArray copies its contents into the returned
            ' array.
            Dim oStream As New System.IO.MemoryStream
            oPDFExport.Export(BCReport.Document, oStream)
            Dim bPDFbytes As Byte() = oStream.ToArray
            Return bPDFbytes
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Finds the widest table section by summing its column widths and picks Portrait when that
    ''' width plus both margins fits in 21 cm, the width of an A4 sheet; otherwise it picks
    ''' Landscape. Single-row sections take no part. Example: columns of 6, 6 and 5 with default
    ''' margins give 17 + 2 + 0.5 = 19.5, so Portrait; a fourth column of 2 gives 21.5, so
    ''' Landscape.
    ''' </summary>
    Private Sub CheckPageOrientation()
        Dim dblPageWidth As Double = 0
        Dim oColumn As clsSectionColumn
        Dim dblColumnWidth As Double
        Dim i, ii As Integer

        For i = 1 To mvarSections.Count
            With mvarSections(i)
                If .SectionType = Catalogue.ReportSectionType.Table Then
                    dblColumnWidth = 0
                    'Column width
                    For ii = 1 To .Columns.Count
                        oColumn = .Columns(ii)
                        dblColumnWidth = dblColumnWidth + oColumn.Width
                        oColumn = Nothing
                    Next
                    ' Only the widest table counts; widths of different tables are not added
                    ' together.
                    If dblPageWidth < dblColumnWidth Then dblPageWidth = dblColumnWidth
                End If
            End With
        Next

        ' Equality still counts as fitting: a total of exactly 21 stays Portrait.
        If dblPageWidth + LeftMargin + RightMargin <= 21 Then
            PageOrientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait
        Else
            PageOrientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        End If

    End Sub

#Region "Export 2 excel"



    ''' <summary>
    ''' Drives a new Excel instance through late-bound automation. It estimates the row count and
    ''' column widths, formats a block of cells, writes the firm caption, each section's rows and
    ''' the footer lines from column B, then leaves the workbook open and visible. Returns False
    ''' only when Excel cannot be started; later failures propagate after the Finally block restores
    ''' the thread culture and Excel's visibility.
    ''' </summary>
    Public Function Export2Excel(Optional ByVal boolSilent As Boolean = False) As Boolean
        Dim nCols() As Double = Nothing
        Dim boolBold As Boolean, boolItal As Boolean, boolUnder As Boolean

        Dim fld As New Dictionary(Of String, String)
        ' Computed before the culture switch below, so it reflects the user's own culture: True
        ' when 5.5 formats as 5,5, that is, when the decimal separator is a comma.
        Dim boolNoDecimalSeparator As Boolean = InStr(1, Strings.Format(5.5, "#.0"), ",") > 0
        Dim s As String, sNumberFormat As String

        Err.Clear()

        Dim oCurrentCulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        ' The thread runs under en-US while working with Excel; every exit path restores
        ' oCurrentCulture.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")

        '---- pagaminamas Excel dokumentas
        Dim vApp As Object
        Try
            ' Late binding by ProgID; if Excel cannot start, the user sees the error unless
            ' boolSilent is set, and the method returns False.
            vApp = CreateObject("Excel.Application")
        Catch ex As Exception
            If Not boolSilent Then
                BCSystem2007.BCMainUI.MessageError("Programa Excel nepasiekiama!" & vbNewLine & ex.Message)
            End If
            vApp = Nothing
            System.Threading.Thread.CurrentThread.CurrentCulture = oCurrentCulture
            Return False
        End Try
        ' There is no Catch here: errors from this point propagate to the caller once the Finally
        ' block has run.
        Try
        Dim oExcel As Object = vApp.Workbooks.Add

        With oExcel
            .Title = "Ataskaitos forma"
            .Subject = "BCPlus"
            .Sheets(1).Activate()
        End With
        With vApp
            ' Calculation mode is switched here and set back to -4105 at the end, and the instance
            ' stays hidden while cells are written.
            .Calculation = -4135
            .Visible = False
        End With

        '--- apskaiciuojami plocio
        Dim lRowNr As Integer = 0, lColNr As Integer = 1, flgNewSection As Boolean = False
        Dim oSection As clsReportSection, iCol As Integer, iRow As Integer
        ' This first pass only sizes the sheet. lRowNr becomes an estimate of the total rows, and
        ' nCols and lColNr come from the first non-single-row section alone.
        For iCol = 1 To mvarSections.Count
            oSection = mvarSections(iCol)
            ' Every section contributes its row count; each non-single-row section adds one more
            ' row for its column header.
            lRowNr = lRowNr + oSection.Rows.Count

            If oSection.SectionType <> Catalogue.ReportSectionType.SingleRow Then
                'Add one for header
                lRowNr = lRowNr + 1
                'Calculate column width
                If flgNewSection = False Then
                    flgNewSection = True

                    ' Sized for all columns, but only columns with HeaderRowNr 0 get a width and
                    ' increase lColNr, so trailing slots may stay 0.
                    ReDim nCols(0 To oSection.Columns.Count - 1)
                    lColNr = 0

                    Dim oColumn As clsSectionColumn
                    For Each oColumn In oSection.Columns.Columns
                        With oColumn
                            ' Width is multiplied by 4.7 into Excel column-width units, the same
                            ' factor ExportToExcelLocally uses; a column of 5 becomes 23.5.
                            If .HeaderRowNr = 0 Then
                                'Don't calculate for multiplefields, only cumulated
                                nCols(lColNr) = System.Math.Round(.Width * 4.7, 3)
                                lColNr = lColNr + 1
                            End If
                        End With
                    Next
                End If
            End If

        Next

        Dim oRange As Object
        ' Two rows are reserved for each optional header or footer line, so the formatted range
        ' below also covers them.
        With oExcel.ActiveSheet
            'antraštės pildymas
            If Len(FirmCaption) > 0 Then lRowNr = lRowNr + 2
            If Len(UserSignature) > 0 Then lRowNr = lRowNr + 2
            If Len(CreationDateTime) > 0 Then lRowNr = lRowNr + 2

            ' Formatting range runs over rows 1 to lRowNr and columns 2 to lColNr + 1; with 4 data
            ' columns and 20 rows that is B1:E20.
            oRange = .Range(.Cells(1, 2), .Cells(lRowNr, lColNr + 1))

            With oRange
                .Font.Name = Trim(FontName)
                .Font.Size = FontSize
                .WrapText = True
                .NumberFormat = "General"
                .VerticalAlignment = -4108
                ' Range-wide defaults; individual cells later override them only for centred or
                ' right alignment.
                .HorizontalAlignment = -4131
            End With
            oRange = Nothing

            ' Widths are applied from column 2 (B) onward, with nCols(0) going to B.
            If Not nCols Is Nothing Then
                For iCol = 2 To lColNr + 1
                    .Columns(iCol).ColumnWidth = nCols(iCol - 2)
                Next
            End If
        End With

        '--- Paruošiamas ataskaitos lentelės įrašas
        Dim xColText As String, xColIndex As Integer
        Dim xFontSize As Integer, xSize As Integer
        Dim xAlignment As DataDynamics.ActiveReports.TextAlignment
        Dim bRowBorderTop, bRowBorderBottom As Boolean
        Dim vChars As String, xValue As Object
        Dim dblToRow As Double

        Dim oCursor As Object

        '--- firmos pavadinimas
        lRowNr = 0
        ' In this second pass lRowNr holds the last row written, starting from 0, or from 2 once
        ' the firm caption is in place.
        If Len(FirmCaption) > 0 Then
            With oExcel.ActiveSheet
                ' The firm caption occupies rows 1 and 2; merging is done row by row (Across) and
                ' only when there are more than two columns.
                If lColNr > 2 Then
                    .Range(.Cells(1, 2), .Cells(2, lColNr + 1)).Merge(True)
                End If
                .Cells(1, 2).Value = FirmCaption
            End With
            lRowNr = 2
        End If

        For iCol = 1 To mvarSections.Count
            oSection = mvarSections.Item(iCol)
            With oSection


                ' Single-row sections write each row's first field into column B. When there is
                ' more than one column, their rows are first merged across all table columns.
                If oSection.SectionType = Catalogue.ReportSectionType.SingleRow Then
                    iRow = oSection.Rows.Count
                    'Sujungimai - o gal vienas stulpelis??? tada nereikia
                    If lColNr > 1 AndAlso iRow > 0 Then
                        xColIndex = lRowNr + 1
                        dblToRow = lRowNr + iRow
                        With oExcel.ActiveSheet
                            ' Merge(True) merges each row across on its own rather than joining
                            ' the iRow rows into one block.
                            .Range(.Cells(xColIndex, 2), .Cells(dblToRow, lColNr + 1)).Merge(True)
                        End With
                    End If

                    Dim oRow As clsSectionRow
                    For Each oRow In oSection.Rows.Rows
                        lRowNr = lRowNr + 1
                        '
                        With oRow.Fields(1)
                            xAlignment = .Alignment
                            xFontSize = .FontSize
                            boolBold = .FontBold
                            boolItal = .FontItalic
                            boolUnder = .FontUnderline
                            '
                            If Trim(.Value) = "" Then
                                xValue = String.Empty
                            Else
                                xValue = .Value
                                ' Non-blank values lose CR and LF characters so each cell holds
                                ' one line; blank or whitespace-only values become an empty
                                ' string.
                                xValue = Replace(xValue, Chr(13), "")
                                xValue = Replace(xValue, Chr(10), "")
                            End If
                        End With

                        With oExcel.ActiveSheet.Cells(lRowNr, 2)
                            .Value = xValue
                            ' Left alignment needs no setting because the range default already
                            ' applies; only centre and right are written.
                            Select Case xAlignment
                                Case DataDynamics.ActiveReports.TextAlignment.Center
                                    .HorizontalAlignment = -4108
                                Case DataDynamics.ActiveReports.TextAlignment.Right
                                    .HorizontalAlignment = -4152
                            End Select
                            '
                            xSize = xFontSize
                            ' Sizes under 6, including 0, fall back to the report size, and a size
                            ' equal to the report size is not written again.
                            If xSize < conMinFontSize Then xSize = FontSize

                            If xSize <> FontSize Then
                                .Font.Size = xSize
                            End If

                            If boolBold Then .Font.Bold = True
                            If boolItal Then .Font.Italic = True
                            If boolUnder Then .Font.Underline = True
                        End With
                    Next

                ElseIf oSection.Rows.Count > 0 Then

                    ' Starting at 99 and -1 lets the loop keep the smallest and largest
                    ' HeaderRowNr among multi-row header columns. lColNr is recounted here, so
                    ' later merges use this table's column count.
                    xFontSize = 99
                    Dim xSectionRowStart As Integer = -1

                    'Dynamic Header rows
                    lColNr = 0
                    Dim oColumn As clsSectionColumn
                    For Each oColumn In oSection.Columns.Columns
                        xColIndex = oColumn.HeaderRowNr
                        If xColIndex > 0 Then
                            If xFontSize > xColIndex Then xFontSize = xColIndex
                            If xSectionRowStart < xColIndex Then xSectionRowStart = xColIndex
                        Else
                            lColNr = lColNr + 1
                        End If
                    Next

                    ' The header goes on the next row; the outer border spans it plus one row per
                    ' data row.
                    lRowNr = lRowNr + 1
                    With oExcel.ActiveSheet
                        .Range(.Cells(lRowNr, 2), .Cells(lRowNr + oSection.Rows.Count, lColNr + 1)).BorderAround(1, 2, -4105)
                    End With

                    ' fld maps each displayed column key to its 1-based position among the
                    ' HeaderRowNr 0 columns, and fields whose key is missing are not written. With
                    ' c_0, c_2 and c_3 displayed, c_2 maps to 2 and lands in column C.
                    fld.Clear()
                    xColIndex = 0
                    For Each oColumn In oSection.Columns.Columns
                        If oColumn.HeaderRowNr = 0 Then
                            xColIndex = xColIndex + 1
                            fld.Add(oColumn.Key, CStr(xColIndex))

                            With oExcel.ActiveSheet.Cells(lRowNr, xColIndex + 1)
                                .BorderAround(1, 2, -4105)
                                xFontSize = oColumn.FontSize
                                ' A column header's size is set only when it differs from the
                                ' report size and is at least 6.
                                If xFontSize <> FontSize AndAlso xFontSize >= conMinFontSize Then
                                    .Font.Size = xFontSize
                                End If

                                If oColumn.FontBold Then .Font.Bold = True
                                Select Case oColumn.Alignment
                                    Case DataDynamics.ActiveReports.TextAlignment.Center : .HorizontalAlignment = -4108
                                    Case DataDynamics.ActiveReports.TextAlignment.Right : .HorizontalAlignment = -4152
                                End Select

                                vChars = oColumn.Caption

                                '--- Pašaliname grąžos ženklą
                                vChars = Replace(vChars, Chr(13), "")
                                .Value = Replace(vChars, Chr(10), "")
                            End With
                        End If
                    Next

                    '--- eilučių pildymas

                    Dim oRow As clsSectionRow
                    For Each oRow In oSection.Rows.Rows
                        lRowNr = lRowNr + 1

                        With oRow
                            'Section Row properties
                            bRowBorderTop = .BorderTop
                            bRowBorderBottom = .BorderBottom

                            ' Row-level borders and bold are applied across the whole table width
                            ' before the individual fields are written.
                            If bRowBorderTop OrElse bRowBorderBottom OrElse .FontBold Then
                                'Pavadinimas pažymėtas Bold ir gali turėti apibrėžimą

                                With oExcel.ActiveSheet
                                    oRange = .Range(.Cells(lRowNr, 2), .Cells(lRowNr, lColNr + 1))
                                End With

                                'Borders
                                If bRowBorderTop Then
                                    ' Borders(8) and Borders(9) are the range's top and bottom
                                    ' edges, matching the row's BorderTop and BorderBottom flags.
                                    oRange.Borders(8).LineStyle = 1
                                End If

                                If bRowBorderBottom Then
                                    oRange.Borders(9).LineStyle = 1
                                End If

                                If .FontBold Then
                                    oRange.Font.Bold = True
                                End If

                            End If
                        End With

                        'Turinys
                        For Each oField As clsRowField In oRow.Fields
                            xColText = oField.Key
                            If fld.ContainsKey(xColText) Then
                                With oField
                                    xAlignment = .Alignment
                                    xFontSize = .FontSize
                                    boolBold = .FontBold
                                    boolItal = .FontItalic

                                    If Trim(.Value) = "" Then
                                        xValue = String.Empty
                                    Else
                                        xValue = .Value
                                        xValue = Replace(xValue, Chr(13), "")
                                        xValue = Replace(xValue, Chr(10), "")
                                    End If
                                End With

                                oCursor = oExcel.ActiveSheet.Cells(lRowNr, CInt(fld(xColText)) + 1)

                                ' Numeric detection requires both the last character and the whole
                                ' trimmed value to be numeric, tested under the en-US culture set
                                ' above.
                                s = LTrim(RTrim(xValue))
                                If s.Length > 0 Then
                                    If IsNumeric(Right(s, 1)) AndAlso IsNumeric(s) Then
                                        ' Values above 10,000,000,000 get format 0 so that they
                                        ' display as plain integers.
                                        If CDbl(s) > 10000000000.0 Then
                                            oCursor.NumberFormat = "0"
                                        ElseIf boolNoDecimalSeparator Then
                                            xColIndex = InStr(1, xValue, ",")
                                            If xColIndex > 0 Then
                                                If InStr(1, xValue, ".") = 0 Then
                                                    Mid(xValue, xColIndex, 1) = "."
                                                Else
                                                    xValue = Replace(xValue, ".", ",")
                                                    Mid(xValue, xColIndex, 1) = "."
                                                End If
                                                oCursor.NumberFormat = "#0." & StrDup(Len(RTrim(xValue)) - xColIndex, "0")
                                            End If
                                        End If
                                    End If
                                End If

                                ' Text and format are captured before writing so that Excel's own
                                ' conversion can be detected. If Excel changed the format or reads
                                ' the value back differently, the cell is rewritten as text with a
                                ' leading apostrophe. Cells given a #0. format above are exempt,
                                ' and comparison errors are ignored.
                                s = xValue.ToString()
                                sNumberFormat = CStr(oCursor.NumberFormat)
                                oCursor.Value = xValue
                                Try
                                    If Left(sNumberFormat, 3) <> "#0." Then
                                        If StrComp(sNumberFormat, oCursor.NumberFormat) <> 0 OrElse s <> oCursor.Value Then
                                            oCursor.NumberFormat = sNumberFormat
                                            oCursor.Value = "'" & s
                                        End If
                                    End If
                                Catch ex As Exception
                                End Try

                                ' Alignment codes above 2 defer to the column's FieldAlignment;
                                ' left needs no setting.
                                xColIndex = xAlignment
                                If xColIndex > 2 Then xColIndex = oSection.Columns(xColText).FieldAlignment
                                Select Case xColIndex
                                    Case DataDynamics.ActiveReports.TextAlignment.Center : oCursor.HorizontalAlignment = -4108
                                    Case DataDynamics.ActiveReports.TextAlignment.Right : oCursor.HorizontalAlignment = -4152
                                End Select

                                With oExcel.ActiveSheet.Cells(lRowNr, CInt(fld(xColText)) + 1).Font
                                    ' Size is chosen from the field size, then the column's
                                    ' FieldFontSize, then the report size, each used only if at
                                    ' least 6; a field size of 0 with a column size of 8 gives 8.
                                    xSize = xFontSize
                                    If xSize < conMinFontSize Then
                                        xSize = oSection.Columns(xColText).FieldFontSize
                                        If xSize < conMinFontSize Then xSize = FontSize
                                    End If

                                    If Not FontSize = xSize Then
                                        .Size = xSize
                                    End If

                                    If boolBold Then
                                        .Bold = True
                                    End If

                                    If boolItal Then
                                        .Italic = True
                                    End If

                                End With
                            End If
                        Next
                    Next

                End If


            End With
        Next


        '--- vykdytojas
        If Len(UserSignature) > 0 Then
            ' Footer lines go two rows below the last content; lColNr here is the column count of
            ' the last table section written.
            lRowNr = lRowNr + 2
            With oExcel.ActiveSheet
                If lColNr > 1 Then
                    .Range(.Cells(lRowNr, 2), .Cells(lRowNr, lColNr + 1)).Merge()
                End If

                .Cells(lRowNr, 2).Value = UserSignature
            End With
        End If


        If Len(CreationDateTime) > 0 Then
            lRowNr = lRowNr + 2
            With oExcel.ActiveSheet
                If lColNr > 1 Then
                    .Range(.Cells(lRowNr, 2), .Cells(lRowNr, lColNr + 1)).Merge()
                End If

                ' Written as the time of export via ToString, while the thread still runs under
                ' en-US.
                If CreationDateTime = Catalogue.ReportCreationDate.CurrentDate Then
                    .Cells(lRowNr, 2).Value = Today.ToString()
                ElseIf CreationDateTime = Catalogue.ReportCreationDate.CurrentDate_Time Then
                    .Cells(lRowNr, 2).Value = Now.ToString()
                End If
            End With
        End If

        ' Restores calculation, shows Excel and releases the reference; clearing vApp tells the
        ' Finally block that this restore has already happened.
        With vApp
            .Calculation = -4105
            .Visible = True
        End With
        vApp = Nothing

        System.Threading.Thread.CurrentThread.CurrentCulture = oCurrentCulture
        Return True
        Finally
            ' On an exception vApp is still set, so Excel is returned to automatic calculation and
            ' made visible; errors while doing so are ignored.
            System.Threading.Thread.CurrentThread.CurrentCulture = oCurrentCulture
            If Not vApp Is Nothing Then
                Try
                    vApp.Calculation = -4105
                    vApp.Visible = True
                Catch exRestore As Exception
                End Try
            End If
        End Try
    End Function
#End Region

#Region "Export LV list to report"
    ''' <summary>
    ''' Prints a ListView through localPrintListView and discards any exception. ListItemCollection,
    ''' when given, replaces lvw.Items and is enumerated as ListViewItem objects.
    ''' </summary>
    Public Shared Sub PrintListView(ByVal lvw As ListView, strHeaderTitle As String, Optional ListItemCollection As Object = Nothing)

        Try
            localPrintListView(lvw, strHeaderTitle, ListItemCollection)
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Builds a three-section report and opens it in the preview window via Show: company details
    ''' with the title, one table mirroring the ListView's columns, and a footer with the user's
    ''' title. The orientation set here is recomputed by Show from the column widths.
    ''' </summary>
    Private Shared Sub localPrintListView(ByVal lvw As ListView, strHeaderTitle As String, Optional ListItemCollection As Object = Nothing)
        Dim cur As Cursor
        cur = Cursors.WaitCursor
        ' The wait cursor stays until just before Show; an exception skips the reset at the end.
        Cursor.Current = cur

        '-- Report parametrai
        Dim oReport As New clsActiveReport
        With oReport
            .PageOrientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape

            .FontName = "Tahoma"
            .FontSize = 7

            .PageNumbering = Catalogue.ReportPageNumbering.TopRight
            .CreationDateTime = Catalogue.ReportCreationDate.CurrentDate_Time
            .Excel = True
        End With

        '-- Firmos parametrai
        Dim oSection As clsReportSection

        ' First single-row section: the company name goes to FirmCaption, while the code, address
        ' and contact lines become rows, followed by spacer rows and the centred size-12 title.
        oSection = oReport.Sections.Add(Catalogue.ReportSectionType.SingleRow, False, DataDynamics.ActiveReports.TextAlignment.Left, False, False, False, False, False)
        Dim oCompanyInfo As DataRow = BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo

        With oSection.Rows
            oReport.FirmCaption = CType(oCompanyInfo("Name"), String)
            .Row(String.Format("{0}: {1}", "Įmonės kodas", oCompanyInfo("Code")), DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False)
            .Row(String.Format("{0}: {1}, {2}, {3}, {4}", "Adresas", oCompanyInfo("Street"), oCompanyInfo("NameRegion"), oCompanyInfo("PostCode"), oCompanyInfo("NameCountry")), DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False)
            .Row(String.Format("{0}: {1}, {2}:, {3}", "Telefonas", oCompanyInfo("Tel"), "El.Paštas", oCompanyInfo("Email")), DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False)
            .Row("", DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False)
            .Row("", DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False)
            .Row(strHeaderTitle, DataDynamics.ActiveReports.TextAlignment.Center, 12, True, True, False)
            .Row("", DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False)

        End With

        oSection = oReport.Sections.Add(Catalogue.ReportSectionType.Table, False, DataDynamics.ActiveReports.TextAlignment.Left, False, False, False, False, False)
        oSection.SectionBorderLeft = True

        Dim objColumn As System.Windows.Forms.ColumnHeader
        For Each objColumn In lvw.Columns
            With oSection.Columns()
                ' Columns 20 px wide or narrower are left out. The rest are keyed c_ plus the
                ' ListView index so cells can find them, and pixel width divided by 37.9 gives the
                ' width that CheckPageOrientation adds to centimetre margins; a 190 px column
                ' becomes about 5.01.
                If objColumn.Width > 20 Then .Column(objColumn.Text, "c_" & objColumn.Index.ToString(), 0, 0.8, objColumn.Width / 37.9, ConvertListViewAligmentToReport(objColumn.TextAlign), ConvertListViewAligmentToReport(objColumn.TextAlign), oReport.FontSize, oReport.FontSize, False, True, True, True, True, False, False, "", False, DataDynamics.ActiveReports.VerticalTextAlignment.Middle, DataDynamics.ActiveReports.VerticalTextAlignment.Middle)
            End With
        Next

        ' Without an explicit collection, every item in the ListView is printed.
        If ListItemCollection Is Nothing Then ListItemCollection = lvw.Items

        Dim objLVI As ListViewItem, objSubItem As System.Windows.Forms.ColumnHeader
        For Each objLVI In ListItemCollection
            With oSection.Rows.Add()
                For Each objSubItem In lvw.Columns
                    ' Same width filter as for the columns, so every written cell has a matching
                    ' column key.
                    If objSubItem.Width > 20 Then
                        Try
                            ' Items with fewer sub-items than columns make SubItems(index) throw;
                            ' the catch skips just that cell.
                            With .Cell(objLVI.SubItems(objSubItem.Index).Text, "c_" & objSubItem.Index.ToString(), ConvertListViewAligmentToReport(objSubItem.TextAlign), oReport.FontSize, False, False, False, True, False, 0)
                                ' Bold and colour come from the item when it styles all sub-items
                                ' alike, otherwise from each sub-item.
                                If objLVI.UseItemStyleForSubItems Then
                                    .FontBold = objLVI.Font.Bold
                                    .ForeColor = objLVI.ForeColor
                                Else
                                    .FontBold = objLVI.SubItems(objSubItem.Index).Font.Bold
                                    .ForeColor = objLVI.SubItems(objSubItem.Index).ForeColor
                                End If
                            End With
                        Catch ex As Exception
                        End Try
                    End If
                Next
            End With
        Next
        ' Both Excel exports only write a table section that has rows, so a blank row keeps the
        ' column headers when the ListView is empty.
        If lvw.Items.Count = 0 Then oSection.Rows.Add()

        oSection = oReport.Sections.Add(Catalogue.ReportSectionType.SingleRow, False, DataDynamics.ActiveReports.TextAlignment.Left, False, False, False, False, False)
        With oSection.Rows
            .Row("", DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False)
            .Row("", DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False)
            ' Footer holds two spacer rows and the current user's title; the user's full name
            ' becomes the signature line.
            .Row(DalriVan.RootBCSystem.BCSettings.UserSettings.Title, DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False)
        End With
        '--- Vykdytojas
        oReport.UserSignature = DalriVan.RootBCSystem.BCSettings.UserSettings.FullName
        Cursor.Current = System.Windows.Forms.Cursors.Default
        oSection = Nothing
        ' Show with no arguments opens a new preview window.
        oReport.Show()
        oReport = Nothing
    End Sub
    ''' <summary>
    ''' Left and Right map directly; Center and any other value become Center.
    ''' </summary>
    Private Shared Function ConvertListViewAligmentToReport(ByVal HorizontalAlignmen As System.Windows.Forms.HorizontalAlignment) As DataDynamics.ActiveReports.TextAlignment
        Select Case HorizontalAlignmen
            Case System.Windows.Forms.HorizontalAlignment.Left
                Return DataDynamics.ActiveReports.TextAlignment.Left
            Case System.Windows.Forms.HorizontalAlignment.Right
                Return DataDynamics.ActiveReports.TextAlignment.Right
            Case Else
                Return DataDynamics.ActiveReports.TextAlignment.Center
        End Select
    End Function

    ''' <summary>
    ''' Same report shape as localPrintListView but driven by PritingParameters: a title with
    ''' optional header strings, a table from its Columns and Items, and a footer with optional
    ''' footer strings. A new clsActiveReport is created, so settings on this instance are not used,
    ''' and exceptions here are not caught.
    ''' </summary>
    Public Sub PrintListViewAdvanced(PritingParameters As DalriVan.IReport.PritingParameters) Implements DalriVan.IReport.PrintListViewAdvanced
        Dim cur As Cursor
        cur = Cursors.WaitCursor
        Cursor.Current = cur

        '-- Report parametrai
        Dim oReport As New clsActiveReport
        With oReport
            .PageOrientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape

            .FontName = "Tahoma"
            .FontSize = 7

            .PageNumbering = Catalogue.ReportPageNumbering.TopRight
            .CreationDateTime = Catalogue.ReportCreationDate.CurrentDate_Time
            .Excel = True
        End With

        Dim oSection = oReport.Sections.Add(Catalogue.ReportSectionType.SingleRow, False, DataDynamics.ActiveReports.TextAlignment.Left, False, False, False, False, False)
        With oSection
            With .Rows
                .Row(PritingParameters.Title, DataDynamics.ActiveReports.TextAlignment.Center, 12, True, True, False)
                .Row("", DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False)
                If Not PritingParameters.arrHeaders Is Nothing Then
                    For Each strHeader As DalriVan.IReport.arrPrintableStrings In PritingParameters.arrHeaders
                        .Row(strHeader.Value, DataDynamics.ActiveReports.TextAlignment.Left, 9, False, False, False)
                    Next
                End If
            End With
        End With

        Dim sSectionColumns As clsSectionColumns
        ' Table columns here use fixed sizes 7 and 10 and left field alignment rather than the
        ' report font size.
        oSection = oReport.Sections.Add(Catalogue.ReportSectionType.Table, False, DataDynamics.ActiveReports.TextAlignment.Left, False, False, False, False, False)
        '-- Columns
        For Each objColumn As System.Windows.Forms.ColumnHeader In PritingParameters.Columns
            sSectionColumns = oSection.Columns
            If objColumn.Width > 20 Then
                sSectionColumns.Column(objColumn.Text, "c_" & objColumn.Index.ToString(), 0, 0.8, objColumn.Width / 37.9, ConvertListViewAligmentToReport(objColumn.TextAlign), DataDynamics.ActiveReports.TextAlignment.Left, 7, 10, False, False, False, False, False, False, False, "", True, DataDynamics.ActiveReports.VerticalTextAlignment.Middle, DataDynamics.ActiveReports.VerticalTextAlignment.Middle)
            End If
        Next

        '-- Rows
        For Each objLVI As ListViewItem In PritingParameters.Items
            ' Cells are added with size 0, so the exports fall back to the column's field size.
            Dim oRow As clsSectionRow = oSection.Rows.Add()
            For Each objSubItem As System.Windows.Forms.ColumnHeader In PritingParameters.Columns
                If objSubItem.Width > 20 Then
                    Try
                        With oRow.Cell(objLVI.SubItems(objSubItem.Index).Text, "c_" & objSubItem.Index.ToString(), ConvertListViewAligmentToReport(objSubItem.TextAlign), 0, False, False, False, False, False, 0)
                            If objLVI.UseItemStyleForSubItems Then
                                .FontBold = objLVI.Font.Bold
                                .ForeColor = objLVI.ForeColor
                            Else
                                .FontBold = objLVI.SubItems(objSubItem.Index).Font.Bold
                                .ForeColor = objLVI.SubItems(objSubItem.Index).ForeColor
                            End If
                        End With
                    Catch ex As Exception
                    End Try
                End If
            Next
        Next

        ' Items is checked with Length, so it must be an array; an empty one gets a single blank
        ' row so the table header is still exported.
        If PritingParameters.Items.Length = 0 Then oSection.Rows.Add()
        ' The bottom border on the table and the top border on the footer section frame the table.
        oSection.SectionBorderBottom = True

        oSection = oReport.Sections.Add(Catalogue.ReportSectionType.SingleRow, False, DataDynamics.ActiveReports.TextAlignment.Left, False, False, False, False, False)
        oSection.SectionBorderTop = True
        With oSection.Rows
            .Row("", DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False)
            If Not PritingParameters.arrFooters Is Nothing Then
                For Each strFooter As DalriVan.IReport.arrPrintableStrings In PritingParameters.arrFooters
                    .Row(strFooter.Value, DataDynamics.ActiveReports.TextAlignment.Left, 7, False, False, False)
                Next
            End If
            .Row("", DataDynamics.ActiveReports.TextAlignment.Left, 0, False, False, False)
        End With


        Cursor.Current = Cursors.Default
        oSection = Nothing
        oReport.Show()
        oReport = Nothing
    End Sub

#End Region

#Region "Export report to excel"

    ''' <summary>
    ''' Chooses the export route from the global legacy-interface flag: the external COM server, or
    ''' the OpenXML writer in this class.
    ''' </summary>
    Public Function ExportToExcelNew(ExportSections As clsReportSections, Optional boolSilent As Boolean = False) As Boolean
        If DalriVan.RootBCSystem.IsLegacyInterface = True Then
            Return CBool(ExportToExcelUsingCom(ExportSections, boolSilent))
        Else
            Return ExportToExcelLocally(ExportSections, boolSilent)
        End If
    End Function

    ''' <summary>
    ''' Has no declared return type, so it returns Object, which ExportToExcelNew converts with
    ''' CBool. Returns True only when the server call completes, after which the server is told to
    ''' quit.
    ''' </summary>
    Private Function ExportToExcelUsingCom(ExportSections As clsReportSections, Optional boolSilent As Boolean = False)
        Dim oBCCOM = CreateBCComServer()
        If oBCCOM Is Nothing Then Return False


        Try
            ' The server receives the caption, signature and sections; on failure the message is
            ' shown and the server is still asked to quit below.
            oBCCOM.Excel_ActiveReportExport(FirmCaption, UserSignature, ExportSections, boolSilent)
            oBCCOM.Quit()
            oBCCOM = Nothing
            Return True
        Catch ex As Exception
            BCSystem2007.BCMainUI.MessageError(ex.Message)
        End Try

        If Not oBCCOM Is Nothing Then
            Try
                oBCCOM.Quit()
                oBCCOM = Nothing
            Catch ex As Exception

            End Try
        End If
        Return False
    End Function

    ''' <summary>
    ''' Creates the registered COM server by ProgID; on failure the user sees the resource message
    ''' plus the exception text, and Nothing is returned.
    ''' </summary>
    Private Function CreateBCComServer() As Object
        Try
            Return CreateObject("BCCOMServer.BCCOMObject")
        Catch ex As Exception
            BCSystem2007.BCMainUI.MessageError(String.Format(My.Resources.conMessage_CannotCreateBCCOMObject & "{0}{1}", vbNewLine, ex.Message))
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds an .xlsx entirely in memory with the OpenXML SDK, then saves it to a temporary file
    ''' and opens it. Order matters: styles are created first and kept in fields for the section
    ''' helpers, column widths are set before any cell, the firm caption goes to row 2 and sections
    ''' start at row 3 with one empty row after each. The signature and timestamp close the sheet.
    ''' </summary>
    Public Function ExportToExcelLocally(ExportSections As clsReportSections, Optional boolSilent As Boolean = False) As Boolean

        ' The workbook lives in this memory stream until StreamToFile writes it out; the sheet is
        ' looked up by the name Sheet1.
        Dim strStream As MemoryStream = SpreadsheetReader.Create()
        Dim xlDoc As SpreadsheetDocument = SpreadsheetDocument.Open(strStream, True)

        Dim xlPackagePart As WorksheetPart = SpreadsheetReader.GetWorksheetPartByName(xlDoc, "Sheet1")

        Dim writer As New WorksheetWriter(xlDoc, xlPackagePart)
        Dim oWorksheetWriter As New WorksheetWriter(xlDoc, xlPackagePart)

        styleDefault = SpreadsheetReader.GetDefaultStyle(xlDoc)

        Dim pageSetup As PageSetup = WorksheetReader.GetPageSetup(xlDoc, xlPackagePart)

        ' A page setup is added only when the sheet has none: landscape, with small margins in
        ' inches, inserted after the existing PageMargins element.
        If pageSetup Is Nothing Then
            pageSetup = New PageSetup()
            Dim pageMargins As PageMargins = xlPackagePart.Worksheet.GetFirstChild(Of PageMargins)()
            pageMargins.Right = 0.1
            pageMargins.Left = 0.5
            pageMargins.Bottom = 0.1
            pageMargins.Top = 0.1
            pageSetup.Orientation = OrientationValues.Landscape
            xlPackagePart.Worksheet.InsertAfter(pageSetup, pageMargins)
        End If

        'Style: horizontal center align
        styleDefaultAlignToCenter = styleDefault.Clone()
        ' Centred variant, used by ExportToExcel_PlainSection for rows with alignment code 1.
        styleDefaultAlignToCenter.SetHorizontalAlignment(HorizontalAlignmentValues.Center)
        Dim style As SpreadsheetStyle

        ''Section columns style
        style = styleDefault.Clone()
        ' Base table style with a 10 pt font, thin black border and wrapped text; the border
        ' variants below are cloned from it.
        Dim font As New DocumentFormat.OpenXml.Spreadsheet.Font()
        font.FontSize = New DocumentFormat.OpenXml.Spreadsheet.FontSize With {.Val = 10}
        style.AddFont(font)
        style.SetBorder("000000", BorderStyleValues.Thin)
        style.IsWrapped = True
        Dim styleColHeaderWithBorder As SpreadsheetStyle = style.Clone()
        styleColHeaderWithBorder.IsBold = True

        'Style: SingleRow with top border
        Dim styleSingleRowWithBorder As SpreadsheetStyle = styleDefault.Clone()
        styleSingleRowWithBorder.SetBorderTop("000000", BorderStyleValues.Thin)

        'Style: Cell in top left corner of the signature block 
        Dim styleFirmName As SpreadsheetStyle = styleDefault.Clone()
        styleFirmName.IsBold = True

        Dim styleCellMediumBorder0000 As SpreadsheetStyle = style.Clone()
        styleCellMediumBorder0000.SetBorder("000000", BorderStyleValues.Medium)
        styleCellMediumBorder0000.IsBold = True

        'Style: Bottom line for SingleRow section
        Dim styleBottomLineForSingleRowSection As SpreadsheetStyle = styleCellMediumBorder0000.Clone()
        styleBottomLineForSingleRowSection.ClearBorderBottom()
        styleBottomLineForSingleRowSection.ClearBorderRight()
        styleBottomLineForSingleRowSection.SetBorderBottom("000000", BorderStyleValues.Thin)
        styleBottomLineForSingleRowSection.SetBorderRight("000000", BorderStyleValues.Thin)

        Dim styleCellsWithMediumBorderLeftBottomStyle As SpreadsheetStyle = style.Clone()
        styleCellsWithMediumBorderLeftBottomStyle.SetBorderLeft("000000", BorderStyleValues.Medium)
        styleCellsWithMediumBorderLeftBottomStyle.SetBorderBottom("000000", BorderStyleValues.Medium)

        Dim styleTableSingleRowWithBorder As SpreadsheetStyle = style.Clone()
        styleTableSingleRowWithBorder.SetBorderBottom("000000", BorderStyleValues.Medium)

        Dim styleSectionBottomLine As SpreadsheetStyle = style.Clone()
        styleSectionBottomLine.SetBorderBottom("000000", BorderStyleValues.Medium)
        styleSectionBottomLine.SetBorderRight("000000", BorderStyleValues.Medium)

        Dim styleSectionCellBold As SpreadsheetStyle = style.Clone()
        styleSectionCellBold.SetBorderLeft("000000", BorderStyleValues.Medium)
        styleSectionCellBold.IsBold = True

        Dim styleSectionTopLeftRight As SpreadsheetStyle = style.Clone()
        styleSectionTopLeftRight.SetBorderLeft("000000", BorderStyleValues.Medium)

        ' Header style for table sections, with a medium black border on every side and bold text;
        ' kept in a field because ExportToExcel_TableSection reads it.
        StyleLeftTopRightLineMediumBold = styleCellMediumBorder0000.Clone()
        styleBottomLineForSingleRowSection.ClearBorderBottom()
        styleBottomLineForSingleRowSection.SetBorderBottom("000000", BorderStyleValues.Thin)
        styleBottomLineForSingleRowSection.IsBold = True

        Dim styleSectionCellTop As SpreadsheetStyle = style.Clone()
        styleSectionCellTop.SetBorderTop("000000", BorderStyleValues.Medium)
        styleSectionCellTop.IsBold = True

        Dim styleSectionCellBottomRight As SpreadsheetStyle = style.Clone()
        styleSectionCellBottomRight.SetBorderTop("000000", BorderStyleValues.Medium)

        styleSectionCellBottomRight.SetBorderRight("000000", BorderStyleValues.Medium)


        Dim styleSectionCellRight As SpreadsheetStyle = style.Clone()
        styleSectionCellRight.SetBorderRight("000000", BorderStyleValues.Medium)

        Dim styleSectionCellTopRight As SpreadsheetStyle = styleCellMediumBorder0000.Clone()
        styleSectionCellTopRight.ClearBorderTop()
        styleSectionCellTopRight.ClearBorderLeft()
        styleSectionCellTopRight.ClearBorderRight()


        ' Same sizing pass as Export2Excel: widths come from the first non-single-row section
        ' only, and lColNr counts that section's columns with HeaderRowNr 0.
        Dim lRowNr As Integer = 0, lColNr As Integer = 1
        Dim oSection As clsReportSection, iCol As Integer
        Dim flgNewSection As Boolean = False
        Dim nCols() As Decimal = Nothing

        For iCol = 1 To ExportSections.Count
            oSection = ExportSections(iCol)
            lRowNr = lRowNr + oSection.Rows.Count

            If oSection.SectionType <> Catalogue.ReportSectionType.SingleRow Then

                'Add one for the header
                lRowNr = lRowNr + 1

                'Calculate column width
                If flgNewSection = False Then
                    flgNewSection = True
                    ReDim nCols(0 To oSection.Columns.Count - 1)

                    lColNr = 0
                    For Each oColumn As clsSectionColumn In oSection.Columns.Columns
                        With oColumn
                            If .HeaderRowNr = 0 Then
                                'Skaičiuojamas tik pagrindinis kolonos plotis, 
                                'kartotiniai laukai ir eile bendrai pagal kolona imami
                                nCols(lColNr) = System.Math.Round(.Width * 4.7, 3)
                                lColNr = lColNr + 1
                            End If
                        End With
                    Next
                End If
            End If
        Next

        'antraštės pildymas
        If Len(FirmCaption) > 0 Then lRowNr = lRowNr + 2
        If Len(UserSignature) > 0 Then lRowNr = lRowNr + 2
        If Len(CreationDateTime) > 0 Then lRowNr = lRowNr + 2

        Dim xColText As String

        'sections Columns- pasiregistruojam kolonu pavadinimus tinklelio Kolonu DB ID reikalui  ir Kolona plocius nustatom
        Dim iWidthIndex As Integer = 0
        ' Offset 1 is column B, so the sheet starts one column in, as Export2Excel does with
        ' column 2.
        Dim iColOffset As Integer = 1
        Dim columnNameIndex As Integer = iColOffset

        ' Widths go to consecutive columns from B; the loop variable only drives iteration, since
        ' widths are read by index. A column of 4 becomes 18.8.
        If Not nCols Is Nothing Then
            For Each xColText In nCols

                'ilgis pagal excelio ilgio koeficienta sumultplikuojamas eksceliui 
                oWorksheetWriter.SetColumnWidth(GetColumnLetter(columnNameIndex), Convert.ToDouble(nCols(iWidthIndex)))
                columnNameIndex += 1
                iWidthIndex += 1

            Next
        End If

        'firmos pavadinimas
        If FirmCaption.Length > 0 Then
            ' Row 2 is pre-filled with empty default-styled cells, then the caption is written to
            ' B2 in bold and B2 is merged through the last table column; with 3 columns that is
            ' B2:D2.
            Me.FillRow(oWorksheetWriter, iColOffset, lColNr + iColOffset, 2, String.Empty, styleDefault)
            writer.PasteText(GetColumnAndRowLetter(iColOffset, 2), FirmCaption, styleFirmName)
            'Sujungimai
            oWorksheetWriter.MergeCells(GetColumnAndRowLetter(iColOffset, 2), GetColumnAndRowLetter(lColNr + iColOffset - 1, 2))
        End If

        ' Sections start at row 3. The helpers advance iToRow by reference, and one row is left
        ' empty after every section, including table sections skipped for having no rows.
        Dim iToRow As Integer = 3
        For iCol = 1 To ExportSections.Count

            oSection = ExportSections.Item(iCol)
            With oSection

                If oSection.SectionType = Catalogue.ReportSectionType.SingleRow Then
                    ExportToExcel_PlainSection(oSection,
                                               writer,
                                               oWorksheetWriter,
                                               lColNr,
                                               iColOffset, iToRow)

                ElseIf oSection.Rows.Count > 0 Then
                    ExportToExcel_TableSection(oSection,
                                               writer,
                                               oWorksheetWriter,
                                               iColOffset, iToRow)
                End If
                iToRow += 1
            End With
        Next

        ' The signature is written in bold at the current row, and the timestamp two rows further
        ' down.
        If Len(UserSignature) > 0 Then
            writer.PasteText(GetColumnAndRowLetter(iColOffset, iToRow), UserSignature, styleFirmName)
            iToRow += 2
        End If

        ' The timestamp is always written, whatever CreationDateTime holds.
        writer.PasteText(GetColumnAndRowLetter(iColOffset, iToRow), Now.ToString(), styleFirmName)

        SpreadsheetWriter.Save(xlDoc)

        ' Saves the package into the stream, copies it to a free temporary name with the xlsx
        ' extension and passes that path to ShowFile.
        Dim oFileUniqueName = GetFileUniqueName("xlsx")
        AbstractWriter.StreamToFile(oFileUniqueName, strStream)
        BCSystem2007.BCFunctions.ShowFile(oFileUniqueName)
        Return True

    End Function

    ''' <summary>
    ''' Writes each row of a single-row section into the first column at iCurrentRow, advancing it
    ''' by reference. Only each row's first field is used, and alignment code 1 selects the centred
    ''' style. Non-empty rows are merged across iColumnCount columns when there is more than one, so
    ''' with 3 columns row 5 merges B5:D5.
    ''' </summary>
    Private Sub ExportToExcel_PlainSection(oSection As clsReportSection,
                                           writer As WorksheetWriter,
                                           WorksheetWriter As WorksheetWriter,
                                           iColumnCount As Integer,
                                           iColOffset As Integer,
                                           ByRef iCurrentRow As Integer)
        Dim SectionStyle As SpreadsheetStyle = styleDefault
        Dim strValue As String
        With oSection

            Dim oRow As clsSectionRow
            For Each oRow In oSection.Rows.Rows
                With oRow.Fields(1)
                    Dim xColIndex As Integer = .Alignment
                    If xColIndex = 1 Then
                        SectionStyle = styleDefaultAlignToCenter
                    Else
                        SectionStyle = styleDefault
                    End If

                    ' Whitespace-only values are written as empty text, and such rows are not
                    ' merged.
                    If Trim(.Value).Length = 0 Then
                        strValue = String.Empty
                    Else
                        strValue = .Value
                        strValue = Replace(strValue, Chr(13), "")
                        strValue = Replace(strValue, Chr(10), "")
                    End If
                End With

                If iColumnCount > 1 AndAlso strValue.Length > 0 Then
                    WorksheetWriter.MergeCells(GetColumnAndRowLetter(iColOffset, iCurrentRow), GetColumnAndRowLetter(iColumnCount + iColOffset - 1, iCurrentRow))
                End If
                FillRow(WorksheetWriter, iColOffset, iColOffset, iCurrentRow, strValue, SectionStyle)
                iCurrentRow += 1
            Next
        End With
    End Sub

    ''' <summary>
    ''' Writes a header row of captions for HeaderRowNr 0 columns in the medium-border style from
    ''' iColOffset, then one sheet row per section row. A field's column is the matching section
    ''' column's myIndex when the key lookup succeeds, otherwise the running position. Right-aligned
    ''' fields are written as numbers and the rest as text, and iCurrentRow ends on the row after
    ''' the last data row.
    ''' </summary>
    Private Sub ExportToExcel_TableSection(oSection As clsReportSection,
                                           writer As WorksheetWriter,
                                           WorksheetWriter As WorksheetWriter,
                                           iColOffset As Integer,
                                           ByRef iCurrentRow As Integer)
        Dim i As Integer = 0
        Dim j As Integer = 0

        'sections Columns- pasiregistruojam kolonu pavadinimus tinklelio Kolonu DB ID reikalui
        'antraštės pildymas
        For Each oColumn As clsSectionColumn In oSection.Columns.Columns
            If oColumn.HeaderRowNr = 0 Then
                j += 1
            End If
        Next

        Dim strValue As String
        i = iColOffset
        Dim style = StyleLeftTopRightLineMediumBold

        For Each oColumn As clsSectionColumn In oSection.Columns.Columns
            If oColumn.HeaderRowNr = 0 Then
                ' Only CR is removed from captions here; LF characters stay.
                writer.PasteText(GetColumnAndRowLetter(i, iCurrentRow), oColumn.Caption.Replace(vbCr, ""), style)
                i += 1
            End If
        Next
        iCurrentRow += 1

        Dim xColIndex As Integer
        For Each oRow As clsSectionRow In oSection.Rows.Rows
            i = iColOffset
            For Each oField As clsRowField In oRow.Fields
                ' Values are trimmed and stripped of CR and LF before writing.
                strValue = oField.Value.ToString().Trim().Replace(vbCr, String.Empty).Replace(vbLf, String.Empty)

                Dim oSectionColumn As clsSectionColumn = Nothing
                xColIndex = i
                ' A key missing from Columns throws, and the catch keeps the running position i as
                ' the column.
                Try
                    oSectionColumn = oSection.Columns.Columns(oField.Key)
                    xColIndex = oSectionColumn.myIndex
                Catch ex As Exception
                End Try

                If oField.Alignment = DataDynamics.ActiveReports.TextAlignment.Right Then
                    ' The application's decimal separator becomes a dot for the number writer, so
                    ' 12,5 with a comma separator becomes 12.5. If writing the number throws, the
                    ' same text is written as a string instead.
                    strValue = strValue.ToString().Replace(BCSystem2007.BCSystem.BCSettings.ApplicationSettings.NumberDecimalSeparator, ".")
                    Try
                        writer.PasteNumber(GetColumnAndRowLetter(xColIndex, iCurrentRow), strValue.ToString(), styleDefault)
                    Catch ex As Exception
                        writer.PasteText(GetColumnAndRowLetter(xColIndex, iCurrentRow), strValue.ToString(), styleDefault)
                    End Try

                Else
                    writer.PasteText(GetColumnAndRowLetter(xColIndex, iCurrentRow), strValue.ToString(), styleDefault)
                End If
                i += 1
            Next
            iCurrentRow += 1
        Next
    End Sub

    ''' <summary>
    ''' Returns tmp plus the extension in the user application-data folder, deleting an existing
    ''' copy first. If that copy cannot be deleted, for instance because it is open, it tries tmp0,
    ''' tmp1 and onward until a name is free or deletable. The folder is joined without a separator,
    ''' so its path must end in one.
    ''' </summary>
    Public Shared Function GetFileUniqueName(Optional Extension As String = "docx") As String
        Dim iTempCount = 0
        Dim strPath As String = BCSystem2007.BCSystem.BCSettings.ApplicationSettings.UserApplicationDataPath
        Dim sFileName = String.Format("{0}tmp.{1}", strPath, Extension)

        While (File.Exists(sFileName))
            Try
                System.IO.File.Delete(sFileName)
                Return sFileName
            Catch ex As Exception

            End Try

            sFileName = String.Format("{0}tmp{1}.{2}", strPath, iTempCount, Extension)
            iTempCount += 1
        End While
        Return sFileName
    End Function

    ''' <summary>
    ''' Letters A to Z, built on first use by GetColumnLetter and shared by all instances.
    ''' </summary>
    Private Shared _arrColumnLetters As String()

    ''' <summary>
    ''' Writes the same text and style into every cell of one row from iStartColumn to iEndColumn
    ''' inclusive; equal start and end write a single cell.
    ''' </summary>
    Private Sub FillRow(WorksheetWriter As WorksheetWriter,
                        iStartColumn As Integer,
                        iEndColumn As Integer,
                        iRow As Integer,
                        Optional text As String = "",
                        Optional Style As SpreadsheetStyle = Nothing)


        For i As Integer = iStartColumn To iEndColumn
            WorksheetWriter.PasteText(GetColumnAndRowLetter(i, iRow), text, Style)
        Next
    End Sub

    ''' <summary>
    ''' Return column letter for a zero-based column number
    ''' 0 will return A
    ''' 27 will return AB
    ''' </summary>
    Private Shared Function GetColumnLetter(iCellNumber As Integer) As String

        If _arrColumnLetters Is Nothing Then
            _arrColumnLetters = New String() {"A", "B", "C",
                "D", "E", "F",
                "G", "H", "I",
                "J", "K", "L",
                "M", "N", "O",
                "P", "Q", "R",
                "S", "T", "U",
                "V", "W", "X",
                "Y", "Z"}

        End If

        ' Quotient and remainder by 26 choose the first and second letters: 53 / 26 truncates to 2
        ' and 53 mod 26 is 1, giving BB. Two letters cover 0 to 701 (ZZ); 702 and above would need
        ' index 26 of the 26-entry table.
        Dim fDevided As Decimal = CDec(iCellNumber / _arrColumnLetters.Length)
        Dim iAfterComma As Integer = Convert.ToInt32(Fix(fDevided))
        Dim iBeforeComma As Integer = iCellNumber Mod _arrColumnLetters.Length

        If iAfterComma = 0 Then
            Return _arrColumnLetters(iCellNumber)
        Else
            Return _arrColumnLetters(iAfterComma - 1) & _arrColumnLetters(iBeforeComma)
        End If


    End Function

    ''' <summary>
    ''' Joins the column letter with the 1-based row number: (1, 2) gives B2.
    ''' </summary>
    Private Shared Function GetColumnAndRowLetter(iCellNumber As Integer, iRowNumber As Integer) As String
        Dim sColumnLetter = GetColumnLetter(iCellNumber)
        Return sColumnLetter & iRowNumber.ToString()
    End Function
#End Region

End Class
