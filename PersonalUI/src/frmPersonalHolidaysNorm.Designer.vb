<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalHolidaysNorm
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtHolidays = New BCBaseViews.BCTextBox(Me.components)
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(55, 63)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(142, 63)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 13)
        Me.Label1.TabIndex = 101
        Me.Label1.Text = "Veikimo pradžios data"
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Checked = False
        Me.dtpDateFrom.CustomFormat = ""
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateFrom.Location = New System.Drawing.Point(132, 10)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(94, 20)
        Me.dtpDateFrom.TabIndex = 105
        Me.dtpDateFrom.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 13)
        Me.Label2.TabIndex = 106
        Me.Label2.Text = "Dienų skaičius"
        '
        'txtHolidays
        '
        Me.txtHolidays.DefaultValue = "28"
        Me.txtHolidays.InputFormat = ""
        Me.txtHolidays.InputType = BCBaseViews.BCTextBox.enumInputType.NumericValue
        Me.txtHolidays.Location = New System.Drawing.Point(132, 35)
        Me.txtHolidays.MaxLength = 2
        Me.txtHolidays.Name = "txtHolidays"
        Me.txtHolidays.NumericValue = New Decimal(New Integer() {28, 0, 0, 0})
        Me.txtHolidays.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.txtHolidays.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtHolidays.Size = New System.Drawing.Size(25, 20)
        Me.txtHolidays.TabIndex = 107
        Me.txtHolidays.Text = "28"
        Me.txtHolidays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHolidays.WithDecimals = False
        '
        'frmPersonalHolidaysNorm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(230, 90)
        Me.Controls.Add(Me.txtHolidays)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtpDateFrom)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmPersonalHolidaysNorm"
        Me.Text = "Atostogų dienų skaičius"
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.dtpDateFrom, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.txtHolidays, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtHolidays As BCBaseViews.BCTextBox
    Private WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
End Class
