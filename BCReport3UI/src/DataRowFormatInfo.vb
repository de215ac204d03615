''' <summary>
''' Holds colour, font and style settings for a data row; setting StyleType to anything but None
''' also sets UseSameStyleForAllItems, which is true only for FullRowFormat.
''' </summary>
Public Class DataRowFormatInfo
    Private _styleType As FormatStyle = FormatStyle.None

    Public Property StyleType() As FormatStyle
        Get
            Return _styleType
        End Get
        Set(ByVal value As FormatStyle)
            _styleType = value
            ' None leaves UseSameStyleForAllItems at whatever value it already had.
            If value <> FormatStyle.None Then
                UseSameStyleForAllItems = (value = FormatStyle.FullRowFormat)
            End If
        End Set
    End Property

    Public Property ForeColor() As Color
    Public Property BackColor() As Color
    Public Property Font() As Font

    Public Property UseSameStyleForAllItems() As Boolean

    Public Property IsDetailRow() As Boolean = True
End Class
