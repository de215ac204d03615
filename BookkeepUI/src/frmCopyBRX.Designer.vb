<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCopyBR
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.udMonths = New System.Windows.Forms.NumericUpDown
        Me.rbMonthSum = New System.Windows.Forms.RadioButton
        Me.pbTotalSum = New System.Windows.Forms.RadioButton
        Me.txtSuma = New BCBaseViews.BCTextBoxWithLabel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblMonthDate = New System.Windows.Forms.Label
        Me.udDay = New System.Windows.Forms.NumericUpDown
        Me.rbExactMonthDay = New System.Windows.Forms.RadioButton
        Me.rbLastMonthDay = New System.Windows.Forms.RadioButton
        Me.chkCopyComment = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.udMonths, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.udDay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(110, 254)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(197, 254)
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.udMonths)
        Me.GroupBox1.Controls.Add(Me.rbMonthSum)
        Me.GroupBox1.Controls.Add(Me.pbTotalSum)
        Me.GroupBox1.Controls.Add(Me.txtSuma)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(279, 118)
        Me.GroupBox1.TabIndex = 101
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Nustatymai"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Mėnesių skaičius"
        '
        'udMonths
        '
        Me.udMonths.Location = New System.Drawing.Point(104, 19)
        Me.udMonths.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.udMonths.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.udMonths.Name = "udMonths"
        Me.udMonths.Size = New System.Drawing.Size(38, 20)
        Me.udMonths.TabIndex = 0
        Me.udMonths.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'rbMonthSum
        '
        Me.rbMonthSum.AutoSize = True
        Me.rbMonthSum.Location = New System.Drawing.Point(103, 90)
        Me.rbMonthSum.Name = "rbMonthSum"
        Me.rbMonthSum.Size = New System.Drawing.Size(93, 17)
        Me.rbMonthSum.TabIndex = 3
        Me.rbMonthSum.TabStop = True
        Me.rbMonthSum.Text = "Mėnesio suma"
        Me.rbMonthSum.UseVisualStyleBackColor = True
        '
        'pbTotalSum
        '
        Me.pbTotalSum.AutoSize = True
        Me.pbTotalSum.Checked = True
        Me.pbTotalSum.Location = New System.Drawing.Point(103, 69)
        Me.pbTotalSum.Name = "pbTotalSum"
        Me.pbTotalSum.Size = New System.Drawing.Size(138, 17)
        Me.pbTotalSum.TabIndex = 2
        Me.pbTotalSum.TabStop = True
        Me.pbTotalSum.Text = "Bendra laikotarpio suma"
        Me.pbTotalSum.UseVisualStyleBackColor = True
        '
        'txtSuma
        '
        Me.txtSuma.DefaultValue = ""
        Me.txtSuma.InputFormat = ""
        Me.txtSuma.InputType = BCBaseViews.BCTextBox.enumInputType.Decimal
        Me.txtSuma.LabelText = "Suma"
        Me.txtSuma.LeftMarginTextBox = 94
        Me.txtSuma.Location = New System.Drawing.Point(9, 43)
        Me.txtSuma.Name = "txtSuma"
        Me.txtSuma.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSuma.ReadOnlyTextBox = False
        Me.txtSuma.Size = New System.Drawing.Size(169, 20)
        Me.txtSuma.TabIndex = 1
        Me.txtSuma.TextMaxLength = 32767
        Me.txtSuma.WithDecimals = True
        Me.txtSuma.WithNegative = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.lblMonthDate)
        Me.GroupBox2.Controls.Add(Me.udDay)
        Me.GroupBox2.Controls.Add(Me.rbExactMonthDay)
        Me.GroupBox2.Controls.Add(Me.rbLastMonthDay)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 125)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(279, 97)
        Me.GroupBox2.TabIndex = 102
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Įrašų data"
        '
        'lblMonthDate
        '
        Me.lblMonthDate.AutoSize = True
        Me.lblMonthDate.Location = New System.Drawing.Point(4, 66)
        Me.lblMonthDate.Name = "lblMonthDate"
        Me.lblMonthDate.Size = New System.Drawing.Size(76, 13)
        Me.lblMonthDate.TabIndex = 4
        Me.lblMonthDate.Text = "Mėnesio diena"
        '
        'udDay
        '
        Me.udDay.Location = New System.Drawing.Point(106, 62)
        Me.udDay.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.udDay.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.udDay.Name = "udDay"
        Me.udDay.Size = New System.Drawing.Size(38, 20)
        Me.udDay.TabIndex = 6
        Me.udDay.Value = New Decimal(New Integer() {31, 0, 0, 0})
        '
        'rbExactMonthDay
        '
        Me.rbExactMonthDay.AutoSize = True
        Me.rbExactMonthDay.Location = New System.Drawing.Point(104, 38)
        Me.rbExactMonthDay.Name = "rbExactMonthDay"
        Me.rbExactMonthDay.Size = New System.Drawing.Size(139, 17)
        Me.rbExactMonthDay.TabIndex = 5
        Me.rbExactMonthDay.TabStop = True
        Me.rbExactMonthDay.Text = "Nurodyta mėnesio diena"
        Me.rbExactMonthDay.UseVisualStyleBackColor = True
        '
        'rbLastMonthDay
        '
        Me.rbLastMonthDay.AutoSize = True
        Me.rbLastMonthDay.Checked = True
        Me.rbLastMonthDay.Location = New System.Drawing.Point(104, 17)
        Me.rbLastMonthDay.Name = "rbLastMonthDay"
        Me.rbLastMonthDay.Size = New System.Drawing.Size(143, 17)
        Me.rbLastMonthDay.TabIndex = 4
        Me.rbLastMonthDay.TabStop = True
        Me.rbLastMonthDay.Text = "Paskutinė mėnesio diena"
        Me.rbLastMonthDay.UseVisualStyleBackColor = True
        '
        'chkCopyComment
        '
        Me.chkCopyComment.AutoSize = True
        Me.chkCopyComment.Location = New System.Drawing.Point(110, 228)
        Me.chkCopyComment.Name = "chkCopyComment"
        Me.chkCopyComment.Size = New System.Drawing.Size(144, 17)
        Me.chkCopyComment.TabIndex = 7
        Me.chkCopyComment.Text = "Kopijuoti įrašo komentarą"
        Me.chkCopyComment.UseVisualStyleBackColor = True
        '
        'frmCopyBR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(285, 281)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.chkCopyComment)
        Me.Name = "frmCopyBR"
        Me.Text = "Sumos išdėstymas pagal mėnesius"
        Me.Controls.SetChildIndex(Me.chkCopyComment, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.udMonths, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.udDay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbMonthSum As System.Windows.Forms.RadioButton
    Friend WithEvents pbTotalSum As System.Windows.Forms.RadioButton
    Friend WithEvents txtSuma As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents rbExactMonthDay As System.Windows.Forms.RadioButton
    Friend WithEvents rbLastMonthDay As System.Windows.Forms.RadioButton
    Friend WithEvents chkCopyComment As System.Windows.Forms.CheckBox
    Friend WithEvents udMonths As System.Windows.Forms.NumericUpDown
    Friend WithEvents udDay As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblMonthDate As System.Windows.Forms.Label
End Class
