' Form extension exposing one Button per report type through a default indexer, plus a shared
' click handler.
Imports System.Windows.Forms

Public Interface IFormExtension
  Default Overloads ReadOnly Property Button(ByVal ReportType As String) As Button
  Sub Button_Click(ByVal sender As Object, ByVal parameters As Object)

End Interface
