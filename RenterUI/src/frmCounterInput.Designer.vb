<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCounterInput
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
        Me.txtSum = New BCBaseViews.BCTextBox(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtTax = New BCBaseViews.BCTextBox(Me.components)
        Me.txtTariff = New BCBaseViews.BCTextBox(Me.components)
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.dtpTo = New BCViews.BCDate
        Me.dtpFrom = New BCViews.BCDate
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtValue = New BCBaseViews.BCTextBox(Me.components)
        Me.txtValueFrom = New BCBaseViews.BCTextBox(Me.components)
        Me.txtValueTo = New BCBaseViews.BCTextBox(Me.components)
        Me.chkNext = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(240, 213)
        Me.btnSave.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(327, 213)
        Me.btnCancel.TabIndex = 1
        '
        'txtSum
        '
        Me.txtSum.InputFormat = ""
        Me.txtSum.Location = New System.Drawing.Point(84, 94)
        Me.txtSum.MaxLength = 10
        Me.txtSum.Name = "txtSum"
        Me.txtSum.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSum.ReadOnly = True
        Me.txtSum.Size = New System.Drawing.Size(94, 20)
        Me.txtSum.TabIndex = 103
        Me.txtSum.TabStop = False
        Me.txtSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 98)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 109
        Me.Label1.Text = "Suma"
        '
        'txtTax
        '
        Me.txtTax.InputFormat = ""
        Me.txtTax.Location = New System.Drawing.Point(84, 2)
        Me.txtTax.Name = "txtTax"
        Me.txtTax.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTax.ReadOnly = True
        Me.txtTax.Size = New System.Drawing.Size(326, 20)
        Me.txtTax.TabIndex = 108
        Me.txtTax.TabStop = False
        '
        'txtTariff
        '
        Me.txtTariff.InputFormat = ""
        Me.txtTariff.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        Me.txtTariff.Location = New System.Drawing.Point(84, 70)
        Me.txtTariff.MaxLength = 10
        Me.txtTariff.Name = "txtTariff"
        Me.txtTariff.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTariff.Size = New System.Drawing.Size(94, 20)
        Me.txtTariff.TabIndex = 101
        Me.txtTariff.TabStop = False
        Me.txtTariff.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(2, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 13)
        Me.Label4.TabIndex = 104
        Me.Label4.Text = "Mokesčio tipas"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 106
        Me.Label3.Text = "Tarifas"
        '
        'dtpTo
        '
        Me.dtpTo.ConnectedBCDateType = BCViews.enumConnectedBCDateType.DateTo
        Me.dtpTo.ConnectedDTP = Me.dtpFrom
        Me.dtpTo.DateDayType = BCViews.enumDateDayType.LastDayWithHour
        Me.dtpTo.LabelText = "Iki"
        Me.dtpTo.LabelTextType = BCViews.enumLabelTextType.Middle
        Me.dtpTo.LeftMarginDTP = 0
        Me.dtpTo.Location = New System.Drawing.Point(204, 18)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(120, 20)
        Me.dtpTo.TabIndex = 114
        Me.dtpTo.TabStop = False
        '
        'dtpFrom
        '
        Me.dtpFrom.ConnectedBCDateType = BCViews.enumConnectedBCDateType.DateFrom
        Me.dtpFrom.ConnectedDTP = Me.dtpTo
        Me.dtpFrom.DateDayType = BCViews.enumDateDayType.FirstDayWithHour
        Me.dtpFrom.LabelText = "Nuo"
        Me.dtpFrom.LabelTextType = BCViews.enumLabelTextType.Left
        Me.dtpFrom.LeftMarginDTP = 0
        Me.dtpFrom.Location = New System.Drawing.Point(8, 18)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(124, 20)
        Me.dtpFrom.TabIndex = 113
        Me.dtpFrom.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dtpTo)
        Me.GroupBox1.Controls.Add(Me.dtpFrom)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(408, 52)
        Me.GroupBox1.TabIndex = 115
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Laikotarpis"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtSum)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtValue)
        Me.GroupBox2.Controls.Add(Me.txtValueFrom)
        Me.GroupBox2.Controls.Add(Me.txtTariff)
        Me.GroupBox2.Controls.Add(Me.txtValueTo)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(2, 82)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(408, 124)
        Me.GroupBox2.TabIndex = 116
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Skaitiklio parodymai"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(18, 13)
        Me.Label2.TabIndex = 111
        Me.Label2.Text = "Iki"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 50)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label8.Size = New System.Drawing.Size(53, 13)
        Me.Label8.TabIndex = 107
        Me.Label8.Text = "Skirtumas"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(204, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(27, 13)
        Me.Label5.TabIndex = 107
        Me.Label5.Text = "Nuo"
        '
        'txtValue
        '
        Me.txtValue.InputFormat = ""
        Me.txtValue.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        Me.txtValue.Location = New System.Drawing.Point(84, 46)
        Me.txtValue.MaxLength = 10
        Me.txtValue.Name = "txtValue"
        Me.txtValue.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtValue.Size = New System.Drawing.Size(94, 20)
        Me.txtValue.TabIndex = 1
        Me.txtValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtValueFrom
        '
        Me.txtValueFrom.InputFormat = ""
        Me.txtValueFrom.Location = New System.Drawing.Point(232, 22)
        Me.txtValueFrom.MaxLength = 10
        Me.txtValueFrom.Name = "txtValueFrom"
        Me.txtValueFrom.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtValueFrom.ReadOnly = True
        Me.txtValueFrom.Size = New System.Drawing.Size(94, 20)
        Me.txtValueFrom.TabIndex = 102
        Me.txtValueFrom.TabStop = False
        Me.txtValueFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtValueTo
        '
        Me.txtValueTo.InputFormat = ""
        Me.txtValueTo.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        Me.txtValueTo.Location = New System.Drawing.Point(84, 22)
        Me.txtValueTo.MaxLength = 10
        Me.txtValueTo.Name = "txtValueTo"
        Me.txtValueTo.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtValueTo.Size = New System.Drawing.Size(94, 20)
        Me.txtValueTo.TabIndex = 0
        Me.txtValueTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkNext
        '
        Me.chkNext.AutoSize = True
        Me.chkNext.Location = New System.Drawing.Point(8, 216)
        Me.chkNext.Name = "chkNext"
        Me.chkNext.Size = New System.Drawing.Size(146, 17)
        Me.chkNext.TabIndex = 117
        Me.chkNext.Text = "Pereiti prie sekančio įrašo"
        Me.chkNext.UseVisualStyleBackColor = True
        '
        'frmCounterInput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(415, 240)
        Me.Controls.Add(Me.chkNext)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtTax)
        Me.Controls.Add(Me.Label4)
        Me.Name = "frmCounterInput"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.txtTax, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.chkNext, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSum As BCBaseViews.BCTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTax As BCBaseViews.BCTextBox
    Friend WithEvents txtTariff As BCBaseViews.BCTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpTo As BCViews.BCDate
    Friend WithEvents dtpFrom As BCViews.BCDate
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtValueTo As BCBaseViews.BCTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtValue As BCBaseViews.BCTextBox
    Friend WithEvents txtValueFrom As BCBaseViews.BCTextBox
    Friend WithEvents chkNext As System.Windows.Forms.CheckBox
End Class
