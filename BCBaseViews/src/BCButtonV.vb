' Draws a small 17 by 17 pixel glyph button, and PictureType picks its look. The choices are a
' double chevron, a minus or a plus over a circle with a white-to-FillColor radial gradient, or a
' gradient box holding a single arrow. OnPaint sends each paint to one painter per type. The
' circle painters read MyColor, while the box painter reads the hover flag and the render-mode
' palette functions. Mouse enter and leave swap MyColor between the hover and drawing colors, set
' the hover flag and invalidate. A click flips ArrowDown unless StaticButton is set, which
' reverses the chevron or arrow on the next paint.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Drawing.Text
Imports System.Runtime.InteropServices

''' <summary>
''' Button with arrow
''' </summary>
<DebuggerStepThrough()> Public Class BCButtonV

    ''' <summary>
    ''' Makes the background transparent before InitializeComponent runs, so any BackColor that
    ''' InitializeComponent sets takes precedence.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Sub New()
        MyBase.New()
        Me.BackColor = Color.Transparent
        Me.InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        ' Runs the parameterless constructor first, then registers with the container so the
        ' control is disposed along with it; a null container is skipped.
        MyClass.New()
        If Not (container Is Nothing) Then
            container.Add(Me)
        End If
    End Sub

    ''' <summary>
    ''' Releases a native icon handle; needed because the handle made by Bitmap.GetHicon is not
    ''' freed when the Icon wrapping it through Icon.FromHandle is disposed.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="DestroyIcon")> _
      Private Shared Function DestroyIcon(ByVal handle As IntPtr) As Boolean
    End Function

#Region "Icon Images"
    ''' <summary>
    ''' Color currently used for chevrons and bars; OnMouseEnter sets it to HoverC and OnMouseLeave
    ''' restores mvarDrawingColor.
    ''' </summary>
    Private MyColor As Color = Color.Blue
    ''' <summary>
    ''' Non-hover drawing color, kept apart from MyColor so that leaving the mouse can restore it.
    ''' </summary>
    Private mvarDrawingColor As Color = Color.Blue
    Private HoverC As Color = Color.BlueViolet
    ''' <summary>
    ''' Outer color of the circle's radial gradient, whose center is always white.
    ''' </summary>
    Private FillC As Color = Color.DarkGray


    ''' <summary>
    ''' Hover flag, read by PaintVistaArrow and GetButton to pick the hot image and the hot palette.
    ''' </summary>
    Private boolMouseOver As Boolean = False
    ''' <summary>
    ''' Optional prebuilt box images per direction and hover state; when the chosen one is Nothing,
    ''' PaintVistaArrow draws a freshly generated image instead.
    ''' </summary>
    Private mVistaDownImage As Image
    Private mVistaDownImageHot As Image
    Private mVistaUpImage As Image
    Private mVistaUpImageHot As Image
    ''' <summary>
    ''' Selects the palette in the ButtonXxx color functions; System uses system colors,
    ''' Professional and any other mode share the same fixed colors.
    ''' </summary>
    Private mvarRenderMode As ToolStripRenderMode = ToolStripRenderMode.Professional

    Private Sub PaintVistaArrow(ByVal e As PaintEventArgs)
        Dim rc As Rectangle = Me.ClientRectangle
        Dim g As Graphics = e.Graphics
        Dim p As New Pen(SystemColors.ControlDark, 2.0F)

        Try
            Dim img As Bitmap
            ' Four-way choice: ArrowDown picks the direction and boolMouseOver picks the hot or
            ' normal variant.
            If mvarArrowDown Then
                If boolMouseOver Then
                    img = Me.mVistaDownImageHot
                Else
                    img = Me.mVistaDownImage
                End If
            Else
                If boolMouseOver Then
                    img = Me.mVistaUpImageHot
                Else
                    img = Me.mVistaUpImage
                End If
            End If

            ' Only a bitmap generated here is disposed below; prebuilt images stay owned by their
            ' fields for later paints.
            Dim bCreated As Boolean = False
            If img Is Nothing Then
                img = Me.GetButton()
                bCreated = True
            End If

            ' The bitmap becomes an HICON drawn into ClientRectangle, so the 17 by 17 image is
            ' scaled to whatever size the control has.
            Dim ico As Icon = Icon.FromHandle(img.GetHicon)
            g.DrawIcon(ico, Me.ClientRectangle)
            If bCreated Then
                img.Dispose()
                img = Nothing
            End If
            ' The native handle is destroyed explicitly before the wrapper is disposed; without
            ' this each paint would leave one icon handle behind.
            DestroyIcon(ico.Handle)
            ico.Dispose()
            ico = Nothing
        Catch ex As Exception

        End Try
        ' Reached whether or not drawing threw, since the catch above ignores every exception and
        ' leaves that paint blank.
        p.Dispose()



    End Sub


    ''' <summary>
    ''' Generate the image for the Vista arrow button
    ''' </summary>
    Private Function GetButton() As Bitmap
        Dim Border As Color
        Dim Gr0 As Color
        Dim Gr1 As Color
        Dim Arrow As Color

        Dim img As Bitmap
        Dim g As Graphics

        Dim pth As GraphicsPath

        Dim pb As LinearGradientBrush
        Dim m1 As Matrix
        Dim p As Pen
        Dim solidbrush As SolidBrush
        ' Two closed 7-point outlines of a thick chevron inside a 10 by 5 box: MyPoints points
        ' down with its tip at (5,4), MyPoints2 points up with its tip at (5,0).
        Dim MyPoints(6) As Point
        Dim MyPoints2(6) As Point
        MyPoints(0) = New Point(1, 0)
        MyPoints(1) = New Point(3, 0)
        MyPoints(2) = New Point(5, 2)
        MyPoints(3) = New Point(7, 0)
        MyPoints(4) = New Point(9, 0)
        MyPoints(5) = New Point(5, 4)
        MyPoints(6) = New Point(1, 0)

        MyPoints2(0) = New Point(1, 4)
        MyPoints2(1) = New Point(5, 0)
        MyPoints2(2) = New Point(9, 4)
        MyPoints2(3) = New Point(7, 4)
        MyPoints2(4) = New Point(5, 2)
        MyPoints2(5) = New Point(3, 4)
        MyPoints2(6) = New Point(1, 4)
        ' Octagon with one-pixel cut corners spanning 0..16 by 0..15, giving a box with softened
        ' corners.
        Dim Points(7) As Point
        Points(0) = New Point(0, 1)
        Points(1) = New Point(1, 0)
        Points(2) = New Point(15, 0)
        Points(3) = New Point(16, 1)
        Points(4) = New Point(16, 14)
        Points(5) = New Point(15, 15)
        Points(6) = New Point(1, 15)
        Points(7) = New Point(0, 14)

        If Me.boolMouseOver Then
            Gr0 = Me.ButtonBackHighColorHot
            Border = Me.ButtonBorderColorHot
            Gr1 = Me.ButtonBackLowColorHot
            Arrow = Me.ButtonForeColorHot
        Else
            Gr0 = Me.ButtonBackHighColor
            Border = Me.ButtonBorderColor
            Gr1 = Me.ButtonBackLowColor
            Arrow = Me.ButtonForeColor
        End If

        ' Sized 17 so the outline's right edge at x=16 still lands inside the bitmap.
        img = New Bitmap(17, 17)
        img.MakeTransparent()

        g = Graphics.FromImage(img)
        g.SmoothingMode = SmoothingMode.AntiAlias
        ' Vertical gradient from Gr0 at the top to Gr1 at row 15; in the normal state both are
        ' Transparent in every render mode, so only the hot state shows a filled box.
        pb = New LinearGradientBrush(New Point(0, 0), New Point(0, 15), Gr0, Gr1)
        g.FillPolygon(pb, Points)
        pb.Dispose()
        p = New Pen(Border)
        g.DrawPolygon(p, Points)
        ' Antialiasing is turned off before the arrow so its small polygon keeps crisp pixel
        ' edges.
        g.SmoothingMode = SmoothingMode.Default

        pth = New GraphicsPath
        If Me.mvarArrowDown Then
            pth.AddPolygon(MyPoints)
        Else
            pth.AddPolygon(MyPoints2)
        End If

        m1 = New Matrix

        ' Shifting by (3,4) centers the arrow: x 1..9 becomes 4..12 around column 8, and y 0..4
        ' becomes 4..8.
        m1.Translate(3, 4)
        pth.Transform(m1)

        p.Dispose()

        p = New Pen(Arrow)
        ' Outline and fill use the same color, so the arrow is solid including its edge pixels.
        g.DrawPolygon(p, pth.PathPoints)

        solidbrush = New SolidBrush(Arrow)
        g.FillPolygon(solidbrush, pth.PathPoints)
        solidbrush.Dispose()

        p.Dispose()
        pth.Dispose()
        g.Dispose()
        m1.Dispose()

        ' The caller owns the returned bitmap and must dispose it.
        Return img
    End Function


    ''' <summary>
    ''' Each palette function returns a value chosen by mvarRenderMode; the Professional branch and
    ''' the fallback return the same color, so only System differs. This one is Transparent in every
    ''' mode.
    ''' </summary>
    Function ButtonBackHighColor() As Color
        If mvarRenderMode = ToolStripRenderMode.System Then
            Return Color.Transparent
        End If

        If mvarRenderMode = ToolStripRenderMode.Professional Then
            Return Color.Transparent
        End If

        Return Color.Transparent
    End Function

    Function ButtonBackHighColorHot() As Color
        If mvarRenderMode = ToolStripRenderMode.System Then
            Return System.Drawing.SystemColors.ButtonHighlight
        End If

        If mvarRenderMode = ToolStripRenderMode.Professional Then
            Return Color.WhiteSmoke
        End If
        Return Color.WhiteSmoke
    End Function

    Function ButtonBackLowColor() As Color
        If mvarRenderMode = ToolStripRenderMode.System Then
            Return Color.Transparent
        End If

        If mvarRenderMode = ToolStripRenderMode.Professional Then
            Return Color.Transparent
        End If

        Return Color.Transparent
    End Function

    Function ButtonBackLowColorHot() As Color
        If mvarRenderMode = ToolStripRenderMode.System Then
            Return System.Drawing.SystemColors.ButtonHighlight
        End If

        If mvarRenderMode = ToolStripRenderMode.Professional Then
            Return Color.LightGray
        End If

        Return Color.LightGray
    End Function

    ''' <summary>
    ''' The normal-state border is visible only in System mode.
    ''' </summary>
    Function ButtonBorderColor() As Color
        If mvarRenderMode = ToolStripRenderMode.System Then
            Return SystemColors.ControlDark
        End If

        If mvarRenderMode = ToolStripRenderMode.Professional Then
            Return Color.Transparent
        End If

        Return Color.Transparent
    End Function

    Function ButtonBorderColorHot() As Color
        If mvarRenderMode = ToolStripRenderMode.System Then
            Return SystemColors.HotTrack
        End If

        If mvarRenderMode = ToolStripRenderMode.Professional Then
            Return Color.Gray
        End If

        Return Color.Gray
    End Function

    Function ButtonForeColor() As Color
        If mvarRenderMode = ToolStripRenderMode.System Then
            Return SystemColors.ControlText
        End If

        If mvarRenderMode = ToolStripRenderMode.Professional Then
            Return Color.Gray
        End If

        Return Color.Gray
    End Function

    ''' <summary>
    ''' The hot arrow is Firebrick outside System mode, while System mode keeps ControlText in both
    ''' states.
    ''' </summary>
    Function ButtonForeColorHot() As Color
        If mvarRenderMode = ToolStripRenderMode.System Then
            Return SystemColors.ControlText
        End If

        If mvarRenderMode = ToolStripRenderMode.Professional Then
            Return Color.Firebrick
        End If

        Return Color.Firebrick
    End Function


    ''' <summary>
    ''' Paint double arrow 
    ''' </summary>
    Private Sub PaintDoubleArrow(ByVal e As PaintEventArgs)
        ' Forces a 17 by 17 size on each paint, so every coordinate below is computed for 17.
        Me.Width = 17
        Me.Height = Me.Width

        ' For 17, Width/3 = 5.67 rounds to 6, Width/2 = 8.5 rounds to 8 under banker's rounding
        ' and 17 - 6 = 11, giving the chevron (6,6),(8,8),(11,6).
        Dim chevronDown As Point() = _
                                    {New Point(CInt(Me.Width / 3), _
                                               CInt(Me.Height / 3)), New Point(CInt((Me.Width / 2)), _
                                               CInt(Me.Height / 2)), New Point(Me.Width - CInt(Me.Width / 3), _
                                               CInt(Me.Height / 3))}

        ' The same chevron 3 pixels lower: (6,9),(8,11),(11,9).
        Dim chevronDownLow As Point() = _
                                       {New Point((CInt(Me.Width / 3)), _
                                               CInt(Me.Height / 3) + 3), New Point((CInt(Me.Width / 2)), _
                                               CInt(Me.Height / 2) + 3), New Point(Me.Width - CInt(Me.Width / 3), _
                                               CInt(Me.Height / 3) + 3)}

        ' Mirrored vertically to (6,11),(8,9),(11,11); chevronUpHigh below sits 3 pixels higher at
        ' (6,8),(8,6),(11,8).
        Dim chevronUp As Point() = _
                                                      {New Point((CInt(Me.Width / 3)), _
                                                              (Me.Height - CInt(Me.Height / 3))), New Point((CInt(Me.Width / 2)), _
                                                              (Me.Height - CInt(Me.Height / 2))), New Point(Me.Width - CInt(Me.Width / 3), _
                                                              (Me.Height - CInt(Me.Height / 3)))}

        Dim chevronUpHigh As Point() = _
                                                                   {New Point((CInt(Me.Width / 3)), _
                                                                           (Me.Height - CInt(Me.Height / 3) - 3)), New Point((CInt(Me.Width / 2)), _
                                                                           (Me.Height - CInt(Me.Height / 2) - 3)), New Point(Me.Width - CInt(Me.Width / 3), _
                                                                           (Me.Height - CInt(Me.Height / 3) - 3))}

        Dim g As Graphics = e.Graphics
        ' With this flag set, Parent must not be Nothing; the clip area takes the parent's
        ' BackColor so the corners around the circle blend in.
        If Me.mvarUseBackgroundColorFromParent Then
            Using bg As New SolidBrush(Me.Parent.BackColor)
                g.FillRectangle(bg, e.ClipRectangle)
            End Using
        Else
            Using bg As New SolidBrush(Me.BackColor)
                g.FillRectangle(bg, e.ClipRectangle)
            End Using
        End If


        g.InterpolationMode = InterpolationMode.High
        g.SmoothingMode = SmoothingMode.AntiAlias

        Dim path As New GraphicsPath

        ' Keeps the ellipse at least 1 pixel wide; at width 17 Kf is 16, so the circle spans
        ' pixels 0 to 16.
        Dim Kf As Integer
        If Me.Width > 1 Then
            Kf = Me.Width - 1
        Else
            Kf = 1
        End If
        path.AddEllipse(0, 0, Kf, Kf)

        ' The single SurroundColors entry applies around the whole edge, fading from the white
        ' center to FillC.
        Dim pth As New PathGradientBrush(path)


        Dim gr(0) As Color

        gr(0) = Me.FillC
        pth.SurroundColors = gr
        pth.CenterColor = Color.White
        g.FillPath(pth, path)
        pth.Dispose()
        path.Dispose()
        Using ep As New Pen(Color.DarkGray, 1)
            g.DrawEllipse(ep, 0, 0, Me.Width - 1, Me.Height - 1)
        End Using

        ' MyColor carries the hover color, so the chevrons change color on mouse enter; ArrowDown
        ' picks the down or up pair.
        Using ap As New Pen(Me.MyColor, 1)
            If mvarArrowDown Then
                g.DrawLines(ap, chevronDown)
                g.DrawLines(ap, chevronDownLow)
            Else
                g.DrawLines(ap, chevronUp)
                g.DrawLines(ap, chevronUpHigh)
            End If
        End Using
    End Sub


    Private Sub PaintMinus(ByVal pe As PaintEventArgs)
        Me.Width = 17
        Me.Height = Me.Width

        ' For 17, Width/5 = 3.4 rounds to 3, 17 - 3.4 = 13.6 rounds to 14 and Height/2 = 8.5
        ' rounds to 8, so the bar runs from (3,8) to (14,8).
        Dim barHorizontal As Point() = _
                                   {New Point(CInt((Me.Width / 5)), _
                                              (CInt(Me.Height / 2))), _
                                               New Point(CInt(Me.Width - Me.Width / 5), _
                                              (CInt(Me.Height / 2)))}

        Dim g As Graphics = pe.Graphics
        If Me.mvarUseBackgroundColorFromParent Then
            Using bg As New SolidBrush(Me.Parent.BackColor)
                g.FillRectangle(bg, pe.ClipRectangle)
            End Using
        Else
            Using bg As New SolidBrush(Me.BackColor)
                g.FillRectangle(bg, pe.ClipRectangle)
            End Using
        End If


        g.InterpolationMode = InterpolationMode.HighQualityBicubic
        ' HighSpeed smoothing draws the circle and the 2-pixel bar without antialiasing, unlike
        ' the double arrow.
        g.SmoothingMode = SmoothingMode.HighSpeed

        Dim path As New GraphicsPath
        Dim Kf As Integer
        If Me.Width > 1 Then
            Kf = Me.Width - 1
        Else
            Kf = 1
        End If

        path.AddEllipse(0, 0, Kf, Kf)
        Dim pth As New PathGradientBrush(path)

        Dim gr(0) As Color

        gr(0) = Me.FillC
        pth.SurroundColors = gr
        pth.CenterColor = Color.White
        g.FillPath(pth, path)
        pth.Dispose()
        path.Dispose()
        Using ep As New Pen(Color.DarkGray, 1)
            g.DrawEllipse(ep, 0, 0, Me.Width - 1, Me.Height - 1)
        End Using
        Using ap As New Pen(Me.MyColor, 2)
            g.DrawLines(ap, barHorizontal)
        End Using
    End Sub

    Private Sub PaintPlus(ByVal pe As PaintEventArgs)
        Me.Width = 17
        Me.Height = Me.Width

        Dim barHorizontal As Point() = _
                                   {New Point(CInt(Me.Width / 5), _
                                              CInt(Me.Height / 2)), _
                                               New Point(CInt(Me.Width - Me.Width / 5), _
                                              (CInt(Me.Height / 2)))}
        ' Vertical bar from (8,3) to (8,14), crossing the horizontal bar (3,8)-(14,8) at (8,8).
        Dim barVertical As Point() = _
                                           {New Point(CInt(Me.Width / 2), _
                                                      CInt(Me.Height / 5)), _
                                           New Point(CInt(Me.Width / 2), _
                                                CInt(Me.Height - Me.Height / 5))}

        Dim g As Graphics = pe.Graphics
        If Me.mvarUseBackgroundColorFromParent Then
            Using bg As New SolidBrush(Me.Parent.BackColor)
                g.FillRectangle(bg, pe.ClipRectangle)
            End Using
        Else
            Using bg As New SolidBrush(Me.BackColor)
                g.FillRectangle(bg, pe.ClipRectangle)
            End Using
        End If


        g.InterpolationMode = InterpolationMode.HighQualityBicubic
        g.SmoothingMode = SmoothingMode.HighSpeed

        Dim path As New GraphicsPath
        Dim Kf As Integer
        If Me.Width > 1 Then
            Kf = Me.Width - 1
        Else
            Kf = 1
        End If
        path.AddEllipse(0, 0, Kf, Kf)

        Dim pth As New PathGradientBrush(path)


        Dim gr(0) As Color

        gr(0) = Me.FillC
        pth.SurroundColors = gr
        pth.CenterColor = Color.White
        g.FillPath(pth, path)
        pth.Dispose()
        path.Dispose()
        Using ep As New Pen(Color.DarkGray, 1)
            g.DrawEllipse(ep, 0, 0, Me.Width - 1, Me.Height - 1)
        End Using
        Using ap As New Pen(Me.MyColor, 2)
            g.DrawLines(ap, barHorizontal)
            g.DrawLines(ap, barVertical)
        End Using
    End Sub


    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' PictureTypeUpDown has no painter of its own and, like any unlisted value, draws the box
        ' arrow.
        Select Case mvarPictureTypes
            Case PictureTypes.PictureTypeDoubleArrow
                Me.PaintDoubleArrow(e)

            Case PictureTypes.PictureTypeMinus
                Me.PaintMinus(e)

            Case PictureTypes.PictureTypePlus
                Me.PaintPlus(e)

            Case PictureTypes.PictureTypeVistaArrow
                Me.PaintVistaArrow(e)

            Case Else
                Me.PaintVistaArrow(e)

        End Select
    End Sub


    Public Enum PictureTypes
        PictureTypeDoubleArrow
        PictureTypeUpDown
        PictureTypeMinus
        PictureTypeVistaArrow
        PictureTypePlus
    End Enum

    ''' <summary>
    ''' A new control starts as the double arrow.
    ''' </summary>
    Private mvarPictureTypes As PictureTypes = PictureTypes.PictureTypeDoubleArrow

    ''' <summary>
    ''' Setting the type repaints at once; ArrowDown affects only the double arrow and box styles.
    ''' </summary>
    <Category("GALDALIA Properties")> _
    <Description("вид стрелочек")> _
    Public Property PictureType() As PictureTypes
        Get
            Return mvarPictureTypes
        End Get
        Set(ByVal Value As PictureTypes)
            mvarPictureTypes = Value
            Me.Invalidate()
        End Set
    End Property

    <Category("GALDALIA Properties")> _
    <Description("")> _
    Public Property FillColor() As Color
        Get
            Return FillC
        End Get
        Set(ByVal value As Color)
            FillC = value
            Me.Invalidate()
        End Set
    End Property

    Private mvarUseBackgroundColorFromParent As Boolean = True
    <Category("GALDALIA Properties")> _
    <Description("")> _
    Public Property UseBackgroundColorFromParent() As Boolean
        Get
            Return mvarUseBackgroundColorFromParent
        End Get
        Set(ByVal value As Boolean)
            mvarUseBackgroundColorFromParent = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Sets both the stored and the current color, so the new color shows at once even while
    ''' hovered, until the next mouse enter or leave.
    ''' </summary>
    <Category("GALDALIA Properties")> _
    <Description("Цвет которым будет нарисован рисунок")> _
    Public Property BCDrawingColor() As Color
        Get
            Return mvarDrawingColor
        End Get
        Set(ByVal value As Color)
            mvarDrawingColor = value
            MyColor = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' No repaint here; the new color is copied into MyColor on the next mouse enter, and the box
    ''' style never uses it.
    ''' </summary>
    <Category("GALDALIA Properties")> _
    <Description("")> _
        Public Property HoverColor() As Color
        Get
            Return HoverC
        End Get
        Set(ByVal val As Color)
            HoverC = val
        End Set
    End Property

    ''' <summary>
    ''' Read by the double arrow painter, GetButton and the image choice in PaintVistaArrow; minus
    ''' and plus ignore it.
    ''' </summary>
    Private mvarArrowDown As Boolean
    <Category("GALDALIA Properties")> _
    <Description("")> _
    Public Property ArrowDown() As Boolean
        Get
            Return Me.mvarArrowDown
        End Get
        Set(ByVal val As Boolean)
            mvarArrowDown = val
            Me.Invalidate()
        End Set
    End Property


    ''' <summary>
    ''' When True, clicks still repaint and raise Click but no longer flip ArrowDown.
    ''' </summary>
    Private mvarStaticButton As Boolean
    <Category("GALDALIA Properties")> _
    <Description("")> _
    Public Property StaticButton() As Boolean
        Get
            Return Me.mvarStaticButton
        End Get
        Set(ByVal val As Boolean)
            Me.mvarStaticButton = val
            Me.Invalidate()
        End Set
    End Property


    ''' <summary>
    ''' The toggle happens before MyBase.OnClick, so Click handlers already see the new ArrowDown
    ''' value.
    ''' </summary>
    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        If Me.mvarStaticButton = False Then
            Me.mvarArrowDown = Not Me.mvarArrowDown
        End If
        Me.Invalidate()
        MyBase.OnClick(e)
    End Sub


    Public Sub ChangeStatus()
        ' Passes Nothing as the event data, so Click handlers receive a null e; otherwise it
        ' behaves like a user click, including the toggle rule.
        OnClick(Nothing)
    End Sub

    ''' <summary>
    ''' MyColor drives the circle styles and boolMouseOver drives the box style; both are set before
    ''' the repaint.
    ''' </summary>
    Protected Overrides Sub OnMouseEnter(ByVal eventargs As System.EventArgs)
        Me.MyColor = Me.HoverC
        boolMouseOver = True
        Me.Invalidate()
        MyBase.OnMouseEnter(eventargs)
    End Sub

    ''' <summary>
    ''' Restores the drawing color and normal palette, mirroring OnMouseEnter.
    ''' </summary>
    Protected Overrides Sub OnMouseLeave(ByVal eventargs As System.EventArgs)
        Me.MyColor = Me.mvarDrawingColor
        boolMouseOver = False
        Me.Invalidate()
        MyBase.OnMouseLeave(eventargs)
    End Sub
#End Region

End Class
