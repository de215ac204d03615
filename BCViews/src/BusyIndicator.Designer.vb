<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BusyIndicator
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
        Me.ElementHost = New System.Windows.Forms.Integration.ElementHost
        Me.WPFBusyIndicator = New BCWPFControls.BusyIndicator
        Me.SuspendLayout()
        '
        'ElementHost
        '
        Me.ElementHost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost.Location = New System.Drawing.Point(0, 0)
        Me.ElementHost.Margin = New System.Windows.Forms.Padding(0)
        Me.ElementHost.Name = "ElementHost"
        Me.ElementHost.Size = New System.Drawing.Size(conSize, conSize)
        Me.ElementHost.TabIndex = 0
        Me.ElementHost.Text = "ElementHost"
        Try
            Me.ElementHost.Child = Me.WPFBusyIndicator
        Catch ex As Exception

        End Try
        '
        'BusyIndicator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ElementHost)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "BusyIndicator"
        Me.Size = New System.Drawing.Size(conSize, conSize)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ElementHost As System.Windows.Forms.Integration.ElementHost
    Friend WPFBusyIndicator As BCWPFControls.BusyIndicator

End Class
