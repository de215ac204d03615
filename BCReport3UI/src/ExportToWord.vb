' Builds a Word report by copying a .docx template to a unique file, filling the copy through the
' Open XML SDK and then opening the result in Word. CreateWordReport runs the steps in order.
' Plain tags across the body are replaced from ReportTags. The table marked "{table1}" is scanned
' for "<...>" tags, and each tag is matched by caption to a column name in the ReportColumns3
' table. The marked row is then cloned once per SourceTable row, with its tags replaced by that
' row's values. The lstColumns list carries the tags between these steps, and strDoc carries the
' output path to OpenWordReport.
Imports System.io
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Wordprocessing
Imports DocumentFormat.OpenXml.Packaging
Imports System.Linq
Imports System.Collections.Generic
Imports BCSystem2007
Public Class ExportToWord
    ''' <summary>
    ''' Records one "&lt;...&gt;" tag found in the table: ColumnNumber and ParagraphNumber hold the
    ''' running scan counters, and ColumnName stays empty until MapTagsToTable finds a
    ''' ReportColumns3 row whose Caption equals the tag text.
    ''' </summary>
    Private Class ColumnTag
        Public TagName As String
        Public ColumnNumber As Integer
        Public ParagraphNumber As Integer
        Public Value As String
        Public ColumnName As String
    End Class
    ''' <summary>
    ''' Rows to emit: each DataRow produces one clone of the template row, in row order, so it must
    ''' be set before CreateWordReport.
    ''' </summary>
    Private _SourceTable As DataTable
    Public Property SourceTable() As DataTable
        Get
            Return _SourceTable
        End Get
        Set(ByVal value As DataTable)
            _SourceTable = value
        End Set
    End Property
    ''' <summary>
    ''' Supplies the template path through Fields("WordTemplate") and the caption-to-name lookup
    ''' through Ds.Tables("ReportColumns3").
    ''' </summary>
    Private _BCObjectUIO As BCSystem2007.BCObjectUIO
    Public Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Get
            Return _BCObjectUIO
        End Get
        Set(ByVal value As BCSystem2007.BCObjectUIO)
            _BCObjectUIO = value
        End Set
    End Property
    Private _ReportTags As BCSystem2007.documentTags
    Public Property ReportTags() As BCSystem2007.documentTags
        Get
            Return _ReportTags
        End Get
        Set(ByVal value As BCSystem2007.documentTags)
            _ReportTags = value
        End Set
    End Property
    ''' <summary>
    ''' Rebuilt on each CreateWordReport call and filled in document order, so entries come grouped
    ''' by ascending ColumnNumber.
    ''' </summary>
    Private lstColumns As List(Of ColumnTag)
    Private TableTags As BCSystem2007.documentTableTags
    ''' <summary>
    ''' Output file path, set in CreateWordReport and later read by OpenWordReport.
    ''' </summary>
    Private strDoc As String

    Public Sub CreateWordReport()
        'create global variable
        Dim iCurColumn, iCurParagraph As Integer
        Dim wordDoc As WordprocessingDocument
        Dim docPart As MainDocumentPart
        Dim TemplateDoc As String = BCObjectUIO.Fields("WordTemplate").ToString()
        Cursor.Current = Cursors.WaitCursor
        ' The template is copied to a fresh unique path, with overwrite allowed, and only the copy
        ' is edited.
        strDoc = Catalogue.GetFileUniqueName()
        System.IO.File.Copy(TemplateDoc, strDoc, True)
        lstColumns = New List(Of ColumnTag)
        Dim tableRowList As List(Of TableRow)
        Dim SourceRow As TableRow
        Dim NewTableRow As TableRow

        Dim tableRow As OpenXmlElement
        Dim tableCell As OpenXmlElement
        Dim TableCellContent As OpenXmlElement
        'Open the doc in Word, and use WordprocessingDocument to process varios sections
        Using doc As WordprocessingDocument = WordprocessingDocument.Open(strDoc, True)
            docPart = doc.MainDocumentPart
            Dim document As Document = docPart.Document
            ''create a table object from the template table#1
            Dim Table As Wordprocessing.Table = GetTable(document, "{table1}")
            ' With no marked table the copy stays on disk and Word is not opened.
            If Table Is Nothing Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
            ' Taken before the tag scan; it also strips "{table1}" from that row, so the marker
            ' does not reach the clones.
            Dim TemplateRow As TableRow = GetTemplateRow(Table)
            tableRowList = GetTableRowList(Table)
            Dim row, cell, paragragh As Integer
            row = 0
            cell = 0
            paragragh = 0
            'replace all Plane tags with values
            ReplacePlaneTags(document, ReportTags)
            ' The counters are never reset, so row counts every cell in the table and cell counts
            ' every paragraph across all rows; a first row of three one-paragraph cells leaves
            ' row=3 and cell=3. Tags from any row are collected, but only template-row clones are
            ' filled later. A tag split across several Text elements is not found, because each
            ' Text is parsed alone.
            For Each SourceRow In tableRowList
                For Each tableRow In SourceRow.ChildElements
                    If tableRow.GetType().ToString().Equals("DocumentFormat.OpenXml.Wordprocessing.TableCell") Then
                        row = row + 1
                        For Each tableCell In tableRow.ChildElements
                            If tableCell.GetType().ToString().Equals("DocumentFormat.OpenXml.Wordprocessing.Paragraph") Then
                                cell = cell + 1
                                For Each TableCellContent In tableCell.ChildElements
                                    If TableCellContent.GetType().ToString().Equals("DocumentFormat.OpenXml.Wordprocessing.Run") Then
                                        paragragh = paragragh + 1
                                        For Each ParagragSection As OpenXmlElement In TableCellContent.ChildElements
                                            If ParagragSection.GetType().ToString().Equals("DocumentFormat.OpenXml.Wordprocessing.Text") Then
                                                CreateTableTagCollectionByCells(CType(ParagragSection, Wordprocessing.Text).Text, row, cell)
                                            End If
                                        Next
                                    End If
                                Next
                            End If
                        Next

                    End If
                Next

            Next
            ' map the collection of tags to the Helper Source Table
            MapTagsToTable(BCObjectUIO.Ds.Tables("ReportColumns3"), lstColumns)
            ' Clones are deep copies appended at the end of the table, after any rows below the
            ' template, and still carry the raw tags that UpdateTableRowWithSourceDataRow
            ' replaces.
            For Each sourceDataRow As DataRow In SourceTable.Rows
                NewTableRow = CType(TemplateRow.CloneNode(True), TableRow)
                Table.Append(NewTableRow)
                UpdateTableRowWithSourceDataRow(sourceDataRow, NewTableRow)
            Next
            ' Removed only after all clones exist, since each clone is taken from it.
            TemplateRow.Remove()
            document.Save()
        End Using
        Cursor.Current = Cursors.Default
        ' Called after the Using block, so the package is saved and closed before Word reads the
        ' file.
        OpenWordReport()
    End Sub
    ''' <summary>
    ''' Returns the first table in document order with any Text containing the tag. Text is
    ''' lowercased before the search, so the match ignores case only for a lowercase tag such as
    ''' "{table1}".
    ''' </summary>
    Private Function GetTable(ByVal doc As Document, ByVal TableTag As String) As Wordprocessing.Table
        Dim tables As IEnumerable(Of Table) = From tbl As Wordprocessing.Table In
            doc.Body.Descendants(Of Wordprocessing.Table)()
        If tables.Count = 0 Then
            Return Nothing
        End If
        For Each tble As Table In tables
            Dim txtInCaption As IEnumerable(Of Wordprocessing.Text) = From txt As Wordprocessing.Text In
                tble.Descendants(Of Wordprocessing.Text).Where(Function(txt) txt.Text.ToLower().IndexOf(TableTag) >= 0)
            If txtInCaption.Count > 0 Then
                Return tble
            End If
        Next
        Return Nothing
    End Function
    Private Function GetTableRowList(ByVal table As Wordprocessing.Table) As List(Of Wordprocessing.TableRow)
        Dim qrytableRow As IEnumerable(Of Wordprocessing.TableRow) = _
          From tr As Wordprocessing.TableRow In table.Descendants(Of Wordprocessing.TableRow)()
        Select tr
        ' Returns Nothing rather than an empty list when the table has no rows.
        If qrytableRow.Count = 0 Then
            Return Nothing
        Else
            Return qrytableRow.ToList()
        End If
    End Function
    Private Sub UpdateTableRowWithSourceDataRow(ByVal dtRow As DataRow, ByVal TagedTableRow As TableRow)
        Dim qryParagraph As IEnumerable(Of Paragraph)
        Dim qryRuns As IEnumerable(Of Wordprocessing.Run)
        Dim Runs As Wordprocessing.Text
        Dim Paragraphs As Paragraph
        Dim TextContent As Wordprocessing.Text
        Dim currentColumn As Integer = -1
        Dim qryColumns As IEnumerable(Of ColumnTag)
        ' ColumnNumber only groups the work. When it changes, every mapped tag of that group is
        ' replaced in every Text of the whole row, not just one cell, and since lstColumns is
        ' ordered by ColumnNumber each group is handled once. For example, tag "<Qty>" mapped to
        ' column QTY turns "<Qty> pcs" into "5 pcs" when dtRow("QTY") is 5.
        For Each column As ColumnTag In lstColumns
            If Not currentColumn = column.ColumnNumber Then
                currentColumn = column.ColumnNumber
                ' Tags left unmapped by MapTagsToTable have an empty ColumnName and are skipped,
                ' so their text stays in the output.
                qryColumns = From c As ColumnTag In lstColumns Where c.ColumnNumber = currentColumn And c.ColumnName.ToString.Length > 0
                For Each c As ColumnTag In qryColumns
                    For Each Runs In TagedTableRow.Descendants(Of Wordprocessing.Text)()
                        Runs.Text = Runs.Text.Replace(c.TagName, dtRow(c.ColumnName).ToString())
                    Next
                Next
            End If
        Next
    End Sub
    Private Sub OpenWordReport()
        Dim WordApp As Microsoft.Office.Interop.Word.Application
        Dim WordDoc As Microsoft.Office.Interop.Word.Document
        ' Word is started by late-bound COM. Documents.Add creates a new document based on the
        ' file rather than opening the file itself, and releasing the references leaves Word
        ' running.
        WordApp = CreateObject("Word.Application")
        WordApp.Visible = True
        WordDoc = WordApp.Documents.Add(strDoc) ' strDoc has to have full path
        WordDoc = Nothing
        WordApp = Nothing
    End Sub
    Private Sub CreateTableTagCollectionByCells(ByVal cellContent As String, ByVal iColumn As Integer, ByVal iParagraph As Integer)
        Dim ePos As Integer
        Dim sPos As Integer
        Dim sTag As String
        Dim localCellContent As String = cellContent
        Dim iCount As Integer = 1
        ' For example, "Qty <Qty> of <Price>" yields "<Qty>" then "<Price>". Each pass cuts the
        ' text to start at "<" and drops the found tag. The loop ends when no "<" remains, or at
        ' the exit below when ePos is -1, where Substring(0, 0) has left the text unchanged.
        While localCellContent.IndexOf("<") >= 0
            sPos = localCellContent.IndexOf("<")
            localCellContent = localCellContent.Substring(sPos)
            ePos = localCellContent.IndexOf(">")
            sTag = localCellContent.Substring(0, ePos + 1)
            localCellContent = localCellContent.Substring(sTag.Length)
            ' Without a closing ">" no tag is added and this exit is taken.
            If ePos < 0 Then
                'no opening or closing brace 
                Exit While
            End If

            Dim ct As New ColumnTag
            ct.TagName = sTag
            ct.ColumnNumber = iColumn
            ct.ParagraphNumber = iParagraph
            ct.ColumnName = String.Empty
            lstColumns.Add(ct)

        End While

    End Sub
    Private Sub MapTagsToTable(ByVal Columns As DataTable, ByVal lstTags As List(Of ColumnTag))
        Dim captionStr As String
        For Each tg As ColumnTag In lstTags
            captionStr = tg.TagName.Replace("<", "")
            captionStr = captionStr.Replace(">", "")
            ' Quotes are doubled because the caption sits inside a DataTable.Select filter
            ' literal; "<Cust's Ref>" becomes Caption='Cust''s Ref'.
            captionStr = captionStr.Replace("'", "''")
            If (Columns.Select(String.Format("Caption='{0}'", captionStr)).Length > 0) Then
                'caption matched tag - assign column name to the tag
                tg.ColumnName = Columns.Select(String.Format("Caption='{0}'", captionStr))(0).Item("Name")
            Else
                'no Column found with this Tag name

            End If
        Next
    End Sub

    Private Function GetTemplateRow(ByVal table As Wordprocessing.Table) As Wordprocessing.TableRow
        ' Descendants also yields rows of nested tables, so the first row in document order that
        ' holds the marker is returned.
        For Each tr In table.Descendants(Of Wordprocessing.TableRow)()
            Dim qryText As IEnumerable(Of Wordprocessing.Text) = _
            From Txt As Wordprocessing.Text In tr.Descendants(Of Wordprocessing.Text)().Where( _
                                            Function(txt) txt.Text.ToLower().IndexOf("{table1}") >= 0)

            If qryText.Count > 0 Then
                ' Has to be at least one text element to call Replace method on
                For Each tb As Wordprocessing.Text In tr.Descendants(Of Wordprocessing.Text)()
                    ' Every Text element of the row is rewritten before the row is
                    ' returned.
                    tb.Text = Regex.Replace(tb.Text, Regex.Escape("{table1}"), String.Empty, RegexOptions.IgnoreCase)
                Next
                Return tr

            End If

        Next
        Return Nothing
    End Function

    Private Sub ReplacePlaneTags(ByVal document As Document, ByVal ReportTags As documentTags)
        Dim xRegEx As Regex
        Dim xRpText As Wordprocessing.Text
        For Each xreport As documentPlainTags In ReportTags.plainTags
            For Each xTag As documentTag In xreport.plainTags
                For Each xRpText In document.Body.Descendants(Of Wordprocessing.Text)()
                    ' TAG is used as a regular expression, so metacharacters in it act as pattern
                    ' syntax. The value is a replacement pattern in which "$" sequences are
                    ' substitutions. Every Text in the body, table included, is rewritten once per
                    ' tag, and a tag split across Text elements is not matched.
                    xRegEx = New Regex(xTag.TAG)
                    xRpText.Text = xRegEx.Replace(xRpText.Text, xTag.TagValue(xreport.plainTagsRow))
                Next
            Next
        Next


    End Sub
End Class
