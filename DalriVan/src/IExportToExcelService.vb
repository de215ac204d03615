' Fills tags in an Excel OpenXML document at a given path and returns a string.
Imports System

Public Interface IExportToExcelService
  Function Excel_OpenXML_FillTags(ByVal DocumentPathName As String, ByVal documentTags As Object) As String
End Interface
