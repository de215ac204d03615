<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInputTaxes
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
        Me.grbTariff = New System.Windows.Forms.GroupBox
        Me.txtResultTariff = New BCBaseViews.BCTextBox(Me.components)
        Me.txtValidTariff = New BCBaseViews.BCTextBox(Me.components)
        Me.txtFactor = New BCBaseViews.BCTextBox(Me.components)
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtIndividualTariff = New BCBaseViews.BCTextBox(Me.components)
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.dtpTo = New BCBaseViews.BCDateTimePicker
        Me.Label10 = New System.Windows.Forms.Label
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker
        Me.gbResult = New System.Windows.Forms.GroupBox
        Me.chkSum = New System.Windows.Forms.CheckBox
        Me.txtIndividualValue = New BCBaseViews.BCTextBox(Me.components)
        Me.rbIndividual = New System.Windows.Forms.RadioButton
        Me.lblAreaValue = New System.Windows.Forms.Label
        Me.rbArea = New System.Windows.Forms.RadioButton
        Me.gbResultC = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtContainerAmount = New BCBaseViews.BCTextBox(Me.components)
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtContainerValue = New BCBaseViews.BCTextBox(Me.components)
        Me.chkSumC = New System.Windows.Forms.CheckBox
        Me.txtIndividualValueC = New BCBaseViews.BCTextBox(Me.components)
        Me.lblNote = New System.Windows.Forms.Label
        Me.txtNote = New BCBaseViews.BCTextBox(Me.components)
        Me.txtSClient = New BCViews.txtSelect
        Me.txtSTax = New BCViews.txtSelect
        Me.grbTax = New System.Windows.Forms.GroupBox
        Me.grbTariff.SuspendLayout()
        Me.gbResult.SuspendLayout()
        Me.gbResultC.SuspendLayout()
        Me.grbTax.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(315, 351)
        Me.btnSave.TabIndex = 1
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(402, 351)
        Me.btnCancel.TabIndex = 2
        '
        'grbTariff
        '
        Me.grbTariff.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grbTariff.Controls.Add(Me.txtResultTariff)
        Me.grbTariff.Controls.Add(Me.txtValidTariff)
        Me.grbTariff.Controls.Add(Me.txtFactor)
        Me.grbTariff.Controls.Add(Me.Label4)
        Me.grbTariff.Controls.Add(Me.txtIndividualTariff)
        Me.grbTariff.Controls.Add(Me.Label3)
        Me.grbTariff.Controls.Add(Me.Label2)
        Me.grbTariff.Controls.Add(Me.Label1)
        Me.grbTariff.Location = New System.Drawing.Point(4, 102)
        Me.grbTariff.Name = "grbTariff"
        Me.grbTariff.Size = New System.Drawing.Size(479, 82)
        Me.grbTariff.TabIndex = 16
        Me.grbTariff.TabStop = False
        Me.grbTariff.Text = "Tarifas"
        '
        'txtResultTariff
        '
        Me.txtResultTariff.BackColor = System.Drawing.SystemColors.Control
        Me.txtResultTariff.InputFormat = ""
        Me.txtResultTariff.IsCanBeEmpty = True
        Me.txtResultTariff.IsValid = True
        Me.txtResultTariff.Location = New System.Drawing.Point(78, 56)
        Me.txtResultTariff.MaxLength = 10
        Me.txtResultTariff.Name = "txtResultTariff"
        Me.txtResultTariff.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtResultTariff.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtResultTariff.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtResultTariff.ReadOnly = True
        Me.txtResultTariff.Size = New System.Drawing.Size(94, 20)
        Me.txtResultTariff.TabIndex = 3
        Me.txtResultTariff.TabStop = False
        Me.txtResultTariff.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtValidTariff
        '
        Me.txtValidTariff.BackColor = System.Drawing.SystemColors.Control
        Me.txtValidTariff.InputFormat = ""
        Me.txtValidTariff.IsCanBeEmpty = True
        Me.txtValidTariff.IsValid = True
        Me.txtValidTariff.Location = New System.Drawing.Point(78, 34)
        Me.txtValidTariff.MaxLength = 10
        Me.txtValidTariff.Name = "txtValidTariff"
        Me.txtValidTariff.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtValidTariff.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtValidTariff.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtValidTariff.ReadOnly = True
        Me.txtValidTariff.Size = New System.Drawing.Size(94, 20)
        Me.txtValidTariff.TabIndex = 2
        Me.txtValidTariff.TabStop = False
        Me.txtValidTariff.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFactor
        '
        Me.txtFactor.BackColor = System.Drawing.SystemColors.Window
        Me.txtFactor.InputFormat = ""
        Me.txtFactor.IsCanBeEmpty = True
        Me.txtFactor.IsValid = True
        Me.txtFactor.Location = New System.Drawing.Point(268, 12)
        Me.txtFactor.MaxLength = 10
        Me.txtFactor.Name = "txtFactor"
        Me.txtFactor.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtFactor.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtFactor.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtFactor.Size = New System.Drawing.Size(108, 20)
        Me.txtFactor.TabIndex = 1
        Me.txtFactor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(190, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 13)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Koeficientas"
        '
        'txtIndividualTariff
        '
        Me.txtIndividualTariff.BackColor = System.Drawing.SystemColors.Window
        Me.txtIndividualTariff.InputFormat = "#0.0000##"
        Me.txtIndividualTariff.InputType = BCBaseViews.BCTextBox.enumInputType.DecimalNumbers
        Me.txtIndividualTariff.IsCanBeEmpty = True
        Me.txtIndividualTariff.IsValid = True
        Me.txtIndividualTariff.Location = New System.Drawing.Point(78, 12)
        Me.txtIndividualTariff.MaxLength = 10
        Me.txtIndividualTariff.Name = "txtIndividualTariff"
        Me.txtIndividualTariff.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtIndividualTariff.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtIndividualTariff.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtIndividualTariff.Size = New System.Drawing.Size(94, 20)
        Me.txtIndividualTariff.TabIndex = 0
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
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(198, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 13)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "Galioja iki"
        '
        'dtpTo
        '
        Me.dtpTo.Checked = False
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpTo.Location = New System.Drawing.Point(268, 15)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.ShowCheckBox = True
        Me.dtpTo.Size = New System.Drawing.Size(108, 20)
        Me.dtpTo.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(4, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 13)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Galioja nuo"
        '
        'dtpFrom
        '
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFrom.Location = New System.Drawing.Point(82, 15)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(100, 20)
        Me.dtpFrom.TabIndex = 0
        '
        'gbResult
        '
        Me.gbResult.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbResult.Controls.Add(Me.chkSum)
        Me.gbResult.Controls.Add(Me.txtIndividualValue)
        Me.gbResult.Controls.Add(Me.rbIndividual)
        Me.gbResult.Controls.Add(Me.lblAreaValue)
        Me.gbResult.Controls.Add(Me.rbArea)
        Me.gbResult.Enabled = False
        Me.gbResult.Location = New System.Drawing.Point(4, 189)
        Me.gbResult.Name = "gbResult"
        Me.gbResult.Size = New System.Drawing.Size(479, 100)
        Me.gbResult.TabIndex = 23
        Me.gbResult.TabStop = False
        Me.gbResult.Text = "Apskaičiavimo reikšmė"
        '
        'chkSum
        '
        Me.chkSum.AutoSize = True
        Me.chkSum.Location = New System.Drawing.Point(146, 71)
        Me.chkSum.Name = "chkSum"
        Me.chkSum.Size = New System.Drawing.Size(114, 17)
        Me.chkSum.TabIndex = 20
        Me.chkSum.Text = "Sumuoti sąskaitoje"
        Me.chkSum.UseVisualStyleBackColor = True
        '
        'txtIndividualValue
        '
        Me.txtIndividualValue.BackColor = System.Drawing.SystemColors.Control
        Me.txtIndividualValue.InputFormat = ""
        Me.txtIndividualValue.IsCanBeEmpty = True
        Me.txtIndividualValue.IsValid = True
        Me.txtIndividualValue.Location = New System.Drawing.Point(10, 68)
        Me.txtIndividualValue.MaxLength = 10
        Me.txtIndividualValue.Name = "txtIndividualValue"
        Me.txtIndividualValue.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtIndividualValue.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtIndividualValue.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtIndividualValue.ReadOnly = True
        Me.txtIndividualValue.Size = New System.Drawing.Size(104, 20)
        Me.txtIndividualValue.TabIndex = 16
        Me.txtIndividualValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'rbIndividual
        '
        Me.rbIndividual.AutoSize = True
        Me.rbIndividual.Location = New System.Drawing.Point(8, 34)
        Me.rbIndividual.Name = "rbIndividual"
        Me.rbIndividual.Size = New System.Drawing.Size(72, 17)
        Me.rbIndividual.TabIndex = 15
        Me.rbIndividual.Text = "Individuali"
        Me.rbIndividual.UseVisualStyleBackColor = True
        '
        'lblAreaValue
        '
        Me.lblAreaValue.AutoSize = True
        Me.lblAreaValue.Location = New System.Drawing.Point(120, 19)
        Me.lblAreaValue.Name = "lblAreaValue"
        Me.lblAreaValue.Size = New System.Drawing.Size(0, 13)
        Me.lblAreaValue.TabIndex = 14
        '
        'rbArea
        '
        Me.rbArea.AutoSize = True
        Me.rbArea.Checked = True
        Me.rbArea.Location = New System.Drawing.Point(8, 16)
        Me.rbArea.Name = "rbArea"
        Me.rbArea.Size = New System.Drawing.Size(89, 17)
        Me.rbArea.TabIndex = 0
        Me.rbArea.TabStop = True
        Me.rbArea.Text = "Plotas(kv.m.):"
        Me.rbArea.UseVisualStyleBackColor = True
        '
        'gbResultC
        '
        Me.gbResultC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbResultC.Controls.Add(Me.Label8)
        Me.gbResultC.Controls.Add(Me.Label5)
        Me.gbResultC.Controls.Add(Me.txtContainerAmount)
        Me.gbResultC.Controls.Add(Me.Label7)
        Me.gbResultC.Controls.Add(Me.txtContainerValue)
        Me.gbResultC.Controls.Add(Me.chkSumC)
        Me.gbResultC.Controls.Add(Me.txtIndividualValueC)
        Me.gbResultC.Enabled = False
        Me.gbResultC.Location = New System.Drawing.Point(4, 193)
        Me.gbResultC.Name = "gbResultC"
        Me.gbResultC.Size = New System.Drawing.Size(479, 96)
        Me.gbResultC.TabIndex = 23
        Me.gbResultC.TabStop = False
        Me.gbResultC.Text = "Konteineris"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(4, 72)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 13)
        Me.Label8.TabIndex = 44
        Me.Label8.Text = "Reikšmė"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 46)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 13)
        Me.Label5.TabIndex = 44
        Me.Label5.Text = "Išvežimų skaičius"
        '
        'txtContainerAmount
        '
        Me.txtContainerAmount.BackColor = System.Drawing.SystemColors.Window
        Me.txtContainerAmount.InputFormat = ""
        Me.txtContainerAmount.IsCanBeEmpty = True
        Me.txtContainerAmount.IsValid = True
        Me.txtContainerAmount.Location = New System.Drawing.Point(100, 42)
        Me.txtContainerAmount.Name = "txtContainerAmount"
        Me.txtContainerAmount.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtContainerAmount.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtContainerAmount.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtContainerAmount.Size = New System.Drawing.Size(104, 20)
        Me.txtContainerAmount.TabIndex = 43
        Me.txtContainerAmount.Text = "12"
        Me.txtContainerAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(4, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(30, 13)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "Tūris"
        '
        'txtContainerValue
        '
        Me.txtContainerValue.BackColor = System.Drawing.SystemColors.Window
        Me.txtContainerValue.InputFormat = ""
        Me.txtContainerValue.IsCanBeEmpty = True
        Me.txtContainerValue.IsValid = True
        Me.txtContainerValue.Location = New System.Drawing.Point(100, 16)
        Me.txtContainerValue.Name = "txtContainerValue"
        Me.txtContainerValue.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtContainerValue.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtContainerValue.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtContainerValue.Size = New System.Drawing.Size(104, 20)
        Me.txtContainerValue.TabIndex = 41
        Me.txtContainerValue.Text = "1"
        Me.txtContainerValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkSumC
        '
        Me.chkSumC.AutoSize = True
        Me.chkSumC.Checked = True
        Me.chkSumC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSumC.Location = New System.Drawing.Point(226, 72)
        Me.chkSumC.Name = "chkSumC"
        Me.chkSumC.Size = New System.Drawing.Size(114, 17)
        Me.chkSumC.TabIndex = 20
        Me.chkSumC.Text = "Sumuoti sąskaitoje"
        Me.chkSumC.UseVisualStyleBackColor = True
        '
        'txtIndividualValueC
        '
        Me.txtIndividualValueC.BackColor = System.Drawing.SystemColors.Control
        Me.txtIndividualValueC.InputFormat = ""
        Me.txtIndividualValueC.IsCanBeEmpty = True
        Me.txtIndividualValueC.IsValid = True
        Me.txtIndividualValueC.Location = New System.Drawing.Point(100, 68)
        Me.txtIndividualValueC.MaxLength = 10
        Me.txtIndividualValueC.Name = "txtIndividualValueC"
        Me.txtIndividualValueC.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtIndividualValueC.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtIndividualValueC.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtIndividualValueC.ReadOnly = True
        Me.txtIndividualValueC.Size = New System.Drawing.Size(104, 20)
        Me.txtIndividualValueC.TabIndex = 16
        Me.txtIndividualValueC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.Location = New System.Drawing.Point(2, 297)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(46, 13)
        Me.lblNote.TabIndex = 24
        Me.lblNote.Text = "Pastaba"
        '
        'txtNote
        '
        Me.txtNote.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNote.BackColor = System.Drawing.SystemColors.Window
        Me.txtNote.InputFormat = ""
        Me.txtNote.IsCanBeEmpty = True
        Me.txtNote.IsValid = True
        Me.txtNote.Location = New System.Drawing.Point(52, 295)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNote.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtNote.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNote.Size = New System.Drawing.Size(430, 42)
        Me.txtNote.TabIndex = 0
        '
        'txtSClient
        '
        Me.txtSClient.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.acTextLeftPosition
        Me.txtSClient.AllowNull = True
        Me.txtSClient.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSClient.AutoComplete = False
        Me.txtSClient.AutoCompleteProcedure = ""
        Me.txtSClient.BCObjectUIO = Nothing
        Me.txtSClient.BindingObjectID = Nothing
        Me.txtSClient.BindingObjectIDDefault = Nothing
        Me.txtSClient.BindingObjectOID = ""
        Me.txtSClient.ColumnName = "ParentId"
        Me.txtSClient.ControlToAdjusting = Nothing
        Me.txtSClient.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSClient.HierarchyStartOIDR = Nothing
        Me.txtSClient.IsValid = True
        Me.txtSClient.LabelText = "Klientas"
        Me.txtSClient.Location = New System.Drawing.Point(4, 67)
        Me.txtSClient.MultiObject = False
        Me.txtSClient.Name = "txtSClient"
        Me.txtSClient.NewObjectCloseAfterSave = True
        Me.txtSClient.NewObjectCreateEnable = False
        Me.txtSClient.Objects = Nothing
        Me.txtSClient.ParentControl = Nothing
        Me.txtSClient.SelectedObject = Nothing
        Me.txtSClient.SelectedRow = Nothing
        Me.txtSClient.SelectEnable = True
        Me.txtSClient.SelectType = BCViews.txtSelect.enumTxtSelectType.ClassificationSelect
        Me.txtSClient.ShowButtonAdd = False
        Me.txtSClient.ShowButtonClear = True
        Me.txtSClient.ShowButtonSelect = True
        Me.txtSClient.ShowCheckBox = False
        Me.txtSClient.ShowFullPath = False
        Me.txtSClient.ShowLabel = True
        Me.txtSClient.Size = New System.Drawing.Size(470, 20)
        Me.txtSClient.SQLCommandParameters = Nothing
        Me.txtSClient.SQLCommandText = Nothing
        Me.txtSClient.TabIndex = 3
        Me.txtSClient.TextBoxLeftMargin = 78
        '
        'txtSTax
        '
        Me.txtSTax.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.acInitialDefaultPosition
        Me.txtSTax.AllowNull = False
        Me.txtSTax.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSTax.AutoComplete = False
        Me.txtSTax.AutoCompleteProcedure = ""
        Me.txtSTax.BCObjectUIO = Nothing
        Me.txtSTax.BindingObjectID = Nothing
        Me.txtSTax.BindingObjectIDDefault = Nothing
        Me.txtSTax.BindingObjectOID = ""
        Me.txtSTax.ColumnName = "ParentId"
        Me.txtSTax.ControlToAdjusting = Nothing
        Me.txtSTax.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSTax.HierarchyStartOIDR = Nothing
        Me.txtSTax.IsValid = False
        Me.txtSTax.LabelText = "Mokesčio tipas"
        Me.txtSTax.Location = New System.Drawing.Point(4, 42)
        Me.txtSTax.MultiObject = False
        Me.txtSTax.Name = "txtSTax"
        Me.txtSTax.NewObjectCloseAfterSave = True
        Me.txtSTax.NewObjectCreateEnable = False
        Me.txtSTax.Objects = Nothing
        Me.txtSTax.ParentControl = Nothing
        Me.txtSTax.SelectedObject = Nothing
        Me.txtSTax.SelectedRow = Nothing
        Me.txtSTax.SelectEnable = True
        Me.txtSTax.SelectType = BCViews.txtSelect.enumTxtSelectType.TreeSelect
        Me.txtSTax.ShowButtonAdd = False
        Me.txtSTax.ShowButtonClear = True
        Me.txtSTax.ShowButtonSelect = True
        Me.txtSTax.ShowCheckBox = False
        Me.txtSTax.ShowFullPath = False
        Me.txtSTax.ShowLabel = True
        Me.txtSTax.Size = New System.Drawing.Size(470, 20)
        Me.txtSTax.SQLCommandParameters = Nothing
        Me.txtSTax.SQLCommandText = Nothing
        Me.txtSTax.TabIndex = 2
        Me.txtSTax.TextBoxLeftMargin = 78
        '
        'grbTax
        '
        Me.grbTax.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grbTax.Controls.Add(Me.dtpFrom)
        Me.grbTax.Controls.Add(Me.Label10)
        Me.grbTax.Controls.Add(Me.dtpTo)
        Me.grbTax.Controls.Add(Me.Label6)
        Me.grbTax.Controls.Add(Me.txtSTax)
        Me.grbTax.Controls.Add(Me.txtSClient)
        Me.grbTax.Location = New System.Drawing.Point(4, -1)
        Me.grbTax.Name = "grbTax"
        Me.grbTax.Size = New System.Drawing.Size(479, 100)
        Me.grbTax.TabIndex = 26
        Me.grbTax.TabStop = False
        Me.grbTax.Text = "Mokestis"
        '
        'frmInputTaxes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(490, 378)
        Me.Controls.Add(Me.grbTariff)
        Me.Controls.Add(Me.grbTax)
        Me.Controls.Add(Me.txtNote)
        Me.Controls.Add(Me.lblNote)
        Me.Controls.Add(Me.gbResult)
        Me.Controls.Add(Me.gbResultC)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.Name = "frmInputTaxes"
        Me.Text = "Mokesčio priskyrimas"
        Me.Controls.SetChildIndex(Me.gbResultC, 0)
        Me.Controls.SetChildIndex(Me.gbResult, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.lblNote, 0)
        Me.Controls.SetChildIndex(Me.txtNote, 0)
        Me.Controls.SetChildIndex(Me.grbTax, 0)
        Me.Controls.SetChildIndex(Me.grbTariff, 0)
        Me.grbTariff.ResumeLayout(False)
        Me.grbTariff.PerformLayout()
        Me.gbResult.ResumeLayout(False)
        Me.gbResult.PerformLayout()
        Me.gbResultC.ResumeLayout(False)
        Me.gbResultC.PerformLayout()
        Me.grbTax.ResumeLayout(False)
        Me.grbTax.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtResultTariff As BCBaseViews.BCTextBox
    Friend WithEvents txtValidTariff As BCBaseViews.BCTextBox
    Friend WithEvents txtIndividualTariff As BCBaseViews.BCTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblAreaValue As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtContainerAmount As BCBaseViews.BCTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtContainerValue As BCBaseViews.BCTextBox
    Friend WithEvents chkSumC As System.Windows.Forms.CheckBox
    Friend WithEvents txtIndividualValueC As BCBaseViews.BCTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Protected WithEvents txtSClient As BCViews.txtSelect
    Friend WithEvents txtFactor As BCBaseViews.BCTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Protected Friend WithEvents txtSTax As BCViews.txtSelect
    Protected Friend WithEvents grbTariff As System.Windows.Forms.GroupBox
    Protected Friend WithEvents Label6 As System.Windows.Forms.Label
    Protected Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Protected Friend WithEvents Label10 As System.Windows.Forms.Label
    Protected Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Protected Friend WithEvents gbResult As System.Windows.Forms.GroupBox
    Protected Friend WithEvents gbResultC As System.Windows.Forms.GroupBox
    Protected Friend WithEvents rbArea As System.Windows.Forms.RadioButton
    Protected Friend WithEvents txtIndividualValue As BCBaseViews.BCTextBox
    Protected Friend WithEvents rbIndividual As System.Windows.Forms.RadioButton
    Protected Friend WithEvents chkSum As System.Windows.Forms.CheckBox
    Protected WithEvents lblNote As System.Windows.Forms.Label
    Protected WithEvents txtNote As BCBaseViews.BCTextBox
    Protected Friend WithEvents grbTax As System.Windows.Forms.GroupBox

End Class
