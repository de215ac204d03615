<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BCSideItemView
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.timerAnim = New System.Windows.Forms.Timer(Me.components)
        Me.imgLst = New System.Windows.Forms.ImageList(Me.components)
        Me.SelItem = New System.Windows.Forms.ListView()
        Me.SelColumnHeader = New System.Windows.Forms.ColumnHeader()
        Me.timerOpen = New System.Windows.Forms.Timer(Me.components)
        Me.mnuItems = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ListItems = New BCViews.BCSideListItem()
        Me.Button = New BCButtonV(Me.components)
        Me.SuspendLayout()
        '
        'timerAnim
        '
        Me.timerAnim.Interval = 1
        '
        'imgLst
        '
        Me.imgLst.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imgLst.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgLst.TransparentColor = System.Drawing.Color.Transparent
        '
        'SelItem
        '
        Me.SelItem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelItem.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SelItem.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.SelColumnHeader})
        Me.SelItem.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.SelItem.FullRowSelect = True
        Me.SelItem.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.SelItem.Location = New System.Drawing.Point(1, 1)
        Me.SelItem.Name = "SelItem"
        Me.SelItem.Scrollable = False
        Me.SelItem.Size = New System.Drawing.Size(222, 18)
        Me.SelItem.SmallImageList = Me.imgLst
        Me.SelItem.TabIndex = 11
        Me.SelItem.UseCompatibleStateImageBehavior = False
        Me.SelItem.View = System.Windows.Forms.View.Details
        '
        'SelColumnHeader
        '
        Me.SelColumnHeader.Name = "SelColumnHeader"
        '
        'timerOpen
        '
        Me.timerOpen.Interval = 300
        '
        'mnuItems
        '
        Me.mnuItems.Name = "mnuItems"
        Me.mnuItems.ShowCheckMargin = True
        Me.mnuItems.Size = New System.Drawing.Size(83, 4)
        '
        'ListItems
        '
        Me.ListItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListItems.BackColor = System.Drawing.Color.Silver
        Me.ListItems.Location = New System.Drawing.Point(1, 23)
        Me.ListItems.Margin = New System.Windows.Forms.Padding(0)
        Me.ListItems.Name = "ListItems"
        Me.ListItems.Size = New System.Drawing.Size(243, 72)
        Me.ListItems.TabIndex = 13
        '
        'Button
        '
        Me.Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button.ArrowDown = True
        Me.Button.BackColor = System.Drawing.Color.Transparent
        Me.Button.BCDrawingColor = System.Drawing.Color.Blue
        Me.Button.FillColor = System.Drawing.Color.DarkGray
        Me.Button.HoverColor = System.Drawing.SystemColors.Highlight
        Me.Button.Location = New System.Drawing.Point(225, 2)
        Me.Button.Name = "Button"
        Me.Button.PictureType = BCButtonV.PictureTypes.PictureTypeDoubleArrow
        Me.Button.Size = New System.Drawing.Size(17, 17)
        Me.Button.StaticButton = False
        Me.Button.TabIndex = 12
        Me.Button.UseBackgroundColorFromParent = True
        Me.Button.Visible = False
        '
        'BCSideItemView
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Silver
        Me.Controls.Add(Me.ListItems)
        Me.Controls.Add(Me.Button)
        Me.Controls.Add(Me.SelItem)
        Me.Name = "BCSideItemView"
        Me.Size = New System.Drawing.Size(244, 100)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents timerAnim As System.Windows.Forms.Timer
    Friend WithEvents imgLst As System.Windows.Forms.ImageList
    Friend WithEvents Button As BCButtonV
    Friend WithEvents SelItem As System.Windows.Forms.ListView
    Friend WithEvents SelColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents ListItems As BCSideListItem
    Friend WithEvents timerOpen As System.Windows.Forms.Timer
    Friend WithEvents mnuItems As System.Windows.Forms.ContextMenuStrip

End Class
