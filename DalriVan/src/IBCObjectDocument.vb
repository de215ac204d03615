''' <summary>
''' Renders a document image for a data row, optionally with a DataSet, from a template OIDR and
''' optionally as PDF, and collects printable tags through a ByRef argument.
''' </summary>
Public Interface IBCObjectDocument
  Function GetDocumentImage(ByVal Row As DataRow, ByVal TemplateOIDR As String, ByVal ConvertToPDF As Boolean) As Object
  Function GetDocumentImage(ByVal Row As DataRow, ByVal DS As DataSet, ByVal TemplateOIDR As String, ByVal ConvertToPDF As Boolean) As Object
  Function GetPrintableDocumentTags(ByRef PrintableDocumentTags As Object, Optional ByVal IsOnlyDescription As Boolean = False) As Object
End Interface
