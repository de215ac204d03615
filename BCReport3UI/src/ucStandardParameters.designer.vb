<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucStandardParameters
    Inherits BCReport3UI.ucBaseFilter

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
        Me.lvwFilters = New BCBaseViews.BCListView(Me.components)
        Me.SortOrder = New System.Windows.Forms.ColumnHeader
        Me.FilterName = New System.Windows.Forms.ColumnHeader
        Me.FilterPreview = New System.Windows.Forms.ColumnHeader
        Me.mnuFilters = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSelect = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditFilter = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAddFilter = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDeleteFilter = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDeleteAll = New System.Windows.Forms.ToolStripMenuItem
        Me.lstSelect = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.mnuFilters.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvwFilters
        '
        Me.lvwFilters.AllowDrop = True
        Me.lvwFilters.BackgroundText = ""
        Me.lvwFilters.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwFilters.BackgroundTextX = 5
        Me.lvwFilters.BackgroundTextY = 50
        Me.lvwFilters.BCObjectUIO = Nothing
        Me.lvwFilters.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.SortOrder, Me.FilterName, Me.FilterPreview})
        Me.lvwFilters.ContextMenuStrip = Me.mnuFilters
        Me.lvwFilters.DependentRowContextMenuStrip = Nothing
        Me.lvwFilters.DependentRowForingKey = Nothing
        Me.lvwFilters.DependentTableName = Nothing
        Me.lvwFilters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwFilters.FullRowSelect = True
        Me.lvwFilters.GridLines = True
        Me.lvwFilters.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwFilters.HideSelection = False
        Me.lvwFilters.Location = New System.Drawing.Point(0, 0)
        Me.lvwFilters.Name = "lvwFilters"
        Me.lvwFilters.RowKey = Nothing
        Me.lvwFilters.Size = New System.Drawing.Size(439, 324)
        Me.lvwFilters.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvwFilters.TabIndex = 0
        Me.lvwFilters.UseCompatibleStateImageBehavior = False
        Me.lvwFilters.View = System.Windows.Forms.View.Details
        '
        'SortOrder
        '
        Me.SortOrder.Text = ""
        Me.SortOrder.Width = 0
        '
        'FilterName
        '
        Me.FilterName.Text = "Pavadinimas"
        Me.FilterName.Width = 149
        '
        'FilterPreview
        '
        Me.FilterPreview.Text = "Reikšmė"
        Me.FilterPreview.Width = 284
        '
        'mnuFilters
        '
        Me.mnuFilters.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSelect, Me.mnuEditFilter, Me.mnuAddFilter, Me.mnuSeparator, Me.mnuDeleteFilter, Me.mnuDeleteAll})
        Me.mnuFilters.Name = "mnuFilters"
        Me.mnuFilters.Size = New System.Drawing.Size(156, 120)
        '
        'mnuSelect
        '
        Me.mnuSelect.Name = "mnuSelect"
        Me.mnuSelect.Size = New System.Drawing.Size(155, 22)
        Me.mnuSelect.Text = "Parinkti"
        '
        'mnuEditFilter
        '
        Me.mnuEditFilter.Name = "mnuEditFilter"
        Me.mnuEditFilter.Size = New System.Drawing.Size(155, 22)
        Me.mnuEditFilter.Text = "Pakeisti"
        '
        'mnuAddFilter
        '
        Me.mnuAddFilter.Name = "mnuAddFilter"
        Me.mnuAddFilter.Size = New System.Drawing.Size(155, 22)
        Me.mnuAddFilter.Text = "Pridėti"
        '
        'mnuSeparator
        '
        Me.mnuSeparator.Name = "mnuSeparator"
        Me.mnuSeparator.Size = New System.Drawing.Size(152, 6)
        '
        'mnuDeleteFilter
        '
        Me.mnuDeleteFilter.Name = "mnuDeleteFilter"
        Me.mnuDeleteFilter.Size = New System.Drawing.Size(155, 22)
        Me.mnuDeleteFilter.Text = "Panaikinti"
        '
        'mnuDeleteAll
        '
        Me.mnuDeleteAll.Name = "mnuDeleteAll"
        Me.mnuDeleteAll.Size = New System.Drawing.Size(155, 22)
        Me.mnuDeleteAll.Text = "Panaikinti visus"
        '
        'lstSelect
        '
        Me.lstSelect.CheckBoxes = True
        Me.lstSelect.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lstSelect.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lstSelect.Location = New System.Drawing.Point(185, 225)
        Me.lstSelect.Name = "lstSelect"
        Me.lstSelect.Size = New System.Drawing.Size(182, 64)
        Me.lstSelect.TabIndex = 1
        Me.lstSelect.UseCompatibleStateImageBehavior = False
        Me.lstSelect.View = System.Windows.Forms.View.Details
        Me.lstSelect.Visible = False
        '
        'ucStandardParameters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lstSelect)
        Me.Controls.Add(Me.lvwFilters)
        Me.Name = "ucStandardParameters"
        Me.Size = New System.Drawing.Size(439, 324)
        Me.mnuFilters.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwFilters As BCBaseViews.BCListView
    Friend WithEvents lstSelect As System.Windows.Forms.ListView
    Friend WithEvents FilterName As System.Windows.Forms.ColumnHeader
    Friend WithEvents FilterPreview As System.Windows.Forms.ColumnHeader
    Friend WithEvents SortOrder As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuFilters As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuSelect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDeleteFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuDeleteAll As System.Windows.Forms.ToolStripMenuItem

End Class
