<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStaffChartPreviewSettings
    Inherits BCBaseViews.BCDialog

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Me.lvwStaff = New BCBaseViews.BCListView(components)
        Me.mnuSettings = New System.Windows.Forms.ContextMenuStrip(components)
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDeselectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSelectGroupOnly = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(359, 373)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(446, 373)
        '
        'lvwStaff
        '
        Me.lvwStaff.AllowDrop = True
        Me.lvwStaff.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwStaff.BackgroundText = ""
        Me.lvwStaff.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwStaff.BackgroundTextX = 5
        Me.lvwStaff.BackgroundTextY = 50
        Me.lvwStaff.BCObjectUIO = Nothing
        Me.lvwStaff.ContextMenuStrip = Me.mnuSettings
        Me.lvwStaff.FullRowSelect = True
        Me.lvwStaff.GridLines = True
        Me.lvwStaff.HideSelection = False
        Me.lvwStaff.Location = New System.Drawing.Point(3, 5)
        Me.lvwStaff.MultiSelect = False
        Me.lvwStaff.Name = "lvwStaff"
        Me.lvwStaff.Size = New System.Drawing.Size(529, 364)
        Me.lvwStaff.TabIndex = 101
        Me.lvwStaff.UseCompatibleStateImageBehavior = False
        Me.lvwStaff.View = System.Windows.Forms.View.Details
        '
        'mnuSettings
        '
        Me.mnuSettings.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSelectAll, Me.mnuDeselectAll, Me.mnuSelectGroupOnly})
        Me.mnuSettings.Name = "mnuSettings"
        Me.mnuSettings.Size = New System.Drawing.Size(300, 70)
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.Size = New System.Drawing.Size(299, 22)
        Me.mnuSelectAll.Text = "Parinkti visus"
        '
        'mnuDeselectAll
        '
        Me.mnuDeselectAll.Name = "mnuDeselectAll"
        Me.mnuDeselectAll.Size = New System.Drawing.Size(299, 22)
        Me.mnuDeselectAll.Text = "Atšaukti visus"
        '
        'mnuSelectGroupOnly
        '
        Me.mnuSelectGroupOnly.Name = "mnuSelectGroupOnly"
        Me.mnuSelectGroupOnly.Size = New System.Drawing.Size(299, 22)
        Me.mnuSelectGroupOnly.Text = "Atšaukti pareigybes, neturinčias pavaldinių"
        '
        'frmStaffChartPreviewSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(534, 400)
        Me.Controls.Add(Me.lvwStaff)
        Me.Name = "frmStaffChartPreviewSettings"
        Me.Text = "Objektų pasirinkimas struktūros atvaizdavimui"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.lvwStaff, 0)
        Me.mnuSettings.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwStaff As BCBaseViews.BCListView
    Friend WithEvents mnuSettings As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeselectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectGroupOnly As System.Windows.Forms.ToolStripMenuItem
End Class
