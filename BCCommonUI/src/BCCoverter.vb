Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing

Namespace BCCSharpCore
    ''' <summary>
    ''' The converter frmWordDocument's "to HTML" button calls (BCCSharpCore is in no part). Written from its caller:
    ''' the document's paragraphs become an HTML file of plain paragraphs beside it; its path is returned.
    ''' </summary>
    Public Class BCCoverter
        Public Shared Function BCConvertDocxToHTML(ByVal FileName As String) As String
            Dim html As New System.Text.StringBuilder("<html><head><meta charset=""utf-8""></head><body>")
            Using doc As WordprocessingDocument = WordprocessingDocument.Open(FileName, False)
                For Each p As Paragraph In doc.MainDocumentPart.Document.Body.Descendants(Of Paragraph)()
                    html.AppendFormat("<p>{0}</p>", System.Net.WebUtility.HtmlEncode(p.InnerText))
                Next
            End Using
            Dim HtmlPath As String = IO.Path.ChangeExtension(FileName, "html")
            IO.File.WriteAllText(HtmlPath, html.Append("</body></html>").ToString())
            Return HtmlPath
        End Function
    End Class
End Namespace
