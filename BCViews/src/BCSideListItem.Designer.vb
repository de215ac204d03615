<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BCSideListItem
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
        Me.components = New System.ComponentModel.Container
        Me.ListItems = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.imgLst = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'ListItems
        '
        Me.ListItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListItems.AutoArrange = False
        Me.ListItems.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListItems.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.ListItems.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.ListItems.FullRowSelect = True
        Me.ListItems.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListItems.Location = New System.Drawing.Point(0, 0)
        Me.ListItems.Name = "ListItems"
        Me.ListItems.Size = New System.Drawing.Size(185, 117)
        Me.ListItems.SmallImageList = Me.imgLst
        Me.ListItems.TabIndex = 2
        Me.ListItems.UseCompatibleStateImageBehavior = False
        Me.ListItems.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = ""
        Me.ColumnHeader1.Width = 183
        '
        'imgLst
        '
        Me.imgLst.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imgLst.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgLst.TransparentColor = System.Drawing.Color.Transparent
        '
        'BCSideListItem
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.ListItems)
        Me.Name = "BCSideListItem"
        Me.Size = New System.Drawing.Size(187, 120)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListItems As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents imgLst As System.Windows.Forms.ImageList

End Class
