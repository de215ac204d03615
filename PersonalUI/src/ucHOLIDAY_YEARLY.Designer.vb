<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucHOLIDAY_YEARLY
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
        Me.components = New System.ComponentModel.Container
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDays = New BCBaseViews.BCTextBox(Me.components)
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker
        Me.chkCalculateDateTo = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Checked = False
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateFrom.Location = New System.Drawing.Point(136, 3)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(93, 20)
        Me.dtpDateFrom.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Atostogų pradžios data"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(119, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Atostogų dienų skaičius"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(119, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Atostogų pabaigos data"
        '
        'txtDays
        '
        Me.txtDays.BackColor = System.Drawing.SystemColors.Window
        Me.txtDays.DefaultValue = "28"
        Me.txtDays.InputFormat = "{0:#0}"
        Me.txtDays.InputType = BCBaseViews.BCTextBox.enumInputType.Integer
        Me.txtDays.IsCanBeEmpty = False
        Me.txtDays.IsValid = True
        Me.txtDays.Location = New System.Drawing.Point(136, 25)
        Me.txtDays.Name = "txtDays"
        Me.txtDays.NumericValue = New Decimal(New Integer() {28, 0, 0, 0})
        Me.txtDays.RangeMax = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtDays.RangeMin = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtDays.Size = New System.Drawing.Size(93, 20)
        Me.txtDays.TabIndex = 15
        Me.txtDays.Text = "28"
        Me.txtDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDays.WithDecimals = False
        '
        'dtpDateTo
        '
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateTo.Location = New System.Drawing.Point(136, 47)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Size = New System.Drawing.Size(93, 20)
        Me.dtpDateTo.TabIndex = 16
        '
        'chkCalculateDateTo
        '
        Me.chkCalculateDateTo.AutoSize = True
        Me.chkCalculateDateTo.Checked = True
        Me.chkCalculateDateTo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCalculateDateTo.Location = New System.Drawing.Point(260, 50)
        Me.chkCalculateDateTo.Name = "chkCalculateDateTo"
        Me.chkCalculateDateTo.Size = New System.Drawing.Size(209, 17)
        Me.chkCalculateDateTo.TabIndex = 20
        Me.chkCalculateDateTo.Text = "Laikotarpio automatinis apskaičiavimas"
        Me.chkCalculateDateTo.UseVisualStyleBackColor = True
        '
        'ucHOLIDAY_YEARLY
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.chkCalculateDateTo)
        Me.Controls.Add(Me.dtpDateTo)
        Me.Controls.Add(Me.txtDays)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtpDateFrom)
        Me.Controls.Add(Me.Label1)
        Me.MinimumSize = New System.Drawing.Size(473, 81)
        Me.Name = "ucHOLIDAY_YEARLY"
        Me.Size = New System.Drawing.Size(473, 81)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDays As BCBaseViews.BCTextBox
    Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkCalculateDateTo As System.Windows.Forms.CheckBox

End Class
