' Holds the settings of one report column: caption and key, header row number, size, and separate
' alignment and font size for the header and the field values. It also holds borders, colours, a
' field format and the repeat and page-sum flags.
Imports System.Drawing
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports Microsoft.VisualBasic

<Serializable()> _
Public Class clsSectionColumn
    Public Caption As String = ""
    Public Key As String = ""
    Public HeaderRowNr As Byte = 0
    Public Height As Double = 0
    Public Width As Double = 2
    Public Alignment As TextAlignment = TextAlignment.Center
    Public VerticalAligment As VerticalTextAlignment = VerticalTextAlignment.Middle
    Public FieldAlignment As TextAlignment = TextAlignment.Left
    Public FieldVerticalAlignment As VerticalTextAlignment = VerticalTextAlignment.Middle
    Public FontSize As Byte = 0
    Public FieldFontSize As Byte = 0
    Public FontBold As Boolean = False
    Public BorderTop As Boolean = False
    Public BorderBottom As Boolean = False
    Public BorderLeft As Boolean = False
    Public BorderRight As Boolean = False
    Public ForeColor As Color = Color.Black
    Public BackColor As Color = Color.White
    Public FieldPageSum As Boolean = False
    Public IgnoreRepeatedValues As Boolean = False
    Public FieldFormat As String = ""
    Public CanGrow As Boolean = True
    ''' <summary>
    ''' Set by clsSectionColumns.Column to the 1-based position the column gets in its collection.
    ''' </summary>
    Public myIndex As Integer
End Class
