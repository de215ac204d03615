' Draws a glyph-only button whose caption is always kept empty. OnPaint chooses one painting
' routine from the BCButtonAppearance value: an arrow, a minus, a plus, three dots, a close cross
' or an embedded icon. The vector routines let the base class paint first. They then draw on
' e.Graphics in BCDrawingColor, or in BCDisabledColor when the control is disabled, using the
' shared pen width, smoothing and interpolation fields. The plus and smoothing-arrow routines draw
' on an enlarged off-screen bitmap and shrink it into the control. The close cross is drawn on a
' 100x100 bitmap that becomes an icon stretched over the client area.
Imports System.Runtime.InteropServices

''' <summary>
''' DebuggerStepThrough makes the debugger step over this class's code, so breakpoints in the
''' painting routines are skipped unless that setting is overridden.
''' </summary>
<System.Diagnostics.DebuggerStepThrough()> Public Class BCButton
    ''' <summary>
    ''' Only the first fourteen members have distinct values (0 to 13). Every later member is an
    ''' alias equal to one of them, and OnPaint switches on the value, so Add paints exactly like
    ''' Plus and Hidden like ThreeDots.
    ''' </summary>
    Public Enum BCButtonStyle
        VerticalSmoothingDownArrow
        VerticalSmoothingUpArrow
        VerticalDownArrow
        VerticalUpArrow
        HorizontalLeftArrow
        HorizontalRightArrow
        Minus
        ThreeDots
        Plus
        'Paint it
        IECloseButton
        SettingsStandard
        SettingsGear
        Check
        Refresh
        ''' <summary>
        ''' From here on each member reuses a value above and adds no drawing of its own. ThreeDots,
        ''' also the default style, collects the most aliases.
        ''' </summary>
        FlatStyle = ThreeDots
        [Default] = ThreeDots
        AdditionalOptions = ThreeDots
        BCPercent = ThreeDots
        BPrev = ThreeDots
        BCTotal = ThreeDots
        Browse = ThreeDots
        BrowserButton = ThreeDots
        [Custom] = ThreeDots
        Darker = ThreeDots
        GradientStyle = ThreeDots
        Line = ThreeDots
        FontAppearance = ThreeDots
        WordTemplate = ThreeDots
        Hidden = ThreeDots
        Add = Plus
        PlusStyle = Plus
        BCPlusSymbolButton = Plus
        SmallAdd = Plus
        Clear = Minus
        DeleteStyle = Minus
        CleanTemplate = Minus
        ''' <summary>
        ''' CloseButton maps to the down arrow, not to IECloseButton; only IECloseButton selects the
        ''' painted cross.
        ''' </summary>
        ArrowDown = VerticalDownArrow
        DownArrow = VerticalDownArrow
        Down = VerticalDownArrow
        CloseButton = VerticalDownArrow
        ArrowUp = VerticalUpArrow
        UpArrow = VerticalUpArrow
        Up = VerticalUpArrow
        NewButton = VerticalUpArrow
        CircleDown = VerticalSmoothingDownArrow
        Share = HorizontalRightArrow
        BCPrevousPageButtonStyle = HorizontalLeftArrow
        [Double] = Check
        BCC = Check
        Refreshable = Refresh
        RefreshStyle = Refresh
        Find = Refresh
        ToolbarButton = Refresh
    End Enum
    ''' <summary>
    ''' InitializeComponent runs first and the text is cleared afterwards, so no caption set during
    ''' initialization survives.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        MyBase.Text = String.Empty
    End Sub
    ''' <summary>
    ''' The setter discards its value and stores an empty string, so the getter always returns empty
    ''' text and no caption is drawn over the glyph. Browsable(False) hides it in the property grid,
    ''' and DefaultValue("") keeps the designer from serializing it.
    ''' </summary>
    <ComponentModel.Browsable(False), ComponentModel.DefaultValue("")> Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal Value As String)
            MyBase.Text = String.Empty
        End Set
    End Property
    ''' <summary>
    ''' Frees the native icon handle that Bitmap.GetHicon creates in PaintIECloseButton; an Icon
    ''' made by Icon.FromHandle does not own that handle, so disposing the Icon does not release it.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="DestroyIcon")> _
    Private Shared Function DestroyIcon(ByVal handle As System.IntPtr) As Boolean
    End Function
    ''' <summary>
    ''' Each routine calls MyBase.OnPaint itself before drawing, so the base painting runs once per
    ''' paint. A value outside 0 to 13, reachable only by casting an integer, matches no case, and
    ''' then neither base painting nor a glyph is drawn.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Select Case mvarBCButtonStyle
            Case BCButtonStyle.VerticalSmoothingDownArrow
                PaintVerticalSmoothingArrow(e, True)
            Case BCButtonStyle.VerticalSmoothingUpArrow
                PaintVerticalSmoothingArrow(e, False)
            Case BCButtonStyle.VerticalDownArrow
                PaintVerticalArrow(e, True)
            Case BCButtonStyle.VerticalUpArrow
                PaintVerticalArrow(e, False)
            Case BCButtonStyle.HorizontalLeftArrow
                PaintHorizontalArrow(e, True)
            Case BCButtonStyle.HorizontalRightArrow
                PaintHorizontalArrow(e, False)
            Case BCButtonStyle.Minus
                PaintMinus(e)
            Case BCButtonStyle.ThreeDots
                PaintThreeDots(e)
            Case BCButtonStyle.Plus
                PaintPlius(e)
            Case BCButtonStyle.IECloseButton
                PaintIECloseButton(e)
            ' The four icon styles share one routine, which selects the resource by inspecting
            ' mvarBCButtonStyle again.
            Case BCButtonStyle.SettingsStandard, BCButtonStyle.SettingsGear, BCButtonStyle.Check, BCButtonStyle.Refresh
                PaintIcon(e)
        End Select
    End Sub
    ''' <summary>
    ''' Default style ThreeDots, which is also the value of many enum aliases.
    ''' </summary>
    Private mvarBCButtonStyle As BCButtonStyle = BCButtonStyle.ThreeDots
    ''' <summary>
    ''' Stroke width in pixels for every vector glyph; the PenWidth setter keeps it at 1 or more.
    ''' </summary>
    Private mvarPenWidth As Single = 2.0F
    Private mvarSmoothingMode As System.Drawing.Drawing2D.SmoothingMode = Drawing2D.SmoothingMode.HighSpeed
    Private mvarInterpolationMode As System.Drawing.Drawing2D.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic

#Region "Properties"
    ''' <summary>
    ''' Used by the vector styles when Enabled is False; the icon and close-cross styles ignore it.
    ''' </summary>
    <ComponentModel.Description("Цвет которым будет нарисован рисунок в случае если кнопка Disable"), ComponentModel.Category("GALDALIA Properties")> _
    Property BCDisabledColor() As System.Drawing.Color
        Get
            BCDisabledColor = mvarDisableColor
        End Get

        Set(ByVal value As System.Drawing.Color)
            mvarDisableColor = value
            ' Refresh invalidates the control and repaints it at once, so the new color shows
            ' immediately.
            Me.Refresh()
        End Set
    End Property
    ''' <summary>
    ''' Color of the glyph for the vector styles while the control is enabled.
    ''' </summary>
    <ComponentModel.Category("GALDALIA Properties"), ComponentModel.Description("Цвет которым будет нарисован рисунок")> _
    Property BCDrawingColor() As System.Drawing.Color
        Get
            BCDrawingColor = MyColor
        End Get

        Set(ByVal value As System.Drawing.Color)
            MyColor = value
            Me.Refresh()
        End Set
    End Property
    ''' <summary>
    ''' Picks the painting routine in OnPaint; assigning an alias stores the value of the member it
    ''' equals.
    ''' </summary>
    <ComponentModel.Description("Стиль рисунка"), ComponentModel.Category("GALDALIA Properties")> _
    Property BCButtonAppearance() As BCButtonStyle
        Get
            BCButtonAppearance = mvarBCButtonStyle
        End Get
        Set(value As BCButtonStyle)
            mvarBCButtonStyle = value
            Me.Refresh()
        End Set
    End Property
    <ComponentModel.Category("GALDALIA Properties"), ComponentModel.Description("Ширина линии")> _
    Property PenWidth() As Single
        Get
            PenWidth = mvarPenWidth
        End Get
        Set(value As Single)
            ' Widths below 1 are raised to 1, e.g. 0.5 is stored as 1.
            If value < 1 Then : value = 1 : End If
            mvarPenWidth = value
            Me.Refresh()
        End Set
    End Property
    <ComponentModel.Description("Антиалиасинг"), ComponentModel.Category("GALDALIA Properties")> _
    Property SmoothingMode() As System.Drawing.Drawing2D.SmoothingMode
        Get
            SmoothingMode = mvarSmoothingMode
        End Get
        Set(value As System.Drawing.Drawing2D.SmoothingMode)
            ' Invalid (-1) and Default (0) are both below 1, so either one is stored as HighSpeed.
            If value < 1 Then : value = Drawing2D.SmoothingMode.HighSpeed : End If
            mvarSmoothingMode = value
            Me.Refresh()
        End Set
    End Property
    <ComponentModel.Category("GALDALIA Properties"), ComponentModel.Description("интерполяция")> _
    Property InterpolationMode() As System.Drawing.Drawing2D.InterpolationMode
        Get
            InterpolationMode = mvarInterpolationMode
        End Get
        Set(value As System.Drawing.Drawing2D.InterpolationMode)
            ' Invalid (-1) and Default (0) are stored as Low instead.
            If value < 1 Then : value = Drawing2D.InterpolationMode.Low : End If
            mvarInterpolationMode = value
            Me.Refresh()
        End Set
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' Draws one embedded icon at its own size, centered in the control; the vector colors and pen
    ''' width play no part.
    ''' </summary>
    Private Sub PaintIcon(e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        Dim grObj As Graphics = e.Graphics
        ' Any exception ends the routine silently, leaving only what the base class painted.
        Try
            Dim icConnect As Icon
            Select Case mvarBCButtonStyle
                Case BCButtonStyle.SettingsStandard
                    icConnect = My.Resources.SettingsStandard
                Case BCButtonStyle.SettingsGear
                    icConnect = My.Resources.SettingsGear
                Case BCButtonStyle.Check
                    icConnect = My.Resources.check
                Case BCButtonStyle.Refresh
                    icConnect = My.Resources.refresh
                Case Else
                    icConnect = My.Resources.SettingsStandard
            End Select

            ' The offsets are halved leftover space, e.g. a 30-pixel-wide button with a 16-pixel
            ' icon gives x = 7.
            grObj.DrawIcon(icConnect, (Me.Width - icConnect.Width) / 2, (Me.Height - icConnect.Height) / 2)


            icConnect.Dispose()
            icConnect = Nothing
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Paints a close cross that fills the whole client rectangle, taken from mCloseButtonImage
    ''' when set and otherwise generated by GetButtonX.
    ''' </summary>
    Private Sub PaintIECloseButton(e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        'Get  button image and direct paint it
        'We create icon from image and paint icon
        Dim rcClient As Rectangle = Me.ClientRectangle
        Dim pnUnderLine As New Pen(System.Drawing.SystemColors.ControlDark, 2)
        Dim gGraphics As Graphics = e.Graphics

        Try
            'Draw close button image
            Dim bmAbsolutImage As Bitmap = mCloseButtonImage
            Dim bDestroyBitmap As Boolean = False
            ' A generated bitmap belongs to this call and is disposed after drawing; an image held
            ' in mCloseButtonImage stays owned by the field and is kept.
            If bmAbsolutImage Is Nothing Then
                bmAbsolutImage = GetButtonX()
                bDestroyBitmap = True
            End If
            ' GetHicon creates a new native icon handle on every paint, which is why DestroyIcon
            ' is called further down.
            Dim icOriginal As Icon = Icon.FromHandle(bmAbsolutImage.GetHicon)
            ' The rectangle overload stretches the icon, so the 100x100 cross shrinks by 5 on a
            ' 20x20 client area.
            gGraphics.DrawIcon(icOriginal, Me.ClientRectangle)

            If bDestroyBitmap Then
                bmAbsolutImage.Dispose()
                bmAbsolutImage = Nothing
            End If

            ' Fix memory leak with icon //
            DestroyIcon(icOriginal.Handle)
            icOriginal.Dispose()
            icOriginal = Nothing
        Catch ex As Exception
        End Try
        ' The pen is disposed outside the Try, so it is released even when drawing fails.
        pnUnderLine.Dispose()
    End Sub
    ''' <summary>
    ''' Builds the large close-cross image: a rounded frame with a gradient fill and a diagonal
    ''' cross, on a 100x100 transparent bitmap.
    ''' </summary>
    Private Function GetButtonX() As Bitmap
        ' //Rectangle Double
        Dim points As Point() = {
            New Point(0, 1), _
            New Point(1, 0), _
            New Point(98, 0), _
            New Point(99, 1), _
            New Point(99, 97), _
            New Point(98, 98), _
            New Point(1, 98), _
            New Point(0, 97)}
        Dim Xpoints As Point() = {
        New Point(20, 20),
        New Point(3, 0),
        New Point(5, 2),
        New Point(7, 0),
        New Point(9, 0),
        New Point(6, 3),
        New Point(6, 4),
        New Point(9, 7),
        New Point(7, 7),
        New Point(5, 5),
        New Point(3, 7),
        New Point(1, 7),
        New Point(4, 4),
        New Point(4, 3)}

        Dim butpath As New Drawing2D.GraphicsPath()
        Dim bbMatrix As New Drawing2D.Matrix()


        ' The colors depend on mvarRenderMode; in Professional mode the fill and border are all
        ' Transparent, so only the gray cross shows.
        Dim colHighColor As Color = ButtonBackHighColor()
        Dim colLowColor As Color = ButtonBackLowColor()
        Dim colBorderColor As Color = ButtonBorderColor()
        Dim colForeColor As Color = ButtonForeColor()

        Dim newImage As New Bitmap(100, 100)
        newImage.MakeTransparent()

        Dim gObj As Graphics = Graphics.FromImage(newImage)
        ' The smoothing and interpolation properties also govern this off-screen drawing.
        gObj.SmoothingMode = mvarSmoothingMode
        gObj.InterpolationMode = mvarInterpolationMode

        Dim penBorder As New Pen(colBorderColor)
        ' The gradient runs top to bottom across the frame height, from the high color at y=0 to
        ' the low color at y=98.
        Dim brushBack As New Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(0, 98), colHighColor, colLowColor)
        gObj.FillPolygon(brushBack, points)
        gObj.DrawPolygon(penBorder, points)
        penBorder.Dispose()
        brushBack.Dispose()

        ' The pen width is not scaled for the 100-pixel canvas, so after shrinking a width of 2
        ' becomes about 0.4 pixels on a 20-pixel button.
        Dim penFore As New Pen(colForeColor, mvarPenWidth)
        penFore.StartCap = Drawing2D.LineCap.Round
        penFore.EndCap = Drawing2D.LineCap.Round
        ' The two diagonals span 20 to 80, leaving a 20-pixel margin on each side inside the
        ' frame.
        gObj.DrawLine(penFore, 20, 20, 80, 80)
        gObj.DrawLine(penFore, 20, 80, 80, 20)
        penFore.Dispose()

        ' //Cleanup.
        butpath.Dispose()
        gObj.Dispose()
        bbMatrix.Dispose()

        Return newImage
    End Function
    ''' <summary>
    ''' Builds a small 17x17 close image: a rounded frame with a filled cross-shaped polygon inside.
    ''' </summary>
    Private Function GetButtonOld() As Bitmap
        ' Fourteen points outline a cross shape on a grid of about 9x7 pixels.
        Dim points As Point() = {
        New Point(1, 0),
        New Point(3, 0),
        New Point(5, 2),
        New Point(7, 0),
        New Point(9, 0),
        New Point(6, 3),
        New Point(6, 4),
        New Point(9, 7),
        New Point(7, 7),
        New Point(5, 5),
        New Point(3, 7),
        New Point(1, 7),
        New Point(4, 4),
        New Point(4, 3)}
        ' The frame is a 16x15 rectangle with each corner cut by one pixel.
        Dim polyXpoints As Point() = {
            New Point(0, 1),
            New Point(1, 0),
            New Point(15, 0),
            New Point(16, 1),
            New Point(16, 14),
            New Point(15, 15),
            New Point(1, 15),
            New Point(0, 14)}

        Dim gPath As New Drawing2D.GraphicsPath()
        Dim bbMatrix As New Drawing2D.Matrix()


        Dim colHighColor As Color = ButtonBackHighColor()
        Dim colLowColor As Color = ButtonBackLowColor()
        Dim colBorderColor As Color = ButtonBorderColor()
        Dim colForeColor As Color = ButtonForeColor()

        Dim newImage As New Bitmap(17, 17)
        newImage.MakeTransparent()

        Dim gObj As Graphics = Graphics.FromImage(newImage)
        ' Antialiasing smooths the frame; the mode is switched back to Default before the cross is
        ' drawn.
        gObj.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        Dim penBorder As New Pen(colBorderColor)
        Dim brushBack As New Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(0, 15), colHighColor, colLowColor)
        gObj.FillPolygon(brushBack, polyXpoints)
        gObj.DrawPolygon(penBorder, polyXpoints)


        gObj.SmoothingMode = Drawing2D.SmoothingMode.Default
        gPath.AddPolygon(points)
        ' Shifting by (3,4) moves the cross from x 1..9, y 0..7 to x 4..12, y 4..11, roughly
        ' centered in the frame.
        bbMatrix.Translate(3, 4)
        gPath.Transform(bbMatrix) 'Camera translation.
        penBorder.Dispose()

        Dim penFore As New Pen(colForeColor)
        ' Drawing the outline and then filling it gives the cross solid edges on the pixel grid.
        gObj.DrawPolygon(penFore, gPath.PathPoints)
        Dim brushFore As New SolidBrush(colForeColor)
        gObj.FillPolygon(brushFore, gPath.PathPoints)
        brushFore.Dispose()
        penFore.Dispose()
        ' //Cleanup.
        gPath.Dispose()
        gObj.Dispose()
        bbMatrix.Dispose()

        Return newImage
    End Function
#End Region

#Region "Colors"
    ''' <summary>
    ''' Glyph color for the enabled state; BCDrawingColor reads and writes it.
    ''' </summary>
    Dim MyColor As Color = System.Drawing.SystemColors.ControlDarkDark
    Dim mvarDisableColor As System.Drawing.Color = System.Drawing.SystemColors.InactiveCaption
    ''' <summary>
    ''' Optional ready-made close image; while it is Nothing, PaintIECloseButton generates one on
    ''' each paint.
    ''' </summary>
    Private mCloseButtonImage As System.Drawing.Image
    ''' <summary>
    ''' This and the following color functions return one color per render mode. System mode uses
    ''' system colors, and Professional and every other mode share the same fixed colors.
    ''' </summary>
    Public Function ButtonBackHighColor() As Color
        If mvarRenderMode = System.Windows.Forms.ToolStripRenderMode.System Then
            ButtonBackHighColor = Color.Transparent
        ElseIf mvarRenderMode = Windows.Forms.ToolStripRenderMode.Professional Then
            ButtonBackHighColor = Color.Transparent
        Else
            ButtonBackHighColor = Color.Transparent
        End If
    End Function
    Public Function ButtonBackHighColorHot() As Color
        If mvarRenderMode = System.Windows.Forms.ToolStripRenderMode.System Then
            ButtonBackHighColorHot = SystemColors.ButtonHighlight
        ElseIf mvarRenderMode = Windows.Forms.ToolStripRenderMode.Professional Then
            ButtonBackHighColorHot = Color.WhiteSmoke
        Else
            ButtonBackHighColorHot = Color.WhiteSmoke
        End If
    End Function
    Public Function ButtonBackLowColor() As Color
        If mvarRenderMode = System.Windows.Forms.ToolStripRenderMode.System Then
            ButtonBackLowColor = Color.Transparent
        ElseIf mvarRenderMode = Windows.Forms.ToolStripRenderMode.Professional Then
            ButtonBackLowColor = Color.Transparent
        Else
            ButtonBackLowColor = Color.Transparent
        End If
    End Function
    Public Function ButtonBackLowColorHot() As Color
        If mvarRenderMode = System.Windows.Forms.ToolStripRenderMode.System Then
            ButtonBackLowColorHot = SystemColors.ButtonHighlight
        ElseIf mvarRenderMode = Windows.Forms.ToolStripRenderMode.Professional Then
            ButtonBackLowColorHot = Color.LightGray
        Else
            ButtonBackLowColorHot = Color.LightGray
        End If
    End Function
    Public Function ButtonBorderColor() As Color
        If mvarRenderMode = System.Windows.Forms.ToolStripRenderMode.System Then
            ButtonBorderColor = SystemColors.ControlDark
        ElseIf mvarRenderMode = Windows.Forms.ToolStripRenderMode.Professional Then
            ButtonBorderColor = Color.Transparent
        Else
            ButtonBorderColor = Color.Transparent
        End If
    End Function
    Public Function ButtonBorderColorHot() As Color
        If mvarRenderMode = System.Windows.Forms.ToolStripRenderMode.System Then
            ButtonBorderColorHot = SystemColors.HotTrack
        ElseIf mvarRenderMode = Windows.Forms.ToolStripRenderMode.Professional Then
            ButtonBorderColorHot = Color.Gray
        Else
            ButtonBorderColorHot = Color.Gray
        End If
    End Function
    Public Function ButtonForeColor() As Color
        If mvarRenderMode = System.Windows.Forms.ToolStripRenderMode.System Then
            ButtonForeColor = SystemColors.ControlText
        ElseIf mvarRenderMode = Windows.Forms.ToolStripRenderMode.Professional Then
            ButtonForeColor = Color.Gray
        Else
            ButtonForeColor = Color.Gray
        End If
    End Function
    Public Function ButtonForeColorHot() As Color
        If mvarRenderMode = System.Windows.Forms.ToolStripRenderMode.System Then
            ButtonForeColorHot = SystemColors.ControlText
        ElseIf mvarRenderMode = Windows.Forms.ToolStripRenderMode.Professional Then
            ButtonForeColorHot = (Color.Firebrick)
        Else
            ButtonForeColorHot = (Color.Firebrick)
        End If
    End Function
    ''' <summary>
    ''' Selects the branch in each color function; it starts as Professional and nothing in the
    ''' class changes it.
    ''' </summary>
    Private mvarRenderMode As Windows.Forms.ToolStripRenderMode = Windows.Forms.ToolStripRenderMode.Professional
    ''' <summary>
    ''' Draws three short horizontal strokes at mid height, each starting 5 pixels after the
    ''' previous one.
    ''' </summary>
    Private Sub PaintThreeDots(e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics

        Dim ThisColor As Color = MyColor
        If Me.Enabled = False Then ThisColor = mvarDisableColor
        g.InterpolationMode = Drawing2D.InterpolationMode.High
        g.SmoothingMode = mvarSmoothingMode

        Dim pn As New Pen(ThisColor, mvarPenWidth)
        ' With Width 30 the center is 15, so the strokes start at x=9, 14 and 19, each one pen
        ' width long. An odd Width such as 25 gives 12.5, which CInt rounds to the even 12.
        g.DrawLine(pn, CInt(Me.Width / 2) - 6, CInt(Me.Height / 2), CInt(Me.Width / 2) - 6 + mvarPenWidth, CInt(Me.Height / 2))
        g.DrawLine(pn, CInt(Me.Width / 2) - 1, CInt(Me.Height / 2), CInt(Me.Width / 2) - 1 + mvarPenWidth, CInt(Me.Height / 2))
        g.DrawLine(pn, CInt(Me.Width / 2) + 4, CInt(Me.Height / 2), CInt(Me.Width / 2) + 4 + mvarPenWidth, CInt(Me.Height / 2))
        pn.Dispose()
    End Sub
    ''' <summary>
    ''' Draws one horizontal stroke across the control at mid height.
    ''' </summary>
    Private Sub PaintMinus(e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics

        Dim ThisColor As Color = MyColor
        If Me.Enabled = False Then ThisColor = mvarDisableColor
        g.InterpolationMode = Drawing2D.InterpolationMode.High
        g.SmoothingMode = mvarSmoothingMode

        Dim pn As New Pen(ThisColor, mvarPenWidth)
        ' The stroke is inset 4 pixels from each side, e.g. x=4 to 26 on a 30-pixel-wide button.
        g.DrawLine(pn, 4, CInt(Me.Height / 2), Me.Width - 4, CInt(Me.Height / 2))
        pn.Dispose()
    End Sub
    ''' <summary>
    ''' Draws the plus on a bitmap 8 times the control size and shrinks it into the control for
    ''' smoother edges.
    ''' </summary>
    Private Sub PaintPlius(e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        'Получивши в шаблон
        'Рамка = Me.Bounds
        'Рисуем на битмап
        'Битайм = New Bitmap(Рамка.Width * Fator, Рамка.Height * Fator)
        'Выполняем на графике
        'Граф = Graphics . FromImage(Битам)
        'Потребности Граф
        'Переносим битам на экран
        'е.Граф.DrawImage(Bitamp, новая Прямоугольник(BorderThickness, BorderThickness, Width - BorderThickness * 2, Height - BorderThickness * 2), 0, 0, Bitamp.Width, Bitamp.Height, GraphicsUnit.Pixel)

        'В случае с DrawImage у меня в углах прямоугольника начинает
        'рассчитывать. Решение - не нижний курс, но толщиной на дополнительную к рамке.
        Dim fator As Integer = 8 'масштаб
        Dim w As Integer
        Dim h As Integer
        'Наложим битмап на графика, который вывел в пирог
        Dim g As Graphics = e.Graphics
        Dim ThisColor As Color = MyColor
        If Me.Enabled = False Then ThisColor = mvarDisableColor

        g.SmoothingMode = mvarSmoothingMode
        'вспомогательный битмап
        With Me.Bounds
            ' A 24x24 button gives a 192x192 bitmap. The pen becomes 16 pixels wide for a PenWidth
            ' of 2, and both strokes are inset w = 8 bitmap pixels from the edges.
            Dim bmp As New Bitmap(.Width * fator, .Height * fator)
            Dim gg As Graphics = Graphics.FromImage(bmp)
            Dim pn As New Pen(ThisColor, mvarPenWidth * fator)
            w = fator
            h = 3
            gg.SmoothingMode = mvarSmoothingMode
            gg.DrawLine(pn, w, CInt(bmp.Height / 2), bmp.Width - w, CInt(bmp.Height / 2))
            ' The vertical stroke is shifted left by half the unscaled pen width, e.g. x = 96 - 1
            ' = 95 on the 192-pixel bitmap.
            gg.DrawLine(pn, CInt(bmp.Width / 2 - mvarPenWidth / 2), w, CInt(bmp.Width / 2 - mvarPenWidth / 2), bmp.Height - w)
            g.InterpolationMode = mvarInterpolationMode
            ' The bitmap is drawn into a rectangle inset h = 3 pixels on every side. A 24x24
            ' button receives it at 18x18, so the 16-pixel pen ends up about 1.5 pixels wide.
            g.DrawImage(bmp, New Rectangle(h, h, Width - (h * 2), Height - (h * 2)), 0, 0, bmp.Width, bmp.Height, GraphicsUnit.Pixel)
            pn.Dispose()
            gg.Dispose()
            bmp.Dispose()
        End With

    End Sub

    ''' <summary>
    ''' Draws a vertical arrow: a shaft down the center, then a tiny segment at one end that carries
    ''' an arrowhead cap.
    ''' </summary>
    Private Sub PaintVerticalArrow(e As System.Windows.Forms.PaintEventArgs, boolDownArrow As Boolean)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics

        Dim ThisColor As Color = MyColor
        If Me.Enabled = False Then ThisColor = mvarDisableColor
        g.InterpolationMode = Drawing2D.InterpolationMode.High
        g.SmoothingMode = mvarSmoothingMode

        Dim pn As New Pen(ThisColor, mvarPenWidth)
        ' The shaft runs from y=6 to 6 pixels above the bottom edge.
        g.DrawLine(pn, CInt(Me.Width / 2), 6, CInt(Me.Width / 2), Me.Height - 6)
        ' Doubling the width enlarges the ArrowAnchor cap, whose size follows the pen width.
        pn.Width = mvarPenWidth * 2
        If boolDownArrow Then
            pn.EndCap = Drawing2D.LineCap.ArrowAnchor
            ' The one-pixel segment only carries the cap. Its end is at Height-5, so the EndCap
            ' arrowhead points down there.
            g.DrawLine(pn, CInt(Me.Width / 2), Me.Height - 6, CInt(Me.Width / 2), Me.Height - 5)
        Else
            pn.StartCap = Drawing2D.LineCap.ArrowAnchor
            ' For the up arrow the segment starts at y=5, and the StartCap puts the head at the
            ' top end.
            g.DrawLine(pn, CInt(Me.Width / 2), 5, CInt(Me.Width / 2), 6)
        End If
        pn.Dispose()
    End Sub

    ''' <summary>
    ''' Draws a horizontal arrow the same way: a centered shaft plus a one-pixel segment that
    ''' carries the arrowhead cap.
    ''' </summary>
    Private Sub PaintHorizontalArrow(e As System.Windows.Forms.PaintEventArgs, boolLeftArrow As Boolean)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics

        Dim ThisColor As Color = MyColor
        If Me.Enabled = False Then ThisColor = mvarDisableColor
        g.InterpolationMode = Drawing2D.InterpolationMode.High
        g.SmoothingMode = mvarSmoothingMode


        Dim pn As New Pen(ThisColor, mvarPenWidth)
        ' The shaft runs from x=6 to 6 pixels before the right edge.
        g.DrawLine(pn, 6, CInt(Me.Height / 2), Me.Width - 6, CInt(Me.Height / 2))
        pn.Width = mvarPenWidth * 2
        If boolLeftArrow Then
            pn.StartCap = Drawing2D.LineCap.ArrowAnchor
            g.DrawLine(pn, 5, CInt(Me.Height / 2), 6, CInt(Me.Height / 2))
        Else
            pn.StartCap = Drawing2D.LineCap.ArrowAnchor
            ' Here the segment starts at the right end (Width-5) and runs inward, so the StartCap
            ' head sits on the right and points right.
            g.DrawLine(pn, Me.Width - 5, CInt(Me.Height / 2), Me.Width - 6, CInt(Me.Height / 2))
        End If
        pn.Dispose()
    End Sub

    ''' <summary>
    ''' Draws an arrow that runs along the top, down the right side and back along the bottom, with
    ''' an arrowhead at the left end. Everything is drawn on a bitmap twice the control size and
    ''' then shrunk into the control.
    ''' </summary>
    Private Sub PaintVerticalSmoothingArrow(e As System.Windows.Forms.PaintEventArgs, boolDownArrow As Boolean)
        MyBase.OnPaint(e)
        ' All path coordinates below are multiplied by scale, so the shape keeps its proportions
        ' on the enlarged bitmap.
        Dim scale As Integer = 2 'Во сколько раз увеличиваем масштаб рисованных
        'Получивши в шаблон
        'Рамка = Me.Bounds
        'Рисуем на битмап
        'Битайм = New Bitmap(Рамка.Width * Шаблон, Рамка.Height * Шаблон)
        'Выполняем на графике
        'Граф = Graphics . FromImage(Битам)
        'Потребности Граф
        'Переносим битам на экран
        'е.Граф.DrawImage(Bitamp, новая Прямоугольник(BorderThickness, BorderThickness, Width - BorderThickness * 2, Height - BorderThickness * 2), 0, 0, Bitamp.Width, Bitamp.Height, GraphicsUnit.Pixel)

        'В случае с DrawImage у меня в углах прямоугольника начинает
        'рассчитывать. Решение - не нижний курс, но толщиной на дополнительную к рамке.
        Dim w As Integer
        Dim h As Integer
        'Наложим битмап на графика, который вывел в пирог
        Dim g As Graphics = e.Graphics
        Dim ThisColor As Color = MyColor
        If Me.Enabled = False Then ThisColor = mvarDisableColor

        'вспомогательный битмап
        With Me.Bounds
            ' The glyph is drawn at scale times the size and then scaled down. A 20x24 button gives
            ' a 40x48 bitmap with the top line at y=12 from x=6 to 28 and the lower line at y=30.
            ' The head of the down arrow then runs from (6,30) to (14,24) and (14,36).
            Dim bmp As New Bitmap(.Width * scale, .Height * scale)
            Dim gg As Graphics = Graphics.FromImage(bmp)
            w = scale
            ' h is the inset, in control pixels, of the rectangle the bitmap is drawn into.
            h = 3
            gg.InterpolationMode = mvarInterpolationMode
            gg.SmoothingMode = mvarSmoothingMode
            ' Pen width is multiplied by scale too, so the stroke shrinks back to about PenWidth
            ' on screen.
            Dim pn As New Pen(ThisColor, mvarPenWidth * scale)
            Dim GP As New Drawing2D.GraphicsPath
            GP.StartFigure()
            ' Three lines in one figure form the body: the top line, the right side, and the
            ' bottom line, which ends at the left where the arrowhead attaches.
            GP.AddLine(New Point(3 * scale, 6 * scale), New Point(bmp.Width - 6 * scale, 6 * scale))
            GP.AddLine(New Point(bmp.Width - 6 * scale, 6 * scale), New Point(bmp.Width - 6 * scale, bmp.Height - 9 * scale))
            GP.AddLine(New Point(3 * scale, bmp.Height - 9 * scale), New Point(bmp.Width - 6 * scale, bmp.Height - 9 * scale))
            ' A round join softens the two right-hand corners of the body.
            pn.LineJoin = Drawing2D.LineJoin.Round
            gg.DrawPath(pn, GP)
            GP.Dispose()
            ' AddLine joins each new line to the end of the previous one in the same figure. So
            ' the two strokes below form one V that shares the tip at x = 3*scale, and the Miter
            ' join keeps that tip pointed.
            GP = New Drawing2D.GraphicsPath
            GP.StartFigure()
            If boolDownArrow Then
                GP.AddLine(New Point(3 * scale, bmp.Height - 9 * scale), New Point(7 * scale, bmp.Height - 12 * scale))
                GP.AddLine(New Point(3 * scale, bmp.Height - 9 * scale), New Point(7 * scale, bmp.Height - 6 * scale))
            Else
                GP.AddLine(New Point(3 * scale, 6 * scale), New Point(7 * scale, 3 * scale))
                GP.AddLine(New Point(3 * scale, 6 * scale), New Point(7 * scale, 9 * scale))
            End If
            pn.LineJoin = (Drawing2D.LineJoin.Miter)
            gg.DrawPath(pn, GP)
            ' The enlarged bitmap is drawn into the control inset by h = 3 pixels on each side,
            ' e.g. 14x18 for a 20x24 button.
            g.DrawImage(bmp, New Rectangle(h, h, Width - (h * 2), Height - (h * 2)), 0, 0, bmp.Width, bmp.Height, GraphicsUnit.Pixel)
            GP.Dispose()
            pn.Dispose()
            gg.Dispose()
            bmp.Dispose()
        End With

    End Sub
#End Region
End Class
