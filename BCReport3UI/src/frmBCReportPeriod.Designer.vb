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
        Me.BcLineWithLabel1 = New BCBaseViews.BCLineWithLabel
        Me.BcLineWithLabel2 = New BCBaseViews.BCLineWithLabel
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Enabled = True
        Me.btnSave.Location = New System.Drawing.Point(97, 263)
        Me.btnSave.Text = "Gerai"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(184, 263)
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
        Me.dtpDateTo.Location = New System.Drawing.Point(155, 7)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Size = New System.Drawing.Size(92, 20)
        Me.dtpDateTo.TabIndex = 102
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(124, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(22, 13)
        Me.Label1.TabIndex = 103
        Me.Label1.Text = "< >"
        '
        'txtMonthes
        '
        Me.txtMonthes.Location = New System.Drawing.Point(155, 217)
        Me.txtMonthes.Name = "txtMonthes"
        Me.txtMonthes.Size = New System.Drawing.Size(46, 20)
        Me.txtMonthes.TabIndex = 14
        Me.txtMonthes.Text = "0"
        Me.txtMonthes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWeeks
        '
        Me.txtWeeks.Location = New System.Drawing.Point(155, 195)
        Me.txtWeeks.Name = "txtWeeks"
        Me.txtWeeks.Size = New System.Drawing.Size(46, 20)
        Me.txtWeeks.TabIndex = 13
        Me.txtWeeks.Text = "0"
        Me.txtWeeks.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDays
        '
        Me.txtDays.Location = New System.Drawing.Point(155, 173)
        Me.txtDays.Name = "txtDays"
        Me.txtDays.Size = New System.Drawing.Size(46, 20)
        Me.txtDays.TabIndex = 12
        Me.txtDays.Text = "0"
        Me.txtDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'optMonthes
        '
        Me.optMonthes.AutoSize = True
        Me.optMonthes.Location = New System.Drawing.Point(20, 219)
        Me.optMonthes.Name = "optMonthes"
        Me.optMonthes.Size = New System.Drawing.Size(65, 17)
        Me.optMonthes.TabIndex = 10
        Me.optMonthes.TabStop = True
        Me.optMonthes.Text = "Mėnesių"
        Me.optMonthes.UseVisualStyleBackColor = True
        '
        'optWeeks
        '
        Me.optWeeks.AutoSize = True
        Me.optWeeks.Location = New System.Drawing.Point(20, 197)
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
        Me.optDays.Location = New System.Drawing.Point(20, 173)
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
        Me.optLastYear.Location = New System.Drawing.Point(155, 134)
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
        Me.optThisYear.Location = New System.Drawing.Point(20, 134)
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
        Me.optLastMonth.Location = New System.Drawing.Point(155, 115)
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
        Me.optThisMonth.Location = New System.Drawing.Point(20, 115)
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
        Me.optLastWeek.Location = New System.Drawing.Point(155, 96)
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
        Me.optThisWeek.Location = New System.Drawing.Point(20, 96)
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
        Me.optLastDay.Location = New System.Drawing.Point(155, 77)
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
        Me.optThisDay.Location = New System.Drawing.Point(20, 77)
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
        Me.optFree.Location = New System.Drawing.Point(20, 43)
        Me.optFree.Name = "optFree"
        Me.optFree.Size = New System.Drawing.Size(113, 17)
        Me.optFree.TabIndex = 0
        Me.optFree.TabStop = True
        Me.optFree.Text = "Nustatomas laisvai"
        Me.optFree.UseVisualStyleBackColor = True
        '
        'BcLineWithLabel1
        '
        Me.BcLineWithLabel1.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left_Aligment
        Me.BcLineWithLabel1.LabelMargin = 5
        Me.BcLineWithLabel1.LabelText = ""
        Me.BcLineWithLabel1.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel1.LineMargin = 3
        Me.BcLineWithLabel1.Location = New System.Drawing.Point(14, 32)
        Me.BcLineWithLabel1.Name = "BcLineWithLabel1"
        Me.BcLineWithLabel1.Size = New System.Drawing.Size(240, 13)
        Me.BcLineWithLabel1.TabIndex = 104
        '
        'BcLineWithLabel2
        '
        Me.BcLineWithLabel2.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left_Aligment
        Me.BcLineWithLabel2.LabelMargin = 5
        Me.BcLineWithLabel2.LabelText = ""
        Me.BcLineWithLabel2.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel2.LineMargin = 3
        Me.BcLineWithLabel2.Location = New System.Drawing.Point(14, 154)
        Me.BcLineWithLabel2.Name = "BcLineWithLabel2"
        Me.BcLineWithLabel2.Size = New System.Drawing.Size(240, 13)
        Me.BcLineWithLabel2.TabIndex = 105
        '
        'frmBCReportPeriod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(272, 290)
        Me.Controls.Add(Me.BcLineWithLabel2)
        Me.Controls.Add(Me.BcLineWithLabel1)
        Me.Controls.Add(Me.txtMonthes)
        Me.Controls.Add(Me.txtWeeks)
        Me.Controls.Add(Me.txtDays)
        Me.Controls.Add(Me.optMonthes)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.optWeeks)
        Me.Controls.Add(Me.dtpDateTo)
        Me.Controls.Add(Me.optDays)
        Me.Controls.Add(Me.dtpDateFrom)
        Me.Controls.Add(Me.optLastYear)
        Me.Controls.Add(Me.optLastDay)
        Me.Controls.Add(Me.optThisYear)
        Me.Controls.Add(Me.optFree)
        Me.Controls.Add(Me.optLastMonth)
        Me.Controls.Add(Me.optThisDay)
        Me.Controls.Add(Me.optThisMonth)
        Me.Controls.Add(Me.optThisWeek)
        Me.Controls.Add(Me.optLastWeek)
        Me.Name = "frmBCReportPeriod"
        Me.Controls.SetChildIndex(Me.optLastWeek, 0)
        Me.Controls.SetChildIndex(Me.optThisWeek, 0)
        Me.Controls.SetChildIndex(Me.optThisMonth, 0)
        Me.Controls.SetChildIndex(Me.optThisDay, 0)
        Me.Controls.SetChildIndex(Me.optLastMonth, 0)
        Me.Controls.SetChildIndex(Me.optFree, 0)
        Me.Controls.SetChildIndex(Me.optThisYear, 0)
        Me.Controls.SetChildIndex(Me.optLastDay, 0)
        Me.Controls.SetChildIndex(Me.optLastYear, 0)
        Me.Controls.SetChildIndex(Me.dtpDateFrom, 0)
        Me.Controls.SetChildIndex(Me.optDays, 0)
        Me.Controls.SetChildIndex(Me.dtpDateTo, 0)
        Me.Controls.SetChildIndex(Me.optWeeks, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.optMonthes, 0)
        Me.Controls.SetChildIndex(Me.txtDays, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.txtWeeks, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.txtMonthes, 0)
        Me.Controls.SetChildIndex(Me.BcLineWithLabel1, 0)
        Me.Controls.SetChildIndex(Me.BcLineWithLabel2, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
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
    Friend WithEvents BcLineWithLabel1 As BCBaseViews.BCLineWithLabel
    Friend WithEvents BcLineWithLabel2 As BCBaseViews.BCLineWithLabel
End Class
