<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucHOLIDAY_RECALL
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
        Me.txtDays = New BCBaseViews.BCTextBox(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkCalculateDaysRest = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'txtDays
        '
        Me.txtDays.BackColor = System.Drawing.SystemColors.Window
        Me.txtDays.DefaultValue = "28"
        Me.txtDays.InputFormat = "{0:#0}"
        Me.txtDays.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        Me.txtDays.IsCanBeEmpty = True
        Me.txtDays.IsValid = True
        Me.txtDays.Location = New System.Drawing.Point(189, 22)
        Me.txtDays.Name = "txtDays"
        Me.txtDays.NumericValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtDays.RangeMax = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtDays.RangeMin = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtDays.Size = New System.Drawing.Size(93, 20)
        Me.txtDays.TabIndex = 19
        Me.txtDays.Text = "1"
        Me.txtDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDays.WithDecimals = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(179, 13)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Nepanaudotas atostogų dienų likutis"
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Checked = False
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateFrom.Location = New System.Drawing.Point(189, 0)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(93, 20)
        Me.dtpDateFrom.TabIndex = 17
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Atšaukimo data"
        '
        'dtpDateTo
        '
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateTo.Location = New System.Drawing.Point(189, 45)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Size = New System.Drawing.Size(93, 20)
        Me.dtpDateTo.TabIndex = 21
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(119, 13)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Atostogų pabaigos data"
        '
        'chkCalculateDaysRest
        '
        Me.chkCalculateDaysRest.Checked = True
        Me.chkCalculateDaysRest.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCalculateDaysRest.Location = New System.Drawing.Point(293, 41)
        Me.chkCalculateDaysRest.Name = "chkCalculateDaysRest"
        Me.chkCalculateDaysRest.Size = New System.Drawing.Size(168, 32)
        Me.chkCalculateDaysRest.TabIndex = 38
        Me.chkCalculateDaysRest.Text = "Atostogų dienų likučio automatinis apskaičiavimas"
        Me.chkCalculateDaysRest.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.chkCalculateDaysRest.UseVisualStyleBackColor = True
        '
        'ucHOLIDAY_RECALL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.chkCalculateDaysRest)
        Me.Controls.Add(Me.dtpDateTo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtDays)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtpDateFrom)
        Me.Controls.Add(Me.Label1)
        Me.MinimumSize = New System.Drawing.Size(450, 75)
        Me.Name = "ucHOLIDAY_RECALL"
        Me.Size = New System.Drawing.Size(466, 81)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtDays As BCBaseViews.BCTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkCalculateDaysRest As System.Windows.Forms.CheckBox

End Class
