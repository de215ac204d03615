<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInputAddressTax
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
        Me.Label6 = New System.Windows.Forms.Label
        Me.dtpTo = New BCBaseViews.BCDateTimePicker
        Me.Label10 = New System.Windows.Forms.Label
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtResultTariff = New BCBaseViews.BCTextBox(Me.components)
        Me.txtValidTariff = New BCBaseViews.BCTextBox(Me.components)
        Me.txtIndividualTariff = New BCBaseViews.BCTextBox(Me.components)
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtSTax = New BCViews.txtSelect
        Me.gbResult = New System.Windows.Forms.GroupBox
        Me.cmbCalculateType = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtIndividualValue = New BCBaseViews.BCTextBox(Me.components)
        Me.lblValue = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.gbResult.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(210, 233)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(297, 233)
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(203, 33)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 13)
        Me.Label6.TabIndex = 106
        Me.Label6.Text = "Galioja iki"
        '
        'dtpTo
        '
        Me.dtpTo.Checked = False
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpTo.Location = New System.Drawing.Point(273, 29)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.ShowCheckBox = True
        Me.dtpTo.Size = New System.Drawing.Size(108, 20)
        Me.dtpTo.TabIndex = 107
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(7, 33)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 13)
        Me.Label10.TabIndex = 104
        Me.Label10.Text = "Galioja nuo"
        '
        'dtpFrom
        '
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFrom.Location = New System.Drawing.Point(88, 29)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(100, 20)
        Me.dtpFrom.TabIndex = 105
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtResultTariff)
        Me.GroupBox1.Controls.Add(Me.txtValidTariff)
        Me.GroupBox1.Controls.Add(Me.txtIndividualTariff)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 55)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(374, 82)
        Me.GroupBox1.TabIndex = 103
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Tarifas"
        '
        'txtResultTariff
        '
        Me.txtResultTariff.Location = New System.Drawing.Point(82, 56)
        Me.txtResultTariff.MaxLength = 10
        Me.txtResultTariff.Name = "txtResultTariff"
        Me.txtResultTariff.ReadOnly = True
        Me.txtResultTariff.Size = New System.Drawing.Size(94, 20)
        Me.txtResultTariff.TabIndex = 16
        Me.txtResultTariff.TabStop = False
        Me.txtResultTariff.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtValidTariff
        '
        Me.txtValidTariff.Location = New System.Drawing.Point(82, 34)
        Me.txtValidTariff.MaxLength = 10
        Me.txtValidTariff.Name = "txtValidTariff"
        Me.txtValidTariff.ReadOnly = True
        Me.txtValidTariff.Size = New System.Drawing.Size(94, 20)
        Me.txtValidTariff.TabIndex = 15
        Me.txtValidTariff.TabStop = False
        Me.txtValidTariff.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIndividualTariff
        '
        Me.txtIndividualTariff.Location = New System.Drawing.Point(82, 12)
        Me.txtIndividualTariff.MaxLength = 10
        Me.txtIndividualTariff.Name = "txtIndividualTariff"
        Me.txtIndividualTariff.Size = New System.Drawing.Size(94, 20)
        Me.txtIndividualTariff.TabIndex = 1
        Me.txtIndividualTariff.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Individualus"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Taikomas"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Galiojantis"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 13)
        Me.Label4.TabIndex = 102
        Me.Label4.Text = "Mokesčio tipas"
        '
        'txtSTax
        '
        Me.txtSTax.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Width
        Me.txtSTax.AllowNull = False
        Me.txtSTax.BCObjectUIO = Nothing
        Me.txtSTax.LabelText = ""
        Me.txtSTax.Location = New System.Drawing.Point(88, 4)
        Me.txtSTax.MultiObject = False
        Me.txtSTax.Name = "txtSTax"
        Me.txtSTax.Objects = Nothing
        Me.txtSTax.ParentControl = Nothing
        Me.txtSTax.SelectEnable = True
        Me.txtSTax.SelectType = BCViews.txtSelect.enumTxtSelectType.NodeRow
        Me.txtSTax.ShowCheckBox = False
        Me.txtSTax.ShowFullPath = False
        Me.txtSTax.ShowLabel = False
        Me.txtSTax.Size = New System.Drawing.Size(294, 20)
        Me.txtSTax.SQLCommandParameters = Nothing
        Me.txtSTax.SQLCommandText = Nothing
        Me.txtSTax.TabIndex = 101
        Me.txtSTax.TextBoxLeftMargin = 0
        '
        'gbResult
        '
        Me.gbResult.Controls.Add(Me.cmbCalculateType)
        Me.gbResult.Controls.Add(Me.Label5)
        Me.gbResult.Controls.Add(Me.txtIndividualValue)
        Me.gbResult.Controls.Add(Me.lblValue)
        Me.gbResult.Enabled = False
        Me.gbResult.Location = New System.Drawing.Point(7, 141)
        Me.gbResult.Name = "gbResult"
        Me.gbResult.Size = New System.Drawing.Size(374, 79)
        Me.gbResult.TabIndex = 109
        Me.gbResult.TabStop = False
        Me.gbResult.Text = "Apskaičiavimas"
        '
        'cmbCalculateType
        '
        Me.cmbCalculateType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCalculateType.FormattingEnabled = True
        Me.cmbCalculateType.Items.AddRange(New Object() {"Pagal turto vieneto plotą", "Pagal priskirtų patalpų plotą", "Pagal butus"})
        Me.cmbCalculateType.Location = New System.Drawing.Point(109, 16)
        Me.cmbCalculateType.Name = "cmbCalculateType"
        Me.cmbCalculateType.Size = New System.Drawing.Size(257, 21)
        Me.cmbCalculateType.TabIndex = 111
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 13)
        Me.Label5.TabIndex = 110
        Me.Label5.Text = "Apskaičiavimo tipas"
        '
        'txtIndividualValue
        '
        Me.txtIndividualValue.Location = New System.Drawing.Point(109, 45)
        Me.txtIndividualValue.MaxLength = 10
        Me.txtIndividualValue.Name = "txtIndividualValue"
        Me.txtIndividualValue.Size = New System.Drawing.Size(104, 20)
        Me.txtIndividualValue.TabIndex = 16
        Me.txtIndividualValue.Text = "0"
        Me.txtIndividualValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblValue
        '
        Me.lblValue.AutoSize = True
        Me.lblValue.Location = New System.Drawing.Point(4, 50)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(82, 13)
        Me.lblValue.TabIndex = 12
        Me.lblValue.Text = "Pradinė reikšmė"
        '
        'frmInputAddressTax
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(385, 260)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.dtpTo)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.dtpFrom)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtSTax)
        Me.Controls.Add(Me.gbResult)
        Me.Name = "frmInputAddressTax"
        Me.Controls.SetChildIndex(Me.gbResult, 0)
        Me.Controls.SetChildIndex(Me.txtSTax, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.dtpFrom, 0)
        Me.Controls.SetChildIndex(Me.Label10, 0)
        Me.Controls.SetChildIndex(Me.dtpTo, 0)
        Me.Controls.SetChildIndex(Me.Label6, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbResult.ResumeLayout(False)
        Me.gbResult.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtResultTariff As BCBaseViews.BCTextBox
    Friend WithEvents txtValidTariff As BCBaseViews.BCTextBox
    Friend WithEvents txtIndividualTariff As BCBaseViews.BCTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSTax As BCViews.txtSelect
    Friend WithEvents gbResult As System.Windows.Forms.GroupBox
    Friend WithEvents txtIndividualValue As BCBaseViews.BCTextBox
    Friend WithEvents cmbCalculateType As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblValue As System.Windows.Forms.Label
End Class
