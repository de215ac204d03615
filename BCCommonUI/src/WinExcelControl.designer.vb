<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WinExcelControl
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
        Me.lblEditorName = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblEditorName
        '
        Me.lblEditorName.AutoSize = True
        Me.lblEditorName.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.lblEditorName.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.lblEditorName.Location = New System.Drawing.Point(3, 2)
        Me.lblEditorName.Name = "lblEditorName"
        Me.lblEditorName.Size = New System.Drawing.Size(103, 25)
        Me.lblEditorName.TabIndex = 1
        Me.lblEditorName.Text = "MS Excel"
        '
        'WinExcelControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblEditorName)
        Me.Name = "WinExcelControl"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblEditorName As System.Windows.Forms.Label

End Class
