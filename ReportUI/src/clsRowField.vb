' Holds one cell of a report row: its value, an optional key, text alignment, font, border and
' colour settings, and a Merge count.
Imports System.Drawing
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports Microsoft.VisualBasic

<Serializable()> _
Public Class clsRowField
    Public Key As String = ""
    Public Value As Object
    Public Alignment As TextAlignment = TextAlignment.Left
    Public VerticalAlignment As VerticalTextAlignment = VerticalTextAlignment.Middle
    Public FontSize As Byte = 10
    Public FontBold As Boolean = False
    Public FontItalic As Boolean = False
    Public FontUnderline As Boolean = False
    Public BorderTop As Boolean = False
    Public BorderBottom As Boolean = False
    Public BorderLeft As Boolean = False
    Public BorderRight As Boolean = False
    Public ForeColor As Color = Color.Black
    Public BackColor As Color = Color.White
    ''' <summary>
    ''' Zero by default; clsSectionRow.Cell copies its Merge argument here unchanged.
    ''' </summary>
    Public Merge As Integer = 0
End Class
