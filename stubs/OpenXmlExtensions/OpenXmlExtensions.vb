' Small working replacement for DocumentFormat.OpenXml.Extensions (the old spreadsheet helpers: a new
' workbook in a stream, a worksheet writer that pastes text and numbers with a style, merges cells and sets
' column widths), written over the real DocumentFormat.OpenXml package. Only the members the program calls.
Imports System.Globalization
Imports System.IO
Imports DocumentFormat.OpenXml.Packaging
Imports S = DocumentFormat.OpenXml.Spreadsheet

Namespace DocumentFormat.OpenXml.Extensions
    Public Class SpreadsheetReader
        ''' <summary>A new workbook of one sheet, "Sheet1" (with page margins), and a stylesheet of one Calibri 11 font.</summary>
        Public Shared Function Create() As MemoryStream
            Dim stream As New MemoryStream()
            Using doc = SpreadsheetDocument.Create(stream, SpreadsheetDocumentType.Workbook)
                Dim book = doc.AddWorkbookPart()
                Dim sheet = book.AddNewPart(Of WorksheetPart)()
                sheet.Worksheet = New S.Worksheet(New S.SheetData(), New S.PageMargins With {.Left = 0.7, .Right = 0.7, .Top = 0.75, .Bottom = 0.75, .Header = 0.3, .Footer = 0.3})
                book.AddNewPart(Of WorkbookStylesPart)().Stylesheet = New S.Stylesheet(
                    New S.Fonts(New S.Font(New S.FontSize With {.Val = 11}, New S.FontName With {.Val = "Calibri"})) With {.Count = 1UI},
                    New S.Fills(New S.Fill(New S.PatternFill With {.PatternType = S.PatternValues.None}), New S.Fill(New S.PatternFill With {.PatternType = S.PatternValues.Gray125})) With {.Count = 2UI},
                    New S.Borders(New S.Border(New S.LeftBorder, New S.RightBorder, New S.TopBorder, New S.BottomBorder, New S.DiagonalBorder)) With {.Count = 1UI},
                    New S.CellStyleFormats(New S.CellFormat With {.NumberFormatId = 0UI, .FontId = 0UI, .FillId = 0UI, .BorderId = 0UI}) With {.Count = 1UI},
                    New S.CellFormats(New S.CellFormat With {.NumberFormatId = 0UI, .FontId = 0UI, .FillId = 0UI, .BorderId = 0UI, .FormatId = 0UI}) With {.Count = 1UI},
                    New S.CellStyles(New S.CellStyle With {.Name = "Normal", .FormatId = 0UI, .BuiltinId = 0UI}) With {.Count = 1UI})
                book.Workbook = New S.Workbook(New S.Sheets(New S.Sheet With {.Name = "Sheet1", .SheetId = 1UI, .Id = book.GetIdOfPart(sheet)}))
            End Using
            Dim bytes = stream.ToArray()
            Dim result As New MemoryStream()
            result.Write(bytes, 0, bytes.Length)
            result.Position = 0
            Return result
        End Function

        Public Shared Function GetWorksheetPartByName(document As SpreadsheetDocument, sheetName As String) As WorksheetPart
            Dim sheet = document.WorkbookPart.Workbook.Sheets.Elements(Of S.Sheet)().First(Function(x) x.Name.Value = sheetName)
            Return CType(document.WorkbookPart.GetPartById(sheet.Id.Value), WorksheetPart)
        End Function

        ''' <summary>The stylesheet's first font (Calibri 11), no borders.</summary>
        Public Shared Function GetDefaultStyle(document As SpreadsheetDocument) As SpreadsheetStyle
            Dim font = document.WorkbookPart.WorkbookStylesPart.Stylesheet.Fonts.Elements(Of S.Font)().First()
            Dim style As New SpreadsheetStyle
            style.AddFont(font)
            Return style
        End Function
    End Class

    Public Class WorksheetReader
        Public Shared Function GetPageSetup(document As SpreadsheetDocument, worksheetPart As WorksheetPart) As S.PageSetup
            Return worksheetPart.Worksheet.GetFirstChild(Of S.PageSetup)()
        End Function
    End Class

    Public Class SpreadsheetWriter
        ''' <summary>Writes the changed parts into the document's stream.</summary>
        Public Shared Sub Save(document As SpreadsheetDocument)
            document.Save()
        End Sub
    End Class

    Public Class AbstractWriter
        Public Shared Sub StreamToFile(fileName As String, stream As Stream)
            stream.Position = 0
            Using file = System.IO.File.Create(fileName)
                stream.CopyTo(file)
            End Using
        End Sub
    End Class

    ''' <summary>Font, borders, alignment and wrapping of cells; a writer turns it into a cell format of the stylesheet.</summary>
    Public Class SpreadsheetStyle
        Public Property IsBold As Boolean
        Public Property IsWrapped As Boolean
        Friend FontName As String = "Calibri", FontSize As Double = 11, Horizontal As S.HorizontalAlignmentValues?
        Friend Left, Right, Top, Bottom As Tuple(Of String, S.BorderStyleValues)

        Public Function Clone() As SpreadsheetStyle
            Return CType(MemberwiseClone(), SpreadsheetStyle)
        End Function
        ''' <summary>Takes the font's size, name and boldness where it has them.</summary>
        Public Sub AddFont(font As S.Font)
            If font.FontSize IsNot Nothing Then FontSize = font.FontSize.Val.Value
            If font.FontName IsNot Nothing Then FontName = font.FontName.Val.Value
            If font.Bold IsNot Nothing Then IsBold = True
        End Sub
        Public Sub SetHorizontalAlignment(alignment As S.HorizontalAlignmentValues)
            Horizontal = alignment
        End Sub
        Public Sub SetBorder(color As String, style As S.BorderStyleValues)
            SetBorderLeft(color, style) : SetBorderRight(color, style) : SetBorderTop(color, style) : SetBorderBottom(color, style)
        End Sub
        Public Sub SetBorderLeft(color As String, style As S.BorderStyleValues)
            Left = Tuple.Create(color, style)
        End Sub
        Public Sub SetBorderRight(color As String, style As S.BorderStyleValues)
            Right = Tuple.Create(color, style)
        End Sub
        Public Sub SetBorderTop(color As String, style As S.BorderStyleValues)
            Top = Tuple.Create(color, style)
        End Sub
        Public Sub SetBorderBottom(color As String, style As S.BorderStyleValues)
            Bottom = Tuple.Create(color, style)
        End Sub
        Public Sub ClearBorderLeft()
            Left = Nothing
        End Sub
        Public Sub ClearBorderRight()
            Right = Nothing
        End Sub
        Public Sub ClearBorderTop()
            Top = Nothing
        End Sub
        Public Sub ClearBorderBottom()
            Bottom = Nothing
        End Sub

        ''' <summary>The number of this style's cell format in the stylesheet, added (with its font and border) when new.</summary>
        Friend Function FormatIndex(stylesheet As S.Stylesheet) As UInteger
            Dim font As New S.Font
            If IsBold Then font.Append(New S.Bold())
            font.Append(New S.FontSize With {.Val = FontSize}, New S.FontName With {.Val = FontName})
            Dim side = Function(element As S.BorderPropertiesType, value As Tuple(Of String, S.BorderStyleValues)) As S.BorderPropertiesType
                           If value IsNot Nothing Then
                               element.Style = value.Item2
                               element.Append(New S.Color With {.Rgb = "FF" & value.Item1})
                           End If
                           Return element
                       End Function
            Dim border As New S.Border(side(New S.LeftBorder, Left), side(New S.RightBorder, Right), side(New S.TopBorder, Top), side(New S.BottomBorder, Bottom), New S.DiagonalBorder)
            Dim format As New S.CellFormat With {.NumberFormatId = 0UI, .FillId = 0UI, .FormatId = 0UI, .ApplyFont = True, .ApplyBorder = True,
                .FontId = Find(stylesheet.Fonts, font), .BorderId = Find(stylesheet.Borders, border)}
            If Horizontal.HasValue OrElse IsWrapped Then
                format.ApplyAlignment = True
                format.Append(New S.Alignment With {.Horizontal = If(Horizontal.HasValue, New EnumValue(Of S.HorizontalAlignmentValues)(Horizontal.Value), Nothing), .WrapText = If(IsWrapped, New BooleanValue(True), Nothing)})
            End If
            Return Find(stylesheet.CellFormats, format)
        End Function
        ''' <summary>The place of an equal element in the list, or of the element added at its end.</summary>
        Private Shared Function Find(list As OpenXmlElement, element As OpenXmlElement) As UInteger
            Dim items = list.ChildElements.ToList()
            Dim at = items.FindIndex(Function(x) x.OuterXml = element.OuterXml)
            If at >= 0 Then Return CUInt(at)
            list.Append(element)
            list.SetAttribute(New OpenXmlAttribute("count", "", CStr(items.Count + 1)))
            Return CUInt(items.Count)
        End Function
    End Class

    Public Class WorksheetWriter
        Private ReadOnly Document As SpreadsheetDocument
        Private ReadOnly Part As WorksheetPart
        Public Sub New(document As SpreadsheetDocument, worksheetPart As WorksheetPart)
            Me.Document = document
            Part = worksheetPart
        End Sub

        ''' <summary>Width in characters of the column named by its letters.</summary>
        Public Sub SetColumnWidth(column As String, width As Double)
            Dim columns = Part.Worksheet.GetFirstChild(Of S.Columns)()
            If columns Is Nothing Then columns = Part.Worksheet.InsertBefore(New S.Columns(), Part.Worksheet.GetFirstChild(Of S.SheetData)())
            Dim n = ColumnNumber(column)
            columns.Append(New S.Column With {.Min = CUInt(n), .Max = CUInt(n), .Width = width, .CustomWidth = True})
        End Sub

        Public Sub MergeCells(firstCell As String, lastCell As String)
            Dim cells = Part.Worksheet.GetFirstChild(Of S.MergeCells)()
            If cells Is Nothing Then cells = Part.Worksheet.InsertAfter(New S.MergeCells(), Part.Worksheet.GetFirstChild(Of S.SheetData)())
            cells.Append(New S.MergeCell With {.Reference = firstCell & ":" & lastCell})
        End Sub

        Public Sub PasteText(cellReference As String, text As String, Optional style As SpreadsheetStyle = Nothing)
            Dim cell = GetCell(cellReference, style)
            cell.DataType = S.CellValues.InlineString
            cell.InlineString = New S.InlineString(New S.Text(If(text, "")))
        End Sub

        ''' <summary>The text is read as a number with a "." decimal point; other text throws, as the program expects.</summary>
        Public Sub PasteNumber(cellReference As String, value As String, Optional style As SpreadsheetStyle = Nothing)
            Dim number = Double.Parse(value, NumberStyles.Float, CultureInfo.InvariantCulture)
            GetCell(cellReference, style).CellValue = New S.CellValue(number.ToString("R", CultureInfo.InvariantCulture))
        End Sub

        Private Shared Function ColumnNumber(reference As String) As Integer
            Dim n = 0
            For Each ch In reference.TakeWhile(AddressOf Char.IsLetter)
                n = n * 26 + AscW(Char.ToUpperInvariant(ch)) - 64
            Next
            Return n
        End Function

        ''' <summary>The cell, emptied and styled; rows and cells are made in their order.</summary>
        Private Function GetCell(reference As String, style As SpreadsheetStyle) As S.Cell
            Dim r = CUInt(reference.Substring(reference.TakeWhile(AddressOf Char.IsLetter).Count()))
            Dim c = ColumnNumber(reference)
            Dim data = Part.Worksheet.GetFirstChild(Of S.SheetData)()
            Dim row = data.Elements(Of S.Row)().FirstOrDefault(Function(x) x.RowIndex.Value >= r)
            If row Is Nothing OrElse row.RowIndex.Value <> r Then
                Dim added As New S.Row With {.RowIndex = r}
                If row Is Nothing Then data.Append(added) Else row.InsertBeforeSelf(added)
                row = added
            End If
            Dim cell = row.Elements(Of S.Cell)().FirstOrDefault(Function(x) ColumnNumber(x.CellReference.Value) >= c)
            If cell Is Nothing OrElse cell.CellReference.Value <> reference Then
                Dim made As New S.Cell With {.CellReference = reference}
                If cell Is Nothing Then row.Append(made) Else cell.InsertBeforeSelf(made)
                cell = made
            End If
            cell.RemoveAllChildren()
            cell.DataType = Nothing
            If style IsNot Nothing Then cell.StyleIndex = style.FormatIndex(Document.WorkbookPart.WorkbookStylesPart.Stylesheet)
            Return cell
        End Function
    End Class
End Namespace
