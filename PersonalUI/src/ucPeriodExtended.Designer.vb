<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPeriodExtended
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
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker
        Me.txtDays = New BCBaseViews.BCTextBox(Me.components)
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtOutOfExperienceDays = New BCBaseViews.BCTextBox(Me.components)
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.chkCalculateDateTo = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'dtpDateTo
        '
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateTo.Location = New System.Drawing.Point(90, 66)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Size = New System.Drawing.Size(93, 20)
        Me.dtpDateTo.TabIndex = 26
        '
        'txtDays
        '
        Me.txtDays.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDays.DefaultValue = "0"
        Me.txtDays.InputFormat = "{0:#0}"
        Me.txtDays.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        Me.txtDays.IsCanBeEmpty = True
        Me.txtDays.IsValid = False
        Me.txtDays.Location = New System.Drawing.Point(90, 22)
        Me.txtDays.Name = "txtDays"
        Me.txtDays.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDays.RangeMax = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtDays.RangeMin = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtDays.Size = New System.Drawing.Size(93, 20)
        Me.txtDays.TabIndex = 25
        Me.txtDays.Text = "0"
        Me.txtDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDays.WithDecimals = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(2, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 13)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Pabaigos data"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(2, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 13)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Dienų skaičius"
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Checked = False
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateFrom.Location = New System.Drawing.Point(90, 0)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(93, 20)
        Me.dtpDateFrom.TabIndex = 22
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Pradžios data"
        '
        'txtOutOfExperienceDays
        '
        Me.txtOutOfExperienceDays.BackColor = System.Drawing.SystemColors.Window
        Me.txtOutOfExperienceDays.DefaultValue = "0"
        Me.txtOutOfExperienceDays.InputFormat = "{0:#0}"
        Me.txtOutOfExperienceDays.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        Me.txtOutOfExperienceDays.IsCanBeEmpty = True
        Me.txtOutOfExperienceDays.IsValid = True
        Me.txtOutOfExperienceDays.Location = New System.Drawing.Point(90, 44)
        Me.txtOutOfExperienceDays.Name = "txtOutOfExperienceDays"
        Me.txtOutOfExperienceDays.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtOutOfExperienceDays.RangeMax = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtOutOfExperienceDays.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtOutOfExperienceDays.Size = New System.Drawing.Size(93, 20)
        Me.txtOutOfExperienceDays.TabIndex = 32
        Me.txtOutOfExperienceDays.Text = "0"
        Me.txtOutOfExperienceDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOutOfExperienceDays.WithDecimals = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(51, 46)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(25, 13)
        Me.Label6.TabIndex = 31
        Me.Label6.Text = "iš jų"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(188, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(242, 13)
        Me.Label7.TabIndex = 33
        Me.Label7.Text = "neįskaitomų į darbo stažą atostogoms apskaičiuoti"
        '
        'chkCalculateDateTo
        '
        Me.chkCalculateDateTo.AutoSize = True
        Me.chkCalculateDateTo.Checked = True
        Me.chkCalculateDateTo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCalculateDateTo.Location = New System.Drawing.Point(192, 68)
        Me.chkCalculateDateTo.Name = "chkCalculateDateTo"
        Me.chkCalculateDateTo.Size = New System.Drawing.Size(209, 17)
        Me.chkCalculateDateTo.TabIndex = 38
        Me.chkCalculateDateTo.Text = "Laikotarpio automatinis apskaičiavimas"
        Me.chkCalculateDateTo.UseVisualStyleBackColor = True
        '
        'ucPeriodExtended
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.chkCalculateDateTo)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtOutOfExperienceDays)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.dtpDateTo)
        Me.Controls.Add(Me.txtDays)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtpDateFrom)
        Me.Controls.Add(Me.Label1)
        Me.MinimumSize = New System.Drawing.Size(233, 99)
        Me.Name = "ucPeriodExtended"
        Me.Size = New System.Drawing.Size(433, 99)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDays As BCBaseViews.BCTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtOutOfExperienceDays As BCBaseViews.BCTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkCalculateDateTo As System.Windows.Forms.CheckBox

End Class
