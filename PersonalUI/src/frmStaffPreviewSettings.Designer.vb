<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStaffPreviewSettings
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtpDatePreview = New System.Windows.Forms.DateTimePicker
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(95, 68)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(182, 68)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 13)
        Me.Label1.TabIndex = 101
        Me.Label1.Text = "Peržiūros data"
        '
        'dtpDatePreview
        '
        Me.dtpDatePreview.Checked = False
        Me.dtpDatePreview.CustomFormat = ""
        Me.dtpDatePreview.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDatePreview.Location = New System.Drawing.Point(95, 9)
        Me.dtpDatePreview.Name = "dtpDatePreview"
        Me.dtpDatePreview.Size = New System.Drawing.Size(94, 20)
        Me.dtpDatePreview.TabIndex = 102
        Me.dtpDatePreview.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        'frmStaffPreviewSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(270, 95)
        Me.Controls.Add(Me.dtpDatePreview)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmStaffPreviewSettings"
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.dtpDatePreview, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label

    Protected WithEvents dtpDatePreview As System.Windows.Forms.DateTimePicker

End Class
