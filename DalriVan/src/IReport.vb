' Prints list-view content. PritingParameters carries the columns, items, title and arrays of
' header and footer strings, each with its own Font.
Imports System
Imports System.Drawing
Imports System.Windows.Forms

Public Interface IReport

  Sub PrintListViewAdvanced(ByVal PritingParameters As IReport.PritingParameters)

  Structure PritingParameters
    Dim Columns() As ColumnHeader
    Dim Items() As ListViewItem
    Dim Title As String
    Dim arrHeaders() As arrPrintableStrings
    Dim arrFooters() As arrPrintableStrings
  End Structure

  Structure arrPrintableStrings
    Dim Font As Font
    Dim Value As String
  End Structure
End Interface
