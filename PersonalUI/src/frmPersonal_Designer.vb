Partial Class frmPersonal
    Inherits BCViews.BCBaseUC

    'Required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPersonal))
        Me.txtWorkDateTo = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtWorkDateFrom = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtPersonalNumber2 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtDepartment = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtPersonalGroup = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtUserPreview = New System.Windows.Forms.TextBox
        Me.pictFoto = New System.Windows.Forms.PictureBox
        Me.mnuFoto = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuFoto_Add = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFoto_Delete = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFoto_RefreshUserCard = New System.Windows.Forms.ToolStripMenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.tcCard = New System.Windows.Forms.TabControl
        Me.tpWorkData = New System.Windows.Forms.TabPage
        Me.tcOrders = New BCViews.BCTabControl
        Me.tpContracts = New System.Windows.Forms.TabPage
        Me.BcLineWithLabel1 = New BCBaseViews.BCLineWithLabel
        Me.lvwContracts = New BCBaseViews.BCListView(Me.components)
        Me.mnuPersonalContracts = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPersonalContract_Add = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPersonalContract_Edit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPersonalContract_Print_Word = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPersonalContract_SetMain = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPersonalContract_Delete = New System.Windows.Forms.ToolStripMenuItem
        Me.lvwMainOrders = New BCBaseViews.BCListView(Me.components)
        Me.mnuOrders = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuOrders_Show = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOrders_New = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOrders_Refresh = New System.Windows.Forms.ToolStripMenuItem
        Me.tpPersonalSalerySettings = New System.Windows.Forms.TabPage
        Me.gbExtraCharges = New System.Windows.Forms.GroupBox
        Me.lvwExtraCharges = New BCBaseViews.BCListView(Me.components)
        Me.mnuPersonalSettings = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPersonalSettingsAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPersonalSettingsEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPersonalSettingsDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.tpOrders_Holidays = New System.Windows.Forms.TabPage
        Me.lvwHolidaysOrders = New BCBaseViews.BCListView(Me.components)
        Me.tpOrders_BusinessTrips = New System.Windows.Forms.TabPage
        Me.lvwBusinessTripsOrders = New BCBaseViews.BCListView(Me.components)
        Me.tpOrders_Others = New System.Windows.Forms.TabPage
        Me.lvwOtherHolidaysOrders = New BCBaseViews.BCListView(Me.components)
        Me.mnuOtherHolidaysOrders = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuOtherHolidaysOrders_Show = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOtherHolidaysOrders_Add = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOtherHolidaysOrders_LeaveDays = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOtherHolidaysOrders_Refresh = New System.Windows.Forms.ToolStripMenuItem
        Me.BcLineWithLabel4 = New BCBaseViews.BCLineWithLabel
        Me.BcLineWithLabel3 = New BCBaseViews.BCLineWithLabel
        Me.lvwOtherOrders = New BCBaseViews.BCListView(Me.components)
        Me.tpNotMainWorkPlace = New System.Windows.Forms.TabPage
        Me.lvwNotMainWorkPlace = New BCBaseViews.BCListView(Me.components)
        Me.mnuNotMainWorkPlace = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNotMainWorkPlace_Add = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNotMainWorkPlace_Edit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNotMainWorkPlace_Delete = New System.Windows.Forms.ToolStripMenuItem
        Me.tpHolidays = New System.Windows.Forms.TabPage
        Me.txtPrimaryHolidaysRest = New System.Windows.Forms.TextBox
        Me.dtpPrimaryHolidaysRestDate = New System.Windows.Forms.DateTimePicker
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtHolidaysRest = New System.Windows.Forms.TextBox
        Me.dtpHolidaysRest = New BCBaseViews.BCDateTimePicker
        Me.Label33 = New System.Windows.Forms.Label
        Me.lvwWorkYears = New BCBaseViews.BCListView(Me.components)
        Me.mnuHolidays = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuHolidays_Settings = New System.Windows.Forms.ToolStripMenuItem
        Me.BcLineWithLabel2 = New BCBaseViews.BCLineWithLabel
        Me.cmbContracts = New System.Windows.Forms.ComboBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.tpIllness = New System.Windows.Forms.TabPage
        Me.lvwIllness = New BCBaseViews.BCListView(Me.components)
        Me.mnuIllness = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuIllness_Add = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuIllness_Edit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuIllness_Delete = New System.Windows.Forms.ToolStripMenuItem
        Me.tpUserData = New System.Windows.Forms.TabPage
        Me.tcUserData = New BCViews.BCTabControl
        Me.tpUserData_Main = New System.Windows.Forms.TabPage
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmbFamilyStatus = New System.Windows.Forms.ComboBox
        Me.txtEducation = New BCViews.txtSelect
        Me.txtUserLastName = New BCBaseViews.BCTextBox(Me.components)
        Me.txtUserName = New BCBaseViews.BCTextBox(Me.components)
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtPersonalNumber = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtUserPref = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtComments = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtTaxCodeInForeignState = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtTaxCodeInLithuania = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtAddressInForeignState = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtCitizenshipState = New BCViews.txtSelect
        Me.txtCitizenship = New BCViews.txtSelect
        Me.txtKienoIsduotas = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.dtpPassportValidTo = New BCViews.BCDate
        Me.dtpPasportIssueDate = New BCViews.BCDate
        Me.txtPasoNum = New System.Windows.Forms.TextBox
        Me.txtPasoSerija = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtNamuAdresas = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtMunicipality = New BCViews.txtSelect
        Me.txtNationality = New BCViews.txtSelect
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtTel = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtSodraNumeris = New System.Windows.Forms.TextBox
        Me.txtSodraSerija = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.optWomen = New System.Windows.Forms.RadioButton
        Me.optMen = New System.Windows.Forms.RadioButton
        Me.txtUsrPersCode = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtGimimoVieta = New System.Windows.Forms.TextBox
        Me.dtpBornData = New BCViews.BCDate
        Me.Label8 = New System.Windows.Forms.Label
        Me.chkPersistentResidense = New System.Windows.Forms.CheckBox
        Me.tpUserData_FamilyMembers = New System.Windows.Forms.TabPage
        Me.lvwFamilyMembers = New BCBaseViews.BCListView(Me.components)
        Me.mnuBasic = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.tpUserData_Education = New System.Windows.Forms.TabPage
        Me.lvwEducation = New BCBaseViews.BCListView(Me.components)
        Me.tpUserData_Accounts = New System.Windows.Forms.TabPage
        Me.lvwUserAccounts = New BCBaseViews.BCListView(Me.components)
        Me.tpUserData_Military = New System.Windows.Forms.TabPage
        Me.Label31 = New System.Windows.Forms.Label
        Me.dtpMilitaryDutyDateTo = New BCBaseViews.BCDateTimePicker
        Me.txtMilitaryRegistration = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtMilitaryCertificateNumber = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtMilitarySpeciality = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtMilitaryPreparedness = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtMilitaryRank = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtUsabilityForMilitaryServe = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.chkServeInTheArmy = New System.Windows.Forms.CheckBox
        Me.tpUserData_Invalidity = New System.Windows.Forms.TabPage
        Me.lvwInvalidity = New BCBaseViews.BCListView(Me.components)
        Me.tpUserData_Clothes = New System.Windows.Forms.TabPage
        Me.gbSizes = New System.Windows.Forms.GroupBox
        Me.txtGlovesSize = New BCBaseViews.BCTextBoxWithLabel
        Me.BcTextBox1 = New BCBaseViews.BCTextBox(Me.components)
        Me.txtCasqueSize = New BCBaseViews.BCTextBoxWithLabel
        Me.BcTextBox2 = New BCBaseViews.BCTextBox(Me.components)
        Me.BcTextBox = New BCBaseViews.BCTextBox(Me.components)
        Me.txtClothesSize = New BCBaseViews.BCTextBoxWithLabel
        Me.txtShoesSize = New BCBaseViews.BCTextBoxWithLabel
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnSaveUserData = New System.Windows.Forms.Button
        Me.btnCancelUserData = New System.Windows.Forms.Button
        Me.tpSocialFunds = New System.Windows.Forms.TabPage
        Me.btnSaveSF = New System.Windows.Forms.Button
        Me.btnCancelSF = New System.Windows.Forms.Button
        Me.tcSFDetails = New BCViews.BCTabControl
        Me.tpSF_UserFunds = New System.Windows.Forms.TabPage
        Me.lvwSFUsedFunds = New BCBaseViews.BCListView(Me.components)
        Me.tpSF_SuspendReason = New System.Windows.Forms.TabPage
        Me.lvwSFSuspendReason = New BCBaseViews.BCListView(Me.components)
        Me.tpSF_UserSums = New System.Windows.Forms.TabPage
        Me.lvwSFUserSum = New BCBaseViews.BCListView(Me.components)
        Me.mnuSFUserSum = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSFUserSum_Add = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSFUserSum_Edit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSFUserSum_Delete = New System.Windows.Forms.ToolStripMenuItem
        Me.tpSF_SumRest = New System.Windows.Forms.TabPage
        Me.lvwSFSumRest = New BCBaseViews.BCListView(Me.components)
        Me.dtpSFStartDate = New BCBaseViews.BCDateTimePicker
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.txtSFMonths = New BCBaseViews.BCTextBox(Me.components)
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.txtSFStartSum = New BCBaseViews.BCTextBox(Me.components)
        Me.Label36 = New System.Windows.Forms.Label
        Me.dtpSFDateFrom = New System.Windows.Forms.DateTimePicker
        Me.Label35 = New System.Windows.Forms.Label
        Me.tpInsurance = New System.Windows.Forms.TabPage
        Me.lvwInsurance = New BCBaseViews.BCListView(Me.components)
        Me.mnuInsurance = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuInsurance_Add = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuInsurance_Edit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuInsurance_Delete = New System.Windows.Forms.ToolStripMenuItem
        Me.tbpPrintableDocuments = New System.Windows.Forms.TabPage
        Me.lvwPrintableDocuments = New BCBaseViews.BCListView(Me.components)
        CType(Me.pictFoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuFoto.SuspendLayout()
        Me.tcCard.SuspendLayout()
        Me.tpWorkData.SuspendLayout()
        Me.tcOrders.SuspendLayout()
        Me.tpContracts.SuspendLayout()
        Me.mnuPersonalContracts.SuspendLayout()
        Me.mnuOrders.SuspendLayout()
        Me.tpPersonalSalerySettings.SuspendLayout()
        Me.gbExtraCharges.SuspendLayout()
        Me.mnuPersonalSettings.SuspendLayout()
        Me.tpOrders_Holidays.SuspendLayout()
        Me.tpOrders_BusinessTrips.SuspendLayout()
        Me.tpOrders_Others.SuspendLayout()
        Me.mnuOtherHolidaysOrders.SuspendLayout()
        Me.tpNotMainWorkPlace.SuspendLayout()
        Me.mnuNotMainWorkPlace.SuspendLayout()
        Me.tpHolidays.SuspendLayout()
        Me.mnuHolidays.SuspendLayout()
        Me.tpIllness.SuspendLayout()
        Me.mnuIllness.SuspendLayout()
        Me.tpUserData.SuspendLayout()
        Me.tcUserData.SuspendLayout()
        Me.tpUserData_Main.SuspendLayout()
        Me.tpUserData_FamilyMembers.SuspendLayout()
        Me.mnuBasic.SuspendLayout()
        Me.tpUserData_Education.SuspendLayout()
        Me.tpUserData_Accounts.SuspendLayout()
        Me.tpUserData_Military.SuspendLayout()
        Me.tpUserData_Invalidity.SuspendLayout()
        Me.tpUserData_Clothes.SuspendLayout()
        Me.gbSizes.SuspendLayout()
        Me.txtGlovesSize.SuspendLayout()
        Me.txtCasqueSize.SuspendLayout()
        Me.tpSocialFunds.SuspendLayout()
        Me.tcSFDetails.SuspendLayout()
        Me.tpSF_UserFunds.SuspendLayout()
        Me.tpSF_SuspendReason.SuspendLayout()
        Me.tpSF_UserSums.SuspendLayout()
        Me.mnuSFUserSum.SuspendLayout()
        Me.tpSF_SumRest.SuspendLayout()
        Me.tpInsurance.SuspendLayout()
        Me.mnuInsurance.SuspendLayout()
        Me.tbpPrintableDocuments.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(610, 0)
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(588, 0)
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(3, 571)
        Me.btnSave.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(90, 571)
        Me.btnCancel.Visible = False
        '
        'txtWorkDateTo
        '
        Me.txtWorkDateTo.Location = New System.Drawing.Point(533, 74)
        Me.txtWorkDateTo.Name = "txtWorkDateTo"
        Me.txtWorkDateTo.ReadOnly = True
        Me.txtWorkDateTo.Size = New System.Drawing.Size(89, 20)
        Me.txtWorkDateTo.TabIndex = 36
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(454, 77)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 13)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "Atleidimo data"
        '
        'txtWorkDateFrom
        '
        Me.txtWorkDateFrom.Location = New System.Drawing.Point(360, 74)
        Me.txtWorkDateFrom.Name = "txtWorkDateFrom"
        Me.txtWorkDateFrom.ReadOnly = True
        Me.txtWorkDateFrom.Size = New System.Drawing.Size(89, 20)
        Me.txtWorkDateFrom.TabIndex = 34
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(253, 77)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(102, 13)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "Darbo pradžios data"
        '
        'txtPersonalNumber2
        '
        Me.txtPersonalNumber2.Location = New System.Drawing.Point(181, 73)
        Me.txtPersonalNumber2.Name = "txtPersonalNumber2"
        Me.txtPersonalNumber2.ReadOnly = True
        Me.txtPersonalNumber2.Size = New System.Drawing.Size(68, 20)
        Me.txtPersonalNumber2.TabIndex = 32
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(90, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(81, 13)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "Tabelio numeris"
        '
        'txtDepartment
        '
        Me.txtDepartment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDepartment.Location = New System.Drawing.Point(419, 50)
        Me.txtDepartment.Name = "txtDepartment"
        Me.txtDepartment.ReadOnly = True
        Me.txtDepartment.Size = New System.Drawing.Size(211, 20)
        Me.txtDepartment.TabIndex = 30
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(368, 53)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 13)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Skyrius"
        '
        'txtPersonalGroup
        '
        Me.txtPersonalGroup.Location = New System.Drawing.Point(181, 50)
        Me.txtPersonalGroup.Name = "txtPersonalGroup"
        Me.txtPersonalGroup.ReadOnly = True
        Me.txtPersonalGroup.Size = New System.Drawing.Size(178, 20)
        Me.txtPersonalGroup.TabIndex = 28
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(90, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 13)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Personalo grupė"
        '
        'txtTitle
        '
        Me.txtTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle.Location = New System.Drawing.Point(181, 27)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.ReadOnly = True
        Me.txtTitle.Size = New System.Drawing.Size(449, 20)
        Me.txtTitle.TabIndex = 26
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(90, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Pareigos"
        '
        'txtUserPreview
        '
        Me.txtUserPreview.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUserPreview.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.txtUserPreview.Location = New System.Drawing.Point(181, 4)
        Me.txtUserPreview.Name = "txtUserPreview"
        Me.txtUserPreview.ReadOnly = True
        Me.txtUserPreview.Size = New System.Drawing.Size(403, 20)
        Me.txtUserPreview.TabIndex = 24
        '
        'pictFoto
        '
        Me.pictFoto.ContextMenuStrip = Me.mnuFoto
        Me.pictFoto.Image = CType(resources.GetObject("pictFoto.Image"), System.Drawing.Image)
        Me.pictFoto.Location = New System.Drawing.Point(2, 4)
        Me.pictFoto.Name = "pictFoto"
        Me.pictFoto.Size = New System.Drawing.Size(80, 91)
        Me.pictFoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictFoto.TabIndex = 21
        Me.pictFoto.TabStop = False
        '
        'mnuFoto
        '
        Me.mnuFoto.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFoto_Add, Me.mnuFoto_Delete, Me.mnuFoto_RefreshUserCard})
        Me.mnuFoto.Name = "mnuFoto"
        Me.mnuFoto.Size = New System.Drawing.Size(228, 70)
        '
        'mnuFoto_Add
        '
        Me.mnuFoto_Add.Name = "mnuFoto_Add"
        Me.mnuFoto_Add.Size = New System.Drawing.Size(227, 22)
        Me.mnuFoto_Add.Text = "Įrašyti nuotrauką"
        '
        'mnuFoto_Delete
        '
        Me.mnuFoto_Delete.Name = "mnuFoto_Delete"
        Me.mnuFoto_Delete.Size = New System.Drawing.Size(227, 22)
        Me.mnuFoto_Delete.Text = "Panaikinti nuotrauką"
        '
        'mnuFoto_RefreshUserCard
        '
        Me.mnuFoto_RefreshUserCard.Name = "mnuFoto_RefreshUserCard"
        Me.mnuFoto_RefreshUserCard.Size = New System.Drawing.Size(227, 22)
        Me.mnuFoto_RefreshUserCard.Text = "Atnaujinti darbuotojo kortelę"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(90, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Vardas, pavardė"
        '
        'tcCard
        '
        Me.tcCard.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcCard.Controls.Add(Me.tpWorkData)
        Me.tcCard.Controls.Add(Me.tpHolidays)
        Me.tcCard.Controls.Add(Me.tpIllness)
        Me.tcCard.Controls.Add(Me.tpUserData)
        Me.tcCard.Controls.Add(Me.tpSocialFunds)
        Me.tcCard.Controls.Add(Me.tpInsurance)
        Me.tcCard.Controls.Add(Me.tbpPrintableDocuments)
        Me.tcCard.Location = New System.Drawing.Point(4, 99)
        Me.tcCard.Name = "tcCard"
        Me.tcCard.SelectedIndex = 0
        Me.tcCard.Size = New System.Drawing.Size(626, 498)
        Me.tcCard.TabIndex = 37
        '
        'tpWorkData
        '
        Me.tpWorkData.Controls.Add(Me.tcOrders)
        Me.tpWorkData.Location = New System.Drawing.Point(4, 22)
        Me.tpWorkData.Name = "tpWorkData"
        Me.tpWorkData.Padding = New System.Windows.Forms.Padding(3)
        Me.tpWorkData.Size = New System.Drawing.Size(618, 472)
        Me.tpWorkData.TabIndex = 3
        Me.tpWorkData.Text = "Darbo duomenys"
        Me.tpWorkData.UseVisualStyleBackColor = True
        '
        'tcOrders
        '
        Me.tcOrders.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcOrders.Controls.Add(Me.tpContracts)
        Me.tcOrders.Controls.Add(Me.tpPersonalSalerySettings)
        Me.tcOrders.Controls.Add(Me.tpOrders_Holidays)
        Me.tcOrders.Controls.Add(Me.tpOrders_BusinessTrips)
        Me.tcOrders.Controls.Add(Me.tpOrders_Others)
        Me.tcOrders.Controls.Add(Me.tpNotMainWorkPlace)
        Me.tcOrders.Location = New System.Drawing.Point(-2, 2)
        Me.tcOrders.Name = "tcOrders"
        Me.tcOrders.PageTitleFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.tcOrders.ProfessionalRenderMode = BCViews.enumProfessionalRenderMode.PROFESSIONAL_RENDER_MODE_FALSE
        Me.tcOrders.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.tcOrders.SelectedIndex = 0
        Me.tcOrders.Size = New System.Drawing.Size(622, 468)
        Me.tcOrders.TabIndex = 2
        '
        'tpContracts
        '
        Me.tpContracts.Controls.Add(Me.BcLineWithLabel1)
        Me.tpContracts.Controls.Add(Me.lvwContracts)
        Me.tpContracts.Controls.Add(Me.lvwMainOrders)
        Me.tpContracts.Location = New System.Drawing.Point(4, 22)
        Me.tpContracts.Name = "tpContracts"
        Me.tpContracts.Padding = New System.Windows.Forms.Padding(3)
        Me.tpContracts.Size = New System.Drawing.Size(614, 442)
        Me.tpContracts.TabIndex = 1
        Me.tpContracts.Text = "Darbo sutartys"
        Me.tpContracts.UseVisualStyleBackColor = True
        '
        'BcLineWithLabel1
        '
        Me.BcLineWithLabel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel1.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.eaLeft
        Me.BcLineWithLabel1.LabelMargin = 5
        Me.BcLineWithLabel1.LabelText = "Įsakymai, susiję su darbo sutartimis"
        Me.BcLineWithLabel1.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel1.LineMargin = 3
        Me.BcLineWithLabel1.Location = New System.Drawing.Point(1, 85)
        Me.BcLineWithLabel1.Name = "BcLineWithLabel1"
        Me.BcLineWithLabel1.Size = New System.Drawing.Size(609, 13)
        Me.BcLineWithLabel1.TabIndex = 7
        '
        'lvwContracts
        '
        Me.lvwContracts.AllowDrop = True
        Me.lvwContracts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwContracts.BackgroundText = ""
        Me.lvwContracts.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwContracts.BackgroundTextX = 5
        Me.lvwContracts.BackgroundTextY = 50
        Me.lvwContracts.BCObjectUIO = Nothing
        Me.lvwContracts.ContextMenuStrip = Me.mnuPersonalContracts
        Me.lvwContracts.DependentRowContextMenuStrip = Nothing
        Me.lvwContracts.DependentRowForingKey = Nothing
        Me.lvwContracts.DependentTableName = Nothing
        Me.lvwContracts.FullRowSelect = True
        Me.lvwContracts.GridLines = True
        Me.lvwContracts.HideSelection = False
        Me.lvwContracts.Location = New System.Drawing.Point(1, 3)
        Me.lvwContracts.Name = "lvwContracts"
        Me.lvwContracts.RowKey = Nothing
        Me.lvwContracts.Size = New System.Drawing.Size(609, 78)
        Me.lvwContracts.TabIndex = 6
        Me.lvwContracts.UseCompatibleStateImageBehavior = False
        Me.lvwContracts.View = System.Windows.Forms.View.Details
        '
        'mnuPersonalContracts
        '
        Me.mnuPersonalContracts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPersonalContract_Add, Me.mnuPersonalContract_Edit, Me.mnuPersonalContract_Print_Word, Me.mnuPersonalContract_SetMain, Me.ToolStripSeparator1, Me.mnuPersonalContract_Delete})
        Me.mnuPersonalContracts.Name = "mnuBasic"
        Me.mnuPersonalContracts.Size = New System.Drawing.Size(217, 120)
        '
        'mnuPersonalContract_Add
        '
        Me.mnuPersonalContract_Add.Name = "mnuPersonalContract_Add"
        Me.mnuPersonalContract_Add.Size = New System.Drawing.Size(216, 22)
        Me.mnuPersonalContract_Add.Text = "Pridėti"
        '
        'mnuPersonalContract_Edit
        '
        Me.mnuPersonalContract_Edit.Name = "mnuPersonalContract_Edit"
        Me.mnuPersonalContract_Edit.Size = New System.Drawing.Size(216, 22)
        Me.mnuPersonalContract_Edit.Text = "Redaguoti"
        '
        'mnuPersonalContract_Print_Word
        '
        Me.mnuPersonalContract_Print_Word.Name = "mnuPersonalContract_Print_Word"
        Me.mnuPersonalContract_Print_Word.Size = New System.Drawing.Size(216, 22)
        Me.mnuPersonalContract_Print_Word.Text = "Naujas dokumentas(Word)"
        '
        'mnuPersonalContract_SetMain
        '
        Me.mnuPersonalContract_SetMain.Name = "mnuPersonalContract_SetMain"
        Me.mnuPersonalContract_SetMain.Size = New System.Drawing.Size(216, 22)
        Me.mnuPersonalContract_SetMain.Text = "Nustatyti pagrindiniu"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(213, 6)
        '
        'mnuPersonalContract_Delete
        '
        Me.mnuPersonalContract_Delete.Name = "mnuPersonalContract_Delete"
        Me.mnuPersonalContract_Delete.Size = New System.Drawing.Size(216, 22)
        Me.mnuPersonalContract_Delete.Text = "Panaikinti"
        '
        'lvwMainOrders
        '
        Me.lvwMainOrders.AllowDrop = True
        Me.lvwMainOrders.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwMainOrders.BackgroundText = ""
        Me.lvwMainOrders.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwMainOrders.BackgroundTextX = 5
        Me.lvwMainOrders.BackgroundTextY = 50
        Me.lvwMainOrders.BCObjectUIO = Nothing
        Me.lvwMainOrders.ContextMenuStrip = Me.mnuOrders
        Me.lvwMainOrders.DependentRowContextMenuStrip = Nothing
        Me.lvwMainOrders.DependentRowForingKey = Nothing
        Me.lvwMainOrders.DependentTableName = Nothing
        Me.lvwMainOrders.FullRowSelect = True
        Me.lvwMainOrders.GridLines = True
        Me.lvwMainOrders.HideSelection = False
        Me.lvwMainOrders.Location = New System.Drawing.Point(2, 102)
        Me.lvwMainOrders.Name = "lvwMainOrders"
        Me.lvwMainOrders.RowKey = Nothing
        Me.lvwMainOrders.Size = New System.Drawing.Size(609, 337)
        Me.lvwMainOrders.TabIndex = 0
        Me.lvwMainOrders.UseCompatibleStateImageBehavior = False
        Me.lvwMainOrders.UseInternalImageList = False
        Me.lvwMainOrders.View = System.Windows.Forms.View.Details
        '
        'mnuOrders
        '
        Me.mnuOrders.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOrders_Show, Me.mnuOrders_New, Me.mnuOrders_Refresh})
        Me.mnuOrders.Name = "mnuOrders"
        Me.mnuOrders.Size = New System.Drawing.Size(209, 70)
        '
        'mnuOrders_Show
        '
        Me.mnuOrders_Show.Name = "mnuOrders_Show"
        Me.mnuOrders_Show.Size = New System.Drawing.Size(208, 22)
        Me.mnuOrders_Show.Text = "Parodyti"
        '
        'mnuOrders_New
        '
        Me.mnuOrders_New.Name = "mnuOrders_New"
        Me.mnuOrders_New.Size = New System.Drawing.Size(208, 22)
        Me.mnuOrders_New.Text = "Naujas įsakymas"
        '
        'mnuOrders_Refresh
        '
        Me.mnuOrders_Refresh.Name = "mnuOrders_Refresh"
        Me.mnuOrders_Refresh.Size = New System.Drawing.Size(208, 22)
        Me.mnuOrders_Refresh.Text = "Atnaujinti įsakymų sąrašą"
        '
        'tpPersonalSalerySettings
        '
        Me.tpPersonalSalerySettings.Controls.Add(Me.gbExtraCharges)
        Me.tpPersonalSalerySettings.Location = New System.Drawing.Point(4, 22)
        Me.tpPersonalSalerySettings.Name = "tpPersonalSalerySettings"
        Me.tpPersonalSalerySettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPersonalSalerySettings.Size = New System.Drawing.Size(614, 442)
        Me.tpPersonalSalerySettings.TabIndex = 7
        Me.tpPersonalSalerySettings.Text = "Personaliniai nustatymai"
        Me.tpPersonalSalerySettings.UseVisualStyleBackColor = True
        '
        'gbExtraCharges
        '
        Me.gbExtraCharges.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbExtraCharges.Controls.Add(Me.lvwExtraCharges)
        Me.gbExtraCharges.Location = New System.Drawing.Point(6, 6)
        Me.gbExtraCharges.Name = "gbExtraCharges"
        Me.gbExtraCharges.Size = New System.Drawing.Size(602, 430)
        Me.gbExtraCharges.TabIndex = 0
        Me.gbExtraCharges.TabStop = False
        Me.gbExtraCharges.Text = "Nustatyti priskaitymai"
        '
        'lvwExtraCharges
        '
        Me.lvwExtraCharges.AllowDrop = True
        Me.lvwExtraCharges.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwExtraCharges.BackgroundText = ""
        Me.lvwExtraCharges.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwExtraCharges.BackgroundTextX = 5
        Me.lvwExtraCharges.BackgroundTextY = 50
        Me.lvwExtraCharges.BCObjectUIO = Nothing
        Me.lvwExtraCharges.ContextMenuStrip = Me.mnuPersonalSettings
        Me.lvwExtraCharges.DependentRowContextMenuStrip = Nothing
        Me.lvwExtraCharges.DependentRowForingKey = Nothing
        Me.lvwExtraCharges.DependentTableName = Nothing
        Me.lvwExtraCharges.FullRowSelect = True
        Me.lvwExtraCharges.GridLines = True
        Me.lvwExtraCharges.HideSelection = False
        Me.lvwExtraCharges.Location = New System.Drawing.Point(6, 19)
        Me.lvwExtraCharges.Name = "lvwExtraCharges"
        Me.lvwExtraCharges.RowKey = Nothing
        Me.lvwExtraCharges.Size = New System.Drawing.Size(590, 405)
        Me.lvwExtraCharges.TabIndex = 0
        Me.lvwExtraCharges.UseCompatibleStateImageBehavior = False
        Me.lvwExtraCharges.View = System.Windows.Forms.View.Details
        '
        'mnuPersonalSettings
        '
        Me.mnuPersonalSettings.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPersonalSettingsAdd, Me.mnuPersonalSettingsEdit, Me.mnuPersonalSettingsDelete})
        Me.mnuPersonalSettings.Name = "mnuSFUserSum"
        Me.mnuPersonalSettings.Size = New System.Drawing.Size(129, 70)
        '
        'mnuPersonalSettingsAdd
        '
        Me.mnuPersonalSettingsAdd.Name = "mnuPersonalSettingsAdd"
        Me.mnuPersonalSettingsAdd.Size = New System.Drawing.Size(128, 22)
        Me.mnuPersonalSettingsAdd.Text = "Pridėti"
        '
        'mnuPersonalSettingsEdit
        '
        Me.mnuPersonalSettingsEdit.Name = "mnuPersonalSettingsEdit"
        Me.mnuPersonalSettingsEdit.Size = New System.Drawing.Size(128, 22)
        Me.mnuPersonalSettingsEdit.Text = "Redaguoti"
        '
        'mnuPersonalSettingsDelete
        '
        Me.mnuPersonalSettingsDelete.Name = "mnuPersonalSettingsDelete"
        Me.mnuPersonalSettingsDelete.Size = New System.Drawing.Size(128, 22)
        Me.mnuPersonalSettingsDelete.Text = "Panaikinti"
        '
        'tpOrders_Holidays
        '
        Me.tpOrders_Holidays.Controls.Add(Me.lvwHolidaysOrders)
        Me.tpOrders_Holidays.Location = New System.Drawing.Point(4, 22)
        Me.tpOrders_Holidays.Name = "tpOrders_Holidays"
        Me.tpOrders_Holidays.Padding = New System.Windows.Forms.Padding(3)
        Me.tpOrders_Holidays.Size = New System.Drawing.Size(614, 442)
        Me.tpOrders_Holidays.TabIndex = 0
        Me.tpOrders_Holidays.Text = "Kasmetinių atostogų įsakymai"
        Me.tpOrders_Holidays.UseVisualStyleBackColor = True
        '
        'lvwHolidaysOrders
        '
        Me.lvwHolidaysOrders.AllowDrop = True
        Me.lvwHolidaysOrders.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwHolidaysOrders.BackgroundText = ""
        Me.lvwHolidaysOrders.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwHolidaysOrders.BackgroundTextX = 5
        Me.lvwHolidaysOrders.BackgroundTextY = 50
        Me.lvwHolidaysOrders.BCObjectUIO = Nothing
        Me.lvwHolidaysOrders.ContextMenuStrip = Me.mnuOrders
        Me.lvwHolidaysOrders.DependentRowContextMenuStrip = Nothing
        Me.lvwHolidaysOrders.DependentRowForingKey = Nothing
        Me.lvwHolidaysOrders.DependentTableName = Nothing
        Me.lvwHolidaysOrders.FullRowSelect = True
        Me.lvwHolidaysOrders.GridLines = True
        Me.lvwHolidaysOrders.HideSelection = False
        Me.lvwHolidaysOrders.Location = New System.Drawing.Point(3, 3)
        Me.lvwHolidaysOrders.Name = "lvwHolidaysOrders"
        Me.lvwHolidaysOrders.RowKey = Nothing
        Me.lvwHolidaysOrders.Size = New System.Drawing.Size(609, 437)
        Me.lvwHolidaysOrders.TabIndex = 2
        Me.lvwHolidaysOrders.UseCompatibleStateImageBehavior = False
        Me.lvwHolidaysOrders.View = System.Windows.Forms.View.Details
        '
        'tpOrders_BusinessTrips
        '
        Me.tpOrders_BusinessTrips.Controls.Add(Me.lvwBusinessTripsOrders)
        Me.tpOrders_BusinessTrips.Location = New System.Drawing.Point(4, 22)
        Me.tpOrders_BusinessTrips.Name = "tpOrders_BusinessTrips"
        Me.tpOrders_BusinessTrips.Padding = New System.Windows.Forms.Padding(3)
        Me.tpOrders_BusinessTrips.Size = New System.Drawing.Size(614, 442)
        Me.tpOrders_BusinessTrips.TabIndex = 3
        Me.tpOrders_BusinessTrips.Text = "Komandiruočių įsakymai"
        Me.tpOrders_BusinessTrips.UseVisualStyleBackColor = True
        '
        'lvwBusinessTripsOrders
        '
        Me.lvwBusinessTripsOrders.AllowDrop = True
        Me.lvwBusinessTripsOrders.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwBusinessTripsOrders.BackgroundText = ""
        Me.lvwBusinessTripsOrders.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwBusinessTripsOrders.BackgroundTextX = 5
        Me.lvwBusinessTripsOrders.BackgroundTextY = 50
        Me.lvwBusinessTripsOrders.BCObjectUIO = Nothing
        Me.lvwBusinessTripsOrders.ContextMenuStrip = Me.mnuOrders
        Me.lvwBusinessTripsOrders.DependentRowContextMenuStrip = Nothing
        Me.lvwBusinessTripsOrders.DependentRowForingKey = Nothing
        Me.lvwBusinessTripsOrders.DependentTableName = Nothing
        Me.lvwBusinessTripsOrders.FullRowSelect = True
        Me.lvwBusinessTripsOrders.GridLines = True
        Me.lvwBusinessTripsOrders.HideSelection = False
        Me.lvwBusinessTripsOrders.Location = New System.Drawing.Point(3, 3)
        Me.lvwBusinessTripsOrders.Name = "lvwBusinessTripsOrders"
        Me.lvwBusinessTripsOrders.RowKey = Nothing
        Me.lvwBusinessTripsOrders.Size = New System.Drawing.Size(609, 437)
        Me.lvwBusinessTripsOrders.TabIndex = 2
        Me.lvwBusinessTripsOrders.UseCompatibleStateImageBehavior = False
        Me.lvwBusinessTripsOrders.View = System.Windows.Forms.View.Details
        '
        'tpOrders_Others
        '
        Me.tpOrders_Others.Controls.Add(Me.lvwOtherHolidaysOrders)
        Me.tpOrders_Others.Controls.Add(Me.BcLineWithLabel4)
        Me.tpOrders_Others.Controls.Add(Me.BcLineWithLabel3)
        Me.tpOrders_Others.Controls.Add(Me.lvwOtherOrders)
        Me.tpOrders_Others.Location = New System.Drawing.Point(4, 22)
        Me.tpOrders_Others.Name = "tpOrders_Others"
        Me.tpOrders_Others.Padding = New System.Windows.Forms.Padding(3)
        Me.tpOrders_Others.Size = New System.Drawing.Size(614, 442)
        Me.tpOrders_Others.TabIndex = 5
        Me.tpOrders_Others.Text = "Kiti  įsakymai"
        Me.tpOrders_Others.UseVisualStyleBackColor = True
        '
        'lvwOtherHolidaysOrders
        '
        Me.lvwOtherHolidaysOrders.AllowDrop = True
        Me.lvwOtherHolidaysOrders.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwOtherHolidaysOrders.BackgroundText = ""
        Me.lvwOtherHolidaysOrders.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwOtherHolidaysOrders.BackgroundTextX = 5
        Me.lvwOtherHolidaysOrders.BackgroundTextY = 50
        Me.lvwOtherHolidaysOrders.BCObjectUIO = Nothing
        Me.lvwOtherHolidaysOrders.ContextMenuStrip = Me.mnuOtherHolidaysOrders
        Me.lvwOtherHolidaysOrders.DependentRowContextMenuStrip = Nothing
        Me.lvwOtherHolidaysOrders.DependentRowForingKey = Nothing
        Me.lvwOtherHolidaysOrders.DependentTableName = Nothing
        Me.lvwOtherHolidaysOrders.FullRowSelect = True
        Me.lvwOtherHolidaysOrders.GridLines = True
        Me.lvwOtherHolidaysOrders.HideSelection = False
        Me.lvwOtherHolidaysOrders.Location = New System.Drawing.Point(3, 22)
        Me.lvwOtherHolidaysOrders.Name = "lvwOtherHolidaysOrders"
        Me.lvwOtherHolidaysOrders.RowKey = Nothing
        Me.lvwOtherHolidaysOrders.Size = New System.Drawing.Size(609, 285)
        Me.lvwOtherHolidaysOrders.TabIndex = 10
        Me.lvwOtherHolidaysOrders.UseCompatibleStateImageBehavior = False
        Me.lvwOtherHolidaysOrders.View = System.Windows.Forms.View.Details
        '
        'mnuOtherHolidaysOrders
        '
        Me.mnuOtherHolidaysOrders.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOtherHolidaysOrders_Show, Me.mnuOtherHolidaysOrders_Add, Me.mnuOtherHolidaysOrders_LeaveDays, Me.mnuOtherHolidaysOrders_Refresh})
        Me.mnuOtherHolidaysOrders.Name = "mnuOrders"
        Me.mnuOtherHolidaysOrders.Size = New System.Drawing.Size(259, 92)
        '
        'mnuOtherHolidaysOrders_Show
        '
        Me.mnuOtherHolidaysOrders_Show.Name = "mnuOtherHolidaysOrders_Show"
        Me.mnuOtherHolidaysOrders_Show.Size = New System.Drawing.Size(258, 22)
        Me.mnuOtherHolidaysOrders_Show.Text = "Parodyti"
        '
        'mnuOtherHolidaysOrders_Add
        '
        Me.mnuOtherHolidaysOrders_Add.Name = "mnuOtherHolidaysOrders_Add"
        Me.mnuOtherHolidaysOrders_Add.Size = New System.Drawing.Size(258, 22)
        Me.mnuOtherHolidaysOrders_Add.Text = "Naujas įsakymas"
        '
        'mnuOtherHolidaysOrders_LeaveDays
        '
        Me.mnuOtherHolidaysOrders_LeaveDays.Name = "mnuOtherHolidaysOrders_LeaveDays"
        Me.mnuOtherHolidaysOrders_LeaveDays.Size = New System.Drawing.Size(258, 22)
        Me.mnuOtherHolidaysOrders_LeaveDays.Text = "Neįtraukiamos į darbo stažą dienos"
        '
        'mnuOtherHolidaysOrders_Refresh
        '
        Me.mnuOtherHolidaysOrders_Refresh.Name = "mnuOtherHolidaysOrders_Refresh"
        Me.mnuOtherHolidaysOrders_Refresh.Size = New System.Drawing.Size(258, 22)
        Me.mnuOtherHolidaysOrders_Refresh.Text = "Atnaujinti įsakymų sąrašą"
        '
        'BcLineWithLabel4
        '
        Me.BcLineWithLabel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel4.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.eaLeft
        Me.BcLineWithLabel4.LabelMargin = 5
        Me.BcLineWithLabel4.LabelText = "Įsakymai, susiję su neatvykimu į darbą"
        Me.BcLineWithLabel4.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel4.LineMargin = 3
        Me.BcLineWithLabel4.Location = New System.Drawing.Point(3, 4)
        Me.BcLineWithLabel4.Name = "BcLineWithLabel4"
        Me.BcLineWithLabel4.Size = New System.Drawing.Size(609, 13)
        Me.BcLineWithLabel4.TabIndex = 9
        '
        'BcLineWithLabel3
        '
        Me.BcLineWithLabel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel3.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.eaLeft
        Me.BcLineWithLabel3.LabelMargin = 5
        Me.BcLineWithLabel3.LabelText = "Kiti įsakymai"
        Me.BcLineWithLabel3.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel3.LineMargin = 3
        Me.BcLineWithLabel3.Location = New System.Drawing.Point(3, 312)
        Me.BcLineWithLabel3.Name = "BcLineWithLabel3"
        Me.BcLineWithLabel3.Size = New System.Drawing.Size(609, 13)
        Me.BcLineWithLabel3.TabIndex = 8
        '
        'lvwOtherOrders
        '
        Me.lvwOtherOrders.AllowDrop = True
        Me.lvwOtherOrders.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwOtherOrders.BackgroundText = ""
        Me.lvwOtherOrders.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwOtherOrders.BackgroundTextX = 5
        Me.lvwOtherOrders.BackgroundTextY = 50
        Me.lvwOtherOrders.BCObjectUIO = Nothing
        Me.lvwOtherOrders.ContextMenuStrip = Me.mnuOrders
        Me.lvwOtherOrders.DependentRowContextMenuStrip = Nothing
        Me.lvwOtherOrders.DependentRowForingKey = Nothing
        Me.lvwOtherOrders.DependentTableName = Nothing
        Me.lvwOtherOrders.FullRowSelect = True
        Me.lvwOtherOrders.GridLines = True
        Me.lvwOtherOrders.HideSelection = False
        Me.lvwOtherOrders.Location = New System.Drawing.Point(3, 330)
        Me.lvwOtherOrders.Name = "lvwOtherOrders"
        Me.lvwOtherOrders.RowKey = Nothing
        Me.lvwOtherOrders.Size = New System.Drawing.Size(609, 110)
        Me.lvwOtherOrders.TabIndex = 3
        Me.lvwOtherOrders.UseCompatibleStateImageBehavior = False
        Me.lvwOtherOrders.View = System.Windows.Forms.View.Details
        '
        'tpNotMainWorkPlace
        '
        Me.tpNotMainWorkPlace.Controls.Add(Me.lvwNotMainWorkPlace)
        Me.tpNotMainWorkPlace.Location = New System.Drawing.Point(4, 22)
        Me.tpNotMainWorkPlace.Name = "tpNotMainWorkPlace"
        Me.tpNotMainWorkPlace.Padding = New System.Windows.Forms.Padding(3)
        Me.tpNotMainWorkPlace.Size = New System.Drawing.Size(614, 442)
        Me.tpNotMainWorkPlace.TabIndex = 6
        Me.tpNotMainWorkPlace.Text = "Nepagrindinės darbovietės laikotarpiai"
        Me.tpNotMainWorkPlace.UseVisualStyleBackColor = True
        '
        'lvwNotMainWorkPlace
        '
        Me.lvwNotMainWorkPlace.AllowDrop = True
        Me.lvwNotMainWorkPlace.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwNotMainWorkPlace.BackgroundText = ""
        Me.lvwNotMainWorkPlace.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwNotMainWorkPlace.BackgroundTextX = 5
        Me.lvwNotMainWorkPlace.BackgroundTextY = 50
        Me.lvwNotMainWorkPlace.BCObjectUIO = Nothing
        Me.lvwNotMainWorkPlace.ContextMenuStrip = Me.mnuNotMainWorkPlace
        Me.lvwNotMainWorkPlace.DependentRowContextMenuStrip = Nothing
        Me.lvwNotMainWorkPlace.DependentRowForingKey = Nothing
        Me.lvwNotMainWorkPlace.DependentTableName = Nothing
        Me.lvwNotMainWorkPlace.FullRowSelect = True
        Me.lvwNotMainWorkPlace.GridLines = True
        Me.lvwNotMainWorkPlace.HideSelection = False
        Me.lvwNotMainWorkPlace.Location = New System.Drawing.Point(3, 2)
        Me.lvwNotMainWorkPlace.Name = "lvwNotMainWorkPlace"
        Me.lvwNotMainWorkPlace.RowKey = Nothing
        Me.lvwNotMainWorkPlace.Size = New System.Drawing.Size(609, 438)
        Me.lvwNotMainWorkPlace.TabIndex = 3
        Me.lvwNotMainWorkPlace.UseCompatibleStateImageBehavior = False
        Me.lvwNotMainWorkPlace.View = System.Windows.Forms.View.Details
        '
        'mnuNotMainWorkPlace
        '
        Me.mnuNotMainWorkPlace.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNotMainWorkPlace_Add, Me.mnuNotMainWorkPlace_Edit, Me.mnuNotMainWorkPlace_Delete})
        Me.mnuNotMainWorkPlace.Name = "mnuBasic"
        Me.mnuNotMainWorkPlace.Size = New System.Drawing.Size(129, 70)
        '
        'mnuNotMainWorkPlace_Add
        '
        Me.mnuNotMainWorkPlace_Add.Name = "mnuNotMainWorkPlace_Add"
        Me.mnuNotMainWorkPlace_Add.Size = New System.Drawing.Size(128, 22)
        Me.mnuNotMainWorkPlace_Add.Text = "Pridėti"
        '
        'mnuNotMainWorkPlace_Edit
        '
        Me.mnuNotMainWorkPlace_Edit.Name = "mnuNotMainWorkPlace_Edit"
        Me.mnuNotMainWorkPlace_Edit.Size = New System.Drawing.Size(128, 22)
        Me.mnuNotMainWorkPlace_Edit.Text = "Redaguoti"
        '
        'mnuNotMainWorkPlace_Delete
        '
        Me.mnuNotMainWorkPlace_Delete.Name = "mnuNotMainWorkPlace_Delete"
        Me.mnuNotMainWorkPlace_Delete.Size = New System.Drawing.Size(128, 22)
        Me.mnuNotMainWorkPlace_Delete.Text = "Panaikinti"
        '
        'tpHolidays
        '
        Me.tpHolidays.Controls.Add(Me.txtPrimaryHolidaysRest)
        Me.tpHolidays.Controls.Add(Me.dtpPrimaryHolidaysRestDate)
        Me.tpHolidays.Controls.Add(Me.Label34)
        Me.tpHolidays.Controls.Add(Me.txtHolidaysRest)
        Me.tpHolidays.Controls.Add(Me.dtpHolidaysRest)
        Me.tpHolidays.Controls.Add(Me.Label33)
        Me.tpHolidays.Controls.Add(Me.lvwWorkYears)
        Me.tpHolidays.Controls.Add(Me.BcLineWithLabel2)
        Me.tpHolidays.Controls.Add(Me.cmbContracts)
        Me.tpHolidays.Controls.Add(Me.Label32)
        Me.tpHolidays.Location = New System.Drawing.Point(4, 22)
        Me.tpHolidays.Name = "tpHolidays"
        Me.tpHolidays.Padding = New System.Windows.Forms.Padding(3)
        Me.tpHolidays.Size = New System.Drawing.Size(618, 472)
        Me.tpHolidays.TabIndex = 2
        Me.tpHolidays.Text = "Atostogų apskaita"
        Me.tpHolidays.UseVisualStyleBackColor = True
        '
        'txtPrimaryHolidaysRest
        '
        Me.txtPrimaryHolidaysRest.Enabled = False
        Me.txtPrimaryHolidaysRest.Location = New System.Drawing.Point(325, 29)
        Me.txtPrimaryHolidaysRest.Name = "txtPrimaryHolidaysRest"
        Me.txtPrimaryHolidaysRest.Size = New System.Drawing.Size(58, 20)
        Me.txtPrimaryHolidaysRest.TabIndex = 10
        Me.txtPrimaryHolidaysRest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dtpPrimaryHolidaysRestDate
        '
        Me.dtpPrimaryHolidaysRestDate.Checked = False
        Me.dtpPrimaryHolidaysRestDate.Enabled = False
        Me.dtpPrimaryHolidaysRestDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpPrimaryHolidaysRestDate.Location = New System.Drawing.Point(208, 29)
        Me.dtpPrimaryHolidaysRestDate.Name = "dtpPrimaryHolidaysRestDate"
        Me.dtpPrimaryHolidaysRestDate.ShowCheckBox = True
        Me.dtpPrimaryHolidaysRestDate.Size = New System.Drawing.Size(110, 20)
        Me.dtpPrimaryHolidaysRestDate.TabIndex = 9
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(13, 36)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(146, 13)
        Me.Label34.TabIndex = 8
        Me.Label34.Text = "Pradinis atostogų dienų likutis"
        '
        'txtHolidaysRest
        '
        Me.txtHolidaysRest.Enabled = False
        Me.txtHolidaysRest.Location = New System.Drawing.Point(325, 53)
        Me.txtHolidaysRest.Name = "txtHolidaysRest"
        Me.txtHolidaysRest.Size = New System.Drawing.Size(58, 20)
        Me.txtHolidaysRest.TabIndex = 7
        Me.txtHolidaysRest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dtpHolidaysRest
        '
        Me.dtpHolidaysRest.Checked = False
        Me.dtpHolidaysRest.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpHolidaysRest.Location = New System.Drawing.Point(208, 53)
        Me.dtpHolidaysRest.Name = "dtpHolidaysRest"
        Me.dtpHolidaysRest.ShowCheckBox = True
        Me.dtpHolidaysRest.Size = New System.Drawing.Size(110, 20)
        Me.dtpHolidaysRest.TabIndex = 6
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(13, 56)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(183, 13)
        Me.Label33.TabIndex = 5
        Me.Label33.Text = "Atostogų dienų likutis pasirinktai datai"
        '
        'lvwWorkYears
        '
        Me.lvwWorkYears.AllowDrop = True
        Me.lvwWorkYears.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwWorkYears.BackgroundText = ""
        Me.lvwWorkYears.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwWorkYears.BackgroundTextX = 5
        Me.lvwWorkYears.BackgroundTextY = 50
        Me.lvwWorkYears.BCObjectUIO = Nothing
        Me.lvwWorkYears.ContextMenuStrip = Me.mnuHolidays
        Me.lvwWorkYears.DependentRowContextMenuStrip = Nothing
        Me.lvwWorkYears.DependentRowForingKey = Nothing
        Me.lvwWorkYears.DependentTableName = Nothing
        Me.lvwWorkYears.FullRowSelect = True
        Me.lvwWorkYears.GridLines = True
        Me.lvwWorkYears.HideSelection = False
        Me.lvwWorkYears.Location = New System.Drawing.Point(5, 96)
        Me.lvwWorkYears.Name = "lvwWorkYears"
        Me.lvwWorkYears.RowKey = Nothing
        Me.lvwWorkYears.Size = New System.Drawing.Size(609, 372)
        Me.lvwWorkYears.TabIndex = 4
        Me.lvwWorkYears.UseCompatibleStateImageBehavior = False
        Me.lvwWorkYears.View = System.Windows.Forms.View.Details
        '
        'mnuHolidays
        '
        Me.mnuHolidays.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHolidays_Settings})
        Me.mnuHolidays.Name = "mnuHolidays"
        Me.mnuHolidays.Size = New System.Drawing.Size(186, 26)
        '
        'mnuHolidays_Settings
        '
        Me.mnuHolidays_Settings.Name = "mnuHolidays_Settings"
        Me.mnuHolidays_Settings.Size = New System.Drawing.Size(185, 22)
        Me.mnuHolidays_Settings.Text = "Atostogų nustatymai"
        '
        'BcLineWithLabel2
        '
        Me.BcLineWithLabel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel2.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.eaLeft
        Me.BcLineWithLabel2.LabelMargin = 5
        Me.BcLineWithLabel2.LabelText = "Atostogų panaudojimas pagal darbo metus"
        Me.BcLineWithLabel2.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel2.LineMargin = 3
        Me.BcLineWithLabel2.Location = New System.Drawing.Point(5, 79)
        Me.BcLineWithLabel2.Name = "BcLineWithLabel2"
        Me.BcLineWithLabel2.Size = New System.Drawing.Size(609, 13)
        Me.BcLineWithLabel2.TabIndex = 3
        '
        'cmbContracts
        '
        Me.cmbContracts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbContracts.FormattingEnabled = True
        Me.cmbContracts.Location = New System.Drawing.Point(208, 3)
        Me.cmbContracts.Name = "cmbContracts"
        Me.cmbContracts.Size = New System.Drawing.Size(319, 21)
        Me.cmbContracts.TabIndex = 1
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(12, 11)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(72, 13)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "Darbo sutartis"
        '
        'tpIllness
        '
        Me.tpIllness.Controls.Add(Me.lvwIllness)
        Me.tpIllness.Location = New System.Drawing.Point(4, 22)
        Me.tpIllness.Name = "tpIllness"
        Me.tpIllness.Padding = New System.Windows.Forms.Padding(3)
        Me.tpIllness.Size = New System.Drawing.Size(618, 472)
        Me.tpIllness.TabIndex = 4
        Me.tpIllness.Text = "Nedarbingumo pažymėjimai"
        Me.tpIllness.UseVisualStyleBackColor = True
        '
        'lvwIllness
        '
        Me.lvwIllness.AllowDrop = True
        Me.lvwIllness.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwIllness.BackgroundText = ""
        Me.lvwIllness.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwIllness.BackgroundTextX = 5
        Me.lvwIllness.BackgroundTextY = 50
        Me.lvwIllness.BCObjectUIO = Nothing
        Me.lvwIllness.ContextMenuStrip = Me.mnuIllness
        Me.lvwIllness.DependentRowContextMenuStrip = Nothing
        Me.lvwIllness.DependentRowForingKey = Nothing
        Me.lvwIllness.DependentTableName = Nothing
        Me.lvwIllness.FullRowSelect = True
        Me.lvwIllness.GridLines = True
        Me.lvwIllness.HideSelection = False
        Me.lvwIllness.Location = New System.Drawing.Point(5, 5)
        Me.lvwIllness.Name = "lvwIllness"
        Me.lvwIllness.RowKey = Nothing
        Me.lvwIllness.Size = New System.Drawing.Size(609, 462)
        Me.lvwIllness.TabIndex = 5
        Me.lvwIllness.UseCompatibleStateImageBehavior = False
        Me.lvwIllness.View = System.Windows.Forms.View.Details
        '
        'mnuIllness
        '
        Me.mnuIllness.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuIllness_Add, Me.mnuIllness_Edit, Me.mnuIllness_Delete})
        Me.mnuIllness.Name = "mnuBasic"
        Me.mnuIllness.Size = New System.Drawing.Size(129, 70)
        '
        'mnuIllness_Add
        '
        Me.mnuIllness_Add.Name = "mnuIllness_Add"
        Me.mnuIllness_Add.Size = New System.Drawing.Size(128, 22)
        Me.mnuIllness_Add.Text = "Pridėti"
        '
        'mnuIllness_Edit
        '
        Me.mnuIllness_Edit.Name = "mnuIllness_Edit"
        Me.mnuIllness_Edit.Size = New System.Drawing.Size(128, 22)
        Me.mnuIllness_Edit.Text = "Redaguoti"
        '
        'mnuIllness_Delete
        '
        Me.mnuIllness_Delete.Name = "mnuIllness_Delete"
        Me.mnuIllness_Delete.Size = New System.Drawing.Size(128, 22)
        Me.mnuIllness_Delete.Text = "Panaikinti"
        '
        'tpUserData
        '
        Me.tpUserData.Controls.Add(Me.tcUserData)
        Me.tpUserData.Controls.Add(Me.btnPrint)
        Me.tpUserData.Controls.Add(Me.btnSaveUserData)
        Me.tpUserData.Controls.Add(Me.btnCancelUserData)
        Me.tpUserData.Location = New System.Drawing.Point(4, 22)
        Me.tpUserData.Name = "tpUserData"
        Me.tpUserData.Padding = New System.Windows.Forms.Padding(3)
        Me.tpUserData.Size = New System.Drawing.Size(618, 472)
        Me.tpUserData.TabIndex = 0
        Me.tpUserData.Text = "Asmens duomenys"
        Me.tpUserData.UseVisualStyleBackColor = True
        '
        'tcUserData
        '
        Me.tcUserData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcUserData.Controls.Add(Me.tpUserData_Main)
        Me.tcUserData.Controls.Add(Me.tpUserData_FamilyMembers)
        Me.tcUserData.Controls.Add(Me.tpUserData_Education)
        Me.tcUserData.Controls.Add(Me.tpUserData_Accounts)
        Me.tcUserData.Controls.Add(Me.tpUserData_Military)
        Me.tcUserData.Controls.Add(Me.tpUserData_Invalidity)
        Me.tcUserData.Controls.Add(Me.tpUserData_Clothes)
        Me.tcUserData.Location = New System.Drawing.Point(0, 2)
        Me.tcUserData.Name = "tcUserData"
        Me.tcUserData.PageTitleFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.tcUserData.ProfessionalRenderMode = BCViews.enumProfessionalRenderMode.PROFESSIONAL_RENDER_MODE_FALSE
        Me.tcUserData.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.tcUserData.SelectedIndex = 0
        Me.tcUserData.Size = New System.Drawing.Size(622, 442)
        Me.tcUserData.TabIndex = 0
        '
        'tpUserData_Main
        '
        Me.tpUserData_Main.Controls.Add(Me.Label41)
        Me.tpUserData_Main.Controls.Add(Me.Label30)
        Me.tpUserData_Main.Controls.Add(Me.Label13)
        Me.tpUserData_Main.Controls.Add(Me.cmbFamilyStatus)
        Me.tpUserData_Main.Controls.Add(Me.txtEducation)
        Me.tpUserData_Main.Controls.Add(Me.txtUserLastName)
        Me.tpUserData_Main.Controls.Add(Me.txtUserName)
        Me.tpUserData_Main.Controls.Add(Me.Label23)
        Me.tpUserData_Main.Controls.Add(Me.txtPersonalNumber)
        Me.tpUserData_Main.Controls.Add(Me.Label22)
        Me.tpUserData_Main.Controls.Add(Me.txtUserPref)
        Me.tpUserData_Main.Controls.Add(Me.Label21)
        Me.tpUserData_Main.Controls.Add(Me.txtComments)
        Me.tpUserData_Main.Controls.Add(Me.Label20)
        Me.tpUserData_Main.Controls.Add(Me.txtTaxCodeInForeignState)
        Me.tpUserData_Main.Controls.Add(Me.Label19)
        Me.tpUserData_Main.Controls.Add(Me.txtTaxCodeInLithuania)
        Me.tpUserData_Main.Controls.Add(Me.Label18)
        Me.tpUserData_Main.Controls.Add(Me.txtAddressInForeignState)
        Me.tpUserData_Main.Controls.Add(Me.Label17)
        Me.tpUserData_Main.Controls.Add(Me.txtCitizenshipState)
        Me.tpUserData_Main.Controls.Add(Me.txtCitizenship)
        Me.tpUserData_Main.Controls.Add(Me.txtKienoIsduotas)
        Me.tpUserData_Main.Controls.Add(Me.Label16)
        Me.tpUserData_Main.Controls.Add(Me.dtpPassportValidTo)
        Me.tpUserData_Main.Controls.Add(Me.dtpPasportIssueDate)
        Me.tpUserData_Main.Controls.Add(Me.txtPasoNum)
        Me.tpUserData_Main.Controls.Add(Me.txtPasoSerija)
        Me.tpUserData_Main.Controls.Add(Me.Label15)
        Me.tpUserData_Main.Controls.Add(Me.txtNamuAdresas)
        Me.tpUserData_Main.Controls.Add(Me.Label14)
        Me.tpUserData_Main.Controls.Add(Me.txtMunicipality)
        Me.tpUserData_Main.Controls.Add(Me.txtNationality)
        Me.tpUserData_Main.Controls.Add(Me.txtEmail)
        Me.tpUserData_Main.Controls.Add(Me.Label12)
        Me.tpUserData_Main.Controls.Add(Me.txtTel)
        Me.tpUserData_Main.Controls.Add(Me.Label11)
        Me.tpUserData_Main.Controls.Add(Me.txtSodraNumeris)
        Me.tpUserData_Main.Controls.Add(Me.txtSodraSerija)
        Me.tpUserData_Main.Controls.Add(Me.Label10)
        Me.tpUserData_Main.Controls.Add(Me.optWomen)
        Me.tpUserData_Main.Controls.Add(Me.optMen)
        Me.tpUserData_Main.Controls.Add(Me.txtUsrPersCode)
        Me.tpUserData_Main.Controls.Add(Me.Label9)
        Me.tpUserData_Main.Controls.Add(Me.txtGimimoVieta)
        Me.tpUserData_Main.Controls.Add(Me.dtpBornData)
        Me.tpUserData_Main.Controls.Add(Me.Label8)
        Me.tpUserData_Main.Controls.Add(Me.chkPersistentResidense)
        Me.tpUserData_Main.Location = New System.Drawing.Point(4, 22)
        Me.tpUserData_Main.Name = "tpUserData_Main"
        Me.tpUserData_Main.Padding = New System.Windows.Forms.Padding(3)
        Me.tpUserData_Main.Size = New System.Drawing.Size(614, 416)
        Me.tpUserData_Main.TabIndex = 0
        Me.tpUserData_Main.Text = "Pagrindiniai"
        Me.tpUserData_Main.UseVisualStyleBackColor = True
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(246, 6)
        Me.Label41.Margin = New System.Windows.Forms.Padding(0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(47, 13)
        Me.Label41.TabIndex = 159
        Me.Label41.Text = "Pavardė"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(259, 49)
        Me.Label30.Margin = New System.Windows.Forms.Padding(0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(34, 13)
        Me.Label30.TabIndex = 158
        Me.Label30.Text = " Vieta"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(3, 28)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(92, 13)
        Me.Label13.TabIndex = 156
        Me.Label13.Text = "Šeimyninė padėtis"
        '
        'cmbFamilyStatus
        '
        Me.cmbFamilyStatus.FormattingEnabled = True
        Me.cmbFamilyStatus.Location = New System.Drawing.Point(115, 25)
        Me.cmbFamilyStatus.Name = "cmbFamilyStatus"
        Me.cmbFamilyStatus.Size = New System.Drawing.Size(106, 21)
        Me.cmbFamilyStatus.TabIndex = 155
        '
        'txtEducation
        '
        Me.txtEducation.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.eaText
        Me.txtEducation.AllowNull = True
        Me.txtEducation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEducation.AutoComplete = False
        Me.txtEducation.AutoCompleteProcedure = ""
        Me.txtEducation.BCObjectUIO = Nothing
        Me.txtEducation.BindingObjectID = Nothing
        Me.txtEducation.BindingObjectIDDefault = Nothing
        Me.txtEducation.BindingObjectOID = ""
        Me.txtEducation.BindingObjectOIDR = Nothing
        Me.txtEducation.BindingObjectOIDRDefault = Nothing
        Me.txtEducation.ColumnName = "ParentId"
        Me.txtEducation.ControlToAdjusting = Nothing
        Me.txtEducation.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtEducation.HierarchyStartOIDR = Nothing
        Me.txtEducation.IsValid = True
        Me.txtEducation.LabelText = "Išsilavinimas"
        Me.txtEducation.Location = New System.Drawing.Point(230, 25)
        Me.txtEducation.MultiObject = False
        Me.txtEducation.Name = "txtEducation"
        Me.txtEducation.NewObjectCloseAfterSave = True
        Me.txtEducation.NewObjectCreateEnable = False
        Me.txtEducation.Objects = Nothing
        Me.txtEducation.ParentControl = Nothing
        Me.txtEducation.SelectedObject = Nothing
        Me.txtEducation.SelectedRow = Nothing
        Me.txtEducation.SelectEnable = True
        Me.txtEducation.SelectType = BCViews.txtSelect.enumTxtSelectType.etMainClassifier
        Me.txtEducation.ShowButtonAdd = False
        Me.txtEducation.ShowButtonClear = True
        Me.txtEducation.ShowButtonSelect = True
        Me.txtEducation.ShowCheckBox = False
        Me.txtEducation.ShowFullPath = False
        Me.txtEducation.ShowLabel = True
        Me.txtEducation.Size = New System.Drawing.Size(378, 20)
        Me.txtEducation.SQLCommandParameters = Nothing
        Me.txtEducation.SQLCommandText = Nothing
        Me.txtEducation.TabIndex = 150
        Me.txtEducation.TextBoxLeftMargin = 70
        '
        'txtUserLastName
        '
        Me.txtUserLastName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUserLastName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtUserLastName.InputFormat = ""
        Me.txtUserLastName.IsCanBeEmpty = False
        Me.txtUserLastName.IsValid = False
        Me.txtUserLastName.Location = New System.Drawing.Point(300, 3)
        Me.txtUserLastName.Name = "txtUserLastName"
        Me.txtUserLastName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUserLastName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtUserLastName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUserLastName.Size = New System.Drawing.Size(308, 20)
        Me.txtUserLastName.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.sivNone
        Me.txtUserLastName.StringInputValidationCustomPattern = ""
        Me.txtUserLastName.TabIndex = 147
        Me.txtUserLastName.WaterMark = ""
        '
        'txtUserName
        '
        Me.txtUserName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtUserName.InputFormat = ""
        Me.txtUserName.IsCanBeEmpty = False
        Me.txtUserName.IsValid = False
        Me.txtUserName.Location = New System.Drawing.Point(115, 3)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUserName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtUserName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUserName.Size = New System.Drawing.Size(107, 20)
        Me.txtUserName.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.sivNone
        Me.txtUserName.StringInputValidationCustomPattern = ""
        Me.txtUserName.TabIndex = 146
        Me.txtUserName.WaterMark = ""
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(3, 6)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(40, 13)
        Me.Label23.TabIndex = 145
        Me.Label23.Text = "Vardas"
        '
        'txtPersonalNumber
        '
        Me.txtPersonalNumber.Location = New System.Drawing.Point(299, 353)
        Me.txtPersonalNumber.Name = "txtPersonalNumber"
        Me.txtPersonalNumber.Size = New System.Drawing.Size(68, 20)
        Me.txtPersonalNumber.TabIndex = 144
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(210, 356)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(81, 13)
        Me.Label22.TabIndex = 143
        Me.Label22.Text = "Tabelio numeris"
        '
        'txtUserPref
        '
        Me.txtUserPref.Location = New System.Drawing.Point(148, 353)
        Me.txtUserPref.Name = "txtUserPref"
        Me.txtUserPref.Size = New System.Drawing.Size(52, 20)
        Me.txtUserPref.TabIndex = 142
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(3, 356)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(91, 13)
        Me.Label21.TabIndex = 141
        Me.Label21.Text = "Darbuotojo kodas"
        '
        'txtComments
        '
        Me.txtComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComments.Location = New System.Drawing.Point(148, 331)
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(460, 20)
        Me.txtComments.TabIndex = 140
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(3, 332)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(109, 13)
        Me.Label20.TabIndex = 139
        Me.Label20.Text = "Papildoma informacija"
        '
        'txtTaxCodeInForeignState
        '
        Me.txtTaxCodeInForeignState.Location = New System.Drawing.Point(445, 309)
        Me.txtTaxCodeInForeignState.Name = "txtTaxCodeInForeignState"
        Me.txtTaxCodeInForeignState.Size = New System.Drawing.Size(105, 20)
        Me.txtTaxCodeInForeignState.TabIndex = 138
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(345, 310)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(95, 13)
        Me.Label19.TabIndex = 137
        Me.Label19.Text = "užsienio valstybėje"
        '
        'txtTaxCodeInLithuania
        '
        Me.txtTaxCodeInLithuania.Location = New System.Drawing.Point(200, 309)
        Me.txtTaxCodeInLithuania.Name = "txtTaxCodeInLithuania"
        Me.txtTaxCodeInLithuania.Size = New System.Drawing.Size(94, 20)
        Me.txtTaxCodeInLithuania.TabIndex = 136
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(3, 310)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(192, 13)
        Me.Label18.TabIndex = 135
        Me.Label18.Text = "Mokesčio mokėtojo kodas:     Lietuvoje"
        '
        'txtAddressInForeignState
        '
        Me.txtAddressInForeignState.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddressInForeignState.Location = New System.Drawing.Point(149, 287)
        Me.txtAddressInForeignState.Name = "txtAddressInForeignState"
        Me.txtAddressInForeignState.Size = New System.Drawing.Size(459, 20)
        Me.txtAddressInForeignState.TabIndex = 134
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(3, 289)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(136, 13)
        Me.Label17.TabIndex = 133
        Me.Label17.Text = "Adresas užsienio valstybėje"
        '
        'txtCitizenshipState
        '
        Me.txtCitizenshipState.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.eaText
        Me.txtCitizenshipState.AllowNull = True
        Me.txtCitizenshipState.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCitizenshipState.AutoComplete = False
        Me.txtCitizenshipState.AutoCompleteProcedure = ""
        Me.txtCitizenshipState.BCObjectUIO = Nothing
        Me.txtCitizenshipState.BindingObjectID = Nothing
        Me.txtCitizenshipState.BindingObjectIDDefault = Nothing
        Me.txtCitizenshipState.BindingObjectOID = ""
        Me.txtCitizenshipState.BindingObjectOIDR = Nothing
        Me.txtCitizenshipState.BindingObjectOIDRDefault = Nothing
        Me.txtCitizenshipState.ColumnName = "ParentId"
        Me.txtCitizenshipState.ControlToAdjusting = Nothing
        Me.txtCitizenshipState.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtCitizenshipState.HierarchyStartOIDR = Nothing
        Me.txtCitizenshipState.IsValid = True
        Me.txtCitizenshipState.LabelText = "Nuolatinė gyvenamoji valstybė"
        Me.txtCitizenshipState.Location = New System.Drawing.Point(295, 265)
        Me.txtCitizenshipState.MultiObject = False
        Me.txtCitizenshipState.Name = "txtCitizenshipState"
        Me.txtCitizenshipState.NewObjectCloseAfterSave = True
        Me.txtCitizenshipState.NewObjectCreateEnable = False
        Me.txtCitizenshipState.Objects = Nothing
        Me.txtCitizenshipState.ParentControl = Nothing
        Me.txtCitizenshipState.SelectedObject = Nothing
        Me.txtCitizenshipState.SelectedRow = Nothing
        Me.txtCitizenshipState.SelectEnable = True
        Me.txtCitizenshipState.SelectType = BCViews.txtSelect.enumTxtSelectType.etMainClassifier
        Me.txtCitizenshipState.ShowButtonAdd = False
        Me.txtCitizenshipState.ShowButtonClear = True
        Me.txtCitizenshipState.ShowButtonSelect = True
        Me.txtCitizenshipState.ShowCheckBox = False
        Me.txtCitizenshipState.ShowFullPath = False
        Me.txtCitizenshipState.ShowLabel = True
        Me.txtCitizenshipState.Size = New System.Drawing.Size(313, 20)
        Me.txtCitizenshipState.SQLCommandParameters = Nothing
        Me.txtCitizenshipState.SQLCommandText = Nothing
        Me.txtCitizenshipState.TabIndex = 132
        Me.txtCitizenshipState.TextBoxLeftMargin = 170
        '
        'txtCitizenship
        '
        Me.txtCitizenship.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.eaText
        Me.txtCitizenship.AllowNull = True
        Me.txtCitizenship.AutoComplete = False
        Me.txtCitizenship.AutoCompleteProcedure = ""
        Me.txtCitizenship.BCObjectUIO = Nothing
        Me.txtCitizenship.BindingObjectID = Nothing
        Me.txtCitizenship.BindingObjectIDDefault = Nothing
        Me.txtCitizenship.BindingObjectOID = ""
        Me.txtCitizenship.BindingObjectOIDR = Nothing
        Me.txtCitizenship.BindingObjectOIDRDefault = Nothing
        Me.txtCitizenship.ColumnName = "ParentId"
        Me.txtCitizenship.ControlToAdjusting = Nothing
        Me.txtCitizenship.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtCitizenship.HierarchyStartOIDR = Nothing
        Me.txtCitizenship.IsValid = True
        Me.txtCitizenship.LabelText = "Pilietybė"
        Me.txtCitizenship.Location = New System.Drawing.Point(3, 265)
        Me.txtCitizenship.MultiObject = False
        Me.txtCitizenship.Name = "txtCitizenship"
        Me.txtCitizenship.NewObjectCloseAfterSave = True
        Me.txtCitizenship.NewObjectCreateEnable = False
        Me.txtCitizenship.Objects = Nothing
        Me.txtCitizenship.ParentControl = Nothing
        Me.txtCitizenship.SelectedObject = Nothing
        Me.txtCitizenship.SelectedRow = Nothing
        Me.txtCitizenship.SelectEnable = True
        Me.txtCitizenship.SelectType = BCViews.txtSelect.enumTxtSelectType.etMainClassifier
        Me.txtCitizenship.ShowButtonAdd = False
        Me.txtCitizenship.ShowButtonClear = True
        Me.txtCitizenship.ShowButtonSelect = True
        Me.txtCitizenship.ShowCheckBox = False
        Me.txtCitizenship.ShowFullPath = False
        Me.txtCitizenship.ShowLabel = True
        Me.txtCitizenship.Size = New System.Drawing.Size(288, 20)
        Me.txtCitizenship.SQLCommandParameters = Nothing
        Me.txtCitizenship.SQLCommandText = Nothing
        Me.txtCitizenship.TabIndex = 131
        Me.txtCitizenship.TextBoxLeftMargin = 112
        '
        'txtKienoIsduotas
        '
        Me.txtKienoIsduotas.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtKienoIsduotas.Location = New System.Drawing.Point(115, 221)
        Me.txtKienoIsduotas.Name = "txtKienoIsduotas"
        Me.txtKienoIsduotas.Size = New System.Drawing.Size(493, 20)
        Me.txtKienoIsduotas.TabIndex = 130
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(3, 222)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(65, 13)
        Me.Label16.TabIndex = 129
        Me.Label16.Text = "Pasą išdavė"
        '
        'dtpPassportValidTo
        '
        Me.dtpPassportValidTo.BindingDateValue = Nothing
        Me.dtpPassportValidTo.Checked = True
        Me.dtpPassportValidTo.ConnectedBCDateType = BCViews.enumConnectedBCDateType.cdtNone
        Me.dtpPassportValidTo.ConnectedDTP = Nothing
        Me.dtpPassportValidTo.CustomFormat = Nothing
        Me.dtpPassportValidTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpPassportValidTo.LabelText = "Galioja iki"
        Me.dtpPassportValidTo.LabelTextType = BCViews.enumLabelTextType.ltBefore
        Me.dtpPassportValidTo.LeftMarginDTP = 58
        Me.dtpPassportValidTo.Location = New System.Drawing.Point(424, 199)
        Me.dtpPassportValidTo.Name = "dtpPassportValidTo"
        Me.dtpPassportValidTo.ShowCheckBox = True
        Me.dtpPassportValidTo.Size = New System.Drawing.Size(184, 20)
        Me.dtpPassportValidTo.TabIndex = 128
        Me.dtpPassportValidTo.Value = New Date(2012, 6, 19, 13, 56, 15, 716)
        '
        'dtpPasportIssueDate
        '
        Me.dtpPasportIssueDate.BindingDateValue = Nothing
        Me.dtpPasportIssueDate.Checked = True
        Me.dtpPasportIssueDate.ConnectedBCDateType = BCViews.enumConnectedBCDateType.cdtNone
        Me.dtpPasportIssueDate.ConnectedDTP = Nothing
        Me.dtpPasportIssueDate.CustomFormat = Nothing
        Me.dtpPasportIssueDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpPasportIssueDate.LabelText = "Išd. data"
        Me.dtpPasportIssueDate.LabelTextType = BCViews.enumLabelTextType.ltNone
        Me.dtpPasportIssueDate.LeftMarginDTP = 58
        Me.dtpPasportIssueDate.Location = New System.Drawing.Point(232, 199)
        Me.dtpPasportIssueDate.Name = "dtpPasportIssueDate"
        Me.dtpPasportIssueDate.ShowCheckBox = True
        Me.dtpPasportIssueDate.Size = New System.Drawing.Size(184, 20)
        Me.dtpPasportIssueDate.TabIndex = 126
        Me.dtpPasportIssueDate.Value = New Date(2012, 6, 19, 13, 56, 15, 718)
        '
        'txtPasoNum
        '
        Me.txtPasoNum.Location = New System.Drawing.Point(150, 199)
        Me.txtPasoNum.Name = "txtPasoNum"
        Me.txtPasoNum.Size = New System.Drawing.Size(71, 20)
        Me.txtPasoNum.TabIndex = 124
        '
        'txtPasoSerija
        '
        Me.txtPasoSerija.Location = New System.Drawing.Point(115, 199)
        Me.txtPasoSerija.Name = "txtPasoSerija"
        Me.txtPasoSerija.Size = New System.Drawing.Size(33, 20)
        Me.txtPasoSerija.TabIndex = 123
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(3, 200)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(89, 13)
        Me.Label15.TabIndex = 122
        Me.Label15.Text = "Paso (leidimo) Nr."
        '
        'txtNamuAdresas
        '
        Me.txtNamuAdresas.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNamuAdresas.Location = New System.Drawing.Point(115, 177)
        Me.txtNamuAdresas.Name = "txtNamuAdresas"
        Me.txtNamuAdresas.Size = New System.Drawing.Size(493, 20)
        Me.txtNamuAdresas.TabIndex = 121
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(3, 178)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(75, 13)
        Me.Label14.TabIndex = 120
        Me.Label14.Text = "Namų adresas"
        '
        'txtMunicipality
        '
        Me.txtMunicipality.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.eaText
        Me.txtMunicipality.AllowNull = True
        Me.txtMunicipality.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMunicipality.AutoComplete = False
        Me.txtMunicipality.AutoCompleteProcedure = ""
        Me.txtMunicipality.BCObjectUIO = Nothing
        Me.txtMunicipality.BindingObjectID = Nothing
        Me.txtMunicipality.BindingObjectIDDefault = Nothing
        Me.txtMunicipality.BindingObjectOID = ""
        Me.txtMunicipality.BindingObjectOIDR = Nothing
        Me.txtMunicipality.BindingObjectOIDRDefault = Nothing
        Me.txtMunicipality.ColumnName = "ParentId"
        Me.txtMunicipality.ControlToAdjusting = Nothing
        Me.txtMunicipality.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtMunicipality.HierarchyStartOIDR = Nothing
        Me.txtMunicipality.IsValid = True
        Me.txtMunicipality.LabelText = "Savivaldybė"
        Me.txtMunicipality.Location = New System.Drawing.Point(3, 154)
        Me.txtMunicipality.MultiObject = False
        Me.txtMunicipality.Name = "txtMunicipality"
        Me.txtMunicipality.NewObjectCloseAfterSave = True
        Me.txtMunicipality.NewObjectCreateEnable = False
        Me.txtMunicipality.Objects = Nothing
        Me.txtMunicipality.ParentControl = Nothing
        Me.txtMunicipality.SelectedObject = Nothing
        Me.txtMunicipality.SelectedRow = Nothing
        Me.txtMunicipality.SelectEnable = True
        Me.txtMunicipality.SelectType = BCViews.txtSelect.enumTxtSelectType.etMainClassifier
        Me.txtMunicipality.ShowButtonAdd = False
        Me.txtMunicipality.ShowButtonClear = True
        Me.txtMunicipality.ShowButtonSelect = True
        Me.txtMunicipality.ShowCheckBox = False
        Me.txtMunicipality.ShowFullPath = False
        Me.txtMunicipality.ShowLabel = True
        Me.txtMunicipality.Size = New System.Drawing.Size(605, 20)
        Me.txtMunicipality.SQLCommandParameters = Nothing
        Me.txtMunicipality.SQLCommandText = Nothing
        Me.txtMunicipality.TabIndex = 119
        Me.txtMunicipality.TextBoxLeftMargin = 112
        '
        'txtNationality
        '
        Me.txtNationality.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.eaText
        Me.txtNationality.AllowNull = True
        Me.txtNationality.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNationality.AutoComplete = False
        Me.txtNationality.AutoCompleteProcedure = ""
        Me.txtNationality.BCObjectUIO = Nothing
        Me.txtNationality.BindingObjectID = Nothing
        Me.txtNationality.BindingObjectIDDefault = Nothing
        Me.txtNationality.BindingObjectOID = ""
        Me.txtNationality.BindingObjectOIDR = Nothing
        Me.txtNationality.BindingObjectOIDRDefault = Nothing
        Me.txtNationality.ColumnName = "ParentId"
        Me.txtNationality.ControlToAdjusting = Nothing
        Me.txtNationality.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtNationality.HierarchyStartOIDR = Nothing
        Me.txtNationality.IsValid = True
        Me.txtNationality.LabelText = "Tautybė"
        Me.txtNationality.Location = New System.Drawing.Point(3, 243)
        Me.txtNationality.MultiObject = False
        Me.txtNationality.Name = "txtNationality"
        Me.txtNationality.NewObjectCloseAfterSave = True
        Me.txtNationality.NewObjectCreateEnable = False
        Me.txtNationality.Objects = Nothing
        Me.txtNationality.ParentControl = Nothing
        Me.txtNationality.SelectedObject = Nothing
        Me.txtNationality.SelectedRow = Nothing
        Me.txtNationality.SelectEnable = True
        Me.txtNationality.SelectType = BCViews.txtSelect.enumTxtSelectType.etMainClassifier
        Me.txtNationality.ShowButtonAdd = False
        Me.txtNationality.ShowButtonClear = True
        Me.txtNationality.ShowButtonSelect = True
        Me.txtNationality.ShowCheckBox = False
        Me.txtNationality.ShowFullPath = False
        Me.txtNationality.ShowLabel = True
        Me.txtNationality.Size = New System.Drawing.Size(605, 20)
        Me.txtNationality.SQLCommandParameters = Nothing
        Me.txtNationality.SQLCommandText = Nothing
        Me.txtNationality.TabIndex = 116
        Me.txtNationality.TextBoxLeftMargin = 112
        '
        'txtEmail
        '
        Me.txtEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmail.Location = New System.Drawing.Point(300, 111)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(308, 20)
        Me.txtEmail.TabIndex = 115
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(258, 114)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(35, 13)
        Me.Label12.TabIndex = 114
        Me.Label12.Text = "E-mail"
        '
        'txtTel
        '
        Me.txtTel.Location = New System.Drawing.Point(115, 113)
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Size = New System.Drawing.Size(106, 20)
        Me.txtTel.TabIndex = 113
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 114)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(54, 13)
        Me.Label11.TabIndex = 112
        Me.Label11.Text = "Telefonas"
        '
        'txtSodraNumeris
        '
        Me.txtSodraNumeris.Location = New System.Drawing.Point(141, 91)
        Me.txtSodraNumeris.Name = "txtSodraNumeris"
        Me.txtSodraNumeris.Size = New System.Drawing.Size(80, 20)
        Me.txtSodraNumeris.TabIndex = 111
        '
        'txtSodraSerija
        '
        Me.txtSodraSerija.Location = New System.Drawing.Point(115, 91)
        Me.txtSodraSerija.Name = "txtSodraSerija"
        Me.txtSodraSerija.Size = New System.Drawing.Size(24, 20)
        Me.txtSodraSerija.TabIndex = 110
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 92)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(106, 13)
        Me.Label10.TabIndex = 109
        Me.Label10.Text = "Soc. dr. pažymėjimas"
        '
        'optWomen
        '
        Me.optWomen.AutoSize = True
        Me.optWomen.Location = New System.Drawing.Point(358, 70)
        Me.optWomen.Name = "optWomen"
        Me.optWomen.Size = New System.Drawing.Size(59, 17)
        Me.optWomen.TabIndex = 108
        Me.optWomen.Text = "Moteris"
        Me.optWomen.UseVisualStyleBackColor = True
        '
        'optMen
        '
        Me.optMen.AutoSize = True
        Me.optMen.Checked = True
        Me.optMen.Location = New System.Drawing.Point(299, 70)
        Me.optMen.Name = "optMen"
        Me.optMen.Size = New System.Drawing.Size(51, 17)
        Me.optMen.TabIndex = 107
        Me.optMen.TabStop = True
        Me.optMen.Text = "Vyras"
        Me.optMen.UseVisualStyleBackColor = True
        '
        'txtUsrPersCode
        '
        Me.txtUsrPersCode.Location = New System.Drawing.Point(115, 69)
        Me.txtUsrPersCode.Name = "txtUsrPersCode"
        Me.txtUsrPersCode.Size = New System.Drawing.Size(106, 20)
        Me.txtUsrPersCode.TabIndex = 106
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 71)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 13)
        Me.Label9.TabIndex = 105
        Me.Label9.Text = "Asmens kodas"
        '
        'txtGimimoVieta
        '
        Me.txtGimimoVieta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGimimoVieta.Location = New System.Drawing.Point(300, 47)
        Me.txtGimimoVieta.Name = "txtGimimoVieta"
        Me.txtGimimoVieta.Size = New System.Drawing.Size(308, 20)
        Me.txtGimimoVieta.TabIndex = 104
        '
        'dtpBornData
        '
        Me.dtpBornData.BindingDateValue = Nothing
        Me.dtpBornData.Checked = True
        Me.dtpBornData.ConnectedBCDateType = BCViews.enumConnectedBCDateType.cdtNone
        Me.dtpBornData.ConnectedDTP = Nothing
        Me.dtpBornData.CustomFormat = Nothing
        Me.dtpBornData.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpBornData.LabelText = ""
        Me.dtpBornData.LabelTextType = BCViews.enumLabelTextType.ltNone
        Me.dtpBornData.LeftMarginDTP = 0
        Me.dtpBornData.Location = New System.Drawing.Point(115, 47)
        Me.dtpBornData.Name = "dtpBornData"
        Me.dtpBornData.Size = New System.Drawing.Size(106, 20)
        Me.dtpBornData.TabIndex = 103
        Me.dtpBornData.Value = New Date(2012, 6, 19, 13, 56, 15, 727)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 49)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Gimimo data"
        '
        'chkPersistentResidense
        '
        Me.chkPersistentResidense.AutoSize = True
        Me.chkPersistentResidense.Checked = True
        Me.chkPersistentResidense.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPersistentResidense.Location = New System.Drawing.Point(115, 135)
        Me.chkPersistentResidense.Margin = New System.Windows.Forms.Padding(0)
        Me.chkPersistentResidense.Name = "chkPersistentResidense"
        Me.chkPersistentResidense.Size = New System.Drawing.Size(169, 17)
        Me.chkPersistentResidense.TabIndex = 153
        Me.chkPersistentResidense.Text = "Nuolatinis Lietuvos gyventojas"
        Me.chkPersistentResidense.UseVisualStyleBackColor = True
        '
        'tpUserData_FamilyMembers
        '
        Me.tpUserData_FamilyMembers.Controls.Add(Me.lvwFamilyMembers)
        Me.tpUserData_FamilyMembers.Location = New System.Drawing.Point(4, 22)
        Me.tpUserData_FamilyMembers.Name = "tpUserData_FamilyMembers"
        Me.tpUserData_FamilyMembers.Padding = New System.Windows.Forms.Padding(3)
        Me.tpUserData_FamilyMembers.Size = New System.Drawing.Size(614, 416)
        Me.tpUserData_FamilyMembers.TabIndex = 1
        Me.tpUserData_FamilyMembers.Text = "Šeima"
        Me.tpUserData_FamilyMembers.UseVisualStyleBackColor = True
        '
        'lvwFamilyMembers
        '
        Me.lvwFamilyMembers.AllowDrop = True
        Me.lvwFamilyMembers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwFamilyMembers.BackgroundText = ""
        Me.lvwFamilyMembers.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwFamilyMembers.BackgroundTextX = 5
        Me.lvwFamilyMembers.BackgroundTextY = 50
        Me.lvwFamilyMembers.BCObjectUIO = Nothing
        Me.lvwFamilyMembers.ContextMenuStrip = Me.mnuBasic
        Me.lvwFamilyMembers.DependentRowContextMenuStrip = Nothing
        Me.lvwFamilyMembers.DependentRowForingKey = Nothing
        Me.lvwFamilyMembers.DependentTableName = Nothing
        Me.lvwFamilyMembers.FullRowSelect = True
        Me.lvwFamilyMembers.GridLines = True
        Me.lvwFamilyMembers.HideSelection = False
        Me.lvwFamilyMembers.Location = New System.Drawing.Point(3, 3)
        Me.lvwFamilyMembers.Name = "lvwFamilyMembers"
        Me.lvwFamilyMembers.RowKey = Nothing
        Me.lvwFamilyMembers.Size = New System.Drawing.Size(609, 412)
        Me.lvwFamilyMembers.TabIndex = 0
        Me.lvwFamilyMembers.UseCompatibleStateImageBehavior = False
        Me.lvwFamilyMembers.View = System.Windows.Forms.View.Details
        '
        'mnuBasic
        '
        Me.mnuBasic.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdd, Me.mnuEdit, Me.mnuDelete})
        Me.mnuBasic.Name = "mnuBasic"
        Me.mnuBasic.Size = New System.Drawing.Size(129, 70)
        '
        'mnuAdd
        '
        Me.mnuAdd.Name = "mnuAdd"
        Me.mnuAdd.Size = New System.Drawing.Size(128, 22)
        Me.mnuAdd.Text = "Pridėti"
        '
        'mnuEdit
        '
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(128, 22)
        Me.mnuEdit.Text = "Redaguoti"
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(128, 22)
        Me.mnuDelete.Text = "Panaikinti"
        '
        'tpUserData_Education
        '
        Me.tpUserData_Education.Controls.Add(Me.lvwEducation)
        Me.tpUserData_Education.Location = New System.Drawing.Point(4, 22)
        Me.tpUserData_Education.Name = "tpUserData_Education"
        Me.tpUserData_Education.Padding = New System.Windows.Forms.Padding(3)
        Me.tpUserData_Education.Size = New System.Drawing.Size(614, 416)
        Me.tpUserData_Education.TabIndex = 2
        Me.tpUserData_Education.Text = "Išsilavinimas"
        Me.tpUserData_Education.UseVisualStyleBackColor = True
        '
        'lvwEducation
        '
        Me.lvwEducation.AllowDrop = True
        Me.lvwEducation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwEducation.BackgroundText = ""
        Me.lvwEducation.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwEducation.BackgroundTextX = 5
        Me.lvwEducation.BackgroundTextY = 50
        Me.lvwEducation.BCObjectUIO = Nothing
        Me.lvwEducation.ContextMenuStrip = Me.mnuBasic
        Me.lvwEducation.DependentRowContextMenuStrip = Nothing
        Me.lvwEducation.DependentRowForingKey = Nothing
        Me.lvwEducation.DependentTableName = Nothing
        Me.lvwEducation.FullRowSelect = True
        Me.lvwEducation.GridLines = True
        Me.lvwEducation.HideSelection = False
        Me.lvwEducation.Location = New System.Drawing.Point(3, 2)
        Me.lvwEducation.Name = "lvwEducation"
        Me.lvwEducation.RowKey = Nothing
        Me.lvwEducation.Size = New System.Drawing.Size(609, 412)
        Me.lvwEducation.TabIndex = 1
        Me.lvwEducation.UseCompatibleStateImageBehavior = False
        Me.lvwEducation.View = System.Windows.Forms.View.Details
        '
        'tpUserData_Accounts
        '
        Me.tpUserData_Accounts.Controls.Add(Me.lvwUserAccounts)
        Me.tpUserData_Accounts.Location = New System.Drawing.Point(4, 22)
        Me.tpUserData_Accounts.Name = "tpUserData_Accounts"
        Me.tpUserData_Accounts.Padding = New System.Windows.Forms.Padding(3)
        Me.tpUserData_Accounts.Size = New System.Drawing.Size(614, 416)
        Me.tpUserData_Accounts.TabIndex = 3
        Me.tpUserData_Accounts.Text = "Bankų sąskaitos"
        Me.tpUserData_Accounts.UseVisualStyleBackColor = True
        '
        'lvwUserAccounts
        '
        Me.lvwUserAccounts.AllowDrop = True
        Me.lvwUserAccounts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwUserAccounts.BackgroundText = ""
        Me.lvwUserAccounts.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwUserAccounts.BackgroundTextX = 5
        Me.lvwUserAccounts.BackgroundTextY = 50
        Me.lvwUserAccounts.BCObjectUIO = Nothing
        Me.lvwUserAccounts.ContextMenuStrip = Me.mnuBasic
        Me.lvwUserAccounts.DependentRowContextMenuStrip = Nothing
        Me.lvwUserAccounts.DependentRowForingKey = Nothing
        Me.lvwUserAccounts.DependentTableName = Nothing
        Me.lvwUserAccounts.FullRowSelect = True
        Me.lvwUserAccounts.GridLines = True
        Me.lvwUserAccounts.HideSelection = False
        Me.lvwUserAccounts.Location = New System.Drawing.Point(3, 2)
        Me.lvwUserAccounts.Name = "lvwUserAccounts"
        Me.lvwUserAccounts.RowKey = Nothing
        Me.lvwUserAccounts.Size = New System.Drawing.Size(609, 412)
        Me.lvwUserAccounts.TabIndex = 2
        Me.lvwUserAccounts.UseCompatibleStateImageBehavior = False
        Me.lvwUserAccounts.View = System.Windows.Forms.View.Details
        '
        'tpUserData_Military
        '
        Me.tpUserData_Military.Controls.Add(Me.Label31)
        Me.tpUserData_Military.Controls.Add(Me.dtpMilitaryDutyDateTo)
        Me.tpUserData_Military.Controls.Add(Me.txtMilitaryRegistration)
        Me.tpUserData_Military.Controls.Add(Me.Label29)
        Me.tpUserData_Military.Controls.Add(Me.txtMilitaryCertificateNumber)
        Me.tpUserData_Military.Controls.Add(Me.Label28)
        Me.tpUserData_Military.Controls.Add(Me.txtMilitarySpeciality)
        Me.tpUserData_Military.Controls.Add(Me.Label27)
        Me.tpUserData_Military.Controls.Add(Me.txtMilitaryPreparedness)
        Me.tpUserData_Military.Controls.Add(Me.Label26)
        Me.tpUserData_Military.Controls.Add(Me.txtMilitaryRank)
        Me.tpUserData_Military.Controls.Add(Me.Label25)
        Me.tpUserData_Military.Controls.Add(Me.txtUsabilityForMilitaryServe)
        Me.tpUserData_Military.Controls.Add(Me.Label24)
        Me.tpUserData_Military.Controls.Add(Me.chkServeInTheArmy)
        Me.tpUserData_Military.Location = New System.Drawing.Point(4, 22)
        Me.tpUserData_Military.Name = "tpUserData_Military"
        Me.tpUserData_Military.Padding = New System.Windows.Forms.Padding(3)
        Me.tpUserData_Military.Size = New System.Drawing.Size(614, 416)
        Me.tpUserData_Military.TabIndex = 4
        Me.tpUserData_Military.Text = "Karinė įskaita"
        Me.tpUserData_Military.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(6, 173)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(133, 13)
        Me.Label31.TabIndex = 156
        Me.Label31.Text = "Rezervo prievolės pabaiga"
        '
        'dtpMilitaryDutyDateTo
        '
        Me.dtpMilitaryDutyDateTo.Checked = False
        Me.dtpMilitaryDutyDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpMilitaryDutyDateTo.Location = New System.Drawing.Point(154, 171)
        Me.dtpMilitaryDutyDateTo.Name = "dtpMilitaryDutyDateTo"
        Me.dtpMilitaryDutyDateTo.ShowCheckBox = True
        Me.dtpMilitaryDutyDateTo.Size = New System.Drawing.Size(112, 20)
        Me.dtpMilitaryDutyDateTo.TabIndex = 155
        '
        'txtMilitaryRegistration
        '
        Me.txtMilitaryRegistration.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMilitaryRegistration.Location = New System.Drawing.Point(154, 148)
        Me.txtMilitaryRegistration.Name = "txtMilitaryRegistration"
        Me.txtMilitaryRegistration.Size = New System.Drawing.Size(455, 20)
        Me.txtMilitaryRegistration.TabIndex = 12
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(6, 150)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(113, 13)
        Me.Label29.TabIndex = 11
        Me.Label29.Text = "Įrašytas į karinę įskaitą"
        '
        'txtMilitaryCertificateNumber
        '
        Me.txtMilitaryCertificateNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMilitaryCertificateNumber.Location = New System.Drawing.Point(154, 126)
        Me.txtMilitaryCertificateNumber.Name = "txtMilitaryCertificateNumber"
        Me.txtMilitaryCertificateNumber.Size = New System.Drawing.Size(455, 20)
        Me.txtMilitaryCertificateNumber.TabIndex = 10
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(6, 128)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(85, 13)
        Me.Label28.TabIndex = 9
        Me.Label28.Text = "Karo liudijimo Nr."
        '
        'txtMilitarySpeciality
        '
        Me.txtMilitarySpeciality.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMilitarySpeciality.Location = New System.Drawing.Point(154, 104)
        Me.txtMilitarySpeciality.Name = "txtMilitarySpeciality"
        Me.txtMilitarySpeciality.Size = New System.Drawing.Size(455, 20)
        Me.txtMilitarySpeciality.TabIndex = 8
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(6, 106)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(90, 13)
        Me.Label27.TabIndex = 7
        Me.Label27.Text = "Karinė specialybė"
        '
        'txtMilitaryPreparedness
        '
        Me.txtMilitaryPreparedness.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMilitaryPreparedness.Location = New System.Drawing.Point(154, 82)
        Me.txtMilitaryPreparedness.Name = "txtMilitaryPreparedness"
        Me.txtMilitaryPreparedness.Size = New System.Drawing.Size(455, 20)
        Me.txtMilitaryPreparedness.TabIndex = 6
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(6, 84)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(51, 13)
        Me.Label26.TabIndex = 5
        Me.Label26.Text = "Parengtis"
        '
        'txtMilitaryRank
        '
        Me.txtMilitaryRank.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMilitaryRank.Location = New System.Drawing.Point(154, 60)
        Me.txtMilitaryRank.Name = "txtMilitaryRank"
        Me.txtMilitaryRank.Size = New System.Drawing.Size(455, 20)
        Me.txtMilitaryRank.TabIndex = 4
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(6, 62)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(75, 13)
        Me.Label25.TabIndex = 3
        Me.Label25.Text = "Karinis laipsnis"
        '
        'txtUsabilityForMilitaryServe
        '
        Me.txtUsabilityForMilitaryServe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUsabilityForMilitaryServe.Location = New System.Drawing.Point(154, 38)
        Me.txtUsabilityForMilitaryServe.Name = "txtUsabilityForMilitaryServe"
        Me.txtUsabilityForMilitaryServe.Size = New System.Drawing.Size(455, 20)
        Me.txtUsabilityForMilitaryServe.TabIndex = 2
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(6, 40)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(141, 13)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "Tinkamumas karinei tarnybai"
        '
        'chkServeInTheArmy
        '
        Me.chkServeInTheArmy.AutoSize = True
        Me.chkServeInTheArmy.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkServeInTheArmy.Location = New System.Drawing.Point(6, 16)
        Me.chkServeInTheArmy.Name = "chkServeInTheArmy"
        Me.chkServeInTheArmy.Size = New System.Drawing.Size(213, 17)
        Me.chkServeInTheArmy.TabIndex = 0
        Me.chkServeInTheArmy.Text = "Atlikęs privalomąją pradinę karo tarnybą"
        Me.chkServeInTheArmy.UseVisualStyleBackColor = True
        '
        'tpUserData_Invalidity
        '
        Me.tpUserData_Invalidity.Controls.Add(Me.lvwInvalidity)
        Me.tpUserData_Invalidity.Location = New System.Drawing.Point(4, 22)
        Me.tpUserData_Invalidity.Name = "tpUserData_Invalidity"
        Me.tpUserData_Invalidity.Padding = New System.Windows.Forms.Padding(3)
        Me.tpUserData_Invalidity.Size = New System.Drawing.Size(614, 416)
        Me.tpUserData_Invalidity.TabIndex = 5
        Me.tpUserData_Invalidity.Text = "Nedarbingumo grupė"
        Me.tpUserData_Invalidity.UseVisualStyleBackColor = True
        '
        'lvwInvalidity
        '
        Me.lvwInvalidity.AllowDrop = True
        Me.lvwInvalidity.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwInvalidity.BackgroundText = ""
        Me.lvwInvalidity.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwInvalidity.BackgroundTextX = 5
        Me.lvwInvalidity.BackgroundTextY = 50
        Me.lvwInvalidity.BCObjectUIO = Nothing
        Me.lvwInvalidity.ContextMenuStrip = Me.mnuBasic
        Me.lvwInvalidity.DependentRowContextMenuStrip = Nothing
        Me.lvwInvalidity.DependentRowForingKey = Nothing
        Me.lvwInvalidity.DependentTableName = Nothing
        Me.lvwInvalidity.FullRowSelect = True
        Me.lvwInvalidity.GridLines = True
        Me.lvwInvalidity.HideSelection = False
        Me.lvwInvalidity.Location = New System.Drawing.Point(3, 2)
        Me.lvwInvalidity.Name = "lvwInvalidity"
        Me.lvwInvalidity.RowKey = Nothing
        Me.lvwInvalidity.Size = New System.Drawing.Size(609, 412)
        Me.lvwInvalidity.TabIndex = 3
        Me.lvwInvalidity.UseCompatibleStateImageBehavior = False
        Me.lvwInvalidity.View = System.Windows.Forms.View.Details
        '
        'tpUserData_Clothes
        '
        Me.tpUserData_Clothes.Controls.Add(Me.gbSizes)
        Me.tpUserData_Clothes.Location = New System.Drawing.Point(4, 22)
        Me.tpUserData_Clothes.Name = "tpUserData_Clothes"
        Me.tpUserData_Clothes.Padding = New System.Windows.Forms.Padding(3)
        Me.tpUserData_Clothes.Size = New System.Drawing.Size(614, 416)
        Me.tpUserData_Clothes.TabIndex = 6
        Me.tpUserData_Clothes.Text = "Spec. apranga"
        Me.tpUserData_Clothes.UseVisualStyleBackColor = True
        '
        'gbSizes
        '
        Me.gbSizes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbSizes.Controls.Add(Me.txtGlovesSize)
        Me.gbSizes.Controls.Add(Me.txtCasqueSize)
        Me.gbSizes.Controls.Add(Me.txtClothesSize)
        Me.gbSizes.Controls.Add(Me.txtShoesSize)
        Me.gbSizes.Location = New System.Drawing.Point(5, 6)
        Me.gbSizes.Name = "gbSizes"
        Me.gbSizes.Size = New System.Drawing.Size(603, 78)
        Me.gbSizes.TabIndex = 1
        Me.gbSizes.TabStop = False
        Me.gbSizes.Text = "Dydžiai"
        '
        'txtGlovesSize
        '
        Me.txtGlovesSize.Controls.Add(Me.BcTextBox1)
        Me.txtGlovesSize.DefaultValue = ""
        Me.txtGlovesSize.InputFormat = ""
        Me.txtGlovesSize.InputType = BCBaseViews.BCTextBox.enumInputType.itText
        Me.txtGlovesSize.IsCanBeEmpty = True
        Me.txtGlovesSize.LabelText = "Pirštinės"
        Me.txtGlovesSize.LeftMarginTextBox = 60
        Me.txtGlovesSize.Location = New System.Drawing.Point(183, 19)
        Me.txtGlovesSize.Name = "txtGlovesSize"
        Me.txtGlovesSize.NumericValue = New Decimal(New Integer() {2, 0, 0, 0})
        Me.txtGlovesSize.RangeMax = New Decimal(New Integer() {200, 0, 0, 0})
        Me.txtGlovesSize.RangeMin = New Decimal(New Integer() {2, 0, 0, 0})
        Me.txtGlovesSize.ReadOnlyTextBox = False
        Me.txtGlovesSize.Size = New System.Drawing.Size(115, 20)
        Me.txtGlovesSize.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.sivNone
        Me.txtGlovesSize.StringInputValidationCustomPattern = ""
        Me.txtGlovesSize.TabIndex = 0
        Me.txtGlovesSize.TextMaxLength = 32767
        Me.txtGlovesSize.WithDecimals = True
        Me.txtGlovesSize.WithNegative = False
        '
        'BcTextBox1
        '
        Me.BcTextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.BcTextBox1.InputFormat = ""
        Me.BcTextBox1.InputType = BCBaseViews.BCTextBox.enumInputType.itInteger
        Me.BcTextBox1.IsCanBeEmpty = True
        Me.BcTextBox1.IsValid = True
        Me.BcTextBox1.Location = New System.Drawing.Point(60, 0)
        Me.BcTextBox1.Name = "BcTextBox1"
        Me.BcTextBox1.NumericValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.BcTextBox1.RangeMax = New Decimal(New Integer() {200, 0, 0, 0})
        Me.BcTextBox1.RangeMin = New Decimal(New Integer() {10, 0, 0, 0})
        Me.BcTextBox1.Size = New System.Drawing.Size(54, 20)
        Me.BcTextBox1.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.sivNone
        Me.BcTextBox1.StringInputValidationCustomPattern = ""
        Me.BcTextBox1.TabIndex = 0
        Me.BcTextBox1.Text = "10"
        Me.BcTextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.BcTextBox1.WaterMark = ""
        '
        'txtCasqueSize
        '
        Me.txtCasqueSize.Controls.Add(Me.BcTextBox2)
        Me.txtCasqueSize.Controls.Add(Me.BcTextBox)
        Me.txtCasqueSize.DefaultValue = ""
        Me.txtCasqueSize.InputFormat = ""
        Me.txtCasqueSize.InputType = BCBaseViews.BCTextBox.enumInputType.itText
        Me.txtCasqueSize.IsCanBeEmpty = True
        Me.txtCasqueSize.LabelText = "Šalmas"
        Me.txtCasqueSize.LeftMarginTextBox = 60
        Me.txtCasqueSize.Location = New System.Drawing.Point(183, 43)
        Me.txtCasqueSize.Name = "txtCasqueSize"
        Me.txtCasqueSize.NumericValue = New Decimal(New Integer() {2, 0, 0, 0})
        Me.txtCasqueSize.RangeMax = New Decimal(New Integer() {200, 0, 0, 0})
        Me.txtCasqueSize.RangeMin = New Decimal(New Integer() {2, 0, 0, 0})
        Me.txtCasqueSize.ReadOnlyTextBox = False
        Me.txtCasqueSize.Size = New System.Drawing.Size(115, 20)
        Me.txtCasqueSize.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.sivNone
        Me.txtCasqueSize.StringInputValidationCustomPattern = ""
        Me.txtCasqueSize.TabIndex = 0
        Me.txtCasqueSize.TextMaxLength = 32767
        Me.txtCasqueSize.WithDecimals = True
        Me.txtCasqueSize.WithNegative = False
        '
        'BcTextBox2
        '
        Me.BcTextBox2.BackColor = System.Drawing.SystemColors.Window
        Me.BcTextBox2.InputFormat = ""
        Me.BcTextBox2.IsCanBeEmpty = True
        Me.BcTextBox2.IsValid = True
        Me.BcTextBox2.Location = New System.Drawing.Point(60, 0)
        Me.BcTextBox2.Name = "BcTextBox2"
        Me.BcTextBox2.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BcTextBox2.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.BcTextBox2.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BcTextBox2.Size = New System.Drawing.Size(54, 20)
        Me.BcTextBox2.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.sivNone
        Me.BcTextBox2.StringInputValidationCustomPattern = ""
        Me.BcTextBox2.TabIndex = 0
        Me.BcTextBox2.WaterMark = ""
        '
        'BcTextBox
        '
        Me.BcTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.BcTextBox.InputFormat = ""
        Me.BcTextBox.IsCanBeEmpty = True
        Me.BcTextBox.IsValid = True
        Me.BcTextBox.Location = New System.Drawing.Point(80, 0)
        Me.BcTextBox.Name = "BcTextBox"
        Me.BcTextBox.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BcTextBox.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.BcTextBox.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BcTextBox.Size = New System.Drawing.Size(34, 20)
        Me.BcTextBox.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.sivNone
        Me.BcTextBox.StringInputValidationCustomPattern = ""
        Me.BcTextBox.TabIndex = 0
        Me.BcTextBox.WaterMark = ""
        '
        'txtClothesSize
        '
        Me.txtClothesSize.DefaultValue = ""
        Me.txtClothesSize.InputFormat = ""
        Me.txtClothesSize.InputType = BCBaseViews.BCTextBox.enumInputType.itText
        Me.txtClothesSize.IsCanBeEmpty = True
        Me.txtClothesSize.LabelText = "Rūbai"
        Me.txtClothesSize.LeftMarginTextBox = 60
        Me.txtClothesSize.Location = New System.Drawing.Point(6, 19)
        Me.txtClothesSize.Name = "txtClothesSize"
        Me.txtClothesSize.NumericValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtClothesSize.RangeMax = New Decimal(New Integer() {200, 0, 0, 0})
        Me.txtClothesSize.RangeMin = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtClothesSize.ReadOnlyTextBox = False
        Me.txtClothesSize.Size = New System.Drawing.Size(115, 20)
        Me.txtClothesSize.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.sivNone
        Me.txtClothesSize.StringInputValidationCustomPattern = ""
        Me.txtClothesSize.TabIndex = 0
        Me.txtClothesSize.TextMaxLength = 32767
        Me.txtClothesSize.WithDecimals = True
        Me.txtClothesSize.WithNegative = False
        '
        'txtShoesSize
        '
        Me.txtShoesSize.DefaultValue = ""
        Me.txtShoesSize.InputFormat = ""
        Me.txtShoesSize.InputType = BCBaseViews.BCTextBox.enumInputType.itText
        Me.txtShoesSize.IsCanBeEmpty = True
        Me.txtShoesSize.LabelText = "Batai"
        Me.txtShoesSize.LeftMarginTextBox = 60
        Me.txtShoesSize.Location = New System.Drawing.Point(6, 43)
        Me.txtShoesSize.Name = "txtShoesSize"
        Me.txtShoesSize.NumericValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtShoesSize.RangeMax = New Decimal(New Integer() {70, 0, 0, 0})
        Me.txtShoesSize.RangeMin = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtShoesSize.ReadOnlyTextBox = False
        Me.txtShoesSize.Size = New System.Drawing.Size(115, 20)
        Me.txtShoesSize.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.sivNone
        Me.txtShoesSize.StringInputValidationCustomPattern = ""
        Me.txtShoesSize.TabIndex = 0
        Me.txtShoesSize.TextMaxLength = 32767
        Me.txtShoesSize.WithDecimals = True
        Me.txtShoesSize.WithNegative = False
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(542, 446)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 23)
        Me.btnPrint.TabIndex = 157
        Me.btnPrint.Text = "Spausdinti"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnSaveUserData
        '
        Me.btnSaveUserData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaveUserData.Location = New System.Drawing.Point(4, 446)
        Me.btnSaveUserData.Name = "btnSaveUserData"
        Me.btnSaveUserData.Size = New System.Drawing.Size(72, 23)
        Me.btnSaveUserData.TabIndex = 151
        Me.btnSaveUserData.Text = "Įrašyti"
        Me.btnSaveUserData.UseVisualStyleBackColor = True
        '
        'btnCancelUserData
        '
        Me.btnCancelUserData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancelUserData.Location = New System.Drawing.Point(79, 446)
        Me.btnCancelUserData.Name = "btnCancelUserData"
        Me.btnCancelUserData.Size = New System.Drawing.Size(72, 23)
        Me.btnCancelUserData.TabIndex = 152
        Me.btnCancelUserData.Text = "Atšaukti"
        Me.btnCancelUserData.UseVisualStyleBackColor = True
        '
        'tpSocialFunds
        '
        Me.tpSocialFunds.Controls.Add(Me.btnSaveSF)
        Me.tpSocialFunds.Controls.Add(Me.btnCancelSF)
        Me.tpSocialFunds.Controls.Add(Me.tcSFDetails)
        Me.tpSocialFunds.Controls.Add(Me.dtpSFStartDate)
        Me.tpSocialFunds.Controls.Add(Me.Label40)
        Me.tpSocialFunds.Controls.Add(Me.Label39)
        Me.tpSocialFunds.Controls.Add(Me.txtSFMonths)
        Me.tpSocialFunds.Controls.Add(Me.Label38)
        Me.tpSocialFunds.Controls.Add(Me.Label37)
        Me.tpSocialFunds.Controls.Add(Me.txtSFStartSum)
        Me.tpSocialFunds.Controls.Add(Me.Label36)
        Me.tpSocialFunds.Controls.Add(Me.dtpSFDateFrom)
        Me.tpSocialFunds.Controls.Add(Me.Label35)
        Me.tpSocialFunds.Location = New System.Drawing.Point(4, 22)
        Me.tpSocialFunds.Name = "tpSocialFunds"
        Me.tpSocialFunds.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSocialFunds.Size = New System.Drawing.Size(618, 472)
        Me.tpSocialFunds.TabIndex = 5
        Me.tpSocialFunds.Text = "Socialinės lėšos"
        Me.tpSocialFunds.UseVisualStyleBackColor = True
        '
        'btnSaveSF
        '
        Me.btnSaveSF.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaveSF.Location = New System.Drawing.Point(5, 443)
        Me.btnSaveSF.Name = "btnSaveSF"
        Me.btnSaveSF.Size = New System.Drawing.Size(72, 23)
        Me.btnSaveSF.TabIndex = 153
        Me.btnSaveSF.Text = "Įrašyti"
        Me.btnSaveSF.UseVisualStyleBackColor = True
        '
        'btnCancelSF
        '
        Me.btnCancelSF.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancelSF.Location = New System.Drawing.Point(80, 443)
        Me.btnCancelSF.Name = "btnCancelSF"
        Me.btnCancelSF.Size = New System.Drawing.Size(72, 23)
        Me.btnCancelSF.TabIndex = 154
        Me.btnCancelSF.Text = "Atšaukti"
        Me.btnCancelSF.UseVisualStyleBackColor = True
        '
        'tcSFDetails
        '
        Me.tcSFDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcSFDetails.Controls.Add(Me.tpSF_UserFunds)
        Me.tcSFDetails.Controls.Add(Me.tpSF_SuspendReason)
        Me.tcSFDetails.Controls.Add(Me.tpSF_UserSums)
        Me.tcSFDetails.Controls.Add(Me.tpSF_SumRest)
        Me.tcSFDetails.Location = New System.Drawing.Point(-3, 82)
        Me.tcSFDetails.Name = "tcSFDetails"
        Me.tcSFDetails.PageTitleFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.tcSFDetails.ProfessionalRenderMode = BCViews.enumProfessionalRenderMode.PROFESSIONAL_RENDER_MODE_FALSE
        Me.tcSFDetails.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.tcSFDetails.SelectedIndex = 0
        Me.tcSFDetails.Size = New System.Drawing.Size(623, 356)
        Me.tcSFDetails.TabIndex = 10
        '
        'tpSF_UserFunds
        '
        Me.tpSF_UserFunds.Controls.Add(Me.lvwSFUsedFunds)
        Me.tpSF_UserFunds.Location = New System.Drawing.Point(4, 22)
        Me.tpSF_UserFunds.Name = "tpSF_UserFunds"
        Me.tpSF_UserFunds.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSF_UserFunds.Size = New System.Drawing.Size(615, 330)
        Me.tpSF_UserFunds.TabIndex = 1
        Me.tpSF_UserFunds.Text = "Panaudotos lėšos"
        Me.tpSF_UserFunds.UseVisualStyleBackColor = True
        '
        'lvwSFUsedFunds
        '
        Me.lvwSFUsedFunds.AllowDrop = True
        Me.lvwSFUsedFunds.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwSFUsedFunds.BackgroundText = ""
        Me.lvwSFUsedFunds.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwSFUsedFunds.BackgroundTextX = 5
        Me.lvwSFUsedFunds.BackgroundTextY = 50
        Me.lvwSFUsedFunds.BCObjectUIO = Nothing
        Me.lvwSFUsedFunds.DependentRowContextMenuStrip = Nothing
        Me.lvwSFUsedFunds.DependentRowForingKey = Nothing
        Me.lvwSFUsedFunds.DependentTableName = Nothing
        Me.lvwSFUsedFunds.FullRowSelect = True
        Me.lvwSFUsedFunds.GridLines = True
        Me.lvwSFUsedFunds.HideSelection = False
        Me.lvwSFUsedFunds.Location = New System.Drawing.Point(3, 3)
        Me.lvwSFUsedFunds.Name = "lvwSFUsedFunds"
        Me.lvwSFUsedFunds.RowKey = Nothing
        Me.lvwSFUsedFunds.Size = New System.Drawing.Size(610, 325)
        Me.lvwSFUsedFunds.TabIndex = 0
        Me.lvwSFUsedFunds.UseCompatibleStateImageBehavior = False
        Me.lvwSFUsedFunds.View = System.Windows.Forms.View.Details
        '
        'tpSF_SuspendReason
        '
        Me.tpSF_SuspendReason.Controls.Add(Me.lvwSFSuspendReason)
        Me.tpSF_SuspendReason.Location = New System.Drawing.Point(4, 22)
        Me.tpSF_SuspendReason.Name = "tpSF_SuspendReason"
        Me.tpSF_SuspendReason.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSF_SuspendReason.Size = New System.Drawing.Size(615, 330)
        Me.tpSF_SuspendReason.TabIndex = 3
        Me.tpSF_SuspendReason.Text = "Sustabdymo priežastys"
        Me.tpSF_SuspendReason.UseVisualStyleBackColor = True
        '
        'lvwSFSuspendReason
        '
        Me.lvwSFSuspendReason.AllowDrop = True
        Me.lvwSFSuspendReason.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwSFSuspendReason.BackgroundText = ""
        Me.lvwSFSuspendReason.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwSFSuspendReason.BackgroundTextX = 5
        Me.lvwSFSuspendReason.BackgroundTextY = 50
        Me.lvwSFSuspendReason.BCObjectUIO = Nothing
        Me.lvwSFSuspendReason.DependentRowContextMenuStrip = Nothing
        Me.lvwSFSuspendReason.DependentRowForingKey = Nothing
        Me.lvwSFSuspendReason.DependentTableName = Nothing
        Me.lvwSFSuspendReason.FullRowSelect = True
        Me.lvwSFSuspendReason.GridLines = True
        Me.lvwSFSuspendReason.HideSelection = False
        Me.lvwSFSuspendReason.Location = New System.Drawing.Point(3, 2)
        Me.lvwSFSuspendReason.Name = "lvwSFSuspendReason"
        Me.lvwSFSuspendReason.RowKey = Nothing
        Me.lvwSFSuspendReason.Size = New System.Drawing.Size(610, 326)
        Me.lvwSFSuspendReason.TabIndex = 2
        Me.lvwSFSuspendReason.UseCompatibleStateImageBehavior = False
        Me.lvwSFSuspendReason.View = System.Windows.Forms.View.Details
        '
        'tpSF_UserSums
        '
        Me.tpSF_UserSums.Controls.Add(Me.lvwSFUserSum)
        Me.tpSF_UserSums.Location = New System.Drawing.Point(4, 22)
        Me.tpSF_UserSums.Name = "tpSF_UserSums"
        Me.tpSF_UserSums.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSF_UserSums.Size = New System.Drawing.Size(615, 330)
        Me.tpSF_UserSums.TabIndex = 5
        Me.tpSF_UserSums.Text = "Nustatyta kaupiamoji suma"
        Me.tpSF_UserSums.UseVisualStyleBackColor = True
        '
        'lvwSFUserSum
        '
        Me.lvwSFUserSum.AllowDrop = True
        Me.lvwSFUserSum.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwSFUserSum.BackgroundText = ""
        Me.lvwSFUserSum.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwSFUserSum.BackgroundTextX = 5
        Me.lvwSFUserSum.BackgroundTextY = 50
        Me.lvwSFUserSum.BCObjectUIO = Nothing
        Me.lvwSFUserSum.ContextMenuStrip = Me.mnuSFUserSum
        Me.lvwSFUserSum.DependentRowContextMenuStrip = Nothing
        Me.lvwSFUserSum.DependentRowForingKey = Nothing
        Me.lvwSFUserSum.DependentTableName = Nothing
        Me.lvwSFUserSum.FullRowSelect = True
        Me.lvwSFUserSum.GridLines = True
        Me.lvwSFUserSum.HideSelection = False
        Me.lvwSFUserSum.Location = New System.Drawing.Point(3, 2)
        Me.lvwSFUserSum.Name = "lvwSFUserSum"
        Me.lvwSFUserSum.RowKey = Nothing
        Me.lvwSFUserSum.Size = New System.Drawing.Size(610, 326)
        Me.lvwSFUserSum.TabIndex = 3
        Me.lvwSFUserSum.UseCompatibleStateImageBehavior = False
        Me.lvwSFUserSum.View = System.Windows.Forms.View.Details
        '
        'mnuSFUserSum
        '
        Me.mnuSFUserSum.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSFUserSum_Add, Me.mnuSFUserSum_Edit, Me.mnuSFUserSum_Delete})
        Me.mnuSFUserSum.Name = "mnuSFUserSum"
        Me.mnuSFUserSum.Size = New System.Drawing.Size(129, 70)
        '
        'mnuSFUserSum_Add
        '
        Me.mnuSFUserSum_Add.Name = "mnuSFUserSum_Add"
        Me.mnuSFUserSum_Add.Size = New System.Drawing.Size(128, 22)
        Me.mnuSFUserSum_Add.Text = "Pridėti"
        '
        'mnuSFUserSum_Edit
        '
        Me.mnuSFUserSum_Edit.Name = "mnuSFUserSum_Edit"
        Me.mnuSFUserSum_Edit.Size = New System.Drawing.Size(128, 22)
        Me.mnuSFUserSum_Edit.Text = "Redaguoti"
        '
        'mnuSFUserSum_Delete
        '
        Me.mnuSFUserSum_Delete.Name = "mnuSFUserSum_Delete"
        Me.mnuSFUserSum_Delete.Size = New System.Drawing.Size(128, 22)
        Me.mnuSFUserSum_Delete.Text = "Panaikinti"
        '
        'tpSF_SumRest
        '
        Me.tpSF_SumRest.Controls.Add(Me.lvwSFSumRest)
        Me.tpSF_SumRest.Location = New System.Drawing.Point(4, 22)
        Me.tpSF_SumRest.Name = "tpSF_SumRest"
        Me.tpSF_SumRest.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSF_SumRest.Size = New System.Drawing.Size(615, 330)
        Me.tpSF_SumRest.TabIndex = 2
        Me.tpSF_SumRest.Text = "Sukauptas lėšų likutis"
        Me.tpSF_SumRest.UseVisualStyleBackColor = True
        '
        'lvwSFSumRest
        '
        Me.lvwSFSumRest.AllowDrop = True
        Me.lvwSFSumRest.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwSFSumRest.BackgroundText = ""
        Me.lvwSFSumRest.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwSFSumRest.BackgroundTextX = 5
        Me.lvwSFSumRest.BackgroundTextY = 50
        Me.lvwSFSumRest.BCObjectUIO = Nothing
        Me.lvwSFSumRest.DependentRowContextMenuStrip = Nothing
        Me.lvwSFSumRest.DependentRowForingKey = Nothing
        Me.lvwSFSumRest.DependentTableName = Nothing
        Me.lvwSFSumRest.FullRowSelect = True
        Me.lvwSFSumRest.GridLines = True
        Me.lvwSFSumRest.HideSelection = False
        Me.lvwSFSumRest.Location = New System.Drawing.Point(2, 2)
        Me.lvwSFSumRest.Name = "lvwSFSumRest"
        Me.lvwSFSumRest.RowKey = Nothing
        Me.lvwSFSumRest.Size = New System.Drawing.Size(610, 327)
        Me.lvwSFSumRest.TabIndex = 1
        Me.lvwSFSumRest.UseCompatibleStateImageBehavior = False
        Me.lvwSFSumRest.View = System.Windows.Forms.View.Details
        '
        'dtpSFStartDate
        '
        Me.dtpSFStartDate.Checked = False
        Me.dtpSFStartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpSFStartDate.Location = New System.Drawing.Point(148, 50)
        Me.dtpSFStartDate.Name = "dtpSFStartDate"
        Me.dtpSFStartDate.ShowCheckBox = True
        Me.dtpSFStartDate.Size = New System.Drawing.Size(93, 20)
        Me.dtpSFStartDate.TabIndex = 9
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(4, 55)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(102, 13)
        Me.Label40.TabIndex = 8
        Me.Label40.Text = "Pradinio likučio data"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(323, 30)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(244, 13)
        Me.Label39.TabIndex = 7
        Me.Label39.Text = "mėnesių skaičius nuo paskutinio lėšų panaudojimo"
        '
        'txtSFMonths
        '
        Me.txtSFMonths.BackColor = System.Drawing.SystemColors.Window
        Me.txtSFMonths.DefaultValue = "0"
        Me.txtSFMonths.InputFormat = "{0:###0}"
        Me.txtSFMonths.InputType = BCBaseViews.BCTextBox.enumInputType.itInteger
        Me.txtSFMonths.IsCanBeEmpty = True
        Me.txtSFMonths.IsValid = True
        Me.txtSFMonths.Location = New System.Drawing.Point(276, 26)
        Me.txtSFMonths.Name = "txtSFMonths"
        Me.txtSFMonths.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSFMonths.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtSFMonths.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSFMonths.Size = New System.Drawing.Size(38, 20)
        Me.txtSFMonths.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.sivNone
        Me.txtSFMonths.StringInputValidationCustomPattern = ""
        Me.txtSFMonths.TabIndex = 6
        Me.txtSFMonths.Text = "0"
        Me.txtSFMonths.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSFMonths.WaterMark = ""
        Me.txtSFMonths.WithDecimals = False
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(249, 30)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(18, 13)
        Me.Label38.TabIndex = 5
        Me.Label38.Text = "už"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(226, 30)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(16, 13)
        Me.Label37.TabIndex = 4
        Me.Label37.Text = "Lt"
        '
        'txtSFStartSum
        '
        Me.txtSFStartSum.BackColor = System.Drawing.SystemColors.Window
        Me.txtSFStartSum.DefaultValue = "0"
        Me.txtSFStartSum.InputFormat = "{0:######0.00}"
        Me.txtSFStartSum.InputType = BCBaseViews.BCTextBox.enumInputType.itInteger
        Me.txtSFStartSum.IsCanBeEmpty = True
        Me.txtSFStartSum.IsValid = True
        Me.txtSFStartSum.Location = New System.Drawing.Point(148, 27)
        Me.txtSFStartSum.Name = "txtSFStartSum"
        Me.txtSFStartSum.NumericValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtSFStartSum.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtSFStartSum.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSFStartSum.Size = New System.Drawing.Size(72, 20)
        Me.txtSFStartSum.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.sivNone
        Me.txtSFStartSum.StringInputValidationCustomPattern = ""
        Me.txtSFStartSum.TabIndex = 3
        Me.txtSFStartSum.Text = "0,00"
        Me.txtSFStartSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSFStartSum.WaterMark = ""
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(4, 30)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(95, 13)
        Me.Label36.TabIndex = 2
        Me.Label36.Text = "Pradinis lėšų likutis"
        '
        'dtpSFDateFrom
        '
        Me.dtpSFDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpSFDateFrom.Location = New System.Drawing.Point(148, 4)
        Me.dtpSFDateFrom.Name = "dtpSFDateFrom"
        Me.dtpSFDateFrom.Size = New System.Drawing.Size(92, 20)
        Me.dtpSFDateFrom.TabIndex = 1
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(4, 7)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(132, 13)
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "Soc. lėšos pradėtos kaupti"
        '
        'tpInsurance
        '
        Me.tpInsurance.Controls.Add(Me.lvwInsurance)
        Me.tpInsurance.Location = New System.Drawing.Point(4, 22)
        Me.tpInsurance.Name = "tpInsurance"
        Me.tpInsurance.Padding = New System.Windows.Forms.Padding(3)
        Me.tpInsurance.Size = New System.Drawing.Size(618, 472)
        Me.tpInsurance.TabIndex = 6
        Me.tpInsurance.Text = "Investicinis draudimas"
        Me.tpInsurance.UseVisualStyleBackColor = True
        '
        'lvwInsurance
        '
        Me.lvwInsurance.AllowDrop = True
        Me.lvwInsurance.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwInsurance.BackgroundText = ""
        Me.lvwInsurance.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwInsurance.BackgroundTextX = 5
        Me.lvwInsurance.BackgroundTextY = 50
        Me.lvwInsurance.BCObjectUIO = Nothing
        Me.lvwInsurance.ContextMenuStrip = Me.mnuInsurance
        Me.lvwInsurance.DependentRowContextMenuStrip = Nothing
        Me.lvwInsurance.DependentRowForingKey = Nothing
        Me.lvwInsurance.DependentTableName = Nothing
        Me.lvwInsurance.FullRowSelect = True
        Me.lvwInsurance.GridLines = True
        Me.lvwInsurance.HideSelection = False
        Me.lvwInsurance.Location = New System.Drawing.Point(2, 3)
        Me.lvwInsurance.Name = "lvwInsurance"
        Me.lvwInsurance.RowKey = Nothing
        Me.lvwInsurance.Size = New System.Drawing.Size(613, 465)
        Me.lvwInsurance.TabIndex = 4
        Me.lvwInsurance.UseCompatibleStateImageBehavior = False
        Me.lvwInsurance.View = System.Windows.Forms.View.Details
        '
        'mnuInsurance
        '
        Me.mnuInsurance.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInsurance_Add, Me.mnuInsurance_Edit, Me.mnuInsurance_Delete})
        Me.mnuInsurance.Name = "mnuBasic"
        Me.mnuInsurance.Size = New System.Drawing.Size(129, 70)
        '
        'mnuInsurance_Add
        '
        Me.mnuInsurance_Add.Name = "mnuInsurance_Add"
        Me.mnuInsurance_Add.Size = New System.Drawing.Size(128, 22)
        Me.mnuInsurance_Add.Text = "Pridėti"
        '
        'mnuInsurance_Edit
        '
        Me.mnuInsurance_Edit.Name = "mnuInsurance_Edit"
        Me.mnuInsurance_Edit.Size = New System.Drawing.Size(128, 22)
        Me.mnuInsurance_Edit.Text = "Redaguoti"
        '
        'mnuInsurance_Delete
        '
        Me.mnuInsurance_Delete.Name = "mnuInsurance_Delete"
        Me.mnuInsurance_Delete.Size = New System.Drawing.Size(128, 22)
        Me.mnuInsurance_Delete.Text = "Panaikinti"
        '
        'tbpPrintableDocuments
        '
        Me.tbpPrintableDocuments.Controls.Add(Me.lvwPrintableDocuments)
        Me.tbpPrintableDocuments.Location = New System.Drawing.Point(4, 22)
        Me.tbpPrintableDocuments.Name = "tbpPrintableDocuments"
        Me.tbpPrintableDocuments.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpPrintableDocuments.Size = New System.Drawing.Size(618, 472)
        Me.tbpPrintableDocuments.TabIndex = 7
        Me.tbpPrintableDocuments.Text = "Spausdintiniai dokumentai"
        Me.tbpPrintableDocuments.UseVisualStyleBackColor = True
        '
        'lvwPrintableDocuments
        '
        Me.lvwPrintableDocuments.AllowDrop = True
        Me.lvwPrintableDocuments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwPrintableDocuments.BackgroundText = ""
        Me.lvwPrintableDocuments.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwPrintableDocuments.BackgroundTextX = 5
        Me.lvwPrintableDocuments.BackgroundTextY = 50
        Me.lvwPrintableDocuments.BCObjectUIO = Nothing
        Me.lvwPrintableDocuments.DependentRowContextMenuStrip = Nothing
        Me.lvwPrintableDocuments.DependentRowForingKey = Nothing
        Me.lvwPrintableDocuments.DependentTableName = Nothing
        Me.lvwPrintableDocuments.EnableMenuToDeskTop = True
        Me.lvwPrintableDocuments.FullRowSelect = True
        Me.lvwPrintableDocuments.GridLines = True
        Me.lvwPrintableDocuments.HideSelection = False
        Me.lvwPrintableDocuments.Location = New System.Drawing.Point(3, 4)
        Me.lvwPrintableDocuments.Name = "lvwPrintableDocuments"
        Me.lvwPrintableDocuments.RowKey = Nothing
        Me.lvwPrintableDocuments.Size = New System.Drawing.Size(613, 465)
        Me.lvwPrintableDocuments.TabIndex = 5
        Me.lvwPrintableDocuments.UseCompatibleStateImageBehavior = False
        Me.lvwPrintableDocuments.View = System.Windows.Forms.View.Details
        '
        'frmPersonal
        '
        Me.Controls.Add(Me.tcCard)
        Me.Controls.Add(Me.txtWorkDateTo)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtWorkDateFrom)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtPersonalNumber2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtDepartment)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtPersonalGroup)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtUserPreview)
        Me.Controls.Add(Me.pictFoto)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmPersonal"
        Me.Size = New System.Drawing.Size(633, 597)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.pictFoto, 0)
        Me.Controls.SetChildIndex(Me.txtUserPreview, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.txtTitle, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.txtPersonalGroup, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.txtDepartment, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.txtPersonalNumber2, 0)
        Me.Controls.SetChildIndex(Me.Label6, 0)
        Me.Controls.SetChildIndex(Me.txtWorkDateFrom, 0)
        Me.Controls.SetChildIndex(Me.Label7, 0)
        Me.Controls.SetChildIndex(Me.txtWorkDateTo, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.tcCard, 0)
        CType(Me.pictFoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuFoto.ResumeLayout(False)
        Me.tcCard.ResumeLayout(False)
        Me.tpWorkData.ResumeLayout(False)
        Me.tcOrders.ResumeLayout(False)
        Me.tpContracts.ResumeLayout(False)
        Me.mnuPersonalContracts.ResumeLayout(False)
        Me.mnuOrders.ResumeLayout(False)
        Me.tpPersonalSalerySettings.ResumeLayout(False)
        Me.gbExtraCharges.ResumeLayout(False)
        Me.mnuPersonalSettings.ResumeLayout(False)
        Me.tpOrders_Holidays.ResumeLayout(False)
        Me.tpOrders_BusinessTrips.ResumeLayout(False)
        Me.tpOrders_Others.ResumeLayout(False)
        Me.mnuOtherHolidaysOrders.ResumeLayout(False)
        Me.tpNotMainWorkPlace.ResumeLayout(False)
        Me.mnuNotMainWorkPlace.ResumeLayout(False)
        Me.tpHolidays.ResumeLayout(False)
        Me.tpHolidays.PerformLayout()
        Me.mnuHolidays.ResumeLayout(False)
        Me.tpIllness.ResumeLayout(False)
        Me.mnuIllness.ResumeLayout(False)
        Me.tpUserData.ResumeLayout(False)
        Me.tcUserData.ResumeLayout(False)
        Me.tpUserData_Main.ResumeLayout(False)
        Me.tpUserData_Main.PerformLayout()
        Me.tpUserData_FamilyMembers.ResumeLayout(False)
        Me.mnuBasic.ResumeLayout(False)
        Me.tpUserData_Education.ResumeLayout(False)
        Me.tpUserData_Accounts.ResumeLayout(False)
        Me.tpUserData_Military.ResumeLayout(False)
        Me.tpUserData_Military.PerformLayout()
        Me.tpUserData_Invalidity.ResumeLayout(False)
        Me.tpUserData_Clothes.ResumeLayout(False)
        Me.gbSizes.ResumeLayout(False)
        Me.txtGlovesSize.ResumeLayout(False)
        Me.txtGlovesSize.PerformLayout()
        Me.txtCasqueSize.ResumeLayout(False)
        Me.txtCasqueSize.PerformLayout()
        Me.tpSocialFunds.ResumeLayout(False)
        Me.tpSocialFunds.PerformLayout()
        Me.tcSFDetails.ResumeLayout(False)
        Me.tpSF_UserFunds.ResumeLayout(False)
        Me.tpSF_SuspendReason.ResumeLayout(False)
        Me.tpSF_UserSums.ResumeLayout(False)
        Me.mnuSFUserSum.ResumeLayout(False)
        Me.tpSF_SumRest.ResumeLayout(False)
        Me.tpInsurance.ResumeLayout(False)
        Me.mnuInsurance.ResumeLayout(False)
        Me.tbpPrintableDocuments.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
