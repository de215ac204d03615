''' <summary>
''' Template-driven document export. TemplateSelect chooses a template by type, with an optional
''' preselected template, group and group-mode flag, and returns a string.
''' CreateDocumentFromTemplate builds a document from a template into a documents group for a
''' business object. Its options cover save state, name and whether saving is allowed, or showing
''' the document in a separate window. ShowExistingDocument and GetObjectUIOByFOIDR work from a
''' document FOIDR, while the fill methods fill and show a template or fill Word tags, optionally as
''' PDF.
''' </summary>
Public Interface IExportUIO

  Function TemplateSelect(ByVal TemlateTypeOIDR As String, _
                        Optional ByVal SelectedTemplateOIDR As String = "", _
                        Optional ByVal TemplateGroupOIDR As String = "", _
                        Optional ByVal IsTemplateGroup As Boolean = False) As String

  Function ShowExistingDocument(ByVal DocumentFOIDR As String) As Boolean
  Function GetObjectUIOByFOIDR(ByVal DocumentFOIDR As String) As IBCObjectUIO

  Sub CreateDocumentFromTemplate(ByVal TemplateOIDR As String, ByVal DocumentsGroupOIDR As String, _
                                 ByVal DocumentFUIO As IBCObjectUIO, Optional ByVal DocumentFOID As String = "", _
                                 Optional ByVal IsSaved As Boolean = True, Optional ByVal DocumentName As String = "", _
                                 Optional ByVal CanSave As Boolean = True)

  Sub CreateDocumentFromTemplate(ByVal TemplateOIDR As String, ByVal DocumentsGroupOIDR As String, _
                                 ByVal DocumentFUIO As IBCObjectUIO, ByVal IsShowInSeparateWindows As Boolean)

  Sub TemplateFillAndShow(ByVal TemplateOIDR As String, ByVal DocumentFUIO As IBCObjectUIO)

  Function Word_OpenXML_FillTags(ByVal documentTags As Object, Optional ByVal ConvertToPDF As Boolean = False) As String

End Interface
