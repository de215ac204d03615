' Draws a thin horizontal rule across the control with the child Label1 set into it, as a titled
' separator. SetLableLeft places the label by the chosen alignment on load, on resize and whenever
' the text, alignment or label margin changes. OnPaint then draws two segments at half height that
' stop one pixel short of the label's edges. The height follows the label unless the control is
' docked to fill.
Option Strict On
Option Explicit On

Imports System.ComponentModel

Public Class BCLineWithLabel

#Region "Private Members"

    Private mvarLineMargin As Integer = 3
    Private mvarLineColor As System.Drawing.Color = Drawing.Color.DarkGray
    ''' <summary>
    ''' Initial label text until LabelText is set; Load copies it into Label1.
    ''' </summary>
    Private mvarLabelText As String = Name
    Private mvarLabelAligment As enumLabelAligment = enumLabelAligment.enumLeft
    Private mvarLabelMargin As Integer = 5

#End Region

#Region "Events"

    ''' <summary>
    ''' Example: Width 200, LineMargin 3, and a label at Left 8 that is 50 wide draw the line from 3
    ''' to 7 and from 59 to 194 at half height. The right end sits 2 × LineMargin in from the edge,
    ''' the same inset SetLableLeft uses for right alignment.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal pe As System.Windows.Forms.PaintEventArgs)

        MyBase.OnPaint(pe)

        Dim g As Graphics = pe.Graphics
        Dim p As Drawing.Pen
        Dim c As Drawing.Color = mvarLineColor

        g.InterpolationMode = Drawing2D.InterpolationMode.High
        g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        ' With a width under one pixel, GDI+ draws the thinnest line it can, one device pixel.
        p = New Pen(c, 0.1F)

        g.DrawLine(p, mvarLineMargin, CInt(Height / 2), Label1.Left - 1, CInt(Height / 2))
        g.DrawLine(p, Label1.Right + 1, CInt(Height / 2), Width - mvarLineMargin * 2, CInt(Height / 2))
        p.Dispose()

    End Sub

    Private Sub BCLineWithLabel_Load(sender As Object, e As EventArgs) Handles Me.Load
        Label1.Text = mvarLabelText
        SetLableLeft()
    End Sub

    Private Sub BCLineWithLabel_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        SetLableLeft()
        ' Height follows the label so the line at Height / 2 runs through the text's middle; docked to fill (a table
        ' cell), the parent sets it. Under Mono (X11) each resize comes back as a queued WM_WINDOWPOSCHANGED, outside
        ' the parent's layout, so the label's height set against the cell's (the cell setting it back) went on without
        ' end, and a DoEvents meanwhile never returned.
        If Dock <> DockStyle.Fill Then Height = Label1.Height
    End Sub

    ''' <summary>
    ''' Example for Width 200, LineMargin 3, LabelMargin 5 and a 50 px label: left gives 3 + 5 = 8,
    ''' middle gives (200 − 50) / 2 = 75, and right gives 200 − 6 − 5 − 50 = 139.
    ''' </summary>
    Private Sub SetLableLeft()
        Select Case mvarLabelAligment
            Case enumLabelAligment.enumLeft
                Label1.Left = mvarLineMargin + LabelMargin
            Case enumLabelAligment.enumMiddle
                Label1.Left = CInt((Width - Label1.Width) / 2)
            Case Else
                Label1.Left = Width - mvarLineMargin * 2 - LabelMargin - Label1.Width
        End Select
    End Sub

    ''' <summary>
    ''' Every alias equals one of 0, 1 or 2; the Select in SetLableLeft sends enumRight and any
    ''' other value to the right-hand case.
    ''' </summary>
    Public Enum enumLabelAligment
        enumLeft = 0
        enumMiddle = 1
        enumRight = 2
        Left = enumLeft
        eaLeft = enumLeft
        laLEFT = enumLeft
        Left_Aligment = enumLeft
        LeftAligment = enumLeft
        LeftAlign = enumLeft
        LeftFromLine = enumLeft
        ToTheLeft = enumLeft
        [Text] = enumLeft
        Center = enumMiddle
        labelMiddle = enumMiddle
        MIDDLE = enumMiddle
        Right = enumRight
        RightTop = enumRight
    End Enum

#End Region

#Region "Properties"

    <Category("GALDALIA"), Description("отступ линии"), Localizable(True)> _
    Public Property LineMargin() As Integer
        Get
            Return mvarLineMargin
        End Get
        Set(ByVal value As Integer)
            ' Only stored here; the label moves and the line redraws at the next SetLableLeft call
            ' or paint.
            mvarLineMargin = value
        End Set
    End Property

    <Description("цвет линии"), Category("GALDALIA")> _
    Public Property LineColor() As System.Drawing.Color
        Get
            Return mvarLineColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            mvarLineColor = value
            ' Refresh repaints at once, because only OnPaint reads the colour.
            Refresh()
        End Set
    End Property

    <Description("текст")> _
    <Category("GALDALIA")> _
    <Localizable(True)> _
    Public Property LabelText() As String
        Get
            Return mvarLabelText
        End Get
        Set(ByVal value As String)
            mvarLabelText = value
            Label1.Text = mvarLabelText
            SetLableLeft()
            ' Invalidate redraws the line around the label's new width and position.
            Invalidate()
        End Set
    End Property

    <Description("выравнивание текста")> _
    <Category("GALDALIA")> _
    <Localizable(True)> _
    Public Property LabelAligment() As enumLabelAligment
        Get
            Return mvarLabelAligment
        End Get
        Set(ByVal value As enumLabelAligment)
            mvarLabelAligment = value
            Call SetLableLeft()
        End Set
    End Property

    <Description("отступ текста")> _
    <Category("GALDALIA")> _
    <Localizable(True)> _
    Public Property LabelMargin() As Integer
        Get
            Return mvarLabelMargin
        End Get
        Set(ByVal value As Integer)
            mvarLabelMargin = value
            Call SetLableLeft()
        End Set
    End Property

#End Region

End Class
