<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutoComplete
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.lsbAutoComplete = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'lsbAutoComplete
        '
        Me.lsbAutoComplete.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsbAutoComplete.FormattingEnabled = True
        Me.lsbAutoComplete.HorizontalScrollbar = True
        Me.lsbAutoComplete.Location = New System.Drawing.Point(0, 0)
        Me.lsbAutoComplete.Name = "lsbAutoComplete"
        Me.lsbAutoComplete.Size = New System.Drawing.Size(276, 208)
        Me.lsbAutoComplete.TabIndex = 0
        '
        'frmAutoComplete
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(276, 208)
        Me.ControlBox = False
        Me.Controls.Add(Me.lsbAutoComplete)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmAutoComplete"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "frmAutoComplete"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lsbAutoComplete As System.Windows.Forms.ListBox
End Class
