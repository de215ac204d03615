<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalInsurance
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
    Me.components = New System.ComponentModel.Container()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker()
    Me.dtpDateTo = New BCBaseViews.BCDateTimePicker()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.txtSumInsurance = New BCBaseViews.BCTextBox(Me.components)
    Me.Label4 = New System.Windows.Forms.Label()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.txtComment = New System.Windows.Forms.TextBox()
    Me.cmbSalaryCodes = New System.Windows.Forms.ComboBox()
    Me.SuspendLayout()
    '
    'btnSave
    '
    Me.btnSave.Location = New System.Drawing.Point(205, 146)
    '
    'btnCancel
    '
    Me.btnCancel.Location = New System.Drawing.Point(292, 146)
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(203, 31)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(17, 13)
    Me.Label2.TabIndex = 107
    Me.Label2.Text = "iki"
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(3, 31)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(60, 13)
    Me.Label1.TabIndex = 105
    Me.Label1.Text = "Galioja nuo"
    '
    'dtpDateFrom
    '
    Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.dtpDateFrom.Location = New System.Drawing.Point(92, 29)
    Me.dtpDateFrom.Name = "dtpDateFrom"
    Me.dtpDateFrom.Size = New System.Drawing.Size(103, 20)
    Me.dtpDateFrom.TabIndex = 108
    '
    'dtpDateTo
    '
    Me.dtpDateTo.Checked = False
    Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.dtpDateTo.Location = New System.Drawing.Point(230, 29)
    Me.dtpDateTo.Name = "dtpDateTo"
    Me.dtpDateTo.ShowCheckBox = True
    Me.dtpDateTo.Size = New System.Drawing.Size(114, 20)
    Me.dtpDateTo.TabIndex = 109
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(3, 7)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(80, 13)
    Me.Label3.TabIndex = 110
    Me.Label3.Text = "Draudimo suma"
    '
    'txtSumInsurance
    '
    Me.txtSumInsurance.DefaultValue = "0"
    Me.txtSumInsurance.InputFormat = "{0:######0.00}"
    Me.txtSumInsurance.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
    Me.txtSumInsurance.Location = New System.Drawing.Point(92, 5)
    Me.txtSumInsurance.Name = "txtSumInsurance"
    Me.txtSumInsurance.NumericValue = New Decimal(New Integer() {0, 0, 0, 131072})
    Me.txtSumInsurance.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
    Me.txtSumInsurance.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtSumInsurance.Size = New System.Drawing.Size(79, 20)
    Me.txtSumInsurance.TabIndex = 111
    Me.txtSumInsurance.Text = "0,00"
    Me.txtSumInsurance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(3, 54)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(304, 13)
    Me.Label4.TabIndex = 112
    Me.Label4.Text = "Algos straipsnis, pagal kurį nustatomas soc. draudimo mokestis:"
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.Location = New System.Drawing.Point(3, 100)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(66, 13)
    Me.Label5.TabIndex = 113
    Me.Label5.Text = "Komentaras:"
    '
    'txtComment
    '
    Me.txtComment.Location = New System.Drawing.Point(3, 119)
    Me.txtComment.Name = "txtComment"
    Me.txtComment.Size = New System.Drawing.Size(375, 20)
    Me.txtComment.TabIndex = 114
    '
    'cmbSalaryCodes
    '
    Me.cmbSalaryCodes.FormattingEnabled = True
    Me.cmbSalaryCodes.Location = New System.Drawing.Point(3, 73)
    Me.cmbSalaryCodes.Name = "cmbSalaryCodes"
    Me.cmbSalaryCodes.Size = New System.Drawing.Size(375, 21)
    Me.cmbSalaryCodes.TabIndex = 115
    '
    'frmPersonalInsurance
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.ClientSize = New System.Drawing.Size(380, 173)
    Me.Controls.Add(Me.cmbSalaryCodes)
    Me.Controls.Add(Me.txtComment)
    Me.Controls.Add(Me.Label5)
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.txtSumInsurance)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.dtpDateTo)
    Me.Controls.Add(Me.dtpDateFrom)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.Label1)
    Me.Name = "frmPersonalInsurance"
    Me.Controls.SetChildIndex(Me.btnSave, 0)
    Me.Controls.SetChildIndex(Me.btnCancel, 0)
    Me.Controls.SetChildIndex(Me.Label1, 0)
    Me.Controls.SetChildIndex(Me.Label2, 0)
    Me.Controls.SetChildIndex(Me.dtpDateFrom, 0)
    Me.Controls.SetChildIndex(Me.dtpDateTo, 0)
    Me.Controls.SetChildIndex(Me.Label3, 0)
    Me.Controls.SetChildIndex(Me.txtSumInsurance, 0)
    Me.Controls.SetChildIndex(Me.Label4, 0)
    Me.Controls.SetChildIndex(Me.Label5, 0)
    Me.Controls.SetChildIndex(Me.txtComment, 0)
    Me.Controls.SetChildIndex(Me.cmbSalaryCodes, 0)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
  Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents txtSumInsurance As BCBaseViews.BCTextBox
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents txtComment As System.Windows.Forms.TextBox
  Friend WithEvents cmbSalaryCodes As System.Windows.Forms.ComboBox
End Class
