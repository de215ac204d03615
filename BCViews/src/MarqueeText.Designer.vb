<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MarqueeText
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
        Me.MarqueeHost = New System.Windows.Forms.Integration.ElementHost
        Me.MarqueeTextWPF = New BCWPFControls.MarqueeText
        Me.SuspendLayout()
        '
        'MarqueeHost
        '
        Me.MarqueeHost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MarqueeHost.Location = New System.Drawing.Point(0, 0)
        Me.MarqueeHost.Name = "MarqueeHost"
        Me.MarqueeHost.Size = New System.Drawing.Size(150, 49)
        Me.MarqueeHost.TabIndex = 0
        Me.MarqueeHost.Child = Me.MarqueeTextWPF
        '
        'MarqueeText
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.MarqueeHost)
        Me.Name = "MarqueeText"
        Me.Size = New System.Drawing.Size(150, 49)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MarqueeHost As System.Windows.Forms.Integration.ElementHost
    Friend MarqueeTextWPF As BCWPFControls.MarqueeText

End Class
