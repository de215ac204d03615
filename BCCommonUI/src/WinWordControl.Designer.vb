Partial Public Class WinWordControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        CloseControl()
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form Designer required variable.
    Private components As System.ComponentModel.Container = Nothing

    Friend WithEvents lblEditorName As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.lblEditorName = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblEditorName
        '
        Me.lblEditorName.AutoSize = True
        Me.lblEditorName.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.lblEditorName.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.lblEditorName.Location = New System.Drawing.Point(12, 9)
        Me.lblEditorName.Name = "lblEditorName"
        Me.lblEditorName.Size = New System.Drawing.Size(101, 25)
        Me.lblEditorName.TabIndex = 0
        Me.lblEditorName.Text = "MS Word"
        '
        'WinWordControl
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.lblEditorName)
        Me.Name = "WinWordControl"
        Me.Size = New System.Drawing.Size(440, 336)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
