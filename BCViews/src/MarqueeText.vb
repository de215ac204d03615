''' <summary>
''' Hosts a WPF marquee element, MarqueeTextWPF, inside a WinForms control. Time, text and type pass
''' straight through with no local copy, so the WPF element holds that state. ForeColor and Font
''' keep the WinForms value and push a converted copy to the element, and each resize gives the
''' element the control's size.
''' </summary>
Public Class MarqueeText

    Public Property MarqueeTimeInSecond As Integer
        Get
            Return Me.MarqueeTextWPF.MarqueeTimeInSecond
        End Get
        Set(ByVal value As Integer)
            Me.MarqueeTextWPF.MarqueeTimeInSecond = value
        End Set
    End Property
    Public Property MarqueeText As String
        Get
            Return Me.MarqueeTextWPF.MarqueeText
        End Get
        Set(ByVal value As String)
            Me.MarqueeTextWPF.MarqueeText = value
        End Set
    End Property
    Public Property MarqueeType As BCWPFControls.MarqueeText.EnumType
        Get
            Return Me.MarqueeTextWPF.MarqueeType
        End Get
        Set(ByVal value As BCWPFControls.MarqueeText.EnumType)
            Me.MarqueeTextWPF.MarqueeType = value
        End Set
    End Property
    Public Overrides Property ForeColor As System.Drawing.Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            MyBase.ForeColor = value
            ' Each colour set builds a new solid brush from the same alpha, red, green and blue
            ' channels, so transparency carries over.
            Me.MarqueeTextWPF.Foreground = New System.Windows.Media.SolidColorBrush(System.Windows.Media.Color.FromArgb(value.A, value.R, value.G, value.B))
        End Set
    End Property
    Public Overrides Property Font As System.Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As System.Drawing.Font)
            MyBase.Font = value
            ' Only family name, size and italic carry over; bold and underline are dropped. Size
            ' is converted from points to WPF's device-independent pixels (96 per inch).
            Me.MarqueeTextWPF.FontFamily = New System.Windows.Media.FontFamily(value.FontFamily.Name)
            ' For example, a 9 pt font becomes 9 * 96 / 72 = 12 units.
            Me.MarqueeTextWPF.FontSize = value.SizeInPoints * 96.0 / 72.0
            If value.Italic Then
                Me.MarqueeTextWPF.FontStyle = Windows.FontStyles.Italic
            Else
                Me.MarqueeTextWPF.FontStyle = Windows.FontStyles.Normal
            End If
        End Set
    End Property

    ''' <summary>
    ''' The control's pixel size is copied straight into the element's width and height.
    ''' </summary>
    Private Sub MarqueeText_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.MarqueeTextWPF.Height = Me.Height
        Me.MarqueeTextWPF.Width = Me.Width
    End Sub


End Class
