<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectAddress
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
        Me.components = New System.ComponentModel.Container
        Me.lvwAddresses = New BCBaseViews.BCListView(Me.components)
        Me.mnuAddress = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAddAddress = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditAddress = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDeleteAddress = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAddress.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(309, 237)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(396, 237)
        '
        'lvwAddresses
        '
        Me.lvwAddresses.AllowDrop = True
        Me.lvwAddresses.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwAddresses.BackgroundText = ""
        Me.lvwAddresses.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwAddresses.BackgroundTextX = 5
        Me.lvwAddresses.BackgroundTextY = 50
        Me.lvwAddresses.BCObjectUIO = Nothing
        Me.lvwAddresses.ContextMenuStrip = Me.mnuAddress
        Me.lvwAddresses.EnableColumnAutoResize = False
        Me.lvwAddresses.EnableLineAutoNumeration = False
        Me.lvwAddresses.EnableMenuToDeskTop = False
        Me.lvwAddresses.EnablePrinting = True
        Me.lvwAddresses.FullRowSelect = True
        Me.lvwAddresses.GridLines = True
        Me.lvwAddresses.Header = ""
        Me.lvwAddresses.HideSelection = False
        Me.lvwAddresses.LabelTotalColumnIndex = 1
        Me.lvwAddresses.Location = New System.Drawing.Point(3, 4)
        Me.lvwAddresses.Name = "lvwAddresses"
        Me.lvwAddresses.ShowTotalRow = False
        Me.lvwAddresses.Size = New System.Drawing.Size(479, 227)
        Me.lvwAddresses.TabIndex = 101
        Me.lvwAddresses.UseCompatibleStateImageBehavior = False
        Me.lvwAddresses.View = System.Windows.Forms.View.Details
        '
        'mnuAddress
        '
        Me.mnuAddress.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAddAddress, Me.mnuEditAddress, Me.ToolStripMenuItem1, Me.mnuDeleteAddress})
        Me.mnuAddress.Name = "mnuAddress"
        Me.mnuAddress.Size = New System.Drawing.Size(135, 76)
        '
        'mnuAddAddress
        '
        Me.mnuAddAddress.Name = "mnuAddAddress"
        Me.mnuAddAddress.Size = New System.Drawing.Size(134, 22)
        Me.mnuAddAddress.Text = "Pridėti"
        '
        'mnuEditAddress
        '
        Me.mnuEditAddress.Name = "mnuEditAddress"
        Me.mnuEditAddress.Size = New System.Drawing.Size(134, 22)
        Me.mnuEditAddress.Text = "Redaguoti"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(131, 6)
        '
        'mnuDeleteAddress
        '
        Me.mnuDeleteAddress.Name = "mnuDeleteAddress"
        Me.mnuDeleteAddress.Size = New System.Drawing.Size(134, 22)
        Me.mnuDeleteAddress.Text = "Panaikinti"
        '
        'frmSelectAddress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(484, 264)
        Me.Controls.Add(Me.lvwAddresses)
        Me.Name = "frmSelectAddress"
        Me.Controls.SetChildIndex(Me.lvwAddresses, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.mnuAddress.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwAddresses As BCBaseViews.BCListView
    Friend WithEvents mnuAddress As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAddAddress As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditAddress As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDeleteAddress As System.Windows.Forms.ToolStripMenuItem
End Class
