<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BCElapsedTimer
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
        Me.lblElapsedTime = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblElapsedTime
        '
        Me.lblElapsedTime.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblElapsedTime.Location = New System.Drawing.Point(0, 0)
        Me.lblElapsedTime.Margin = New System.Windows.Forms.Padding(0)
        Me.lblElapsedTime.Name = "lblElapsedTime"
        Me.lblElapsedTime.Size = New System.Drawing.Size(133, 13)
        Me.lblElapsedTime.TabIndex = 31
        Me.lblElapsedTime.Text = "Pildymosi trukmė 00:00:00"
        '
        'BCElapsedTimer
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.lblElapsedTime)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "BCElapsedTimer"
        Me.Size = New System.Drawing.Size(133, 13)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblElapsedTime As System.Windows.Forms.Label

End Class
