<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalOrderPreviewSettings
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
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optByTypes As System.Windows.Forms.RadioButton
    Friend WithEvents optByGroups As System.Windows.Forms.RadioButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optByTypes = New System.Windows.Forms.RadioButton
        Me.optByGroups = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(169, 112)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(256, 112)
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.optByTypes)
        Me.GroupBox1.Controls.Add(Me.optByGroups)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(333, 56)
        Me.GroupBox1.TabIndex = 101
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Įsakymų grupavimas"
        '
        'optByTypes
        '
        Me.optByTypes.AutoSize = True
        Me.optByTypes.Location = New System.Drawing.Point(183, 22)
        Me.optByTypes.Name = "optByTypes"
        Me.optByTypes.Size = New System.Drawing.Size(118, 17)
        Me.optByTypes.TabIndex = 1
        Me.optByTypes.Text = "Pagal įsakymų tipus"
        Me.optByTypes.UseVisualStyleBackColor = True
        '
        'optByGroups
        '
        Me.optByGroups.AutoSize = True
        Me.optByGroups.Checked = True
        Me.optByGroups.Location = New System.Drawing.Point(7, 22)
        Me.optByGroups.Name = "optByGroups"
        Me.optByGroups.Size = New System.Drawing.Size(148, 17)
        Me.optByGroups.TabIndex = 0
        Me.optByGroups.TabStop = True
        Me.optByGroups.Text = "Pagal įsakymų tipų grupes"
        Me.optByGroups.UseVisualStyleBackColor = True
        '
        'frmPersonalOrderPreviewSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(344, 139)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmPersonalOrderPreviewSettings"
        Me.Text = "Įsakymų peržiūros nustatymai"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
