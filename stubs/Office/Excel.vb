' Stand-in for Microsoft Excel automation (Microsoft.Office.Interop.Excel; CreateObject("Excel.Application")).
' There is no Excel here: a workbook is its .xlsx package, held in memory and edited through the real
' DocumentFormat.OpenXml package. Cell values are read and written in the sheets, merged cells are kept,
' and Save/SaveAs write the package; fonts, borders, alignment, number formats and widths set through
' automation are taken and not kept. Only .xlsx/.xlsm/.xltx files can be opened. Making the application
' Visible "shows" every workbook that has no file of its own: it is written to the temporary folder as
' Book1.xlsx, Book2.xlsx, ... where a person (or a test) opens it. There is no Excel window: Hwnd is a
' made-up non-zero number, so that a host which embeds the window goes on with the workbook.
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports S = DocumentFormat.OpenXml.Spreadsheet

Namespace Microsoft.Office.Interop.Excel
    Public Enum XlFileFormat
        xlOpenXMLWorkbook = 51
        xlOpenXMLWorkbookMacroEnabled = 52
    End Enum
    Public Enum XlWBATemplate
        xlWBATWorksheet = -4167
    End Enum
    Public Enum XlBordersIndex
        xlEdgeLeft = 7
        xlEdgeTop = 8
        xlEdgeBottom = 9
        xlEdgeRight = 10
    End Enum
    Public Enum XlLineStyle
        xlContinuous = 1
    End Enum
    Public Enum XlRangeValueDataType
        xlRangeValueDefault = 10
        xlRangeValueXMLSpreadsheet = 11
    End Enum

    <ComVisible(True), ProgId("Excel.Application")>
    Public Class Application
        Public Event WorkbookBeforeClose(Wb As Workbook, ByRef Cancel As Boolean)
        Public Event WorkbookOpen(Wb As Workbook)
        Public Event NewWorkbook(Wb As Workbook)
        Private _Visible As Boolean
        Friend Made As Integer
        Public ReadOnly Property Hwnd As Integer = 1
        Public Property Calculation As Object = -4105
        Public ReadOnly Property Workbooks As New Workbooks(Me)
        Public ReadOnly Property ActiveWindow As New Window(Me)
        Public ReadOnly Property CommandBars As New Core.CommandBars("Menu Bar", "Standard", "Cell")
        Public ReadOnly Property ActiveWorkbook As Workbook
            Get
                Return Workbooks.Items.Last()
            End Get
        End Property
        Public ReadOnly Property ActiveCell As Range
            Get
                Dim sheet = ActiveWorkbook.ActiveSheet
                Return sheet.Cells(sheet.Row, sheet.Col)
            End Get
        End Property
        Public Property Visible As Boolean
            Get
                Return _Visible
            End Get
            Set(value As Boolean)
                _Visible = value
                Workbooks.Items.ForEach(AddressOf Show)
            End Set
        End Property
        Friend Sub Show(book As Workbook)
            If Visible AndAlso book.FullName = "" Then File.WriteAllBytes(Path.Combine(Path.GetTempPath(), book.Name & ".xlsx"), book.GetBytes())
        End Sub
        Friend Function Take(book As Workbook, made As Boolean) As Workbook
            Workbooks.Items.Add(book)
            If made Then RaiseEvent NewWorkbook(book) Else RaiseEvent WorkbookOpen(book)
            Show(book)
            Return book
        End Function
        Friend Sub BeforeClose(book As Workbook, ByRef cancel As Boolean)
            RaiseEvent WorkbookBeforeClose(book, cancel)
        End Sub
        ''' <summary>Closes every workbook without saving.</summary>
        Public Sub Quit()
            Workbooks.Items.ForEach(Sub(b) b.Pkg.Dispose())
            Workbooks.Items.Clear()
        End Sub
    End Class

    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class Window
        Public ReadOnly Property Application As Application
        Friend Sub New(app As Application)
            Application = app
        End Sub
    End Class

    Public Class Workbooks
        Friend ReadOnly Items As New List(Of Workbook)
        Private ReadOnly App As Application
        Friend Sub New(app As Application)
            Me.App = app
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Workbook
            Get
                Return Items(CInt(Index) - 1)
            End Get
        End Property
        ''' <summary>A new workbook of one sheet, or with the content of a template file named in Type.</summary>
        Public Function Add(Optional [Type] As Object = Nothing) As Workbook
            Return App.Take(New Workbook(App, If(TryCast([Type], String), ""), False), True)
        End Function
        Public Function Open(Filename As Object, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing, Optional Format As Object = Nothing, Optional Password As Object = Nothing) As Workbook
            Return App.Take(New Workbook(App, CStr(Filename), True), False)
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property Application As Application
        Public ReadOnly Property FullName As String = ""
        Public ReadOnly Property Name As String
        Public Property Saved As Boolean = True
        Public Property Title As Object
        Public Property Subject As Object
        Public ReadOnly Property Sheets As New Sheets
        Friend Active As Worksheet
        Friend Pkg As SpreadsheetDocument
        Private ReadOnly Stream As New MemoryStream

        ''' <summary>Opens the file (opened: it is the workbook's file) or makes a new workbook from it ("" is blank).</summary>
        Friend Sub New(app As Application, file As String, opened As Boolean)
            Application = app
            Dim bytes = If(file = "", Blank(), IO.File.ReadAllBytes(file))
            If Not (bytes.Length > 1 AndAlso bytes(0) = 80 AndAlso bytes(1) = 75) Then Throw New IOException("Excel failo formatas čia neskaitomas (tik .xlsx): " & file)
            Stream.Write(bytes, 0, bytes.Length)
            Pkg = SpreadsheetDocument.Open(Stream, True)
            For Each sheet In Pkg.WorkbookPart.Workbook.Sheets.Elements(Of S.Sheet)()
                Dim part = TryCast(Pkg.WorkbookPart.GetPartById(sheet.Id.Value), WorksheetPart)
                If part IsNot Nothing Then Sheets.Items.Add(New Worksheet(Me, part, sheet.Name.Value))
            Next
            Active = Sheets.Items(0)
            If opened Then
                FullName = Path.GetFullPath(file)
                Name = Path.GetFileName(file)
            Else
                app.Made += 1
                Name = "Book" & app.Made
                If Pkg.DocumentType <> SpreadsheetDocumentType.Workbook Then Pkg.ChangeDocumentType(SpreadsheetDocumentType.Workbook)
            End If
        End Sub

        Private Shared Function Blank() As Byte()
            Using m As New MemoryStream()
                Using p = SpreadsheetDocument.Create(m, SpreadsheetDocumentType.Workbook)
                    Dim book = p.AddWorkbookPart()
                    Dim sheet = book.AddNewPart(Of WorksheetPart)()
                    sheet.Worksheet = New S.Worksheet(New S.SheetData())
                    book.Workbook = New S.Workbook(New S.Sheets(New S.Sheet With {.Name = "Sheet1", .SheetId = 1UI, .Id = book.GetIdOfPart(sheet)}))
                End Using
                Return m.ToArray()
            End Using
        End Function

        Friend Function GetBytes() As Byte()
            Pkg.Save()
            Return Stream.ToArray()
        End Function

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return Sheets
            End Get
        End Property
        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return Active
            End Get
        End Property
        Public ReadOnly Property FileFormat As XlFileFormat
            Get
                Return If(FullName.EndsWith(".xlsm", StringComparison.OrdinalIgnoreCase), XlFileFormat.xlOpenXMLWorkbookMacroEnabled, XlFileFormat.xlOpenXMLWorkbook)
            End Get
        End Property
        Public Sub Activate()
        End Sub
        Public Sub Save()
            If FullName = "" Then Throw New IOException("Knyga dar neturi failo: naudokite SaveAs.")
            File.WriteAllBytes(FullName, GetBytes())
            Saved = True
        End Sub
        Public Sub SaveAs(Optional Filename As Object = Nothing, Optional FileFormat As Object = Nothing, Optional Password As Object = Nothing, Optional WriteResPassword As Object = Nothing,
                          Optional ReadOnlyRecommended As Object = Nothing, Optional CreateBackup As Object = Nothing, Optional AccessMode As Object = Nothing, Optional ConflictResolution As Object = Nothing,
                          Optional AddToMru As Object = Nothing, Optional TextCodepage As Object = Nothing, Optional TextVisualLayout As Object = Nothing, Optional Local As Object = Nothing)
            _FullName = Path.GetFullPath(CStr(Filename))
            _Name = Path.GetFileName(_FullName)
            Save()
        End Sub
        ''' <summary>Asks WorkbookBeforeClose first; saves only when SaveChanges is True.</summary>
        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing, Optional RouteWorkbook As Object = Nothing)
            Dim cancel As Boolean
            Application.BeforeClose(Me, cancel)
            If cancel Then Return
            If Num(SaveChanges, 0) <> 0 Then Save()
            Application.Workbooks.Items.Remove(Me)
            Pkg.Dispose()
        End Sub
    End Class

    Public Class Sheets
        Friend ReadOnly Items As New List(Of Worksheet)
        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
        ''' <summary>A sheet by its number (from 1) or its name.</summary>
        Default Public ReadOnly Property Item(Index As Object) As Worksheet
            Get
                If TypeOf Index Is String Then Return Items.First(Function(w) w.Name = CStr(Index))
                Return Items(CInt(Index) - 1)
            End Get
        End Property
    End Class

    Public Class Worksheet
        Friend ReadOnly Book As Workbook
        Friend ReadOnly Part As WorksheetPart
        Friend Row As Integer = 1, Col As Integer = 1
        Public ReadOnly Property Name As String
        Friend Sub New(book As Workbook, part As WorksheetPart, name As String)
            Me.Book = book
            Me.Part = part
            Me.Name = name
        End Sub
        Public Function Cells(RowIndex As Object, ColumnIndex As Object) As Range
            Return New Range(Me, CInt(RowIndex), CInt(ColumnIndex), CInt(RowIndex), CInt(ColumnIndex))
        End Function
        ''' <summary>The block from one cell range to the other.</summary>
        Public Function Range(Cell1 As Range, Optional Cell2 As Range = Nothing) As Range
            Cell2 = If(Cell2, Cell1)
            Return New Range(Me, System.Math.Min(Cell1.R1, Cell2.R1), System.Math.Min(Cell1.C1, Cell2.C1), System.Math.Max(Cell1.R2, Cell2.R2), System.Math.Max(Cell1.C2, Cell2.C2))
        End Function
        Public Function Columns(Index As Object) As Range
            Return New Range(Me, 1, CInt(Index), 1048576, CInt(Index))
        End Function
        Public Sub Activate()
            Book.Active = Me
        End Sub

        Friend Shared Function ColumnName(c As Integer) As String
            Dim name = ""
            Do While c > 0
                c -= 1
                name = ChrW(65 + c Mod 26) & name
                c \= 26
            Loop
            Return name
        End Function
        Private Shared Function ColumnNumber(reference As String) As Integer
            Dim n = 0
            For Each ch In reference.TakeWhile(AddressOf Char.IsLetter)
                n = n * 26 + AscW(Char.ToUpperInvariant(ch)) - 64
            Next
            Return n
        End Function

        ''' <summary>The cell element; rows and cells are made in their order when create is set.</summary>
        Friend Function GetCell(r As Integer, c As Integer, create As Boolean) As S.Cell
            Dim data = Part.Worksheet.GetFirstChild(Of S.SheetData)()
            Dim row = data.Elements(Of S.Row)().FirstOrDefault(Function(x) x.RowIndex.Value >= r)
            If row Is Nothing OrElse row.RowIndex.Value <> r Then
                If Not create Then Return Nothing
                Dim added As New S.Row With {.RowIndex = CUInt(r)}
                If row Is Nothing Then data.Append(added) Else row.InsertBeforeSelf(added)
                row = added
            End If
            Dim reference = ColumnName(c) & r
            Dim cell = row.Elements(Of S.Cell)().FirstOrDefault(Function(x) ColumnNumber(x.CellReference.Value) >= c)
            If cell IsNot Nothing AndAlso cell.CellReference.Value = reference Then Return cell
            If Not create Then Return Nothing
            Dim made As New S.Cell With {.CellReference = reference}
            If cell Is Nothing Then row.Append(made) Else cell.InsertBeforeSelf(made)
            row.Spans = Nothing
            Return made
        End Function

        ''' <summary>A number as Double, text as String, an empty cell as Nothing.</summary>
        Friend Function GetValue(r As Integer, c As Integer) As Object
            Dim cell = GetCell(r, c, False)
            If cell Is Nothing Then Return Nothing
            Select Case If(cell.DataType?.Value, S.CellValues.Number)
                Case S.CellValues.InlineString
                    Return cell.InlineString?.InnerText
                Case S.CellValues.SharedString
                    Return Book.Pkg.WorkbookPart.SharedStringTablePart.SharedStringTable.Elements(Of S.SharedStringItem)().ElementAt(CInt(cell.CellValue.Text)).InnerText
                Case S.CellValues.Number
                    If cell.CellValue Is Nothing Then Return Nothing
                    Return Double.Parse(cell.CellValue.Text, CultureInfo.InvariantCulture)
                Case Else
                    Return cell.CellValue?.Text
            End Select
        End Function

        ''' <summary>As typed into Excel: numbers (and text that reads as one) are numbers; a leading ' keeps text.</summary>
        Friend Sub SetValue(r As Integer, c As Integer, value As Object)
            Dim cell = GetCell(r, c, True)
            cell.RemoveAllChildren()
            cell.DataType = Nothing
            Book.Saved = False
            If value Is Nothing OrElse TypeOf value Is DBNull OrElse Equals(value, "") Then Return
            Dim text = TryCast(value, String)
            Dim number As Double
            If text Is Nothing AndAlso IsNumeric(value) AndAlso Not TypeOf value Is Boolean Then
                number = CDbl(value)
            ElseIf text Is Nothing OrElse text.StartsWith("'") OrElse Not Double.TryParse(text, NumberStyles.Float, CultureInfo.CurrentCulture, number) Then
                text = If(text, CStr(value))
                If text.StartsWith("'") Then text = text.Substring(1)
                cell.DataType = S.CellValues.InlineString
                cell.InlineString = New S.InlineString(New S.Text(text))
                Return
            End If
            cell.CellValue = New S.CellValue(number.ToString("R", CultureInfo.InvariantCulture))
        End Sub

        ''' <summary>Adds a merged area to the sheet's mergeCells, which follow sheetData and what must stand between.</summary>
        Friend Sub Merge(reference As String)
            Dim cells = Part.Worksheet.GetFirstChild(Of S.MergeCells)()
            If cells Is Nothing Then
                Dim before As OpenXmlElement = Part.Worksheet.GetFirstChild(Of S.SheetData)()
                Do While before.NextSibling() IsNot Nothing AndAlso {"sheetCalcPr", "sheetProtection", "protectedRanges", "scenarios", "autoFilter", "sortState", "dataConsolidate", "customSheetViews"}.Contains(before.NextSibling().LocalName)
                    before = before.NextSibling()
                Loop
                cells = New S.MergeCells()
                before.InsertAfterSelf(cells)
            End If
            cells.Append(New S.MergeCell With {.Reference = reference})
            Book.Saved = False
        End Sub
    End Class

    ''' <summary>A block of cells of a sheet, from row R1, column C1 to row R2, column C2.</summary>
    Public Class Range
        Friend ReadOnly Sheet As Worksheet
        Friend ReadOnly R1, C1, R2, C2 As Integer
        Friend Sub New(sheet As Worksheet, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            Me.Sheet = sheet
            Me.R1 = r1 : Me.C1 = c1 : Me.R2 = r2 : Me.C2 = c2
        End Sub
        Public ReadOnly Property Row As Integer
            Get
                Return R1
            End Get
        End Property
        Public ReadOnly Property Column As Integer
            Get
                Return C1
            End Get
        End Property
        ''' <summary>Read from the first cell; written to every cell, or as an XML Spreadsheet from the first cell on.</summary>
        Public Property Value(Optional RangeValueDataType As Object = Nothing) As Object
            Get
                Return Sheet.GetValue(R1, C1)
            End Get
            Set(value As Object)
                If Num(RangeValueDataType, XlRangeValueDataType.xlRangeValueDefault) = XlRangeValueDataType.xlRangeValueXMLSpreadsheet Then
                    InsertXML(value)
                    Return
                End If
                For r = R1 To R2
                    For c = C1 To C2
                        Sheet.SetValue(r, c, value)
                    Next
                Next
            End Set
        End Property
        Public Property Value2 As Object
            Get
                Return Value
            End Get
            Set(value As Object)
                Me.Value = value
            End Set
        End Property
        Public Sub Activate()
            Sheet.Row = R1
            Sheet.Col = C1
            Sheet.Activate()
        End Sub
        ''' <summary>One merged area, or one for each row when Across.</summary>
        Public Sub Merge(Optional Across As Object = Nothing)
            If Num(Across, 0) <> 0 Then
                For r = R1 To R2
                    Sheet.Merge(Worksheet.ColumnName(C1) & r & ":" & Worksheet.ColumnName(C2) & r)
                Next
            Else
                Sheet.Merge(Worksheet.ColumnName(C1) & R1 & ":" & Worksheet.ColumnName(C2) & R2)
            End If
        End Sub

        ''' <summary>The cell data of an XML Spreadsheet (Excel 2003 XML) goes into the sheet from this cell on.</summary>
        Private Sub InsertXML(XML As Object)
            Dim named = Function(e As XElement, name As String) e.Elements().Where(Function(x) x.Name.LocalName = name)
            Dim attribute = Function(e As XElement, name As String) e.Attributes().FirstOrDefault(Function(a) a.Name.LocalName = name)
            Dim index = Function(e As XElement, last As Integer) If(attribute(e, "Index") Is Nothing, last + 1, CInt(attribute(e, "Index").Value))
            Dim r = 0
            For Each xRow In named(XDocument.Parse(CStr(XML)).Descendants().First(Function(e) e.Name.LocalName = "Table"), "Row")
                r = index(xRow, r)
                Dim c = 0
                For Each xCell In named(xRow, "Cell")
                    c = index(xCell, c)
                    Dim data = named(xCell, "Data").FirstOrDefault()
                    If data Is Nothing Then Continue For
                    Dim number = attribute(data, "Type")?.Value = "Number"
                    Sheet.SetValue(R1 + r - 1, C1 + c - 1, If(number, CObj(Double.Parse(data.Value, CultureInfo.InvariantCulture)), "'" & data.Value))
                Next
            Next
        End Sub

        ' Formatting: taken, not kept.
        Public ReadOnly Property Font As New Font
        Public Property NumberFormat As Object = "General"
        Public Property WrapText As Object
        Public Property HorizontalAlignment As Object
        Public Property VerticalAlignment As Object
        Public Property ColumnWidth As Object
        Public Function Borders(Optional Index As Object = Nothing) As Border
            Return New Border
        End Function
        Public Sub BorderAround(Optional LineStyle As Object = Nothing, Optional Weight As Object = Nothing, Optional ColorIndex As Object = Nothing, Optional Color As Object = Nothing)
        End Sub
    End Class

    ''' <summary>Taken, not kept.</summary>
    Public Class Font
        Public Property Name As Object
        Public Property Size As Object
        Public Property Bold As Object
        Public Property Italic As Object
        Public Property Underline As Object
    End Class

    ''' <summary>Taken, not kept.</summary>
    Public Class Border
        Public Property LineStyle As Object
        Public Property Weight As Object
    End Class
End Namespace
