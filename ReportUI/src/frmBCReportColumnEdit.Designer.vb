<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBCReportColumnEdit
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkGroupBy = New System.Windows.Forms.CheckBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.chkOrderBy = New System.Windows.Forms.CheckBox
        Me.chkTotal = New System.Windows.Forms.CheckBox
        Me.chkDecimalsAll = New System.Windows.Forms.CheckBox
        Me.chkZeroNotPreview = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtWidth = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.UpDownDecimals = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbAlignment = New System.Windows.Forms.ComboBox
        CType(Me.UpDownDecimals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Enabled = True
        Me.btnSave.Location = New System.Drawing.Point(234, 222)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(321, 222)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 101
        Me.Label1.Text = "Pavadinimas"
        '
        'chkGroupBy
        '
        Me.chkGroupBy.AutoSize = True
        Me.chkGroupBy.Location = New System.Drawing.Point(76, 85)
        Me.chkGroupBy.Name = "chkGroupBy"
        Me.chkGroupBy.Size = New System.Drawing.Size(82, 17)
        Me.chkGroupBy.TabIndex = 102
        Me.chkGroupBy.Text = "Grupavimas"
        Me.chkGroupBy.UseVisualStyleBackColor = True
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(76, 9)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(330, 20)
        Me.txtName.TabIndex = 103
        '
        'chkOrderBy
        '
        Me.chkOrderBy.AutoSize = True
        Me.chkOrderBy.Location = New System.Drawing.Point(76, 107)
        Me.chkOrderBy.Name = "chkOrderBy"
        Me.chkOrderBy.Size = New System.Drawing.Size(80, 17)
        Me.chkOrderBy.TabIndex = 104
        Me.chkOrderBy.Text = "Rūšiavimas"
        Me.chkOrderBy.UseVisualStyleBackColor = True
        '
        'chkTotal
        '
        Me.chkTotal.AutoSize = True
        Me.chkTotal.Location = New System.Drawing.Point(76, 129)
        Me.chkTotal.Name = "chkTotal"
        Me.chkTotal.Size = New System.Drawing.Size(80, 17)
        Me.chkTotal.TabIndex = 105
        Me.chkTotal.Text = "Sumavimas"
        Me.chkTotal.UseVisualStyleBackColor = True
        '
        'chkDecimalsAll
        '
        Me.chkDecimalsAll.AutoSize = True
        Me.chkDecimalsAll.Location = New System.Drawing.Point(76, 176)
        Me.chkDecimalsAll.Name = "chkDecimalsAll"
        Me.chkDecimalsAll.Size = New System.Drawing.Size(234, 17)
        Me.chkDecimalsAll.TabIndex = 106
        Me.chkDecimalsAll.Text = "Rodyti visus ženklus virš nustatyto skaičiaus"
        Me.chkDecimalsAll.UseVisualStyleBackColor = True
        '
        'chkZeroNotPreview
        '
        Me.chkZeroNotPreview.AutoSize = True
        Me.chkZeroNotPreview.Location = New System.Drawing.Point(76, 198)
        Me.chkZeroNotPreview.Name = "chkZeroNotPreview"
        Me.chkZeroNotPreview.Size = New System.Drawing.Size(145, 17)
        Me.chkZeroNotPreview.TabIndex = 107
        Me.chkZeroNotPreview.Text = "Nerodyti nulinės reikšmės"
        Me.chkZeroNotPreview.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(125, 156)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(135, 13)
        Me.Label2.TabIndex = 108
        Me.Label2.Text = "Ženklų skaičius po kablelio"
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(76, 34)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(34, 20)
        Me.txtWidth.TabIndex = 111
        Me.txtWidth.Text = "2"
        Me.txtWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 13)
        Me.Label3.TabIndex = 110
        Me.Label3.Text = "Plotis (cm)"
        '
        'UpDownDecimals
        '
        Me.UpDownDecimals.Location = New System.Drawing.Point(76, 151)
        Me.UpDownDecimals.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.UpDownDecimals.Name = "UpDownDecimals"
        Me.UpDownDecimals.Size = New System.Drawing.Size(40, 20)
        Me.UpDownDecimals.TabIndex = 112
        Me.UpDownDecimals.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.UpDownDecimals.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 61)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 13)
        Me.Label4.TabIndex = 113
        Me.Label4.Text = "Išlygiavimas"
        '
        'cmbAlignment
        '
        Me.cmbAlignment.FormattingEnabled = True
        Me.cmbAlignment.Items.AddRange(New Object() {"Iš kairės", "Iš dešinės", "Per centrą"})
        Me.cmbAlignment.Location = New System.Drawing.Point(76, 59)
        Me.cmbAlignment.Name = "cmbAlignment"
        Me.cmbAlignment.Size = New System.Drawing.Size(84, 21)
        Me.cmbAlignment.TabIndex = 114
        '
        'frmBCReportColumnEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(409, 249)
        Me.Controls.Add(Me.cmbAlignment)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.UpDownDecimals)
        Me.Controls.Add(Me.txtWidth)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkZeroNotPreview)
        Me.Controls.Add(Me.chkDecimalsAll)
        Me.Controls.Add(Me.chkTotal)
        Me.Controls.Add(Me.chkOrderBy)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.chkGroupBy)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmBCReportColumnEdit"
        Me.Text = "Stulpelio nustatymai"
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.chkGroupBy, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.chkOrderBy, 0)
        Me.Controls.SetChildIndex(Me.chkTotal, 0)
        Me.Controls.SetChildIndex(Me.chkDecimalsAll, 0)
        Me.Controls.SetChildIndex(Me.chkZeroNotPreview, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.txtWidth, 0)
        Me.Controls.SetChildIndex(Me.UpDownDecimals, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.cmbAlignment, 0)
        CType(Me.UpDownDecimals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkGroupBy As System.Windows.Forms.CheckBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents chkOrderBy As System.Windows.Forms.CheckBox
    Friend WithEvents chkTotal As System.Windows.Forms.CheckBox
    Friend WithEvents chkDecimalsAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkZeroNotPreview As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents UpDownDecimals As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbAlignment As System.Windows.Forms.ComboBox
End Class
