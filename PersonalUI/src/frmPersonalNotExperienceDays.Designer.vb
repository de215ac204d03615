<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalNotExperienceDays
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
        Me.components = New System.ComponentModel.Container
        Me.txtDays = New BCBaseViews.BCTextBox(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(89, 35)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(176, 35)
        '
        'txtDays
        '
        Me.txtDays.DefaultValue = "0"
        Me.txtDays.InputFormat = ""
        Me.txtDays.InputType = BCBaseViews.BCTextBox.enumInputType.Maskinput
        Me.txtDays.IsCanBeEmpty = True
        Me.txtDays.IsValid = True
        Me.txtDays.Location = New System.Drawing.Point(219, 7)
        Me.txtDays.Name = "txtDays"
        Me.txtDays.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDays.RangeMax = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtDays.RangeMin = New Decimal(New Integer() {999, 0, 0, -2147483648})
        Me.txtDays.Size = New System.Drawing.Size(43, 20)
        Me.txtDays.TabIndex = 101
        Me.txtDays.Text = "0"
        Me.txtDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDays.WithDecimals = False
        Me.txtDays.WithNegative = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(202, 13)
        Me.Label1.TabIndex = 102
        Me.Label1.Text = "Neįtraukiamų į darbo stažą dienų skaičius" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'frmPersonalNotExperienceDays
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(264, 62)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtDays)
        Me.Name = "frmPersonalNotExperienceDays"
        Me.Controls.SetChildIndex(Me.txtDays, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtDays As BCBaseViews.BCTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
