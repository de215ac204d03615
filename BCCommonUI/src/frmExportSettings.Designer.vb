<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportSettings
    Inherits BCViews.BCBaseUC

    'UserControl overrides dispose to clean up the component list.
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
        Me.cmbAvailablePrograms = New System.Windows.Forms.ComboBox
        Me.lblName = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnNew
        '
        Me.btnNew.Visible = False
        '
        'cmbAvailablePrograms
        '
        Me.cmbAvailablePrograms.FormattingEnabled = True
        Me.cmbAvailablePrograms.Location = New System.Drawing.Point(137, 36)
        Me.cmbAvailablePrograms.Name = "cmbAvailablePrograms"
        Me.cmbAvailablePrograms.Size = New System.Drawing.Size(336, 21)
        Me.cmbAvailablePrograms.TabIndex = 5
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(6, 39)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(108, 13)
        Me.lblName.TabIndex = 6
        Me.lblName.Text = "Naudojama programa"
        '
        'frmExportSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.cmbAvailablePrograms)
        Me.Controls.Add(Me.lblName)
        Me.Name = "frmExportSettings"
        Me.Controls.SetChildIndex(Me.lblName, 0)
        Me.Controls.SetChildIndex(Me.cmbAvailablePrograms, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbAvailablePrograms As System.Windows.Forms.ComboBox
    Friend WithEvents lblName As System.Windows.Forms.Label

End Class
