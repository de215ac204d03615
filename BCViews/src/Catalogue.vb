''' <summary>
''' Screen and position helpers of the select dialogs and the desktop.
''' </summary>
Friend Module Catalogue

    ''' <summary>
    ''' Left of the control added up through its parents to the form's own Left; the form's border
    ''' and caption are not included.
    ''' </summary>
    Public Function GetOriginalLocationX(ByVal Control As Control) As Integer
        Do While Control IsNot Nothing
            GetOriginalLocationX += Control.Left
            Control = Control.Parent
        Loop
    End Function

    Public Function GetOriginalLocationY(ByVal Control As Control) As Integer
        Do While Control IsNot Nothing
            GetOriginalLocationY += Control.Top
            Control = Control.Parent
        Loop
    End Function

    Public ReadOnly Property AllScreensHight As Integer
        Get
            Return SystemInformation.VirtualScreen.Bottom
        End Get
    End Property

    Public ReadOnly Property AllScreensWidth As Integer
        Get
            Return SystemInformation.VirtualScreen.Right
        End Get
    End Property

    Public ReadOnly Property PrimaryScreensHight As Integer
        Get
            Return Screen.PrimaryScreen.WorkingArea.Height
        End Get
    End Property

    Public ReadOnly Property PrimaryScreensWidth As Integer
        Get
            Return Screen.PrimaryScreen.WorkingArea.Width
        End Get
    End Property

    ''' <summary>
    ''' Picture of the control as it is painted now, scaled to Size pixels wide.
    ''' </summary>
    Public Function GetControlThumb(ByVal Control As Control, ByVal Size As Integer) As Image
        Dim bmp As New Bitmap(Control.Width, Control.Height)
        Control.DrawToBitmap(bmp, New Rectangle(0, 0, Control.Width, Control.Height))
        Return bmp.GetThumbnailImage(Size, Size * Control.Height \ Control.Width, Nothing, IntPtr.Zero)
    End Function

End Module
