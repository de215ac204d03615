<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CurrencyView
    Inherits BCViews.BCBaseUC

    'UserControl overrides dispose to clean up the component list.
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
        Me.tbMain = New System.Windows.Forms.TabControl
        Me.tpCurrency = New System.Windows.Forms.TabPage
        Me.gbGender = New System.Windows.Forms.GroupBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtTenSmallCurrency = New BCBaseViews.BCTextBox(Me.components)
        Me.txtTenCurrency = New BCBaseViews.BCTextBox(Me.components)
        Me.txtTwoSmallCurrency = New BCBaseViews.BCTextBox(Me.components)
        Me.txtTwoCurrency = New BCBaseViews.BCTextBox(Me.components)
        Me.txtOneSmallCurrency = New BCBaseViews.BCTextBox(Me.components)
        Me.cmbGenderSmallCurrency = New System.Windows.Forms.ComboBox
        Me.txtOneCurrency = New BCBaseViews.BCTextBox(Me.components)
        Me.cmbGenderCurrency = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.gbCommonData = New System.Windows.Forms.GroupBox
        Me.lblBaseCurrency = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtFixedRate = New BCBaseViews.BCTextBoxWithLabel
        Me.chkFixedRate = New System.Windows.Forms.CheckBox
        Me.chkActive = New System.Windows.Forms.CheckBox
        Me.txtCountry = New BCBaseViews.BCTextBoxWithLabel
        Me.txtCode = New BCBaseViews.BCTextBoxWithLabel
        Me.lblActive = New System.Windows.Forms.Label
        Me.tpRates = New System.Windows.Forms.TabPage
        Me.RatePeriod = New BCBaseViews.BCPeriod
        Me.lvwCurrencyRates = New BCBaseViews.BCListView(Me.components)
        Me.mnuMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.tbMain.SuspendLayout()
        Me.tpCurrency.SuspendLayout()
        Me.gbGender.SuspendLayout()
        Me.gbCommonData.SuspendLayout()
        Me.tpRates.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(645, 0)
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(623, 0)
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(3, 468)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(90, 468)
        '
        'tbMain
        '
        Me.tbMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
                    Or System.Windows.Forms.AnchorStyles.Left)  _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbMain.Controls.Add(Me.tpCurrency)
        Me.tbMain.Controls.Add(Me.tpRates)
        Me.tbMain.Location = New System.Drawing.Point(4, 23)
        Me.tbMain.Name = "tbMain"
        Me.tbMain.SelectedIndex = 0
        Me.tbMain.Size = New System.Drawing.Size(661, 439)
        Me.tbMain.TabIndex = 5
        '
        'tpCurrency
        '
        Me.tpCurrency.Controls.Add(Me.gbGender)
        Me.tpCurrency.Controls.Add(Me.gbCommonData)
        Me.tpCurrency.Location = New System.Drawing.Point(4, 22)
        Me.tpCurrency.Name = "tpCurrency"
        Me.tpCurrency.Padding = New System.Windows.Forms.Padding(3)
        Me.tpCurrency.Size = New System.Drawing.Size(653, 413)
        Me.tpCurrency.TabIndex = 0
        Me.tpCurrency.Text = "Valiuta"
        Me.tpCurrency.UseVisualStyleBackColor = True
        '
        'gbGender
        '
        Me.gbGender.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
                    Or System.Windows.Forms.AnchorStyles.Left)  _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbGender.Controls.Add(Me.Label15)
        Me.gbGender.Controls.Add(Me.Label9)
        Me.gbGender.Controls.Add(Me.Label14)
        Me.gbGender.Controls.Add(Me.Label6)
        Me.gbGender.Controls.Add(Me.Label13)
        Me.gbGender.Controls.Add(Me.Label5)
        Me.gbGender.Controls.Add(Me.Label4)
        Me.gbGender.Controls.Add(Me.txtTenSmallCurrency)
        Me.gbGender.Controls.Add(Me.txtTenCurrency)
        Me.gbGender.Controls.Add(Me.txtTwoSmallCurrency)
        Me.gbGender.Controls.Add(Me.txtTwoCurrency)
        Me.gbGender.Controls.Add(Me.txtOneSmallCurrency)
        Me.gbGender.Controls.Add(Me.cmbGenderSmallCurrency)
        Me.gbGender.Controls.Add(Me.txtOneCurrency)
        Me.gbGender.Controls.Add(Me.cmbGenderCurrency)
        Me.gbGender.Controls.Add(Me.Label12)
        Me.gbGender.Controls.Add(Me.Label2)
        Me.gbGender.Controls.Add(Me.Label8)
        Me.gbGender.Controls.Add(Me.Label11)
        Me.gbGender.Controls.Add(Me.Label3)
        Me.gbGender.Controls.Add(Me.Label7)
        Me.gbGender.Controls.Add(Me.Label10)
        Me.gbGender.Location = New System.Drawing.Point(6, 119)
        Me.gbGender.Name = "gbGender"
        Me.gbGender.Size = New System.Drawing.Size(641, 288)
        Me.gbGender.TabIndex = 1
        Me.gbGender.TabStop = False
        Me.gbGender.Text = "Valiutos pavadinimas reikiamame linksnyje"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(391, 209)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(69, 13)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "Dešimt centų"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(391, 102)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(72, 13)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Dešimt frankų"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(391, 183)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(53, 13)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "Du centai"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(391, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Du frankai"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(391, 157)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(74, 13)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "Vienas centas"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(391, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Vienas frankas"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(391, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Pavyzdys:"
        '
        'txtTenSmallCurrency
        '
        Me.txtTenSmallCurrency.BackColor = System.Drawing.SystemColors.Window
        Me.txtTenSmallCurrency.InputFormat = ""
        Me.txtTenSmallCurrency.IsCanBeEmpty = True
        Me.txtTenSmallCurrency.IsValid = True
        Me.txtTenSmallCurrency.Location = New System.Drawing.Point(123, 206)
        Me.txtTenSmallCurrency.MaxLength = 50
        Me.txtTenSmallCurrency.Name = "txtTenSmallCurrency"
        Me.txtTenSmallCurrency.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTenSmallCurrency.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtTenSmallCurrency.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTenSmallCurrency.Size = New System.Drawing.Size(238, 20)
        Me.txtTenSmallCurrency.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtTenSmallCurrency.StringInputValidationCustomPattern = ""
        Me.txtTenSmallCurrency.TabIndex = 3
        Me.txtTenSmallCurrency.WaterMark = ""
        '
        'txtTenCurrency
        '
        Me.txtTenCurrency.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTenCurrency.InputFormat = ""
        Me.txtTenCurrency.IsCanBeEmpty = False
        Me.txtTenCurrency.IsValid = False
        Me.txtTenCurrency.Location = New System.Drawing.Point(123, 99)
        Me.txtTenCurrency.MaxLength = 50
        Me.txtTenCurrency.Name = "txtTenCurrency"
        Me.txtTenCurrency.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTenCurrency.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtTenCurrency.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTenCurrency.Size = New System.Drawing.Size(238, 20)
        Me.txtTenCurrency.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtTenCurrency.StringInputValidationCustomPattern = ""
        Me.txtTenCurrency.TabIndex = 3
        Me.txtTenCurrency.WaterMark = ""
        '
        'txtTwoSmallCurrency
        '
        Me.txtTwoSmallCurrency.BackColor = System.Drawing.SystemColors.Window
        Me.txtTwoSmallCurrency.InputFormat = ""
        Me.txtTwoSmallCurrency.IsCanBeEmpty = True
        Me.txtTwoSmallCurrency.IsValid = True
        Me.txtTwoSmallCurrency.Location = New System.Drawing.Point(123, 180)
        Me.txtTwoSmallCurrency.MaxLength = 50
        Me.txtTwoSmallCurrency.Name = "txtTwoSmallCurrency"
        Me.txtTwoSmallCurrency.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTwoSmallCurrency.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtTwoSmallCurrency.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTwoSmallCurrency.Size = New System.Drawing.Size(238, 20)
        Me.txtTwoSmallCurrency.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtTwoSmallCurrency.StringInputValidationCustomPattern = ""
        Me.txtTwoSmallCurrency.TabIndex = 3
        Me.txtTwoSmallCurrency.WaterMark = ""
        '
        'txtTwoCurrency
        '
        Me.txtTwoCurrency.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTwoCurrency.InputFormat = ""
        Me.txtTwoCurrency.IsCanBeEmpty = False
        Me.txtTwoCurrency.IsValid = False
        Me.txtTwoCurrency.Location = New System.Drawing.Point(123, 73)
        Me.txtTwoCurrency.MaxLength = 50
        Me.txtTwoCurrency.Name = "txtTwoCurrency"
        Me.txtTwoCurrency.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTwoCurrency.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtTwoCurrency.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTwoCurrency.Size = New System.Drawing.Size(238, 20)
        Me.txtTwoCurrency.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtTwoCurrency.StringInputValidationCustomPattern = ""
        Me.txtTwoCurrency.TabIndex = 3
        Me.txtTwoCurrency.WaterMark = ""
        '
        'txtOneSmallCurrency
        '
        Me.txtOneSmallCurrency.BackColor = System.Drawing.SystemColors.Window
        Me.txtOneSmallCurrency.InputFormat = ""
        Me.txtOneSmallCurrency.IsCanBeEmpty = True
        Me.txtOneSmallCurrency.IsValid = True
        Me.txtOneSmallCurrency.Location = New System.Drawing.Point(123, 154)
        Me.txtOneSmallCurrency.MaxLength = 50
        Me.txtOneSmallCurrency.Name = "txtOneSmallCurrency"
        Me.txtOneSmallCurrency.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtOneSmallCurrency.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtOneSmallCurrency.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtOneSmallCurrency.Size = New System.Drawing.Size(238, 20)
        Me.txtOneSmallCurrency.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtOneSmallCurrency.StringInputValidationCustomPattern = ""
        Me.txtOneSmallCurrency.TabIndex = 3
        Me.txtOneSmallCurrency.WaterMark = ""
        '
        'cmbGenderSmallCurrency
        '
        Me.cmbGenderSmallCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGenderSmallCurrency.FormattingEnabled = True
        Me.cmbGenderSmallCurrency.Items.AddRange(New Object() {"Vienas", "Viena"})
        Me.cmbGenderSmallCurrency.Location = New System.Drawing.Point(7, 153)
        Me.cmbGenderSmallCurrency.Name = "cmbGenderSmallCurrency"
        Me.cmbGenderSmallCurrency.Size = New System.Drawing.Size(110, 21)
        Me.cmbGenderSmallCurrency.TabIndex = 2
        '
        'txtOneCurrency
        '
        Me.txtOneCurrency.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOneCurrency.InputFormat = ""
        Me.txtOneCurrency.IsCanBeEmpty = False
        Me.txtOneCurrency.IsValid = False
        Me.txtOneCurrency.Location = New System.Drawing.Point(123, 47)
        Me.txtOneCurrency.MaxLength = 50
        Me.txtOneCurrency.Name = "txtOneCurrency"
        Me.txtOneCurrency.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtOneCurrency.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtOneCurrency.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtOneCurrency.Size = New System.Drawing.Size(238, 20)
        Me.txtOneCurrency.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtOneCurrency.StringInputValidationCustomPattern = ""
        Me.txtOneCurrency.TabIndex = 3
        Me.txtOneCurrency.WaterMark = ""
        '
        'cmbGenderCurrency
        '
        Me.cmbGenderCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGenderCurrency.FormattingEnabled = True
        Me.cmbGenderCurrency.Items.AddRange(New Object() {"Vienas", "Viena"})
        Me.cmbGenderCurrency.Location = New System.Drawing.Point(7, 46)
        Me.cmbGenderCurrency.Name = "cmbGenderCurrency"
        Me.cmbGenderCurrency.Size = New System.Drawing.Size(110, 21)
        Me.cmbGenderCurrency.TabIndex = 2
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(78, 209)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(39, 13)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Dešimt"
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(4, 244)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(637, 31)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Įrašykite valiutos vieneto pavadinimą ir tos valiutos dešimtosios dalies pavadini" & _
            "mą reikiamame linksnyje pagal pateiktą pavyzdį"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(78, 102)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(39, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Dešimt"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(96, 183)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(21, 13)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "Du"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(171, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(140, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Pagrindinis valiutos vienetas"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(96, 76)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(21, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Du"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(171, 138)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(111, 13)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Smulkioji valiutos dalis"
        '
        'gbCommonData
        '
        Me.gbCommonData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbCommonData.Controls.Add(Me.lblBaseCurrency)
        Me.gbCommonData.Controls.Add(Me.Label16)
        Me.gbCommonData.Controls.Add(Me.txtFixedRate)
        Me.gbCommonData.Controls.Add(Me.chkFixedRate)
        Me.gbCommonData.Controls.Add(Me.chkActive)
        Me.gbCommonData.Controls.Add(Me.txtCountry)
        Me.gbCommonData.Controls.Add(Me.txtCode)
        Me.gbCommonData.Controls.Add(Me.lblActive)
        Me.gbCommonData.Location = New System.Drawing.Point(6, 6)
        Me.gbCommonData.Name = "gbCommonData"
        Me.gbCommonData.Size = New System.Drawing.Size(641, 107)
        Me.gbCommonData.TabIndex = 0
        Me.gbCommonData.TabStop = False
        Me.gbCommonData.Text = "Bendri duomenys"
        '
        'lblBaseCurrency
        '
        Me.lblBaseCurrency.AutoSize = True
        Me.lblBaseCurrency.Location = New System.Drawing.Point(176, 23)
        Me.lblBaseCurrency.Name = "lblBaseCurrency"
        Me.lblBaseCurrency.Size = New System.Drawing.Size(73, 13)
        Me.lblBaseCurrency.TabIndex = 10
        Me.lblBaseCurrency.Text = "Bazinė valiuta"
        Me.lblBaseCurrency.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(406, 51)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(112, 13)
        Me.Label16.TabIndex = 9
        Me.Label16.Text = "Pavyzdys: Šveicarijos "
        '
        'txtFixedRate
        '
        Me.txtFixedRate.DefaultValue = ""
        Me.txtFixedRate.InputFormat = "#0.000000"
        Me.txtFixedRate.InputType = BCBaseViews.BCTextBox.enumInputType.InputNumber
        Me.txtFixedRate.IsCanBeEmpty = True
        Me.txtFixedRate.LabelText = "Nustatytas kursas"
        Me.txtFixedRate.LeftMarginTextBox = 110
        Me.txtFixedRate.Location = New System.Drawing.Point(6, 72)
        Me.txtFixedRate.Name = "txtFixedRate"
        Me.txtFixedRate.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtFixedRate.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtFixedRate.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtFixedRate.ReadOnlyTextBox = False
        Me.txtFixedRate.Size = New System.Drawing.Size(264, 20)
        Me.txtFixedRate.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtFixedRate.StringInputValidationCustomPattern = ""
        Me.txtFixedRate.TabIndex = 8
        Me.txtFixedRate.TextMaxLength = 32767
        Me.txtFixedRate.WithDecimals = True
        Me.txtFixedRate.WithNegative = False
        '
        'chkFixedRate
        '
        Me.chkFixedRate.AutoSize = True
        Me.chkFixedRate.Location = New System.Drawing.Point(277, 76)
        Me.chkFixedRate.Name = "chkFixedRate"
        Me.chkFixedRate.Size = New System.Drawing.Size(15, 14)
        Me.chkFixedRate.TabIndex = 6
        Me.chkFixedRate.UseVisualStyleBackColor = True
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.Location = New System.Drawing.Point(386, 24)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(15, 14)
        Me.chkActive.TabIndex = 6
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'txtCountry
        '
        Me.txtCountry.DefaultValue = ""
        Me.txtCountry.InputFormat = ""
        Me.txtCountry.InputType = BCBaseViews.BCTextBox.enumInputType.InputString
        Me.txtCountry.IsCanBeEmpty = False
        Me.txtCountry.LabelText = "Kokios šalies valiuta"
        Me.txtCountry.LeftMarginTextBox = 110
        Me.txtCountry.Location = New System.Drawing.Point(6, 46)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCountry.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtCountry.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCountry.ReadOnlyTextBox = False
        Me.txtCountry.Size = New System.Drawing.Size(393, 20)
        Me.txtCountry.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtCountry.StringInputValidationCustomPattern = ""
        Me.txtCountry.TabIndex = 1
        Me.txtCountry.TextMaxLength = 100
        Me.txtCountry.WithDecimals = True
        Me.txtCountry.WithNegative = False
        '
        'txtCode
        '
        Me.txtCode.DefaultValue = ""
        Me.txtCode.InputFormat = ""
        Me.txtCode.InputType = BCBaseViews.BCTextBox.enumInputType.InputString
        Me.txtCode.IsCanBeEmpty = False
        Me.txtCode.LabelText = "Kodas"
        Me.txtCode.LeftMarginTextBox = 110
        Me.txtCode.Location = New System.Drawing.Point(7, 20)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCode.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtCode.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCode.ReadOnlyTextBox = False
        Me.txtCode.Size = New System.Drawing.Size(155, 20)
        Me.txtCode.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtCode.StringInputValidationCustomPattern = ""
        Me.txtCode.TabIndex = 0
        Me.txtCode.TextMaxLength = 3
        Me.txtCode.WithDecimals = True
        Me.txtCode.WithNegative = False
        '
        'lblActive
        '
        Me.lblActive.AutoSize = True
        Me.lblActive.Location = New System.Drawing.Point(318, 23)
        Me.lblActive.Name = "lblActive"
        Me.lblActive.Size = New System.Drawing.Size(61, 13)
        Me.lblActive.TabIndex = 7
        Me.lblActive.Text = "Naudojama"
        '
        'tpRates
        '
        Me.tpRates.Controls.Add(Me.RatePeriod)
        Me.tpRates.Controls.Add(Me.lvwCurrencyRates)
        Me.tpRates.Location = New System.Drawing.Point(4, 22)
        Me.tpRates.Name = "tpRates"
        Me.tpRates.Padding = New System.Windows.Forms.Padding(3)
        Me.tpRates.Size = New System.Drawing.Size(653, 413)
        Me.tpRates.TabIndex = 1
        Me.tpRates.Text = "Kursai"
        Me.tpRates.UseVisualStyleBackColor = True
        '
        'RatePeriod
        '
        Me.RatePeriod.KeySettingsName = ""
        Me.RatePeriod.LabelTextFrom = "Laikotarpis"
        Me.RatePeriod.LabelTextTo = "iki"
        Me.RatePeriod.LeftMarginCaptionDateFrom = 0
        Me.RatePeriod.LeftMarginDateTo = 175
        Me.RatePeriod.LeftMarginDateFrom = 60
        Me.RatePeriod.LeftMarginInternalDateTo = 25
        Me.RatePeriod.Location = New System.Drawing.Point(7, 8)
        Me.RatePeriod.Margin = New System.Windows.Forms.Padding(0)
        Me.RatePeriod.Name = "RatePeriod"
        Me.RatePeriod.PeriodType = DalriVan.enumPeriod.BCAnytime
        Me.RatePeriod.Size = New System.Drawing.Size(334, 22)
        Me.RatePeriod.TabIndex = 1
        '
        'lvwCurrencyRates
        '
        Me.lvwCurrencyRates.AllowDrop = True
        Me.lvwCurrencyRates.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
                    Or System.Windows.Forms.AnchorStyles.Left)  _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwCurrencyRates.BackgroundText = ""
        Me.lvwCurrencyRates.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwCurrencyRates.BackgroundTextX = 5
        Me.lvwCurrencyRates.BackgroundTextY = 50
        Me.lvwCurrencyRates.BCObjectUIO = Nothing
        Me.lvwCurrencyRates.ContextMenuStrip = Me.mnuMain
        Me.lvwCurrencyRates.DependentRowContextMenuStrip = Nothing
        Me.lvwCurrencyRates.DependentRowForingKey = Nothing
        Me.lvwCurrencyRates.DependentTableName = Nothing
        Me.lvwCurrencyRates.FullRowSelect = True
        Me.lvwCurrencyRates.GridLines = True
        Me.lvwCurrencyRates.HideSelection = False
        Me.lvwCurrencyRates.Location = New System.Drawing.Point(6, 36)
        Me.lvwCurrencyRates.MultiSelect = False
        Me.lvwCurrencyRates.Name = "lvwCurrencyRates"
        Me.lvwCurrencyRates.RowKey = Nothing
        Me.lvwCurrencyRates.Size = New System.Drawing.Size(641, 371)
        Me.lvwCurrencyRates.TabIndex = 0
        Me.lvwCurrencyRates.UseCompatibleStateImageBehavior = False
        Me.lvwCurrencyRates.UseInternalImageList = False
        Me.lvwCurrencyRates.View = System.Windows.Forms.View.Details
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuEdit, Me.ToolStripSeparator1, Me.mnuDelete})
        Me.mnuMain.Name = "mnuAccounts"
        Me.mnuMain.Size = New System.Drawing.Size(129, 76)
        '
        'mnuNew
        '
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.Size = New System.Drawing.Size(128, 22)
        Me.mnuNew.Text = "Pridėti"
        '
        'mnuEdit
        '
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(128, 22)
        Me.mnuEdit.Text = "Redaguoti"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(125, 6)
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(128, 22)
        Me.mnuDelete.Text = "Panaikinti"
        '
        'CurrencyView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.tbMain)
        Me.Name = "CurrencyView"
        Me.Size = New System.Drawing.Size(668, 494)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.tbMain, 0)
        Me.tbMain.ResumeLayout(False)
        Me.tpCurrency.ResumeLayout(False)
        Me.gbGender.ResumeLayout(False)
        Me.gbGender.PerformLayout()
        Me.gbCommonData.ResumeLayout(False)
        Me.gbCommonData.PerformLayout()
        Me.tpRates.ResumeLayout(False)
        Me.mnuMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbMain As System.Windows.Forms.TabControl
    Friend WithEvents tpCurrency As System.Windows.Forms.TabPage
    Friend WithEvents tpRates As System.Windows.Forms.TabPage
    Friend WithEvents gbCommonData As System.Windows.Forms.GroupBox
    Friend WithEvents txtCode As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtCountry As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtFixedRate As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents chkFixedRate As System.Windows.Forms.CheckBox
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents lblActive As System.Windows.Forms.Label
    Friend WithEvents gbGender As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTenSmallCurrency As BCBaseViews.BCTextBox
    Friend WithEvents txtTenCurrency As BCBaseViews.BCTextBox
    Friend WithEvents txtTwoSmallCurrency As BCBaseViews.BCTextBox
    Friend WithEvents txtTwoCurrency As BCBaseViews.BCTextBox
    Friend WithEvents txtOneSmallCurrency As BCBaseViews.BCTextBox
    Friend WithEvents cmbGenderSmallCurrency As System.Windows.Forms.ComboBox
    Friend WithEvents txtOneCurrency As BCBaseViews.BCTextBox
    Friend WithEvents cmbGenderCurrency As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents RatePeriod As BCBaseViews.BCPeriod
    Friend WithEvents lvwCurrencyRates As BCBaseViews.BCListView
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents mnuMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblBaseCurrency As System.Windows.Forms.Label

End Class
