<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBCReportPeriod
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
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtMonthes = New System.Windows.Forms.TextBox
        Me.txtWeeks = New System.Windows.Forms.TextBox
        Me.txtDays = New System.Windows.Forms.TextBox
        Me.optMonthes = New System.Windows.Forms.RadioButton
        Me.optWeeks = New System.Windows.Forms.RadioButton
        Me.optDays = New System.Windows.Forms.RadioButton
        Me.optLastYear = New System.Windows.Forms.RadioButton
        Me.optThisYear = New System.Windows.Forms.RadioButton
        Me.optLastMonth = New System.Windows.Forms.RadioButton
        Me.optThisMonth = New System.Windows.Forms.RadioButton
        Me.optLastWeek = New System.Windows.Forms.RadioButton
        Me.optThisWeek = New System.Windows.Forms.RadioButton
        Me.optLastDay = New System.Windows.Forms.RadioButton
        Me.optThisDay = New System.Windows.Forms.RadioButton
        Me.optFree = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Enabled = True
        Me.btnSave.Location = New System.Drawing.Point(87, 274)
        Me.btnSave.Text = "Gerai"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(174, 274)
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateFrom.Location = New System.Drawing.Point(20, 6)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(92, 20)
        Me.dtpDateFrom.TabIndex = 101
        '
        'dtpDateTo
        '
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateTo.Location = New System.Drawing.Point(150, 7)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Size = New System.Drawing.Size(92, 20)
        Me.dtpDateTo.TabIndex = 102
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(120, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(22, 13)
        Me.Label1.TabIndex = 103
        Me.Label1.Text = "< >"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtMonthes)
        Me.GroupBox1.Controls.Add(Me.txtWeeks)
        Me.GroupBox1.Controls.Add(Me.txtDays)
        Me.GroupBox1.Controls.Add(Me.optMonthes)
        Me.GroupBox1.Controls.Add(Me.optWeeks)
        Me.GroupBox1.Controls.Add(Me.optDays)
        Me.GroupBox1.Controls.Add(Me.optLastYear)
        Me.GroupBox1.Controls.Add(Me.optThisYear)
        Me.GroupBox1.Controls.Add(Me.optLastMonth)
        Me.GroupBox1.Controls.Add(Me.optThisMonth)
        Me.GroupBox1.Controls.Add(Me.optLastWeek)
        Me.GroupBox1.Controls.Add(Me.optThisWeek)
        Me.GroupBox1.Controls.Add(Me.optLastDay)
        Me.GroupBox1.Controls.Add(Me.optThisDay)
        Me.GroupBox1.Controls.Add(Me.optFree)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 29)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(260, 239)
        Me.GroupBox1.TabIndex = 104
        Me.GroupBox1.TabStop = False
        '
        'txtMonthes
        '
        Me.txtMonthes.Location = New System.Drawing.Point(143, 207)
        Me.txtMonthes.Name = "txtMonthes"
        Me.txtMonthes.Size = New System.Drawing.Size(46, 20)
        Me.txtMonthes.TabIndex = 14
        Me.txtMonthes.Text = "0"
        Me.txtMonthes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWeeks
        '
        Me.txtWeeks.Location = New System.Drawing.Point(144, 180)
        Me.txtWeeks.Name = "txtWeeks"
        Me.txtWeeks.Size = New System.Drawing.Size(46, 20)
        Me.txtWeeks.TabIndex = 13
        Me.txtWeeks.Text = "0"
        Me.txtWeeks.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDays
        '
        Me.txtDays.Location = New System.Drawing.Point(144, 154)
        Me.txtDays.Name = "txtDays"
        Me.txtDays.Size = New System.Drawing.Size(46, 20)
        Me.txtDays.TabIndex = 12
        Me.txtDays.Text = "0"
        Me.txtDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'optMonthes
        '
        Me.optMonthes.AutoSize = True
        Me.optMonthes.Location = New System.Drawing.Point(12, 209)
        Me.optMonthes.Name = "optMonthes"
        Me.optMonthes.Size = New System.Drawing.Size(65, 17)
        Me.optMonthes.TabIndex = 11
        Me.optMonthes.TabStop = True
        Me.optMonthes.Text = "Mėnesių"
        Me.optMonthes.UseVisualStyleBackColor = True
        '
        'optWeeks
        '
        Me.optWeeks.AutoSize = True
        Me.optWeeks.Location = New System.Drawing.Point(12, 182)
        Me.optWeeks.Name = "optWeeks"
        Me.optWeeks.Size = New System.Drawing.Size(66, 17)
        Me.optWeeks.TabIndex = 10
        Me.optWeeks.TabStop = True
        Me.optWeeks.Text = "Savaičių"
        Me.optWeeks.UseVisualStyleBackColor = True
        '
        'optDays
        '
        Me.optDays.AutoSize = True
        Me.optDays.Location = New System.Drawing.Point(12, 154)
        Me.optDays.Name = "optDays"
        Me.optDays.Size = New System.Drawing.Size(53, 17)
        Me.optDays.TabIndex = 9
        Me.optDays.TabStop = True
        Me.optDays.Text = "Dienų"
        Me.optDays.UseVisualStyleBackColor = True
        '
        'optLastYear
        '
        Me.optLastYear.AutoSize = True
        Me.optLastYear.Location = New System.Drawing.Point(144, 125)
        Me.optLastYear.Name = "optLastYear"
        Me.optLastYear.Size = New System.Drawing.Size(83, 17)
        Me.optLastYear.TabIndex = 8
        Me.optLastYear.TabStop = True
        Me.optLastYear.Text = "Praėję metai"
        Me.optLastYear.UseVisualStyleBackColor = True
        '
        'optThisYear
        '
        Me.optThisYear.AutoSize = True
        Me.optThisYear.Location = New System.Drawing.Point(12, 125)
        Me.optThisYear.Name = "optThisYear"
        Me.optThisYear.Size = New System.Drawing.Size(68, 17)
        Me.optThisYear.TabIndex = 7
        Me.optThisYear.TabStop = True
        Me.optThisYear.Text = "Šie metai"
        Me.optThisYear.UseVisualStyleBackColor = True
        '
        'optLastMonth
        '
        Me.optLastMonth.AutoSize = True
        Me.optLastMonth.Location = New System.Drawing.Point(144, 103)
        Me.optLastMonth.Name = "optLastMonth"
        Me.optLastMonth.Size = New System.Drawing.Size(95, 17)
        Me.optLastMonth.TabIndex = 6
        Me.optLastMonth.TabStop = True
        Me.optLastMonth.Text = "Praėjęs mėnuo"
        Me.optLastMonth.UseVisualStyleBackColor = True
        '
        'optThisMonth
        '
        Me.optThisMonth.AutoSize = True
        Me.optThisMonth.Location = New System.Drawing.Point(12, 103)
        Me.optThisMonth.Name = "optThisMonth"
        Me.optThisMonth.Size = New System.Drawing.Size(74, 17)
        Me.optThisMonth.TabIndex = 5
        Me.optThisMonth.TabStop = True
        Me.optThisMonth.Text = "Šis mėnuo"
        Me.optThisMonth.UseVisualStyleBackColor = True
        '
        'optLastWeek
        '
        Me.optLastWeek.AutoSize = True
        Me.optLastWeek.Location = New System.Drawing.Point(144, 80)
        Me.optLastWeek.Name = "optLastWeek"
        Me.optLastWeek.Size = New System.Drawing.Size(99, 17)
        Me.optLastWeek.TabIndex = 4
        Me.optLastWeek.TabStop = True
        Me.optLastWeek.Text = "Praėjusi savaitė"
        Me.optLastWeek.UseVisualStyleBackColor = True
        '
        'optThisWeek
        '
        Me.optThisWeek.AutoSize = True
        Me.optThisWeek.Location = New System.Drawing.Point(12, 80)
        Me.optThisWeek.Name = "optThisWeek"
        Me.optThisWeek.Size = New System.Drawing.Size(71, 17)
        Me.optThisWeek.TabIndex = 3
        Me.optThisWeek.TabStop = True
        Me.optThisWeek.Text = "Ši savaitė"
        Me.optThisWeek.UseVisualStyleBackColor = True
        '
        'optLastDay
        '
        Me.optLastDay.AutoSize = True
        Me.optLastDay.Location = New System.Drawing.Point(144, 56)
        Me.optLastDay.Name = "optLastDay"
        Me.optLastDay.Size = New System.Drawing.Size(91, 17)
        Me.optLastDay.TabIndex = 2
        Me.optLastDay.TabStop = True
        Me.optLastDay.Text = "Praėjusi diena"
        Me.optLastDay.UseVisualStyleBackColor = True
        '
        'optThisDay
        '
        Me.optThisDay.AutoSize = True
        Me.optThisDay.Location = New System.Drawing.Point(12, 56)
        Me.optThisDay.Name = "optThisDay"
        Me.optThisDay.Size = New System.Drawing.Size(63, 17)
        Me.optThisDay.TabIndex = 1
        Me.optThisDay.TabStop = True
        Me.optThisDay.Text = "Ši diena"
        Me.optThisDay.UseVisualStyleBackColor = True
        '
        'optFree
        '
        Me.optFree.AutoSize = True
        Me.optFree.Checked = True
        Me.optFree.Location = New System.Drawing.Point(12, 24)
        Me.optFree.Name = "optFree"
        Me.optFree.Size = New System.Drawing.Size(113, 17)
        Me.optFree.TabIndex = 0
        Me.optFree.TabStop = True
        Me.optFree.Text = "Nustatomas laisvai"
        Me.optFree.UseVisualStyleBackColor = True
        '
        'frmBCReportPeriod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(262, 301)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dtpDateTo)
        Me.Controls.Add(Me.dtpDateFrom)
        Me.Name = "frmBCReportPeriod"
        Me.Controls.SetChildIndex(Me.dtpDateFrom, 0)
        Me.Controls.SetChildIndex(Me.dtpDateTo, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optLastMonth As System.Windows.Forms.RadioButton
    Friend WithEvents optThisMonth As System.Windows.Forms.RadioButton
    Friend WithEvents optLastWeek As System.Windows.Forms.RadioButton
    Friend WithEvents optThisWeek As System.Windows.Forms.RadioButton
    Friend WithEvents optLastDay As System.Windows.Forms.RadioButton
    Friend WithEvents optThisDay As System.Windows.Forms.RadioButton
    Friend WithEvents optFree As System.Windows.Forms.RadioButton
    Friend WithEvents txtMonthes As System.Windows.Forms.TextBox
    Friend WithEvents txtWeeks As System.Windows.Forms.TextBox
    Friend WithEvents txtDays As System.Windows.Forms.TextBox
    Friend WithEvents optMonthes As System.Windows.Forms.RadioButton
    Friend WithEvents optWeeks As System.Windows.Forms.RadioButton
    Friend WithEvents optDays As System.Windows.Forms.RadioButton
    Friend WithEvents optLastYear As System.Windows.Forms.RadioButton
    Friend WithEvents optThisYear As System.Windows.Forms.RadioButton
End Class
