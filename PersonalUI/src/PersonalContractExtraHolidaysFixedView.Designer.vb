<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PersonalContractExtraHolidaysFixedView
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtDays = New BCBaseViews.BCTextBox(Me.components)
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtComment = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Data"
        '
        'dtpDate
        '
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.Location = New System.Drawing.Point(132, 10)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(94, 20)
        Me.dtpDate.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Dienų skaičius"
        '
        'txtDays
        '
        Me.txtDays.InputType = BCBaseViews.BCTextBox.enumInputType.NumericValue
        Me.txtDays.Location = New System.Drawing.Point(132, 37)
        Me.txtDays.MaxLength = 4
        Me.txtDays.Name = "txtDays"
        Me.txtDays.Size = New System.Drawing.Size(40, 20)
        Me.txtDays.TabIndex = 1
        Me.txtDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDays.WithDecimals = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Komentaras"
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(132, 63)
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(150, 20)
        Me.txtComment.TabIndex = 2
        '
        'PersonalContractExtraHolidaysFixedView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.txtComment)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtDays)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.Label1)
        Me.Name = "PersonalContractExtraHolidaysFixedView"
        Me.Text = "Papildomos atostogos"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDays As BCBaseViews.BCTextBox
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Private WithEvents dtpDate As System.Windows.Forms.DateTimePicker
End Class
