' Scrolls one TextBlock across a canvas from the right edge until it is fully off the left edge,
' repeating forever, with each pass lasting MarqueeTimeInSecond. The animation restarts on Loaded,
' on every text change and on every size change, each time using the actual sizes at that moment.
' Changing MarqueeType or the duration alone does not restart it.
Imports System.Windows.Controls
Imports System.Windows
Imports System.Windows.Media.Animation
Imports System.ComponentModel
Public Class MarqueeText

    Public Sub New()
        MyBase.New()
        Me.MarqueeType = EnumType.ScrollingRightToLeft
        Me.MarqueeTimeInSecond = 5
        ' Starting from an empty string keeps the Length check in StartAnimation from failing
        ' before any text has been set.
        _MarqueeText = String.Empty
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Private Sub MarqueeText_Loaded(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        ' Actual widths are first known here, and the animation's start and end points are taken
        ' from them.
        StartAnimation()
    End Sub
    Private _MarqueeType As EnumType
    Public Property MarqueeType() As EnumType
        Get
            Return Me._MarqueeType
        End Get
        Set(ByVal Value As EnumType)
            Me._MarqueeType = Value
        End Set
    End Property

    Public Enum EnumType
        ScrollingRightToLeft = 0
    End Enum
    Private _MarqueeTimeInSecond As Int32
    Public Property MarqueeTimeInSecond() As Int32
        Get
            Return Me._MarqueeTimeInSecond
        End Get
        Set(ByVal value As Int32)
            Me._MarqueeTimeInSecond = value
        End Set
    End Property
    Private _MarqueeText As String
    Public Property MarqueeText() As String
        Get
            Return _MarqueeText
        End Get
        Set(ByVal value As String)
            _MarqueeText = value
            StartAnimation()
        End Set
    End Property
    Private Sub StartAnimation()
        tbmarquee.Text = _MarqueeText
        ' Passing Nothing removes any running animation on Canvas.Left, so restarts never stack.
        tbmarquee.BeginAnimation(Canvas.LeftProperty, Nothing)
        ' Empty text leaves the TextBlock still and empty.
        If _MarqueeText.Length = 0 Then Return

        Select Case MarqueeType
            Case EnumType.ScrollingRightToLeft
                RightToLeftMarquee()
            Case Else
        End Select
    End Sub
    Private Sub RightToLeftMarquee()
        ' Below code is just for placing the test in vertical center of canvas
        Dim LabelMargin As Double = (canMain.ActualHeight - tbmarquee.ActualHeight)
        ' For example, a canvas 40 high and text 20 high give a top margin of 10.
        tbmarquee.Margin = New Thickness(0, LabelMargin / 2, 0, 0)

        Dim da As New DoubleAnimation()
        da.From = canMain.ActualWidth
        ' For example, a canvas 300 wide and text 120 wide move Left from 300 to -120, 420 units
        ' in each pass.
        da.[To] = -tbmarquee.ActualWidth
        da.RepeatBehavior = RepeatBehavior.Forever
        da.Duration = New Duration(TimeSpan.FromSeconds(MarqueeTimeInSecond))

        tbmarquee.BeginAnimation(Canvas.LeftProperty, da)
    End Sub
    Private Sub MarqueeText_SizeChanged(sender As Object, e As System.Windows.SizeChangedEventArgs) Handles Me.SizeChanged
        canMain.Height = Me.Height
        canMain.Width = Me.Width
        StartAnimation()
    End Sub
End Class
