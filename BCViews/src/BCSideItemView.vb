' Shows a single selected entry at the top and lets the user pick another entry from a list,
' either through a popup menu (MenuList) or by sliding open a list below it (ShiftDownListView).
' AddListItem puts each entry into both the list and the menu, sharing one BCSideViewItem tag, so
' either path reports the same object. A pick goes through ShowSelectedItem, which copies the
' entry into SelItem and raises SelectItem. OpenCloseList animates the height between ItemHeight
' and MaxHeight, and the hover handlers and the arrow button drive it. The optional BottomControl
' is kept 2 pixels below this control with the same left and width while it moves, resizes or
' animates.
<System.Diagnostics.DebuggerStepThrough()> Public Partial Class BCSideItemView
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Control stacked under this one, set through BottomControl.
    ''' </summary>
    Private BControl As Control
    Friend Const ItemPadding As Integer = 1
    Friend Const MaxMultiply As Integer = 10
    ''' <summary>
    ''' Collapsed height: the button height plus 2.
    ''' </summary>
    Friend ItemHeight As Integer
    ''' <summary>
    ''' Expanded height, recomputed by AddListItem.
    ''' </summary>
    Friend MaxHeight As Integer
    ''' <summary>
    ''' Shared tag object for a list entry and its menu entry.
    ''' </summary>
    Public Class BCSideViewItem
        Public Property Tag As Object
        Public Property Key As String
    End Class
    Public Event SelectItem(Item As Object)

    Public Sub New()
        InitializeComponent()
        Button.Top = 1
        ItemHeight = Button.Height + 2
        ' Default expanded height, ten rows, used until the first AddListItem.
        MaxHeight = ItemHeight * MaxMultiply
        SelItem.Top = 1
        ' Places the list just under the header row so it only shows once the control grows past
        ' ItemHeight.
        ListItems.Top = ItemHeight + 2
    End Sub

    Public WriteOnly Property imgListExt As ImageList
        Set(value As ImageList)
            ' One image list serves the list, the selected-item view and the menu, so an ImageKey
            ' resolves the same in all three.
            ListItems.imgListExt = value
            SelItem.SmallImageList = value
            mnuItems.ImageList = value
        End Set
    End Property
    Private _BCSideItemMenuBehavior As enumBCSideItemMenuBehavior = enumBCSideItemMenuBehavior.MenuList
    Public Property BCSideItemMenuBehavior As enumBCSideItemMenuBehavior
        Set(value As enumBCSideItemMenuBehavior)
            _BCSideItemMenuBehavior = value
            ' A False ArrowDown is the expanded state: setting it True and running OpenCloseList
            ' collapses the list before the mode changes.
            If Me.Button.ArrowDown = False Then
                Me.Button.ArrowDown = True
                OpenCloseList()
            End If
            ' The arrow button is shown only in ShiftDownListView mode.
            Me.Button.Visible = value = enumBCSideItemMenuBehavior.ShiftDownListView
            Invalidate()
        End Set
        Get
            Return _BCSideItemMenuBehavior
        End Get
    End Property
    Public Function AddListItem(Key As String, Name As String, ImageKey As String)
        Dim newitem = ListItems.AddListItem(Key, Name, ImageKey)
        Dim itemCount = ListItems.Count
        ' Room for at least five rows, so a short list still opens to a fixed minimum.
        If itemCount < 5 Then itemCount = 5
        ' Example: with ItemHeigth 16 and 3 items, MaxHeight = (16 + 7) * 5 = 115.
        MaxHeight = (ListItems.ItemHeigth + 7) * itemCount
        Dim newMenuItem As ToolStripMenuItem
        newMenuItem = mnuItems.Items.Add(Name)
        newMenuItem.ImageKey = ImageKey
        AddHandler newMenuItem.Click, AddressOf MnuClick
        Dim v1 As New BCSideViewItem With {.Key = Key}
        newitem.tag = v1
        newMenuItem.Tag = v1
        Return v1
    End Function
    Private Sub SelItem_MouseClick(sender As Object, e As MouseEventArgs) Handles SelItem.MouseClick, MyBase.MouseClick
        If BCSideItemMenuBehavior = enumBCSideItemMenuBehavior.MenuList Then
            mnuItems.Show(CInt(Me.SelItem.PointToScreen(Me.SelItem.Location).X + Me.SelItem.Width),
                          CInt(sender.PointToScreen(Me.SelItem.Location).Y))
        End If
    End Sub
    ''' <summary>
    ''' Keeps at most one menu entry checked.
    ''' </summary>
    Private Sub MnuClick(sender As Object, e As EventArgs)
        Dim t1 As ToolStripMenuItem = (From x As ToolStripMenuItem In mnuItems.Items
         Where x.Checked = True Select x).FirstOrDefault
        If t1 IsNot Nothing Then t1.Checked = False
        sender.Checked = True
        ' Picking the entry that is already checked changes nothing and raises no event.
        If t1 Is sender Then Exit Sub
        RaiseEvent SelectItem(sender)
        ' In MenuList mode ShowSelectedItem returns before raising, so SelectItem fires once, with
        ' the menu item as argument.
        ShowSelectedItem(sender)
    End Sub
    Sub Clear()
        ListItems.Clear()
        mnuItems.Items.Clear()
    End Sub
    Private Sub timerAnim_Tick(sender As Object, e As EventArgs) Handles timerAnim.Tick
        ' Ends the wait loop in OpenCloseList, so each animation step lasts one timer interval.
        Me.timerAnim.Enabled = False
    End Sub
    Private Sub Button_Click(sender As Object, e As EventArgs) Handles Button.Click
        OpenCloseList()
    End Sub
    Dim boolOpenCloseProcess As Boolean = False
    Private Sub OpenCloseList()
        ' Tells the Resize handler to leave column widths alone while the height animates.
        boolOpenCloseProcess = True
        If Me.Button.ArrowDown = False Then
            ' Grows 9 pixels per timer tick. Example: ItemHeight 22, MaxHeight 115 gives heights
            ' 23, 32 … 113, then exactly 115 below.
            For i As Integer = ItemHeight + 1 To MaxHeight Step 9
                Me.timerAnim.Enabled = True
                While Me.timerAnim.Enabled = True
                    ' Pumps messages while waiting, so mouse events and other handlers can run in
                    ' the middle of the animation.
                    Application.DoEvents()
                End While
                Me.Height = i
                If BControl IsNot Nothing Then Me.BControl.Top = Me.Top + Me.Height + 2
            Next
            Me.Height = MaxHeight
        Else
            ' Shrinks from the current height in 9-pixel steps; the final assignment snaps to
            ' ItemHeight exactly.
            For i As Integer = Me.Height To ItemHeight Step -9
                Me.timerAnim.Enabled = True
                While Me.timerAnim.Enabled = True
                    Application.DoEvents()
                End While
                Me.Height = i
                If BControl IsNot Nothing Then Me.BControl.Top = Me.Top + Me.Height + 2
            Next
            Me.Height = ItemHeight
        End If
        If BControl IsNot Nothing Then Me.BControl.Top = Me.Top + Me.Height + 2
        boolOpenCloseProcess = False
    End Sub

    Public Property BottomControl As Control
        Get
            Return BControl
        End Get
        Set(value As Control)
            BControl = value
        End Set
    End Property
    Public Property SelectedItemFont As Font
        Get
            Return SelItem.Font
        End Get
        Set(value As Font)
            SelItem.Font = value
        End Set
    End Property
    ''' <summary>
    ''' Selects the first entry as if the user had picked it; with no entries the index throws and
    ''' the exception is ignored.
    ''' </summary>
    Public Sub GenerateItemDoubleClick()
        Try
            Me.ListItems.ListItems.Items(0).Selected = True
            ' Passes False so the arrow button's status is left unchanged.
            ShowSelectedItem(ListItems.ListItems.Items(0), False)
            If BCSideItemMenuBehavior = enumBCSideItemMenuBehavior.MenuList Then
                Dim t1 As ToolStripMenuItem = Me.mnuItems.Items(0)
                For Each x As ToolStripMenuItem In Me.mnuItems.Items
                    x.Checked = False
                Next
                t1.Checked = True
                RaiseEvent SelectItem(t1)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs on single clicks as well as double clicks.
    ''' </summary>
    Private Sub ListItems_DoubleClick(sender As Object, e As EventArgs) Handles ListItems.DoubleClick, ListItems.MouseClick
        If ListItems.ListItems.SelectedItems.Count = 0 Then Exit Sub
        ShowSelectedItem(ListItems.ListItems.SelectedItems(0))
    End Sub
    ''' <summary>
    ''' Item is late-bound: either a ListViewItem from the list or a ToolStripMenuItem from the
    ''' menu, read through Text, ImageKey and Tag.
    ''' </summary>
    Private Sub ShowSelectedItem(Item As Object, Optional boolButtonChangeStatus As Boolean = True)
        ' SelItem always holds exactly one row: the current selection.
        SelItem.Items.Clear()
        SelItem.Columns(0).Width = SelItem.Width
        With SelItem.Items.Add(Item.Text, Item.ImageKey)
            .Tag = Item.Tag
        End With
        If Me.BCSideItemMenuBehavior = enumBCSideItemMenuBehavior.MenuList Then Exit Sub
        If boolButtonChangeStatus Then Button.ChangeStatus()
        ' In ShiftDownListView mode the event argument is the row in SelItem, whose Tag is the
        ' shared BCSideViewItem.
        RaiseEvent SelectItem(SelItem.Items(0))
    End Sub
    Private Sub BCSideItemView_Move(sender As Object, e As EventArgs) Handles Me.Move
        If BControl IsNot Nothing Then
            With BControl
                .Top = Me.Top + Me.Height + 2
                .Left = Me.Left
                .Width = Me.Width
            End With
        End If
    End Sub
    ''' <summary>
    ''' Fits the control to the parent's width with a 1-pixel margin on each side, then realigns the
    ''' bottom control.
    ''' </summary>
    Public Sub ForceResize()
        If Me.Parent IsNot Nothing Then
            Me.Width = Me.Parent.Width - 2
            Me.Left = 1
        End If
        If BControl IsNot Nothing Then
            With BControl
                .Top = Me.Top + Me.Height + 2
                .Left = Me.Left
                .Width = Me.Width
            End With
        End If
    End Sub
    Private Sub BCSideItemView_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If BControl IsNot Nothing Then
            With BControl
                .Top = Me.Top + Me.Height + 2
                .Left = Me.Left
                .Width = Me.Width
            End With
        End If
        ' Column widths are only recomputed when no open or close animation is running.
        If boolOpenCloseProcess = False Then
            ListItems.ColumnHeader1.Width = Me.Width - 20
            SelColumnHeader.Width = ListItems.ColumnHeader1.Width
        End If
    End Sub
    ''' <summary>
    ''' Propagates the background to the list and the selected-item view.
    ''' </summary>
    Public Overrides Property BackColor As Color
        Set(value As Color)
            MyBase.BackColor = value
            ListItems.BackColor = value
            SelItem.BackColor = value
        End Set
        Get
            Return MyBase.BackColor
        End Get
    End Property

    Private Sub ListItems_MouseLeave(sender As Object, e As EventArgs) Handles ListItems.MouseLeave
        If BCSideItemMenuBehavior = enumBCSideItemMenuBehavior.MenuList Then Exit Sub
        ' Cancels a hover-to-open that has not fired yet.
        timerOpen.Enabled = False
        ' boolOpenClose blocks re-entry, since OpenCloseList pumps messages and this handler can
        ' fire again in the middle of the animation.
        If boolOpenClose Then Exit Sub
        ' Nothing to collapse when the list is already closed.
        If Me.Button.ArrowDown Then Exit Sub
        boolOpenClose = True
        Me.Button.ArrowDown = True
        OpenCloseList()
        boolOpenClose = False
    End Sub

    Private Sub SelItem_MouseEnter(sender As Object, e As EventArgs) Handles SelItem.MouseEnter
        If BCSideItemMenuBehavior = enumBCSideItemMenuBehavior.MenuList Then Exit Sub
        If boolOpenClose Then Exit Sub
        ' Starts the hover delay only while the list is closed; timerOpen_Tick then opens it.
        If Me.Button.ArrowDown = False Then Exit Sub
        timerOpen.Enabled = True
    End Sub

    Private Sub SelItem_MouseLeave(sender As Object, e As EventArgs) Handles SelItem.MouseLeave
        If BCSideItemMenuBehavior = enumBCSideItemMenuBehavior.MenuList Then Exit Sub
        timerOpen.Enabled = False
    End Sub

    Private Sub timerOpen_Tick(sender As Object, e As EventArgs) Handles timerOpen.Tick
        timerOpen.Enabled = False
        boolOpenClose = True
        ' False marks the list as open, so OpenCloseList takes the grow path.
        Me.Button.ArrowDown = False
        OpenCloseList()
        boolOpenClose = False
    End Sub
    ''' <summary>
    ''' Set while a hover-triggered open or close runs, so other hover handlers do nothing until it
    ''' ends.
    ''' </summary>
    Dim boolOpenClose As Boolean = False
End Class
