<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTaxGroups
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.lvwGroups = New BCBaseViews.BCListView(Me.components)
        Me.chkWithGroups = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbTaxGroup = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(240, 236)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(327, 236)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 13)
        Me.Label1.TabIndex = 101
        Me.Label1.Text = "Pavadinimas:"
        '
        'lvwGroups
        '
        Me.lvwGroups.AllowDrop = True
        Me.lvwGroups.CheckBoxes = True
        Me.lvwGroups.GridLines = True
        Me.lvwGroups.Location = New System.Drawing.Point(4, 56)
        Me.lvwGroups.Name = "lvwGroups"
        Me.lvwGroups.Size = New System.Drawing.Size(407, 173)
        Me.lvwGroups.TabIndex = 103
        Me.lvwGroups.UseCompatibleStateImageBehavior = False
        Me.lvwGroups.View = System.Windows.Forms.View.Details
        '
        'chkWithGroups
        '
        Me.chkWithGroups.AutoSize = True
        Me.chkWithGroups.Location = New System.Drawing.Point(130, 33)
        Me.chkWithGroups.Name = "chkWithGroups"
        Me.chkWithGroups.Size = New System.Drawing.Size(15, 14)
        Me.chkWithGroups.TabIndex = 104
        Me.chkWithGroups.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 13)
        Me.Label2.TabIndex = 105
        Me.Label2.Text = "Rodyti visus mokesčius:"
        '
        'cmbTaxGroup
        '
        Me.cmbTaxGroup.FormattingEnabled = True
        Me.cmbTaxGroup.Location = New System.Drawing.Point(130, 6)
        Me.cmbTaxGroup.Name = "cmbTaxGroup"
        Me.cmbTaxGroup.Size = New System.Drawing.Size(281, 21)
        Me.cmbTaxGroup.TabIndex = 107
        '
        'frmTaxGroups
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(415, 263)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbTaxGroup)
        Me.Controls.Add(Me.lvwGroups)
        Me.Controls.Add(Me.chkWithGroups)
        Me.Name = "frmTaxGroups"
        Me.Text = "Mokesčio grupė"
        Me.Controls.SetChildIndex(Me.chkWithGroups, 0)
        Me.Controls.SetChildIndex(Me.lvwGroups, 0)
        Me.Controls.SetChildIndex(Me.cmbTaxGroup, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lvwGroups As BCBaseViews.BCListView
    Friend WithEvents chkWithGroups As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbTaxGroup As System.Windows.Forms.ComboBox
End Class
