' Fills placeholder text in an .xlsx template. Plain tags in braces get single values, and a row
' holding a table key in braces is repeated once per data row, with its angle-bracket column tags
' filled from that row. The ExportUIO overload turns the stored template into a file path and
' passes it, with the document's tags, to the path overload, which opens the package for editing.
' For each worksheet, PrepareTagsForSheet first records which rows and shared-string cells carry
' tags; then plain rows are filled, then table rows are cloned and filled. Cloning shifts row
' indexes, merged ranges and validation ranges, and tag background colors become new fills and
' cell formats cached in ColorsList.
Option Explicit On

Imports System.IO
Imports BCSystem2007
Imports DocumentFormat.OpenXml.Packaging
Imports System.Text.RegularExpressions
Imports DocumentFormat.OpenXml
Imports System.Linq
Imports System.Collections.Generic
Imports DocumentFormat.OpenXml.Spreadsheet

Public Class ExportToExcel
    ''' <summary>
    ''' Styles part of the workbook being filled. It is set when the path overload opens the package
    ''' and read by GetCellStyle when a tag brings a background color.
    ''' </summary>
    Private StyleParts As WorkbookStylesPart
    ''' <summary>
    ''' Greedy: in "{A} and {B}" it yields the single match "{A} and {B}". Both tags are still
    ''' found, because stringIsConsistComparer tests whether a match contains a tag.
    ''' </summary>
    Public regularExPlainTag As New Regex("\{.+\}", RegexOptions.Compiled Or RegexOptions.CultureInvariant)
    ''' <summary>
    ''' Same greedy shape for column tags, spanning from the first &lt; to the last &gt; in the cell
    ''' text.
    ''' </summary>
    Public regularExTableColumnTag As New Regex("\<.+\>", RegexOptions.Compiled Or RegexOptions.CultureInvariant)

#Region "Private Variables"
    ' Private variable
    Private Structure CellTags
        ''' <summary>
        ''' Shared string item that the cell's value indexes; changing it changes every cell that
        ''' points at the same index.
        ''' </summary>
        Public CellSharedStringItem As SharedStringItem
        ''' <summary>
        ''' Raw regex matches: brace matches for plain cells, angle-bracket matches for table cells.
        ''' </summary>
        Public taggfields As String()
        Public CellDocumentPlainTags As List(Of documentTag)
        Public CellDocumentTableTags As List(Of documentTag)
        Public Cell As Cell
    End Structure

    ''' <summary>
    ''' Classification of one sheet row. At most one of IsTableTagRow and IsPlainTagRow ends up
    ''' True; a row with column tags but no brace tag keeps both False and is filled by neither
    ''' printer.
    ''' </summary>
    Private Structure RowTags
        ''' <summary>
        ''' Ordinal of the row element within SheetData, counting from 1; this is not the row's
        ''' RowIndex.
        ''' </summary>
        Public RowNumber As Integer
        Public IsTableTagRow As Boolean
        Public IsPlainTagRow As Boolean
        Public PlainCells As List(Of CellTags)
        Public PlainTagRow As DataRow
        Public TableCells As List(Of CellTags)
        ''' <summary>
        ''' Table whose Key appeared in one of the row's brace matches; its rows drive the cloning.
        ''' </summary>
        Public TableTags As documentTableTags
        ''' <summary>
        ''' Template row element; its RowIndex moves down as copies are inserted above it.
        ''' </summary>
        Public TableRow As Row
    End Structure

    Private Structure SheetTags
        Public RowsTags As List(Of RowTags)
    End Structure
#End Region

    ''' <summary>
    ''' Returns an empty string when there is no document object, no tags or no stored ImageContent;
    ''' otherwise returns the path of the filled file.
    ''' </summary>
    Public Function Excel_OpenXML_FillTags(ExportUIO As ExportUIO, ByVal DocumentFUIO As BCSystem2007.BCObjectUIO) As String

        Dim pathDocument As String
        Dim documentTags As documentTags
        If DocumentFUIO Is Nothing Then Return String.Empty
        documentTags = DocumentFUIO.PrintableDocumentTags(False)
        If documentTags Is Nothing Then Return String.Empty

        If ExportUIO.Fields.IsNull("ImageContent") Then Return String.Empty

        ' The path returned here must name an xlsx package on disk, because the other overload
        ' opens it for editing.
        pathDocument = ExportUIO.PrepareContent(ExportUIO.Fields("ImageContent"), "xlsx", "")
        Return Me.Excel_OpenXML_FillTags(pathDocument, documentTags)

    End Function

    ''' <summary>
    ''' Edits the workbook at DocumentPathName in place and returns the same path; with no tags the
    ''' file is left untouched.
    ''' </summary>
    Public Function Excel_OpenXML_FillTags(ByVal DocumentPathName As String, documentTags As documentTags) As String

        If documentTags Is Nothing Then Return DocumentPathName

        ''' Open a SpreadsheetDocument based on a Template.
        Using myDoc As Packaging.SpreadsheetDocument = SpreadsheetDocument.Open(DocumentPathName, True)
            ''' Access the main Workbook part, which contains all references.
            Dim workbookPart As WorkbookPart = myDoc.WorkbookPart
            ' Tags are only looked for in shared strings, so a workbook without a shared string
            ' table has no sheets processed but is still saved.
            Dim stringTablePart As SharedStringTablePart = workbookPart.GetPartsOfType(Of SharedStringTablePart)().FirstOrDefault

            Dim sharedStringTable As SharedStringTable
            Dim worksheetPart As WorksheetPart
            Dim parentWorksheetPart As Worksheet
            ' Must be set before PrintTables runs, because GetCellStyle reads it through
            ' Me.StyleParts.
            Me.StyleParts = workbookPart.GetPartsOfType(Of WorkbookStylesPart).FirstOrDefault()

            If Not stringTablePart Is Nothing Then sharedStringTable = stringTablePart.SharedStringTable

            If Not stringTablePart Is Nothing Then
                For Each worksheetPart In myDoc.WorkbookPart.WorksheetParts
                    parentWorksheetPart = worksheetPart.Worksheet

                    ' Both printers work from this SheetTags, which is built before any cell is
                    ' changed; plain rows are filled before table rows.
                    Dim sheetTags As SheetTags = PrepareTagsForSheet(parentWorksheetPart, stringTablePart, documentTags)

                    Me.Excel_OpenXML_PrintPlaneTags(sheetTags, documentTags)
                    Excel_OpenXML_PrintTables(parentWorksheetPart, stringTablePart, sheetTags, documentTags)
                Next
            End If

            ' Close the document.
            parentWorksheetPart = Nothing
            workbookPart.Workbook.Save()
            myDoc.Close()
        End Using

        Return DocumentPathName
    End Function

#Region "-- Private Methods --"
    ''' <summary>
    ''' Runs the OpenXML validator over a word-processing package and shows every error found in one
    ''' message, each with its description, type, node, XPath and part. A failure during validation
    ''' is shown as its own message.
    ''' </summary>
    Private Sub ValidateExcelDocument(myDoc As DocumentFormat.OpenXml.Packaging.WordprocessingDocument)
        Try
            Dim validator As New DocumentFormat.OpenXml.Validation.OpenXmlValidator()

            Dim count As Integer = 0
            Dim errors As String = ""

            For Each ei As DocumentFormat.OpenXml.Validation.ValidationErrorInfo In validator.Validate(myDoc)
                count += 1
                errors += "Error " + count.ToString() + vbCrLf
                errors += "Description: " + ei.Description + vbCrLf
                errors += "ErrorType: " & ei.ErrorType & vbCrLf
                errors += "Node: " & ei.Node.ToString() + vbCrLf
                errors += "Path: " & ei.Path.XPath + vbCrLf
                errors += "Part: " & ei.Part.ToString() + vbCrLf
                errors += "-------------------------------------------"

            Next

            If errors.Length > 0 Then BCSystem2007.BCMainUI.MessageError(errors)
            validator = Nothing
        Catch ex As Exception
            BCSystem2007.BCMainUI.MessageError(String.Format("Validation Error!{0},{1}", vbCrLf, ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Fills the cells of plain-tag rows by rewriting their shared string items in place; each
    ''' tag's value is taken without a data row.
    ''' </summary>
    Private Sub Excel_OpenXML_PrintPlaneTags(SheetTags As SheetTags, documentTags As documentTags)

        Dim PlaneTagsRows As RowTags() = (From r In SheetTags.RowsTags Where r.IsPlainTagRow Select r).ToArray
        Dim cell As CellTags
        Dim CellText As String
        Dim PlainTag As documentTag

        For Each r As RowTags In PlaneTagsRows
            For Each cell In r.PlainCells
                CellText = cell.CellSharedStringItem.InnerText

                If cell.CellDocumentPlainTags IsNot Nothing Then
                    For Each PlainTag In cell.CellDocumentPlainTags
                        ' Each matched tag is replaced everywhere in the text, so in "{A} and {B}"
                        ' both tags are replaced in turn.
                        CellText = CellText.Replace(PlainTag.TAG, PlainTag.TagValue(Nothing, Nothing))
                    Next
                End If

                ' Writes only when the text changed. Because the shared item itself is replaced,
                ' every cell sharing that string index shows the new text, not only this cell.
                If StrComp(CellText, cell.CellSharedStringItem.InnerText) <> 0 Then cell.CellSharedStringItem.Text = New Text(CellText)

            Next
        Next
    End Sub

    ''' <summary>
    ''' Scans one sheet and returns, for each row with tagged shared-string cells, which cells carry
    ''' plain or column tags and which table the row repeats. Nothing in the workbook is changed
    ''' here.
    ''' </summary>
    Private Function PrepareTagsForSheet(ByVal Worksheet As Worksheet, ByVal stringTablePart As SharedStringTablePart, ByVal documentTags As documentTags) As SheetTags
        Dim sheetData As SheetData = Worksheet.Elements(Of SheetData)().First
        Dim cellCurrTagText As SharedStringItem

        Dim resultSheetTags As New SheetTags
        resultSheetTags.RowsTags = New List(Of RowTags)
        Dim currentRow As Integer = 0
        Dim stringTagComparer As stringIsConsistComparer = New stringIsConsistComparer

        For Each row In sheetData.Elements(Of Row)()
            currentRow += 1
            Dim RowCells As Cell() = row.Elements(Of Cell)().ToArray

            If RowCells IsNot Nothing Then
                Try
                    ' Keeps shared-string cells whose text holds both { and } or both < and >; the
                    ' cell's own text is its index into the shared string table.
                    RowCells = RowCells.Where(Function(cl) cl.DataType IsNot Nothing _
                                                    AndAlso cl.DataType.Value = CellValues.SharedString _
                                                    AndAlso stringTablePart.SharedStringTable.ElementAt(Int32.Parse(cl.InnerText)) IsNot Nothing _
                                                    AndAlso ((stringTablePart.SharedStringTable.ElementAt(Int32.Parse(cl.InnerText)).InnerText.Contains("{") _
                                                              AndAlso stringTablePart.SharedStringTable.ElementAt(Int32.Parse(cl.InnerText)).InnerText.Contains("}")) _
                                                             OrElse (stringTablePart.SharedStringTable.ElementAt(Int32.Parse(cl.InnerText)).InnerText.Contains("<") _
                                                              AndAlso stringTablePart.SharedStringTable.ElementAt(Int32.Parse(cl.InnerText)).InnerText.Contains(">")))) _
                                         .ToArray()
                Catch ex As Exception
                    ' A bad index or non-numeric value in any one cell drops the whole row from
                    ' tagging.
                    RowCells = Nothing
                End Try

            End If

            If RowCells Is Nothing OrElse RowCells.Length = 0 Then Continue For

            Dim currentRowTags As New RowTags
            currentRowTags.IsPlainTagRow = False
            currentRowTags.IsTableTagRow = False
            currentRowTags.RowNumber = currentRow
            currentRowTags.PlainCells = New List(Of CellTags)
            currentRowTags.TableCells = New List(Of CellTags)

            For Each cell As Cell In RowCells
                Dim plainTaggfields As String()
                Dim taggfields As String()
                cellCurrTagText = stringTablePart.SharedStringTable.ElementAt(Int32.Parse(cell.InnerText))
                plainTaggfields = (From m As Match In Me.regularExPlainTag.Matches(cellCurrTagText.InnerText) Select v = m.Value.ToString()).ToArray()
                taggfields = (From m As Match In Me.regularExTableColumnTag.Matches(cellCurrTagText.InnerText) Select v = m.Value.ToString()).ToArray()
                ' While the row is not yet a table row, each cell with brace matches is checked
                ' against the table keys; once a key is found the row stays a table row. Example:
                ' cells "{T}" then "<A>", with a table whose Key is "{T}", give a table row whose
                ' single table cell holds "<A>".
                If plainTaggfields.Length > 0 AndAlso Not currentRowTags.IsTableTagRow Then
                    ' Picks the first table whose Key lies inside any brace match of this cell.
                    Dim tbtgs As documentTableTags = documentTags.tablesTags.Where(Function(tgs) plainTaggfields.Contains(tgs.Key, stringTagComparer)).FirstOrDefault()
                    currentRowTags.IsTableTagRow = Not tbtgs Is Nothing
                    If currentRowTags.IsTableTagRow Then
                        currentRowTags.TableTags = tbtgs
                        currentRowTags.TableRow = row
                    End If
                    currentRowTags.IsPlainTagRow = Not currentRowTags.IsTableTagRow
                End If

                ' Collects every plain tag, across all plainTags groups, whose TAG text lies
                ' inside one of this cell's brace matches.
                Dim plainTgs As New List(Of documentTag)
                For Each TagWordDoc As documentPlainTags In documentTags.plainTags
                    Dim tgs As List(Of documentTag) = (From t As documentTag In TagWordDoc.plainTags _
                                                       Where plainTaggfields.Contains(t.TAG, stringTagComparer) _
                                                      Select t).ToList
                    plainTgs.AddRange(tgs)
                Next

                ' In a table row only cells with angle-bracket tags are recorded, so a cell
                ' holding only the key is not kept.
                If currentRowTags.IsTableTagRow Then
                    Dim tablesTags As New List(Of documentTag)
                    If taggfields.Length > 0 Then
                        For Each TagTableDoc As documentTableTags In documentTags.tablesTags
                            ' Column tags are taken from every table's tableRowTags, not only from
                            ' the row's own table.
                            Dim tableRowTags As List(Of documentTag) = (From t As documentTag In TagTableDoc.tableRowTags Where taggfields.Contains(t.TAG, stringTagComparer) Select t).ToList
                            tablesTags.AddRange(tableRowTags)
                        Next

                        currentRowTags.TableCells.Add(New CellTags With {.taggfields = taggfields, _
                                                                         .CellSharedStringItem = cellCurrTagText, _
                                                                         .Cell = cell, _
                                                                         .CellDocumentPlainTags = plainTgs, _
                                                                         .CellDocumentTableTags = tablesTags})

                    End If

                Else
                    ' Cells met before the row turned into a table row also land here. Only rows
                    ' still flagged as plain are filled by PrintPlaneTags.
                    currentRowTags.PlainCells.Add(New CellTags With {.CellSharedStringItem = cellCurrTagText _
                                                                     , .taggfields = plainTaggfields _
                                                                     , .Cell = cell _
                                                                     , .CellDocumentPlainTags = plainTgs})
                End If
            Next

            ' Rows with no recorded cells are dropped.
            If currentRowTags.PlainCells.Count > 0 OrElse currentRowTags.TableCells.Count > 0 Then resultSheetTags.RowsTags.Add(currentRowTags)
        Next

        Return resultSheetTags
    End Function

    ''' <summary>
    ''' For each table row, strips the key, repeats the template row once per data row by inserting
    ''' copies above it, and fills each copy's column tags from its data row.
    ''' </summary>
    Private Sub Excel_OpenXML_PrintTables(ByVal Worksheet As Worksheet, ByVal stringTablePart As SharedStringTablePart, SheetTags As SheetTags, ByVal documentTags As documentTags)
        Dim row As Row
        Dim sheetData As SheetData = Worksheet.Elements(Of SheetData)().First
        Dim TableTagRows As RowTags() = (From r In SheetTags.RowsTags Where r.IsTableTagRow Select r).ToArray
        Dim TableCellTags As CellTags
        Dim CellText As String
        Dim cellIndex As Int32
        Dim ShareStringItem As SharedStringItem

        For Each t As RowTags In TableTagRows
            ' Finds the table cell whose text contains the key. If there is none, FirstOrDefault
            ' gives an empty structure, the access below throws, the exception is ignored and the
            ' text stays as it is.
            TableCellTags = (From c In t.TableCells
                               Where c.CellSharedStringItem.InnerText.Contains(t.TableTags.Key) Select c).FirstOrDefault

            Try
                ' The key is removed from the template's shared string before any cloning, so no
                ' copy shows it.
                TableCellTags.CellSharedStringItem.Text = New Text(TableCellTags.CellSharedStringItem.InnerText.Replace(t.TableTags.Key, String.Empty))
            Catch ex As Exception

            End Try

            ' A table with no data removes its template row; rows below keep their indexes.
            If t.TableTags.Table Is Nothing Then
                t.TableRow.Remove()
                Continue For
            End If

            Dim count As Integer = 1
            Dim documentTableTagsInitial As documentTableTags

            ' Skips the table unless some entry has exactly this Key.
            documentTableTagsInitial = documentTags.tablesTags.Where(Function(ts) ts.Key = t.TableTags.Key).FirstOrDefault
            If documentTableTagsInitial Is Nothing Then Continue For

            ' The template keeps its tag strings until the last data row, so each copy is taken
            ' from unfilled tags. Example: with three data rows and the template at row 5, the
            ' first copy goes in at 5 and pushes the template to 6, the second goes in at 6 and
            ' pushes it to 7, and the third row fills the template at 7. With no data rows the
            ' template stays unfilled.
            For Each dr As DataRow In t.TableTags.tableRows

                If count = t.TableTags.tableRows.Count Then 'вставка последней строки таблицы
                    row = t.TableRow
                Else
                    count += 1
                    ' GetClonedRow is given the template's current index, which has moved with
                    ' each earlier insert.
                    row = GetClonedRow(t.TableRow.RowIndex.Value, Worksheet, RowMode.Insert)
                End If

                Dim CellColumnInRowCollection As List(Of Cell) = row.Elements(Of Cell).ToList

                If CellColumnInRowCollection IsNot Nothing Then
                    Try
                        ' Same filter as PrepareTagsForSheet; a copy's cells still point at the
                        ' template's shared strings.
                        CellColumnInRowCollection = CellColumnInRowCollection.Where(Function(cl) cl.DataType IsNot Nothing _
                                                                               AndAlso cl.DataType.Value = CellValues.SharedString _
                                                                               AndAlso stringTablePart.SharedStringTable.ElementAt(Int32.Parse(cl.InnerText)) IsNot Nothing _
                                                                               AndAlso ((stringTablePart.SharedStringTable.ElementAt(Int32.Parse(cl.InnerText)).InnerText.Contains("{") _
                                                                                         AndAlso stringTablePart.SharedStringTable.ElementAt(Int32.Parse(cl.InnerText)).InnerText.Contains("}")) _
                                                                                        OrElse (stringTablePart.SharedStringTable.ElementAt(Int32.Parse(cl.InnerText)).InnerText.Contains("<") _
                                                                                         AndAlso stringTablePart.SharedStringTable.ElementAt(Int32.Parse(cl.InnerText)).InnerText.Contains(">")))) _
                                                                            .ToList()
                    Catch ex As Exception
                        CellColumnInRowCollection = Nothing
                    End Try
                End If

                If CellColumnInRowCollection Is Nothing OrElse CellColumnInRowCollection.Count = 0 Then Continue For

                For Each cellCurrTagText As Cell In CellColumnInRowCollection
                    ShareStringItem = stringTablePart.SharedStringTable.ElementAt(Int32.Parse(cellCurrTagText.InnerText))
                    ' Pairs cells with TableCells by position, so the filtered cells must line up
                    ' one-to-one, in order, with the table cells recorded for the template.
                    Dim cell As CellTags = t.TableCells(CellColumnInRowCollection.IndexOf(cellCurrTagText))

                    If cell.CellDocumentPlainTags Is Nothing And cell.CellDocumentTableTags Is Nothing Then Continue For
                    CellText = ShareStringItem.InnerText
                    ' Ends up holding the last tag applied, with column tags applied after plain
                    ' tags; this tag decides the background color.
                    Dim DocumnetTag As documentTag = Nothing

                    If cell.CellDocumentPlainTags IsNot Nothing Then
                        For Each PlainTag As documentTag In cell.CellDocumentPlainTags
                            CellText = CellText.Replace(PlainTag.TAG, PlainTag.TagValue(Nothing, Nothing))
                            DocumnetTag = PlainTag
                        Next
                    End If

                    If cell.CellDocumentTableTags IsNot Nothing Then
                        For Each tableTag As documentTag In cell.CellDocumentTableTags
                            ' Column tags read their value from the current data row dr.
                            CellText = CellText.Replace(tableTag.TAG, tableTag.TagValue(dr, Nothing))
                            DocumnetTag = tableTag
                        Next
                    End If

                    ' Unlike plain rows, the new text goes into a new or matching shared string
                    ' and only this cell is repointed. This keeps the template's string intact for
                    ' later copies.
                    If StrComp(CellText, ShareStringItem.InnerText) <> 0 Then
                        cellIndex = InsertSharedStringItem(CellText, stringTablePart)
                        cellCurrTagText.CellValue = New CellValue(cellIndex.ToString)
                        cellCurrTagText.DataType = New EnumValue(Of CellValues)(CellValues.SharedString)
                        ' createCellFormat reads StyleIndex.Value, so a missing index is first set
                        ' to the default format 0.
                        If cellCurrTagText.StyleIndex Is Nothing Then cellCurrTagText.StyleIndex = New UInt32Value(0UI)
                        cellCurrTagText.StyleIndex.Value = GetCellStyle(Me.StyleParts, cellCurrTagText, DocumnetTag)
                    End If
                Next

            Next
        Next

    End Sub

    ''' <summary>
    ''' Returns the style index for a filled cell. It is the cell's current index when no background
    ''' applies; otherwise it is a cached or newly made format that adds a solid fill in the tag's
    ''' color.
    ''' </summary>
    Private Function GetCellStyle(WorkbookStylesPart As WorkbookStylesPart _
                                  , cl As Cell _
                                  , MachedDocumentTag As documentTag) As DocumentFormat.OpenXml.UInt32Value

        ' A tag whose BackgroundColor name is "0" counts as having no background.
        If MachedDocumentTag Is Nothing OrElse MachedDocumentTag.BackgroundColor.Name = "0" Then Return cl.StyleIndex
        ' The cache is keyed by color alone, so the format built from the first cell with a color
        ' is reused for later cells with that color, whatever their own format.
        Dim ClColor As ExportToExcel.clColors() = (From c As clColors In Me.ColorsList Where c.color = MachedDocumentTag.BackgroundColor Select c).ToArray
        If ClColor.Length = 0 Then
            Dim tmpClColor As clColors
            Dim fillIndex As DocumentFormat.OpenXml.UInt32Value = Me.createFill(WorkbookStylesPart.Stylesheet, MachedDocumentTag.BackgroundColor)

            tmpClColor.StyleIndex = Me.createCellFormat(WorkbookStylesPart.Stylesheet, cl, Nothing, fillIndex, Nothing)
            tmpClColor.color = MachedDocumentTag.BackgroundColor
            Me.ColorsList.Add(tmpClColor)
            Return tmpClColor.StyleIndex
        Else
            Return ClColor(0).StyleIndex
        End If


    End Function

    ''' <summary>
    ''' Cache entry pairing a background color with the cell format index made for it.
    ''' </summary>
    Private Structure clColors
        Public StyleIndex As DocumentFormat.OpenXml.UInt32Value
        Public color As System.Drawing.Color
    End Structure
    ''' <summary>
    ''' Filled as new colors are met and never cleared, so it spans every workbook this instance
    ''' fills.
    ''' </summary>
    Private ColorsList As New List(Of clColors)

    ''' <summary>
    ''' Appends a solid pattern fill and returns its index. Example: red becomes "#FF0000" through
    ''' ColorTranslator.ToHtml and is stored as "FF0000". Rebuilding the color with FromArgb drops
    ''' any color name, so the hex form is produced; alpha is not part of that string.
    ''' </summary>
    Private Function createFill(styleSheet As Stylesheet, fillColor As System.Drawing.Color) As DocumentFormat.OpenXml.UInt32Value
        Dim fill As New Fill(New PatternFill(New ForegroundColor() With {.Rgb = New HexBinaryValue() With {.Value = System.Drawing.ColorTranslator.ToHtml(System.Drawing.Color.FromArgb(fillColor.A, fillColor.R, fillColor.G, fillColor.B)).Replace("#", "")}}) With {.PatternType = PatternValues.Solid})
        styleSheet.Fills.Append(fill)
        ' The index is the Count attribute before the new fill is counted: with Count 2, the new
        ' fill is index 2 and Count becomes 3. This requires Count to match the number of fills.
        Dim fillIndex As UInt32Value = styleSheet.Fills.Count
        styleSheet.Fills.Count = fillIndex.Value + 1
        Return fillIndex

    End Function

    ''' <summary>
    ''' Clones the cell's current format, or starts a blank one when no cell is given, overrides
    ''' only the parts passed in, appends it and returns its index. The original format stays
    ''' untouched for other cells.
    ''' </summary>
    Private Function createCellFormat(styleSheet As Stylesheet, cl As Cell, fontIndex As UInt32Value, fillIndex As UInt32Value, numberFormatId As UInt32Value) As DocumentFormat.OpenXml.UInt32Value
        Dim cellFormat As CellFormat

        If Not cl Is Nothing Then
            cellFormat = DirectCast(styleSheet.CellFormats.ElementAtOrDefault(CInt(cl.StyleIndex.Value)), CellFormat)
            cellFormat = DirectCast(cellFormat.Clone, CellFormat)

        Else
            cellFormat = New CellFormat()

        End If

        If Not fontIndex Is Nothing Then
            cellFormat.FontId = fontIndex
        End If

        If Not fillIndex Is Nothing Then
            cellFormat.FillId = fillIndex

        End If

        If Not numberFormatId Is Nothing Then
            cellFormat.NumberFormatId = numberFormatId
            cellFormat.ApplyNumberFormat = BooleanValue.FromBoolean(True)
        End If

        styleSheet.CellFormats.Append(cellFormat)
        ' Same counting as createFill: the returned index is the old Count.
        Dim cellFormatIndex As UInt32Value = styleSheet.CellFormats.Count
        styleSheet.CellFormats.Count = cellFormatIndex.Value + 1
        Return cellFormatIndex

    End Function

    ''' <summary>
    ''' Returns the index of a shared string with the same text, or appends a new one. Example: with
    ''' ten items and no match, the new item gets index 10.
    ''' </summary>
    Private Function InsertSharedStringItem(text As String, shareStringPart As SharedStringTablePart) As Int32
        If ((shareStringPart.SharedStringTable Is Nothing)) Then
            shareStringPart.SharedStringTable = New SharedStringTable()
        End If

        Dim i As Integer = 0

        For Each item As SharedStringItem In shareStringPart.SharedStringTable.Elements(Of SharedStringItem)()
            If (item.InnerText = text) Then
                Return i
            End If

            i += 1
        Next

        shareStringPart.SharedStringTable.AppendChild(Of SharedStringItem)(New SharedStringItem(New Text(text)))
        ' The shared string table is saved to its part at once.
        shareStringPart.SharedStringTable.Save()
        Return i
    End Function

    ''' <summary>
    ''' Insert makes a copy above the row at the index; Update returns that row as it is.
    ''' </summary>
    Enum RowMode
        Insert
        Update
    End Enum

    ''' <summary>
    ''' Returns a row for rowIndex. This is a new copy inserted above the existing row, the existing
    ''' row itself, or, when no row has that index, a new empty row appended after all others in
    ''' SheetData.
    ''' </summary>
    Public Shared Function GetClonedRow(ByVal rowIndex As UInt32, ByVal worksheet As DocumentFormat.OpenXml.Spreadsheet.Worksheet, ByRef [Mod] As RowMode) As DocumentFormat.OpenXml.Spreadsheet.Row
        Dim sheetData As SheetData = worksheet.GetFirstChild(Of SheetData)
        Dim oldRows As Row() = sheetData.Elements(Of Row)().Where(Function(r) r.RowIndex.Value = rowIndex).Select(Function(r) r).ToArray

        Dim clonedRow As Row = Nothing

        ' A non-zero length counts as True.
        If oldRows.Length Then
            'берется первая строка в строку таблицы
            ' копируется строка таблицы
            Dim oldRow As Row = oldRows(0)
            ' Обычная строка может возникнуть если написать несколько строк выше таблицы


            If oldRow IsNot Nothing AndAlso [Mod] = RowMode.Insert Then
                clonedRow = ExportToExcel.CopyToLine(worksheet, oldRow, rowIndex, sheetData)
                Dim DataValidations As DataValidations = worksheet.GetFirstChild(Of DataValidations)
                If DataValidations IsNot Nothing Then
                    For Each datarange As DataValidation In DataValidations.Descendants(Of DataValidation)()
                        For Each item As StringValue In datarange.SequenceOfReferences.Items
                            ' Data-validation ranges that named the copy's row number are changed
                            ' to name the shifted template row. Example: with the copy at 5 and
                            ' the template moved to 6, "B5:D5" becomes "B6:D6", while "B15" is
                            ' untouched because its 5 follows a digit.
                            item.Value = Regex.Replace(item.Value, "(?<=[A-Za-z$])" & clonedRow.RowIndex.ToString() & "(?!\d)", oldRow.RowIndex.ToString())
                        Next
                    Next
                End If
            ElseIf oldRow IsNot Nothing AndAlso [Mod] = RowMode.Update Then
                clonedRow = oldRow
            Else
                clonedRow = New Row()
                clonedRow.RowIndex = rowIndex
                sheetData.Append(clonedRow)
            End If


        Else
            clonedRow = New Row()
            clonedRow.RowIndex = rowIndex
            sheetData.Append(clonedRow)

        End If

        Return clonedRow

    End Function

    ''' <summary>
    ''' Inserts a deep copy of refRow at rowIndex. The copy is taken before rows are shifted, so it
    ''' keeps refRow's original index and cell references, while refRow and every row at or past
    ''' rowIndex move down one.
    ''' </summary>
    Friend Shared Function CopyToLine(ByVal Worksheet As DocumentFormat.OpenXml.Spreadsheet.Worksheet, ByVal refRow As Row, ByVal rowIndex As UInt32, ByVal sheetData As SheetData) As Row
        Dim insertedRow As Row
        insertedRow = DirectCast(refRow.CloneNode(True), Row)
        Dim newIndex As UInt32

        Dim rowsOverThreshold As IEnumerable(Of Row) = sheetData.Descendants(Of Row)().Where(Function(r) r.RowIndex.Value >= rowIndex)

        For Each row In rowsOverThreshold
            ' Increase the row index of rows after the inserted row by 1.
            newIndex = Convert.ToUInt32(row.RowIndex.Value + 1)

            For Each cell As Cell In row.Elements(Of Cell)()
                ' repeat for merged cells if needed
                Dim currentCellIndex As String = cell.CellReference.Value
                ' Only the row number is replaced, since column letters hold no digits: "A5"
                ' becomes "A6".
                cell.CellReference = New StringValue(currentCellIndex.Replace(row.RowIndex.Value.ToString(), newIndex.ToString()))
            Next

            row.RowIndex = New UInt32Value(newIndex)
        Next

        ' Merged ranges touching rowIndex or below are moved down before the copy is placed.
        UpdateMergedCellReferences(Worksheet, rowIndex, False)
        sheetData.InsertBefore(insertedRow, refRow)

        ' Merges on the moved template row are duplicated for the copy. Example: "B5:C5" on a
        ' template at 5 becomes "B6:C6" after the shift, and a new "B5:C5" is added.
        If Worksheet.Elements(Of MergeCells)().Count > 0 Then
            Dim oldClonedRowIndex As UInt32 = rowIndex + 1
            Dim mergeCells As MergeCells = Worksheet.Elements(Of MergeCells)().FirstOrDefault
            Dim mergeCellList As List(Of MergeCell) = mergeCells.Elements(Of MergeCell)().Where(Function(r) r.Reference.HasValue).Where(Function(r) GetRowIndex(r.Reference.Value.Split(":"c).ElementAt(0)) = oldClonedRowIndex OrElse GetRowIndex(r.Reference.Value.Split(":"c).ElementAt(1)) = oldClonedRowIndex).ToList

            For Each mergeCell As MergeCell In mergeCellList
                Dim newMergeCell As MergeCell = New MergeCell With {.Reference = New StringValue(mergeCell.Reference.Value.Replace(oldClonedRowIndex.ToString, rowIndex.ToString))}
                mergeCells.Append(newMergeCell)
            Next
        End If

        Return insertedRow
    End Function

    ''' <summary>
    ''' Moves every row at or past rowIndex up one when isDeletedRow is True and down one otherwise.
    ''' Each cell reference is rewritten by replacing the old row number.
    ''' </summary>
    Private Shared Sub UpdateRowIndexes(ByVal Worksheet As DocumentFormat.OpenXml.Spreadsheet.Worksheet, ByVal rowIndex As UInt32, ByVal isDeletedRow As Boolean)
        Dim rows As IEnumerable(Of Row) = Worksheet.Descendants(Of Row)().Where(Function(r) r.RowIndex.Value >= rowIndex)
        Dim newIndex As UInt32
        Dim oldIndex As String
        Dim newIndexStr As String

        For Each row In rows
            ' Increase the row index of rows after the inserted row by 1.
            newIndex = CType(If(isDeletedRow, row.RowIndex.Value - 1, row.RowIndex.Value + 1), UInt32)


            oldIndex = row.RowIndex.ToString()
            newIndexStr = newIndex.ToString()

            For Each cell As Cell In row.Elements(Of Cell)()
                cell.CellReference = New StringValue(cell.CellReference.Value.Replace(oldIndex, newIndexStr))
                ' repeat for merged cells if needed

            Next

            row.RowIndex = newIndex
        Next

    End Sub

    ''' <summary>
    ''' Moves merged ranges with either end at or past rowIndex down one row, changing only those
    ''' ends; isDeletedRow does not alter this. Example: for rowIndex 5, "A3:B6" becomes "A3:B7" and
    ''' "A5:B5" becomes "A6:B6".
    ''' </summary>
    Private Shared Sub UpdateMergedCellReferences(ByVal Worksheet As DocumentFormat.OpenXml.Spreadsheet.Worksheet, ByVal rowIndex As UInt32, ByVal isDeletedRow As Boolean)
        ' Update the merged cell references.
        If Worksheet.Elements(Of MergeCells)().Count > 0 Then
            Dim mergeCells As MergeCells = Worksheet.Elements(Of MergeCells)().FirstOrDefault

            If Not mergeCells Is Nothing Then
                Dim mergeCellList As List(Of MergeCell) = mergeCells.Elements(Of MergeCell)().Where(Function(r) r.Reference.HasValue).Where(Function(r) GetRowIndex(r.Reference.Value.Split(":"c).ElementAt(0)) >= rowIndex OrElse GetRowIndex(r.Reference.Value.Split(":"c).ElementAt(1)) >= rowIndex).ToList
                Dim match As String()

                For Each cell As MergeCell In mergeCellList
                    match = cell.Reference.Value.Split(":"c)
                    If GetRowIndex(match.ElementAt(0)) >= rowIndex Then match(0) = IncrementCellReference(match.ElementAt(0), CellReferencePartEnum.Row)
                    If GetRowIndex(match.ElementAt(1)) >= rowIndex Then match(1) = IncrementCellReference(match.ElementAt(1), CellReferencePartEnum.Row)
                    cell.Reference = New StringValue(match(0) + ":" + match(1))
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shifts hyperlink cell references for a row insert or delete, judged by the first number in
    ''' each reference. On delete, a link on the removed row is dropped and later ones move up one;
    ''' on insert, links at or past rowIndex move down one. An emptied Hyperlinks element is
    ''' removed.
    ''' </summary>
    Private Shared Sub UpdateHyperlinkReferences(ByVal worksheetPart As WorksheetPart, ByVal rowIndex As UInt32, ByVal isDeletedRow As Boolean)
        Dim hyperlinks As Hyperlinks = worksheetPart.Worksheet.Elements(Of Hyperlinks)().FirstOrDefault

        If hyperlinks IsNot Nothing Then
            Dim val As UInt32
            Dim newIndex As UInt32
            Dim rowMatch As Match

            For Each hyperlink As Hyperlink In hyperlinks.Elements(Of Hyperlink)()
                rowMatch = Regex.Match(hyperlink.Reference.Value, "[0-9]+")

                If rowMatch.Success AndAlso UInt32.TryParse(rowMatch.Value, val) AndAlso val >= rowIndex Then
                    If isDeletedRow Then
                        If val = rowIndex Then
                            hyperlink.Remove()
                        Else
                            newIndex = CType(val - 1, UInt32)
                            hyperlink.Reference.Value = hyperlink.Reference.Value.Replace(rowMatch.Value, newIndex.ToString())
                        End If
                    Else
                        newIndex = CType(val + 1, UInt32)
                        hyperlink.Reference.Value = hyperlink.Reference.Value.Replace(rowMatch.Value, newIndex.ToString())
                    End If
                End If
            Next

            If hyperlinks.Elements(Of Hyperlink)().Count = 0 Then
                hyperlinks.Remove()
            End If
        End If
    End Sub

    ' Given a cell name, parses the specified cell to get the row index.
    Public Shared Function GetRowIndex(ByVal cellReference As String) As UInt32
        ' Create a regular expression to match the row index portion the cell name.
        Dim regex As Regex = New Regex("\d+")
        ' Takes the first run of digits: "AB12" gives 12. A reference without digits makes
        ' UInt32.Parse throw.
        Dim match As Match = regex.Match(cellReference)
        Return UInt32.Parse(match.Value)
    End Function

    ' Given a cell name, increments the cell by 1.
    Public Shared Function IncrementCellReference(ByVal reference As String, ByVal cellRefPart As CellReferencePartEnum) As String
        Dim newCellReference As String = reference

        If cellRefPart <> CellReferencePartEnum.None AndAlso Not String.IsNullOrEmpty(reference) Then
            ' Split the cell name into its column name and row index portions.
            Dim referenceParts As String() = Regex.Split(reference, "([A-Z]+)")
            Dim value As String

            ' Increment the row index.
            If cellRefPart = CellReferencePartEnum.Row OrElse cellRefPart = CellReferencePartEnum.Both Then
                value = (Int32.Parse(referenceParts(2)) + 1).ToString()
                referenceParts(2) = value.ToString()
            End If
            ' With Column only, the reference comes back unchanged.
            newCellReference = referenceParts(1) + referenceParts(2)
        End If

        Return newCellReference
    End Function

#End Region
    Public Enum CellReferencePartEnum
        None
        Row
        Column
        Both
    End Enum

    ''' <summary>
    ''' Equality here means containment: Equals(x, y) is True when x contains y, and two Nothing
    ''' values are equal. It is not symmetric, so the argument order used by Contains matters.
    ''' </summary>
    Friend Class stringIsConsistComparer
        Implements System.Collections.Generic.IEqualityComparer(Of String)

        Public Overloads Function Equals(x As String, y As String) As Boolean Implements System.Collections.Generic.IEqualityComparer(Of String).Equals
            If (x Is Nothing AndAlso y Is Nothing) Then Return True
            If (x Is Nothing OrElse y Is Nothing) Then Return False
            If (x.Contains(y)) Then Return True
            Return False
        End Function

        Public Overloads Function GetHashCode(str As String) As Integer Implements System.Collections.Generic.IEqualityComparer(Of String).GetHashCode
            If (str Is Nothing) Then Return 0
            Return str.GetHashCode()
        End Function
    End Class

End Class
