''' <summary>
''' A side panel that wraps a list view, letting a host add items with a key, a caption and an
''' image, and read the item count and row height. Items go in through either AddListItem overload;
''' Clear resets both the items and imgLst. The first overload appends to imgLst and refers to the
''' image by its position, so Clear and that overload must stay in step. Resize and Load keep the
''' list sized to the control, and double-clicks, clicks and mouse-leave on the inner list are
''' raised again as this control's own events.
''' </summary>
<System.Diagnostics.DebuggerStepThrough()> _
Public Class BCSideListItem
    Inherits System.Windows.Forms.UserControl

    Public WriteOnly Property imgListExt() As System.Windows.Forms.ImageList
        Set(ByVal value As System.Windows.Forms.ImageList)
            Me.ListItems.SmallImageList = value
        End Set
    End Property

    Private Sub BCSideListItem_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.ListItems.Height = Me.Height
        ' The first column fills the width less 20 pixels, so a width of 200 gives 180. Column 0
        ' must exist.
        Me.ListItems.Columns(0).Width = Me.Width - 20

    End Sub

    Private Sub BCSideListItem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.ListItems.Height = Me.Height
        Me.ListItems.Columns(0).Width = Me.Width - 20

        SetUpFonts(Me)
    End Sub

    Private Sub SetUpFonts(ByVal ctrlParent As System.Windows.Forms.Control)

        ' Below major version 6 the list keeps its designer font.
        If System.Environment.OSVersion.Version.Major < 6 Then Return

        Me.ListItems.Font = System.Drawing.SystemFonts.MessageBoxFont

    End Sub

    Friend Sub Clear()
        ListItems.Items.Clear()
        Me.imgLst.Images.Clear()
    End Sub

    Public Function AddListItem(ByVal Key As String, _
                                ByVal Name As String, _
                                ByVal Image As Image) As System.Windows.Forms.ListViewItem
        Dim newItem As Windows.Forms.ListViewItem
        ' The count taken before adding is the new image's index: with three images already
        ' stored, the new one gets index 3.
        Dim iIndex As Integer = Me.imgLst.Images.Count
        Me.imgLst.Images.Add(Image)

        newItem = Me.ListItems.Items.Add(Key, Name, iIndex)
        ' The key is also stored in Tag, so the caller can read it back from any returned item.
        newItem.Tag = Key

        Return newItem
    End Function
    Public Function AddListItem(ByVal Key As String, _
                                ByVal Name As String, _
                                ByVal ImageKey As String) As System.Windows.Forms.ListViewItem
        Dim newItem As System.Windows.Forms.ListViewItem

        newItem = Me.ListItems.Items.Add(Key, Name, ImageKey)
        newItem.Tag = Key

        Return newItem
    End Function

    Public ReadOnly Property Count() As Integer
        Get
            Return ListItems.Items.Count
        End Get
    End Property

    Public ReadOnly Property ItemHeigth() As Integer
        Get
            ' An empty list gives 3. Otherwise the height comes from the label bounds of the first
            ' item.
            If ListItems.Items.Count = 0 Then Return 3
            Return ListItems.Items(0).GetBounds(System.Windows.Forms.ItemBoundsPortion.Label).Height

        End Get
    End Property

    Private Sub ListItems_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListItems.DoubleClick
        Me.OnDoubleClick(e)
    End Sub

    Protected Overrides Sub OnDoubleClick(ByVal e As System.EventArgs)
        MyBase.OnDoubleClick(e)
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub ListItems_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListItems.MouseClick
        MyBase.OnMouseClick(e)
    End Sub

    Private Sub ListItems_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListItems.MouseLeave
        MyBase.OnMouseLeave(e)
    End Sub
End Class
