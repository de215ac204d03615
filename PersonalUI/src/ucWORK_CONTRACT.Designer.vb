<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucWORK_CONTRACT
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
        Me.dtpDateFrom = New BCBaseViews.BCDateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.gbSalary = New System.Windows.Forms.GroupBox
        Me.optSalaryByMMA = New System.Windows.Forms.RadioButton
        Me.txtHourTariff = New BCBaseViews.BCTextBox(Me.components)
        Me.txtExtraFactor = New BCBaseViews.BCTextBoxWithLabel
        Me.BcTextBox = New BCBaseViews.BCTextBox(Me.components)
        Me.txtTariffFactor = New BCBaseViews.BCTextBoxWithLabel
        Me.object_47eff16b_af98_4845_8792_cc8f3c54281e = New BCBaseViews.BCTextBox(Me.components)
        Me.txtTariff = New BCBaseViews.BCTextBoxWithLabel
        Me.object_2ae0b167_c37f_4146_a599_51a00410b7b1 = New BCBaseViews.BCTextBox(Me.components)
        Me.txtMonthSalary = New System.Windows.Forms.TextBox()
        Me.optSalaryByJob = New System.Windows.Forms.RadioButton()
        Me.optHourSalary = New System.Windows.Forms.RadioButton()
        Me.optMonthSalary = New System.Windows.Forms.RadioButton()
        Me.txtScheduleTemplate = New BCViews.txtSelect()
        Me.txtDepartment = New BCViews.txtSelect()
        Me.txtTitle = New BCViews.txtSelect()
        Me.txtStaffItem = New BCViews.txtSelect()
        Me.GroupBox1.SuspendLayout()
        Me.gbSalary.SuspendLayout()
        Me.txtExtraFactor.SuspendLayout()
        Me.txtTariffFactor.SuspendLayout()
        Me.txtTariff.SuspendLayout()
        Me.SuspendLayout()
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateFrom.Location = New System.Drawing.Point(136, 2)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.ShowCheckBox = True
        Me.dtpDateFrom.Size = New System.Drawing.Size(109, 20)
        Me.dtpDateFrom.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(118, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Pakeitimai įsigalioja nuo"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.gbSalary)
        Me.GroupBox1.Controls.Add(Me.txtScheduleTemplate)
        Me.GroupBox1.Controls.Add(Me.txtDepartment)
        Me.GroupBox1.Controls.Add(Me.txtTitle)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 44)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(535, 200)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        '
        'gbSalary
        '
        Me.gbSalary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbSalary.Controls.Add(Me.optSalaryByMMA)
        Me.gbSalary.Controls.Add(Me.txtHourTariff)
        Me.gbSalary.Controls.Add(Me.txtExtraFactor)
        Me.gbSalary.Controls.Add(Me.txtTariffFactor)
        Me.gbSalary.Controls.Add(Me.txtTariff)
        Me.gbSalary.Controls.Add(Me.txtMonthSalary)
        Me.gbSalary.Controls.Add(Me.optSalaryByJob)
        Me.gbSalary.Controls.Add(Me.optHourSalary)
        Me.gbSalary.Controls.Add(Me.optMonthSalary)
        Me.gbSalary.Location = New System.Drawing.Point(5, 83)
        Me.gbSalary.Name = "gbSalary"
        Me.gbSalary.Size = New System.Drawing.Size(526, 112)
        Me.gbSalary.TabIndex = 144
        Me.gbSalary.TabStop = False
        Me.gbSalary.Text = "Atlyginimas"
        '
        'optSalaryByMMA
        '
        Me.optSalaryByMMA.AutoSize = True
        Me.optSalaryByMMA.Location = New System.Drawing.Point(6, 87)
        Me.optSalaryByMMA.Name = "optSalaryByMMA"
        Me.optSalaryByMMA.Size = New System.Drawing.Size(129, 17)
        Me.optSalaryByMMA.TabIndex = 134
        Me.optSalaryByMMA.Text = "Bazinė alga nuo MMA"
        Me.optSalaryByMMA.UseVisualStyleBackColor = True
        '
        'txtHourTariff
        '
        Me.txtHourTariff.BackColor = System.Drawing.SystemColors.Window
        Me.txtHourTariff.DefaultValue = "0,00"
        Me.txtHourTariff.InputFormat = "{0:#0.00}"
        Me.txtHourTariff.InputType = BCBaseViews.BCTextBox.enumInputType.BCCurrency
        Me.txtHourTariff.IsCanBeEmpty = True
        Me.txtHourTariff.IsValid = True
        Me.txtHourTariff.Location = New System.Drawing.Point(113, 40)
        Me.txtHourTariff.Name = "txtHourTariff"
        Me.txtHourTariff.NumericValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtHourTariff.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.txtHourTariff.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtHourTariff.Size = New System.Drawing.Size(78, 20)
        Me.txtHourTariff.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtHourTariff.StringInputValidationCustomPattern = ""
        Me.txtHourTariff.TabIndex = 131
        Me.txtHourTariff.Text = "0,00"
        Me.txtHourTariff.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHourTariff.WaterMark = ""
        '
        'txtExtraFactor
        '
        Me.txtExtraFactor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtExtraFactor.Controls.Add(Me.BcTextBox)
        Me.txtExtraFactor.DefaultValue = "1"
        Me.txtExtraFactor.InputFormat = "{0:#0.0###}"
        Me.txtExtraFactor.InputType = BCBaseViews.BCTextBox.enumInputType.BCCurrency
        Me.txtExtraFactor.IsCanBeEmpty = False
        Me.txtExtraFactor.LabelText = "Koeficientas 2"
        Me.txtExtraFactor.LeftMarginTextBox = 80
        Me.txtExtraFactor.Location = New System.Drawing.Point(360, 64)
        Me.txtExtraFactor.Name = "txtExtraFactor"
        Me.txtExtraFactor.NumericValue = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtExtraFactor.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.txtExtraFactor.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtExtraFactor.ReadOnlyTextBox = False
        Me.txtExtraFactor.Size = New System.Drawing.Size(162, 20)
        Me.txtExtraFactor.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtExtraFactor.StringInputValidationCustomPattern = ""
        Me.txtExtraFactor.TabIndex = 7
        Me.txtExtraFactor.TextMaxLength = CType(32767, Short)
        Me.txtExtraFactor.WithDecimals = True
        Me.txtExtraFactor.WithNegative = False
        '
        'BcTextBox
        '
        Me.BcTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.BcTextBox.DefaultValue = "1"
        Me.BcTextBox.InputFormat = "{0:#0.0###}"
        Me.BcTextBox.InputType = BCBaseViews.BCTextBox.enumInputType.BCCurrency
        Me.BcTextBox.IsCanBeEmpty = True
        Me.BcTextBox.IsValid = True
        Me.BcTextBox.Location = New System.Drawing.Point(80, 0)
        Me.BcTextBox.Name = "BcTextBox"
        Me.BcTextBox.NumericValue = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.BcTextBox.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.BcTextBox.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BcTextBox.Size = New System.Drawing.Size(81, 20)
        Me.BcTextBox.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.BcTextBox.StringInputValidationCustomPattern = ""
        Me.BcTextBox.TabIndex = 0
        Me.BcTextBox.Text = "0,0"
        Me.BcTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.BcTextBox.WaterMark = ""
        '
        'txtTariffFactor
        '
        Me.txtTariffFactor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTariffFactor.Controls.Add(Me.object_47eff16b_af98_4845_8792_cc8f3c54281e)
        Me.txtTariffFactor.DefaultValue = "1"
        Me.txtTariffFactor.InputFormat = "{0:#0.0###}"
        Me.txtTariffFactor.InputType = BCBaseViews.BCTextBox.enumInputType.BCCurrency
        Me.txtTariffFactor.IsCanBeEmpty = False
        Me.txtTariffFactor.LabelText = "Koeficientas 1"
        Me.txtTariffFactor.LeftMarginTextBox = 80
        Me.txtTariffFactor.Location = New System.Drawing.Point(360, 41)
        Me.txtTariffFactor.Name = "txtTariffFactor"
        Me.txtTariffFactor.NumericValue = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtTariffFactor.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.txtTariffFactor.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTariffFactor.ReadOnlyTextBox = False
        Me.txtTariffFactor.Size = New System.Drawing.Size(162, 20)
        Me.txtTariffFactor.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtTariffFactor.StringInputValidationCustomPattern = ""
        Me.txtTariffFactor.TabIndex = 6
        Me.txtTariffFactor.TextMaxLength = CType(32767, Short)
        Me.txtTariffFactor.WithDecimals = True
        Me.txtTariffFactor.WithNegative = False
        '
        'object_47eff16b_af98_4845_8792_cc8f3c54281e
        '
        Me.object_47eff16b_af98_4845_8792_cc8f3c54281e.BackColor = System.Drawing.SystemColors.Window
        Me.object_47eff16b_af98_4845_8792_cc8f3c54281e.DefaultValue = "1"
        Me.object_47eff16b_af98_4845_8792_cc8f3c54281e.InputFormat = "{0:#0.0###}"
        Me.object_47eff16b_af98_4845_8792_cc8f3c54281e.InputType = BCBaseViews.BCTextBox.enumInputType.BCCurrency
        Me.object_47eff16b_af98_4845_8792_cc8f3c54281e.IsCanBeEmpty = True
        Me.object_47eff16b_af98_4845_8792_cc8f3c54281e.IsValid = True
        Me.object_47eff16b_af98_4845_8792_cc8f3c54281e.Location = New System.Drawing.Point(80, 0)
        Me.object_47eff16b_af98_4845_8792_cc8f3c54281e.Name = "object_47eff16b_af98_4845_8792_cc8f3c54281e"
        Me.object_47eff16b_af98_4845_8792_cc8f3c54281e.NumericValue = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.object_47eff16b_af98_4845_8792_cc8f3c54281e.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.object_47eff16b_af98_4845_8792_cc8f3c54281e.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.object_47eff16b_af98_4845_8792_cc8f3c54281e.Size = New System.Drawing.Size(81, 20)
        Me.object_47eff16b_af98_4845_8792_cc8f3c54281e.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.object_47eff16b_af98_4845_8792_cc8f3c54281e.StringInputValidationCustomPattern = ""
        Me.object_47eff16b_af98_4845_8792_cc8f3c54281e.TabIndex = 0
        Me.object_47eff16b_af98_4845_8792_cc8f3c54281e.Text = "0,0"
        Me.object_47eff16b_af98_4845_8792_cc8f3c54281e.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.object_47eff16b_af98_4845_8792_cc8f3c54281e.WaterMark = ""
        '
        'txtTariff
        '
        Me.txtTariff.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTariff.Controls.Add(Me.object_2ae0b167_c37f_4146_a599_51a00410b7b1)
        Me.txtTariff.DefaultValue = "0,00"
        Me.txtTariff.InputFormat = "{0:#0.00}"
        Me.txtTariff.InputType = BCBaseViews.BCTextBox.enumInputType.BCCurrency
        Me.txtTariff.IsCanBeEmpty = False
        Me.txtTariff.LabelText = "Tarifas"
        Me.txtTariff.LeftMarginTextBox = 80
        Me.txtTariff.Location = New System.Drawing.Point(360, 18)
        Me.txtTariff.Name = "txtTariff"
        Me.txtTariff.NumericValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtTariff.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.txtTariff.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTariff.ReadOnlyTextBox = False
        Me.txtTariff.Size = New System.Drawing.Size(162, 20)
        Me.txtTariff.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtTariff.StringInputValidationCustomPattern = ""
        Me.txtTariff.TabIndex = 5
        Me.txtTariff.TextMaxLength = CType(32767, Short)
        Me.txtTariff.WithDecimals = True
        Me.txtTariff.WithNegative = False
        '
        'object_2ae0b167_c37f_4146_a599_51a00410b7b1
        '
        Me.object_2ae0b167_c37f_4146_a599_51a00410b7b1.BackColor = System.Drawing.SystemColors.Window
        Me.object_2ae0b167_c37f_4146_a599_51a00410b7b1.DefaultValue = "0,00"
        Me.object_2ae0b167_c37f_4146_a599_51a00410b7b1.InputFormat = "{0:#0.00}"
        Me.object_2ae0b167_c37f_4146_a599_51a00410b7b1.InputType = BCBaseViews.BCTextBox.enumInputType.BCCurrency
        Me.object_2ae0b167_c37f_4146_a599_51a00410b7b1.IsCanBeEmpty = True
        Me.object_2ae0b167_c37f_4146_a599_51a00410b7b1.IsValid = True
        Me.object_2ae0b167_c37f_4146_a599_51a00410b7b1.Location = New System.Drawing.Point(80, 0)
        Me.object_2ae0b167_c37f_4146_a599_51a00410b7b1.Name = "object_2ae0b167_c37f_4146_a599_51a00410b7b1"
        Me.object_2ae0b167_c37f_4146_a599_51a00410b7b1.NumericValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.object_2ae0b167_c37f_4146_a599_51a00410b7b1.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.object_2ae0b167_c37f_4146_a599_51a00410b7b1.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.object_2ae0b167_c37f_4146_a599_51a00410b7b1.Size = New System.Drawing.Size(81, 20)
        Me.object_2ae0b167_c37f_4146_a599_51a00410b7b1.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.object_2ae0b167_c37f_4146_a599_51a00410b7b1.StringInputValidationCustomPattern = ""
        Me.object_2ae0b167_c37f_4146_a599_51a00410b7b1.TabIndex = 0
        Me.object_2ae0b167_c37f_4146_a599_51a00410b7b1.Text = "0,00"
        Me.object_2ae0b167_c37f_4146_a599_51a00410b7b1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.object_2ae0b167_c37f_4146_a599_51a00410b7b1.WaterMark = ""
        '
        'txtMonthSalary
        '
        Me.txtMonthSalary.Enabled = False
        Me.txtMonthSalary.Location = New System.Drawing.Point(113, 18)
        Me.txtMonthSalary.Name = "txtMonthSalary"
        Me.txtMonthSalary.Size = New System.Drawing.Size(78, 20)
        Me.txtMonthSalary.TabIndex = 3
        Me.txtMonthSalary.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'optSalaryByJob
        '
        Me.optSalaryByJob.AutoSize = True
        Me.optSalaryByJob.Location = New System.Drawing.Point(6, 64)
        Me.optSalaryByJob.Name = "optSalaryByJob"
        Me.optSalaryByJob.Size = New System.Drawing.Size(135, 17)
        Me.optSalaryByJob.TabIndex = 2
        Me.optSalaryByJob.Text = "Atlyginimas pagal išdirbį"
        Me.optSalaryByJob.UseVisualStyleBackColor = True
        '
        'optHourSalary
        '
        Me.optHourSalary.AutoSize = True
        Me.optHourSalary.Location = New System.Drawing.Point(6, 41)
        Me.optHourSalary.Name = "optHourSalary"
        Me.optHourSalary.Size = New System.Drawing.Size(105, 17)
        Me.optHourSalary.TabIndex = 1
        Me.optHourSalary.Text = "Valandinis atlygis"
        Me.optHourSalary.UseVisualStyleBackColor = True
        '
        'optMonthSalary
        '
        Me.optMonthSalary.AutoSize = True
        Me.optMonthSalary.Checked = True
        Me.optMonthSalary.Location = New System.Drawing.Point(6, 18)
        Me.optMonthSalary.Name = "optMonthSalary"
        Me.optMonthSalary.Size = New System.Drawing.Size(88, 17)
        Me.optMonthSalary.TabIndex = 0
        Me.optMonthSalary.TabStop = True
        Me.optMonthSalary.Text = "Mėnesio alga"
        Me.optMonthSalary.UseVisualStyleBackColor = True
        '
        'txtScheduleTemplate
        '
        Me.txtScheduleTemplate.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Width
        Me.txtScheduleTemplate.AllowNull = True
        Me.txtScheduleTemplate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtScheduleTemplate.AutoComplete = False
        Me.txtScheduleTemplate.AutoCompleteProcedure = ""
        Me.txtScheduleTemplate.BCObjectUIO = Nothing
        Me.txtScheduleTemplate.BindingObjectID = New System.Nullable(Of Integer)
        Me.txtScheduleTemplate.BindingObjectIDDefault = New System.Nullable(Of Integer)
        Me.txtScheduleTemplate.BindingObjectOID = ""
        Me.txtScheduleTemplate.ColumnName = "ParentId"
        Me.txtScheduleTemplate.ControlToAdjusting = Nothing
        Me.txtScheduleTemplate.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtScheduleTemplate.HierarchyStartOIDR = Nothing
        Me.txtScheduleTemplate.IsValid = False
        Me.txtScheduleTemplate.LabelText = "Darbo grafiko šablonas"
        Me.txtScheduleTemplate.Location = New System.Drawing.Point(4, 55)
        Me.txtScheduleTemplate.MultiObject = False
        Me.txtScheduleTemplate.Name = "txtScheduleTemplate"
        Me.txtScheduleTemplate.NewObjectCloseAfterSave = True
        Me.txtScheduleTemplate.NewObjectCreateEnable = False
        Me.txtScheduleTemplate.Objects = Nothing
        Me.txtScheduleTemplate.ParentControl = Nothing
        Me.txtScheduleTemplate.SelectedObject = Nothing
        Me.txtScheduleTemplate.SelectedRow = Nothing
        Me.txtScheduleTemplate.SelectEnable = True
        Me.txtScheduleTemplate.SelectType = BCViews.txtSelect.enumTxtSelectType.SelectEdit
        Me.txtScheduleTemplate.ShowButtonAdd = False
        Me.txtScheduleTemplate.ShowButtonClear = False
        Me.txtScheduleTemplate.ShowButtonSelect = True
        Me.txtScheduleTemplate.ShowCheckBox = False
        Me.txtScheduleTemplate.ShowFullPath = False
        Me.txtScheduleTemplate.ShowLabel = True
        Me.txtScheduleTemplate.Size = New System.Drawing.Size(526, 20)
        Me.txtScheduleTemplate.SQLCommandParameters = Nothing
        Me.txtScheduleTemplate.SQLCommandText = Nothing
        Me.txtScheduleTemplate.TabIndex = 139
        Me.txtScheduleTemplate.TextBoxLeftMargin = 130
        '
        'txtDepartment
        '
        Me.txtDepartment.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Width
        Me.txtDepartment.AllowNull = True
        Me.txtDepartment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDepartment.AutoComplete = False
        Me.txtDepartment.AutoCompleteProcedure = ""
        Me.txtDepartment.BCObjectUIO = Nothing
        Me.txtDepartment.BindingObjectID = New System.Nullable(Of Integer)
        Me.txtDepartment.BindingObjectIDDefault = New System.Nullable(Of Integer)
        Me.txtDepartment.BindingObjectOID = ""
        Me.txtDepartment.ColumnName = "ParentId"
        Me.txtDepartment.ControlToAdjusting = Nothing
        Me.txtDepartment.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtDepartment.HierarchyStartOIDR = Nothing
        Me.txtDepartment.IsValid = False
        Me.txtDepartment.LabelText = "Skyrius"
        Me.txtDepartment.Location = New System.Drawing.Point(4, 33)
        Me.txtDepartment.MultiObject = False
        Me.txtDepartment.Name = "txtDepartment"
        Me.txtDepartment.NewObjectCloseAfterSave = True
        Me.txtDepartment.NewObjectCreateEnable = False
        Me.txtDepartment.Objects = Nothing
        Me.txtDepartment.ParentControl = Nothing
        Me.txtDepartment.SelectedObject = Nothing
        Me.txtDepartment.SelectedRow = Nothing
        Me.txtDepartment.SelectEnable = True
        Me.txtDepartment.SelectType = BCViews.txtSelect.enumTxtSelectType.SelectEdit
        Me.txtDepartment.ShowButtonAdd = False
        Me.txtDepartment.ShowButtonClear = False
        Me.txtDepartment.ShowButtonSelect = True
        Me.txtDepartment.ShowCheckBox = False
        Me.txtDepartment.ShowFullPath = False
        Me.txtDepartment.ShowLabel = True
        Me.txtDepartment.Size = New System.Drawing.Size(526, 20)
        Me.txtDepartment.SQLCommandParameters = Nothing
        Me.txtDepartment.SQLCommandText = Nothing
        Me.txtDepartment.TabIndex = 138
        Me.txtDepartment.TextBoxLeftMargin = 130
        '
        'txtTitle
        '
        Me.txtTitle.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Width
        Me.txtTitle.AllowNull = True
        Me.txtTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle.AutoComplete = False
        Me.txtTitle.AutoCompleteProcedure = ""
        Me.txtTitle.BCObjectUIO = Nothing
        Me.txtTitle.BindingObjectID = New System.Nullable(Of Integer)
        Me.txtTitle.BindingObjectIDDefault = New System.Nullable(Of Integer)
        Me.txtTitle.BindingObjectOID = ""
        Me.txtTitle.ColumnName = "ParentId"
        Me.txtTitle.ControlToAdjusting = Nothing
        Me.txtTitle.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtTitle.HierarchyStartOIDR = Nothing
        Me.txtTitle.IsValid = False
        Me.txtTitle.LabelText = "Pareigos"
        Me.txtTitle.Location = New System.Drawing.Point(4, 11)
        Me.txtTitle.MultiObject = False
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.NewObjectCloseAfterSave = True
        Me.txtTitle.NewObjectCreateEnable = False
        Me.txtTitle.Objects = Nothing
        Me.txtTitle.ParentControl = Nothing
        Me.txtTitle.SelectedObject = Nothing
        Me.txtTitle.SelectedRow = Nothing
        Me.txtTitle.SelectEnable = True
        Me.txtTitle.SelectType = BCViews.txtSelect.enumTxtSelectType.SelectEdit
        Me.txtTitle.ShowButtonAdd = False
        Me.txtTitle.ShowButtonClear = False
        Me.txtTitle.ShowButtonSelect = True
        Me.txtTitle.ShowCheckBox = False
        Me.txtTitle.ShowFullPath = False
        Me.txtTitle.ShowLabel = True
        Me.txtTitle.Size = New System.Drawing.Size(526, 20)
        Me.txtTitle.SQLCommandParameters = Nothing
        Me.txtTitle.SQLCommandText = Nothing
        Me.txtTitle.TabIndex = 137
        Me.txtTitle.TextBoxLeftMargin = 130
        '
        'txtStaffItem
        '
        Me.txtStaffItem.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Width
        Me.txtStaffItem.AllowNull = True
        Me.txtStaffItem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStaffItem.AutoComplete = False
        Me.txtStaffItem.AutoCompleteProcedure = ""
        Me.txtStaffItem.BCObjectUIO = Nothing
        Me.txtStaffItem.BindingObjectID = New System.Nullable(Of Integer)
        Me.txtStaffItem.BindingObjectIDDefault = New System.Nullable(Of Integer)
        Me.txtStaffItem.BindingObjectOID = ""
        Me.txtStaffItem.ColumnName = "ParentId"
        Me.txtStaffItem.ControlToAdjusting = Nothing
        Me.txtStaffItem.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtStaffItem.HierarchyStartOIDR = Nothing
        Me.txtStaffItem.IsValid = False
        Me.txtStaffItem.LabelText = "Užimamas etatas"
        Me.txtStaffItem.Location = New System.Drawing.Point(6, 25)
        Me.txtStaffItem.MultiObject = False
        Me.txtStaffItem.Name = "txtStaffItem"
        Me.txtStaffItem.NewObjectCloseAfterSave = True
        Me.txtStaffItem.NewObjectCreateEnable = False
        Me.txtStaffItem.Objects = Nothing
        Me.txtStaffItem.ParentControl = Nothing
        Me.txtStaffItem.SelectedObject = Nothing
        Me.txtStaffItem.SelectedRow = Nothing
        Me.txtStaffItem.SelectEnable = True
        Me.txtStaffItem.SelectType = BCViews.txtSelect.enumTxtSelectType.SelectEdit
        Me.txtStaffItem.ShowButtonAdd = False
        Me.txtStaffItem.ShowButtonClear = False
        Me.txtStaffItem.ShowButtonSelect = True
        Me.txtStaffItem.ShowCheckBox = False
        Me.txtStaffItem.ShowFullPath = False
        Me.txtStaffItem.ShowLabel = True
        Me.txtStaffItem.Size = New System.Drawing.Size(526, 20)
        Me.txtStaffItem.SQLCommandParameters = Nothing
        Me.txtStaffItem.SQLCommandText = Nothing
        Me.txtStaffItem.TabIndex = 138
        Me.txtStaffItem.TextBoxLeftMargin = 130
        '
        'ucWORK_CONTRACT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtStaffItem)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.dtpDateFrom)
        Me.Controls.Add(Me.Label1)
        Me.MinimumSize = New System.Drawing.Size(372, 205)
        Me.Name = "ucWORK_CONTRACT"
        Me.Size = New System.Drawing.Size(540, 244)
        Me.GroupBox1.ResumeLayout(False)
        Me.gbSalary.ResumeLayout(False)
        Me.gbSalary.PerformLayout()
        Me.txtExtraFactor.ResumeLayout(False)
        Me.txtExtraFactor.PerformLayout()
        Me.txtTariffFactor.ResumeLayout(False)
        Me.txtTariffFactor.PerformLayout()
        Me.txtTariff.ResumeLayout(False)
        Me.txtTariff.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtScheduleTemplate As BCViews.txtSelect
    Friend WithEvents txtDepartment As BCViews.txtSelect
    Friend WithEvents txtTitle As BCViews.txtSelect
    Friend WithEvents gbSalary As System.Windows.Forms.GroupBox
    Friend WithEvents txtHourTariff As BCBaseViews.BCTextBox
    Friend WithEvents txtExtraFactor As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents BcTextBox As BCBaseViews.BCTextBox
    Friend WithEvents txtTariffFactor As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents object_47eff16b_af98_4845_8792_cc8f3c54281e As BCBaseViews.BCTextBox
    Friend WithEvents txtTariff As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents object_2ae0b167_c37f_4146_a599_51a00410b7b1 As BCBaseViews.BCTextBox
    Friend WithEvents txtMonthSalary As System.Windows.Forms.TextBox
    Friend WithEvents optSalaryByJob As System.Windows.Forms.RadioButton
    Friend WithEvents optHourSalary As System.Windows.Forms.RadioButton
    Friend WithEvents optMonthSalary As System.Windows.Forms.RadioButton
    Friend WithEvents txtStaffItem As BCViews.txtSelect
    Friend WithEvents optSalaryByMMA As System.Windows.Forms.RadioButton

End Class
