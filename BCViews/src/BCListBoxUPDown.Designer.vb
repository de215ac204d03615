Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BCListBoxUPDown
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
    Private components As IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.CheckedListBox = New System.Windows.Forms.CheckedListBox
        Me.btnUp = New BCButton
        Me.btnDown = New BCButton
        Me.TimerItemCheck = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'CheckedListBox
        '
        Me.CheckedListBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckedListBox.FormattingEnabled = True
        Me.CheckedListBox.Items.AddRange(New Object() {"aaaa", "bbb", "ccc", "ddd"})
        Me.CheckedListBox.Location = New System.Drawing.Point(0, 0)
        Me.CheckedListBox.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckedListBox.Name = "CheckedListBox"
        Me.CheckedListBox.Size = New System.Drawing.Size(124, 94)
        Me.CheckedListBox.TabIndex = 0
        '
        'btnUp
        '
        Me.btnUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUp.BCButtonAppearance = BCButton.BCButtonStyle.VerticalUpArrow
        Me.btnUp.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnUp.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnUp.Enabled = False
        Me.btnUp.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBilinear
        Me.btnUp.Location = New System.Drawing.Point(125, 0)
        Me.btnUp.Margin = New System.Windows.Forms.Padding(0)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.PenWidth = 2.0!
        Me.btnUp.Size = New System.Drawing.Size(24, 24)
        Me.btnUp.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        Me.btnUp.TabIndex = 1
        Me.btnUp.UseVisualStyleBackColor = True
        '
        'btnDown
        '
        Me.btnDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDown.BCButtonAppearance = BCButton.BCButtonStyle.VerticalDownArrow
        Me.btnDown.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnDown.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnDown.Enabled = False
        Me.btnDown.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnDown.Location = New System.Drawing.Point(125, 25)
        Me.btnDown.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.PenWidth = 2.0!
        Me.btnDown.Size = New System.Drawing.Size(24, 24)
        Me.btnDown.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        Me.btnDown.TabIndex = 2
        Me.btnDown.UseVisualStyleBackColor = True
        '
        'BCListBoxUPDown
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.CheckedListBox)
        Me.Name = "BCListBoxUPDown"
        Me.Size = New System.Drawing.Size(149, 94)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CheckedListBox As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnUp As BCButton
    Friend WithEvents btnDown As BCButton
    Friend WithEvents TimerItemCheck As System.Windows.Forms.Timer

End Class
