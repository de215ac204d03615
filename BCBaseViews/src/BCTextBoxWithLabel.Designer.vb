<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BCTextBoxWithLabel
    Inherits System.Windows.Forms.UserControl

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If (disposing AndAlso (Not (components) Is Nothing)) Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.BCTextBox = New BCBaseViews.BCTextBox(Me.components)
        Me.lbl = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'BCTextBox
        '
        Me.BCTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.BCTextBox.InputFormat = ""
        Me.BCTextBox.IsCanBeEmpty = True
        Me.BCTextBox.IsValid = True
        Me.BCTextBox.Location = New System.Drawing.Point(0, 0)
        Me.BCTextBox.Name = "BCTextBox"
        Me.BCTextBox.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BCTextBox.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.BCTextBox.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BCTextBox.Size = New System.Drawing.Size(100, 20)
        Me.BCTextBox.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.BCTextBox.StringInputValidationCustomPattern = ""
        Me.BCTextBox.TabIndex = 0
        Me.BCTextBox.WaterMark = ""
        '
        'lbl
        '
        Me.lbl.AutoSize = True
        Me.lbl.Location = New System.Drawing.Point(0, 4)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(0, 13)
        Me.lbl.TabIndex = 2
        '
        'BCTextBoxWithLabel
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.lbl)
        Me.Controls.Add(Me.BCTextBox)
        Me.Name = "BCTextBoxWithLabel"
        Me.Size = New System.Drawing.Size(109, 24)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#Region " BC Objects "
    Friend WithEvents BCTextBox As BCTextBox
    Friend WithEvents lbl As System.Windows.Forms.Label
#End Region

End Class
