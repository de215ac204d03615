Imports BCSystem2007
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing

''' <summary>
''' Fills a Word (docx) template with the real OpenXml package, the Word counterpart of ExportToExcel. Written from its
''' callers in ExportUIO: plain tags are replaced in every paragraph; a table row holding a table's key is repeated once
''' per record with that table's tags. ConvertToPDF is not served: the filled docx is returned.
''' </summary>
Public Class ExportToWord

    Public Function Word_OpenXML_FillTags(ByVal ExportUIO As ExportUIO, ByVal DocumentFUIO As BCSystem2007.BCObjectUIO, Optional ByVal Name As String = "") As String
        Dim documentTags As documentTags = DocumentFUIO.PrintableDocumentTags(False)
        If documentTags Is Nothing Then Return String.Empty
        Return Word_OpenXML_FillTags(ExportUIO, documentTags, False, Name)
    End Function

    Public Function Word_OpenXML_FillTags(ByVal ExportUIO As ExportUIO, ByVal documentTags As documentTags, Optional ByVal ConvertToPDF As Boolean = False, Optional ByVal Name As String = "") As String
        Dim pathDocument As String = ExportUIO.PrepareContent(ExportUIO.Fields("ImageContent"), "docx", Name)
        Using myDoc As WordprocessingDocument = WordprocessingDocument.Open(pathDocument, True)
            Dim body As Body = myDoc.MainDocumentPart.Document.Body
            If documentTags.tablesTags IsNot Nothing Then
                For Each tableTags As documentTableTags In documentTags.tablesTags
                    For Each templateRow As TableRow In body.Descendants(Of TableRow)().Where(Function(r) r.InnerText.Contains(tableTags.Key)).ToList
                        If tableTags.tableRows IsNot Nothing Then
                            For Each dr As DataRow In tableTags.tableRows
                                Dim newRow As TableRow = CType(templateRow.CloneNode(True), TableRow)
                                FillParagraphs(newRow, tableTags.tableRowTags, dr, tableTags.Key)
                                templateRow.InsertBeforeSelf(newRow)
                            Next
                        End If
                        templateRow.Remove()
                    Next
                Next
            End If
            If documentTags.plainTags IsNot Nothing Then
                For Each plainTags As documentPlainTags In documentTags.plainTags
                    FillParagraphs(body, plainTags.plainTags, Nothing, Nothing)
                Next
            End If
            myDoc.MainDocumentPart.Document.Save()
        End Using
        Return pathDocument
    End Function

    ''' <summary>
    ''' Word splits a paragraph's text into runs, so a tag may span several; a changed paragraph gets its whole text in
    ''' the first run.
    ''' </summary>
    Private Sub FillParagraphs(ByVal root As OpenXmlElement, ByVal tags As IEnumerable(Of documentTag), ByVal Row As DataRow, ByVal Key As String)
        If tags Is Nothing Then Exit Sub
        For Each p As Paragraph In root.Descendants(Of Paragraph)().ToList
            Dim texts As List(Of Text) = p.Descendants(Of Text)().ToList
            If texts.Count = 0 Then Continue For
            Dim oldText As String = String.Concat(texts.Select(Function(t) t.Text))
            Dim newText As String = If(Key Is Nothing, oldText, oldText.Replace(Key, String.Empty))
            For Each tag As documentTag In tags
                If newText.Contains(tag.TAG) Then newText = newText.Replace(tag.TAG, Convert.ToString(tag.TagValue(Row, Nothing)))
            Next
            If newText = oldText Then Continue For
            texts(0).Text = newText
            texts(0).Space = SpaceProcessingModeValues.Preserve
            For i As Integer = 1 To texts.Count - 1
                texts(i).Text = String.Empty
            Next
        Next
    End Sub
End Class
