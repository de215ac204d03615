' Supplies e-mail parts for a data row: an attachment name that depends on PDF conversion, a
' subject and a body. It also reports whether an attachment template exists and whether it can be
' converted to PDF.
Imports System
Imports System.Data

Public Interface IBCObjectEmail

  Function GetEMailAttachmentName(ByVal Row As DataRow, ByVal ConvertToPDF As Boolean) As String
  Function GetEMailSubject(ByVal Row As DataRow) As String
  Function GetEMailBody(ByVal Row As DataRow) As String
  ReadOnly Property IsAttachmentTemplateAvailable() As Boolean
  ReadOnly Property IsAttachmentConvertibleToPDF() As Boolean

End Interface
