<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInputTAXTariff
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
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtpTo = New BCBaseViews.BCDateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtTariff = New BCBaseViews.BCTextBox(Me.components)
        Me.txtTariff12 = New BCBaseViews.BCTextBox(Me.components)
        Me.Label4 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(187, 100)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(274, 100)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Galioja nuo"
        '
        'dtpFrom
        '
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFrom.Location = New System.Drawing.Point(70, 10)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(100, 20)
        Me.dtpFrom.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(180, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Galioja iki"
        '
        'dtpTo
        '
        Me.dtpTo.Checked = False
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpTo.Location = New System.Drawing.Point(240, 10)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.ShowCheckBox = True
        Me.dtpTo.Size = New System.Drawing.Size(108, 20)
        Me.dtpTo.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Tarifas"
        '
        'txtTariff
        '
        Me.txtTariff.BackColor = System.Drawing.SystemColors.Window
        Me.txtTariff.InputFormat = "#0.000000"
        Me.txtTariff.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        Me.txtTariff.IsCanBeEmpty = False
        Me.txtTariff.IsValid = True
        Me.txtTariff.Location = New System.Drawing.Point(70, 38)
        Me.txtTariff.Name = "txtTariff"
        Me.txtTariff.NumericValue = New Decimal(New Integer() {1000000, 0, 0, 393216})
        Me.txtTariff.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtTariff.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTariff.Size = New System.Drawing.Size(100, 20)
        Me.txtTariff.TabIndex = 9
        Me.txtTariff.Text = "1,000000"
        Me.txtTariff.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTariff12
        '
        Me.txtTariff12.BackColor = System.Drawing.SystemColors.Window
        Me.txtTariff12.InputFormat = ""
        Me.txtTariff12.IsCanBeEmpty = True
        Me.txtTariff12.IsValid = True
        Me.txtTariff12.Location = New System.Drawing.Point(70, 68)
        Me.txtTariff12.Name = "txtTariff12"
        Me.txtTariff12.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTariff12.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtTariff12.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTariff12.Size = New System.Drawing.Size(100, 20)
        Me.txtTariff12.TabIndex = 11
        Me.txtTariff12.Text = "12"
        Me.txtTariff12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTariff12.WithNegative = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(2, 70)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Tarifas (x12)"
        '
        'frmInputTAXTariff
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(362, 127)
        Me.Controls.Add(Me.txtTariff12)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtTariff)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtpTo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dtpFrom)
        Me.Name = "frmInputTAXTariff"
        Me.Controls.SetChildIndex(Me.dtpFrom, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.dtpTo, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.txtTariff, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.txtTariff12, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTariff As BCBaseViews.BCTextBox
    Friend WithEvents txtTariff12 As BCBaseViews.BCTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
