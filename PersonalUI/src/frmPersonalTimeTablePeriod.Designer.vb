<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalTimeTablePeriod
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
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtUser = New System.Windows.Forms.TextBox
        Me.optEmpty = New System.Windows.Forms.RadioButton
        Me.optByScheduleTemplate = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(147, 140)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(234, 140)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(201, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 13)
        Me.Label5.TabIndex = 135
        Me.Label5.Text = "iki"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 13)
        Me.Label4.TabIndex = 134
        Me.Label4.Text = "Laikotarpis nuo"
        '
        'dtpDateTo
        '
        Me.dtpDateTo.Checked = False
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateTo.Location = New System.Drawing.Point(227, 37)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Size = New System.Drawing.Size(91, 20)
        Me.dtpDateTo.TabIndex = 133
        Me.dtpDateTo.Value = New Date(2099, 12, 31, 0, 0, 0, 0)
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Checked = False
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateFrom.Location = New System.Drawing.Point(94, 37)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(91, 20)
        Me.dtpDateFrom.TabIndex = 132
        Me.dtpDateFrom.Value = New Date(2099, 12, 31, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 13)
        Me.Label1.TabIndex = 136
        Me.Label1.Text = "Darbuotojas"
        '
        'txtUser
        '
        Me.txtUser.Enabled = False
        Me.txtUser.Location = New System.Drawing.Point(95, 7)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(225, 20)
        Me.txtUser.TabIndex = 137
        '
        'optEmpty
        '
        Me.optEmpty.AutoSize = True
        Me.optEmpty.Checked = True
        Me.optEmpty.Location = New System.Drawing.Point(5, 69)
        Me.optEmpty.Name = "optEmpty"
        Me.optEmpty.Size = New System.Drawing.Size(92, 17)
        Me.optEmpty.TabIndex = 138
        Me.optEmpty.TabStop = True
        Me.optEmpty.Text = "Be dirbto laiko"
        Me.optEmpty.UseVisualStyleBackColor = True
        '
        'optByScheduleTemplate
        '
        Me.optByScheduleTemplate.AutoSize = True
        Me.optByScheduleTemplate.Location = New System.Drawing.Point(5, 98)
        Me.optByScheduleTemplate.Name = "optByScheduleTemplate"
        Me.optByScheduleTemplate.Size = New System.Drawing.Size(192, 17)
        Me.optByScheduleTemplate.TabIndex = 139
        Me.optByScheduleTemplate.Text = "Dirbtas laikas pagal grafiko šabloną"
        Me.optByScheduleTemplate.UseVisualStyleBackColor = True
        '
        'frmPersonalTimeTablePeriod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(322, 167)
        Me.Controls.Add(Me.optByScheduleTemplate)
        Me.Controls.Add(Me.optEmpty)
        Me.Controls.Add(Me.txtUser)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.dtpDateTo)
        Me.Controls.Add(Me.dtpDateFrom)
        Me.Name = "frmPersonalTimeTablePeriod"
        Me.Text = "Darbuotoją įrašymas į darbo laiko apskaitos žiniaraštį"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.dtpDateFrom, 0)
        Me.Controls.SetChildIndex(Me.dtpDateTo, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtUser, 0)
        Me.Controls.SetChildIndex(Me.optEmpty, 0)
        Me.Controls.SetChildIndex(Me.optByScheduleTemplate, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Protected WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Protected WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents optEmpty As System.Windows.Forms.RadioButton
    Friend WithEvents optByScheduleTemplate As System.Windows.Forms.RadioButton
End Class
