''' <summary>
''' Pairs an item with colour and font settings and shows as the item's text.
''' </summary>
Public Class FormatInfo
    Public Property Item() As Object
    Public Property ForeColor() As Color
    Public Property BackColor() As Color
    Public Property Font() As Font

    Public Overrides Function ToString() As String
        Return Item.ToString
    End Function
End Class
