' Draws each combo box item with an optional image from an ImageList, followed by its text. Items
' are expected to be ComboBoxIconItem objects. OnDrawItem finds each item's image by key first,
' then by index. It draws the image at the item's left edge and moves the text right by the list's
' image width. The image list belongs to the control and can be replaced through ImageList. An
' item that cannot be drawn this way falls back to plain text from its ToString.
Imports System.Windows.Forms

<System.Diagnostics.DebuggerStepThrough()> _
Partial Public Class BCComboBox
    Inherits System.Windows.Forms.ComboBox

    Private ComboImageList As New ImageList


    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        Me.New()
        ' Owner-draw fixed mode makes the framework call OnDrawItem for each item instead of
        ' drawing the items itself.
        Me.DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed

        If (Not (container) Is Nothing) Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Public Property ImageList() As System.Windows.Forms.ImageList
        Get
            Return ComboImageList
        End Get
        Set(ByVal value As System.Windows.Forms.ImageList)
            ComboImageList = value
        End Set
    End Property

    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
        e.DrawBackground()
        e.DrawFocusRectangle()

        Dim imagesize As New Size
        ' Every image in the list is drawn at this size, so its Width is a fixed text offset: with
        ' 16x16 images the text starts 16 pixels right of the item's left edge.
        imagesize = ComboImageList.ImageSize

        Dim BoxBounds As New Rectangle

        BoxBounds = e.Bounds

        Dim ComboItem As ComboBoxIconItem, imageindex As Integer
        Dim ForeBrush As New SolidBrush(e.ForeColor)
        Try
            ' Index -1 means there is no item to draw, so this path draws only the background and
            ' focus rectangle.
            If e.Index > -1 Then
                ComboItem = CType(Me.Items(e.Index), ComboBoxIconItem)
                imageindex = ComboItem.ImageIndex
                ' A non-empty key overrides ImageIndex; IndexOfKey returns -1 for an unknown key,
                ' which sends the item to the text-only branch.
                If ComboItem.ImageKey.Length > 0 Then
                    imageindex = ImageList.Images.IndexOfKey(ComboItem.ImageKey)
                End If

                If imageindex <> -1 Then

                    ImageList.Draw(e.Graphics, BoxBounds.Left, BoxBounds.Top, imageindex)
                    e.Graphics.DrawString(ComboItem.Text, e.Font, ForeBrush, _
                       BoxBounds.Left + imagesize.Width, BoxBounds.Top)
                Else
                    e.Graphics.DrawString( _
                       ComboItem.Text, e.Font, ForeBrush, _
                       BoxBounds.Left, BoxBounds.Top)
                End If
            End If
        Catch ex As Exception
            ' Reached when an item is not a ComboBoxIconItem, so the CType fails, or when drawing
            ' throws. The item's ToString, or the control's Text when there is no item, is then
            ' drawn with no image.
            If e.Index <> -1 Then
                e.Graphics.DrawString( _
                     Me.Items(e.Index).ToString, e.Font, ForeBrush, _
                     BoxBounds.Left, BoxBounds.Top)
            Else
                e.Graphics.DrawString( _
                     Text, e.Font, ForeBrush, _
                     BoxBounds.Left, BoxBounds.Top)
            End If
        Finally
            ForeBrush.Dispose()
        End Try

        ' Raises the DrawItem event, so handlers can draw over what was drawn here.
        MyBase.OnDrawItem(e)
    End Sub

End Class


''' <summary>
''' A combo item with text and an optional image. -1 and an empty key mean no image. OnDrawItem
''' above reads Text, ImageIndex and ImageKey.
''' </summary>
<System.Diagnostics.DebuggerStepThrough()> _
Public Class ComboBoxIconItem
    Private _text As String
    Private _imageIndex As Integer = -1
    Private _imageKey As String = ""

    Public Property Text() As String
        Get
            Return _text
        End Get
        Set(ByVal value As String)
            _text = value
        End Set
    End Property

    Public Property ImageIndex() As Integer
        Get
            Return _imageIndex
        End Get
        Set(ByVal value As Integer)
            _imageIndex = value
        End Set
    End Property

    Public Property ImageKey() As String
        Get
            Return _imageKey
        End Get
        Set(ByVal value As String)
            _imageKey = value
        End Set
    End Property

    Public Sub New()
        _text = String.Empty
    End Sub

    Public Sub New(ByVal text As String)
        _text = text
    End Sub

    Public Sub New(ByVal text As String, ByVal imageIndex As Integer)
        _text = text
        _imageIndex = imageIndex
    End Sub

    Public Sub New(ByVal text As String, ByVal ImageKey As String)
        _text = text
        _imageKey = ImageKey
    End Sub

    ''' <summary>
    ''' This text is what the Catch fallback in OnDrawItem draws, and what the combo box shows for
    ''' the item when no DisplayMember is set.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return _text
    End Function
End Class
