Partial Class frmPersonalContract
    Inherits BCBaseViews.BCDialog

    Friend WithEvents tcContract As BCViews.BCTabControl
    Friend WithEvents tpContractData As System.Windows.Forms.TabPage
    Friend WithEvents tpContractHolidaysSettings As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Protected WithEvents dtpContractDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Protected WithEvents dtpTerminDate As BCBaseViews.BCDate
    Protected WithEvents dtpValidFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtTestPeriod As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Protected WithEvents dtpBreakOffDate As BCBaseViews.BCDate
    Protected WithEvents dtpWorkFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtBreakOffComment As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkMainContract As System.Windows.Forms.CheckBox
    Friend WithEvents gbAddresses As System.Windows.Forms.GroupBox
    Friend WithEvents txtSUserGroup As BCViews.txtSelect
    Friend WithEvents txtSDepartment As BCViews.txtSelect
    Friend WithEvents txtSTitle As BCViews.txtSelect
    Friend WithEvents gbSalary As System.Windows.Forms.GroupBox
    Friend WithEvents optSalaryByJob As System.Windows.Forms.RadioButton
    Friend WithEvents optHourSalary As System.Windows.Forms.RadioButton
    Friend WithEvents optMonthSalary As System.Windows.Forms.RadioButton
    Friend WithEvents txtTariffFactor As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtTariff As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtMonthSalary As BCBaseViews.BCTextBox
    Friend WithEvents txtExtraFactor As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtSScheduleTemplate As BCViews.txtSelect
    Friend WithEvents txtWorkDurationLessening As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lvwExtraHolidays As BCBaseViews.BCListView
    Friend WithEvents lvwHolidaysNorm As BCBaseViews.BCListView
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lvwWorkYears As BCBaseViews.BCListView
    Friend WithEvents lvwNotExperiencePeriods As BCBaseViews.BCListView
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents gbHolidaysRest As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtHolidaysRest As BCBaseViews.BCTextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents chkExtraHolidays As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents txtComment2 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtComment1 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtComment3 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtComment4 As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtHourTariff As BCBaseViews.BCTextBox
    Friend WithEvents mnuContractTypes As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuType1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuType2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuType3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuType4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuType5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuType6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuType7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBasic1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAdd1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete1 As System.Windows.Forms.ToolStripMenuItem
    'The layout of the contract dialog came without its designer code; it is written here from the
    'fields above and from what the code of the pieces uses (controls, menus, captions).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tcContract = New BCViews.BCTabControl
        Me.tpContractData = New System.Windows.Forms.TabPage
        Me.tpContractHolidaysSettings = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtNumber = New BCBaseViews.BCTextBox(Me.components)
        Me.chkMainContract = New System.Windows.Forms.CheckBox
        Me.txtContractType = New BCViews.txtSelect
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtpContractDate = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.dtpValidFrom = New System.Windows.Forms.DateTimePicker
        Me.Label6 = New System.Windows.Forms.Label
        Me.dtpWorkFromDate = New System.Windows.Forms.DateTimePicker
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtTestPeriod = New System.Windows.Forms.TextBox
        Me.dtpTerminDate = New BCBaseViews.BCDate
        Me.dtpBreakOffDate = New BCBaseViews.BCDate
        Me.txtBreakOffComment = New System.Windows.Forms.TextBox
        Me.gbAddresses = New System.Windows.Forms.GroupBox
        Me.txtSUserGroup = New BCViews.txtSelect
        Me.txtSDepartment = New BCViews.txtSelect
        Me.txtSTitle = New BCViews.txtSelect
        Me.txtStaffItem = New BCViews.txtSelect
        Me.txtSScheduleTemplate = New BCViews.txtSelect
        Me.txtWorkDuration = New BCBaseViews.BCTextBoxWithLabel
        Me.txtSWorkDuration = New BCViews.txtSelect
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtWorkDurationLessening = New System.Windows.Forms.TextBox
        Me.gbSalary = New System.Windows.Forms.GroupBox
        Me.optMonthSalary = New System.Windows.Forms.RadioButton
        Me.optHourSalary = New System.Windows.Forms.RadioButton
        Me.optSalaryByJob = New System.Windows.Forms.RadioButton
        Me.optSalaryByMMA = New System.Windows.Forms.RadioButton
        Me.txtTariff = New BCBaseViews.BCTextBoxWithLabel
        Me.txtTariffFactor = New BCBaseViews.BCTextBoxWithLabel
        Me.txtExtraFactor = New BCBaseViews.BCTextBoxWithLabel
        Me.txtMonthSalary = New BCBaseViews.BCTextBox(Me.components)
        Me.txtHourTariff = New BCBaseViews.BCTextBox(Me.components)
        Me.Label10 = New System.Windows.Forms.Label
        Me.lvwHolidaysNorm = New BCBaseViews.BCListView
        Me.lblHolidaysNorm = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lvwWorkYears = New BCBaseViews.BCListView
        Me.Label14 = New System.Windows.Forms.Label
        Me.lvwNotExperiencePeriods = New BCBaseViews.BCListView
        Me.Label15 = New System.Windows.Forms.Label
        Me.chkExtraHolidays = New System.Windows.Forms.CheckBox
        Me.lvwExtraHolidays = New BCBaseViews.BCListView
        Me.Label16 = New System.Windows.Forms.Label
        Me.lvwExtraHolidaysFixed = New BCBaseViews.BCListView
        Me.gbHolidaysRest = New System.Windows.Forms.GroupBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.dtpDateRest = New BCBaseViews.BCDateTimePicker
        Me.txtHolidaysRest = New BCBaseViews.BCTextBox(Me.components)
        Me.mnuBasic1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAdd1 = New System.Windows.Forms.ToolStripMenuItem("Naujas")
        Me.mnuEdit1 = New System.Windows.Forms.ToolStripMenuItem("Redaguoti")
        Me.mnuDelete1 = New System.Windows.Forms.ToolStripMenuItem("Panaikinti")
        Me.mnuBasic2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAdd2 = New System.Windows.Forms.ToolStripMenuItem("Naujas")
        Me.mnuEdit2 = New System.Windows.Forms.ToolStripMenuItem("Redaguoti")
        Me.mnuDelete2 = New System.Windows.Forms.ToolStripMenuItem("Panaikinti")
        Me.mnuBasic3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAdd3 = New System.Windows.Forms.ToolStripMenuItem("Naujas")
        Me.mnuEdit3 = New System.Windows.Forms.ToolStripMenuItem("Redaguoti")
        Me.mnuDelete3 = New System.Windows.Forms.ToolStripMenuItem("Panaikinti")
        Me.mnuExtraHolideyFixed = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuExtraHolideyFixedAdd = New System.Windows.Forms.ToolStripMenuItem("Naujas")
        Me.mnuExtraHolideyFixedEdit = New System.Windows.Forms.ToolStripMenuItem("Redaguoti")
        Me.mnuExtraHolideyFixedDelete = New System.Windows.Forms.ToolStripMenuItem("Panaikinti")
        Me.SuspendLayout()
        ' Names: CreateColumns tells the lists apart by name.
        Me.txtNumber.Name = "txtNumber" : Me.txtContractType.Name = "txtContractType" : Me.txtTestPeriod.Name = "txtTestPeriod" : Me.txtSUserGroup.Name = "txtSUserGroup"
        Me.txtSDepartment.Name = "txtSDepartment" : Me.txtSTitle.Name = "txtSTitle" : Me.txtStaffItem.Name = "txtStaffItem" : Me.txtSScheduleTemplate.Name = "txtSScheduleTemplate"
        Me.txtWorkDuration.Name = "txtWorkDuration" : Me.txtSWorkDuration.Name = "txtSWorkDuration" : Me.txtTariff.Name = "txtTariff" : Me.txtHolidaysRest.Name = "txtHolidaysRest"
        Me.lvwHolidaysNorm.Name = "lvwHolidaysNorm" : Me.lvwWorkYears.Name = "lvwWorkYears" : Me.lvwNotExperiencePeriods.Name = "lvwNotExperiencePeriods"
        Me.lvwExtraHolidays.Name = "lvwExtraHolidays" : Me.lvwExtraHolidaysFixed.Name = "lvwExtraHolidaysFixed"
        Me.mnuBasic1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdd1, Me.mnuEdit1, Me.mnuDelete1})
        Me.mnuBasic2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdd2, Me.mnuEdit2, Me.mnuDelete2})
        Me.mnuBasic3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdd3, Me.mnuEdit3, Me.mnuDelete3})
        Me.mnuExtraHolideyFixed.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExtraHolideyFixedAdd, Me.mnuExtraHolideyFixedEdit, Me.mnuExtraHolideyFixedDelete})
        '
        'tcContract
        '
        Me.tcContract.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tcContract.PaintCloseButton = False
        Me.tcContract.Location = New System.Drawing.Point(3, 3)
        Me.tcContract.Name = "tcContract"
        Me.tcContract.Size = New System.Drawing.Size(594, 520)
        Me.tcContract.TabPages.AddRange(New System.Windows.Forms.TabPage() {Me.tpContractData, Me.tpContractHolidaysSettings})
        Me.tpContractData.Text = "Sutarties duomenys"
        Me.tpContractHolidaysSettings.Text = "Atostogos"
        '
        'tpContractData
        '
        Me.Label1.SetBounds(10, 13, 95, 13) : Me.Label1.Text = "Sutarties Nr."
        Me.txtNumber.SetBounds(110, 10, 110, 20)
        Me.chkMainContract.SetBounds(330, 10, 200, 20) : Me.chkMainContract.Text = "Pagrindinė sutartis"
        With Me.txtContractType
            .SetBounds(10, 35, 560, 20) : .LabelText = "Sutarties tipas" : .TextBoxLeftMargin = 100
        End With
        Me.Label2.SetBounds(10, 63, 95, 13) : Me.Label2.Text = "Sutarties data"
        Me.dtpContractDate.SetBounds(110, 60, 100, 20)
        Me.Label4.SetBounds(230, 63, 95, 13) : Me.Label4.Text = "Galioja nuo"
        Me.dtpValidFrom.SetBounds(330, 60, 100, 20)
        Me.Label6.SetBounds(10, 88, 95, 13) : Me.Label6.Text = "Dirba nuo"
        Me.dtpWorkFromDate.SetBounds(110, 85, 100, 20)
        Me.Label7.SetBounds(230, 88, 95, 13) : Me.Label7.Text = "Bandomasis laik."
        Me.txtTestPeriod.SetBounds(330, 85, 100, 20)
        For Each dtp As System.Windows.Forms.DateTimePicker In New System.Windows.Forms.DateTimePicker() {Me.dtpContractDate, Me.dtpValidFrom, Me.dtpWorkFromDate}
            dtp.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Next
        With Me.dtpTerminDate
            .SetBounds(10, 110, 210, 20) : .LabelText = "Terminuota iki" : .LeftMarginDTP = 100 : .ShowCheckBox = True
        End With
        With Me.dtpBreakOffDate
            .SetBounds(10, 135, 210, 20) : .LabelText = "Nutraukta" : .LeftMarginDTP = 100 : .ShowCheckBox = True
        End With
        Me.txtBreakOffComment.SetBounds(230, 135, 340, 20)
        Me.gbAddresses.SetBounds(10, 160, 565, 135) : Me.gbAddresses.Text = "Darbo vieta"
        Dim SelectY As Integer = 18
        For Each pair As Object() In New Object()() {New Object() {Me.txtSUserGroup, "Personalo grupė"}, New Object() {Me.txtSDepartment, "Skyrius"}, New Object() {Me.txtSTitle, "Pareigos"}, New Object() {Me.txtStaffItem, "Etatas"}, New Object() {Me.txtSScheduleTemplate, "Darbo grafikas"}}
            With CType(pair(0), BCViews.txtSelect)
                .SetBounds(6, SelectY, 550, 20) : .LabelText = CStr(pair(1)) : .TextBoxLeftMargin = 100
            End With
            Me.gbAddresses.Controls.Add(CType(pair(0), System.Windows.Forms.Control))
            SelectY += 22
        Next
        With Me.txtWorkDuration
            .SetBounds(10, 300, 250, 20) : .LabelText = "Darbo trukmė" : .LeftMarginTextBox = 100
        End With
        With Me.txtSWorkDuration
            .SetBounds(270, 300, 300, 20) : .ShowLabel = False
        End With
        Me.Label9.SetBounds(10, 328, 95, 13) : Me.Label9.Text = "Sutrumpinimas"
        Me.txtWorkDurationLessening.SetBounds(110, 325, 150, 20)
        Me.gbSalary.SetBounds(10, 350, 565, 100) : Me.gbSalary.Text = "Darbo užmokestis"
        Me.optMonthSalary.SetBounds(10, 18, 115, 20) : Me.optMonthSalary.Text = "Mėnesinė alga"
        Me.optHourSalary.SetBounds(130, 18, 125, 20) : Me.optHourSalary.Text = "Valandinis įkainis"
        Me.optSalaryByJob.SetBounds(260, 18, 110, 20) : Me.optSalaryByJob.Text = "Vienetinis"
        Me.optSalaryByMMA.SetBounds(375, 18, 110, 20) : Me.optSalaryByMMA.Text = "Pagal MMA"
        For Each pair As Object() In New Object()() {New Object() {Me.txtTariff, "Tarifas", 10}, New Object() {Me.txtTariffFactor, "Koeficientas", 190}, New Object() {Me.txtExtraFactor, "Etato dalis", 370}}
            With CType(pair(0), BCBaseViews.BCTextBoxWithLabel)
                .SetBounds(CInt(pair(2)), 45, 175, 20) : .LabelText = CStr(pair(1)) : .LeftMarginTextBox = 75
                .InputType = BCBaseViews.BCTextBox.enumInputType.NumericValue : .WithDecimals = True
            End With
        Next
        Me.txtHourTariff.SetBounds(85, 72, 100, 20)
        Me.txtMonthSalary.SetBounds(85, 72, 100, 20) : Me.txtMonthSalary.ReadOnly = True
        For Each txt As BCBaseViews.BCTextBox In New BCBaseViews.BCTextBox() {Me.txtHourTariff, Me.txtMonthSalary}
            txt.InputType = BCBaseViews.BCTextBox.enumInputType.NumericValue : txt.WithDecimals = True : txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Next
        Me.gbSalary.Controls.AddRange(New System.Windows.Forms.Control() {Me.optMonthSalary, Me.optHourSalary, Me.optSalaryByJob, Me.optSalaryByMMA, Me.txtTariff, Me.txtTariffFactor, Me.txtExtraFactor, Me.txtHourTariff, Me.txtMonthSalary})
        Me.tpContractData.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtNumber, Me.chkMainContract, Me.txtContractType, Me.Label2, Me.dtpContractDate, Me.Label4, Me.dtpValidFrom, Me.Label6, Me.dtpWorkFromDate, Me.Label7, Me.txtTestPeriod, Me.dtpTerminDate, Me.dtpBreakOffDate, Me.txtBreakOffComment, Me.gbAddresses, Me.txtWorkDuration, Me.txtSWorkDuration, Me.Label9, Me.txtWorkDurationLessening, Me.gbSalary})
        '
        'tpContractHolidaysSettings
        '
        Me.Label10.SetBounds(10, 8, 260, 13) : Me.Label10.Text = "Atostogų dienų normos"
        Me.lvwHolidaysNorm.SetBounds(10, 24, 270, 110) : Me.lvwHolidaysNorm.ContextMenuStrip = Me.mnuBasic2
        Me.lblHolidaysNorm.SetBounds(10, 136, 270, 13) : Me.lblHolidaysNorm.Text = "Įveskite atostogų dienų normą" : Me.lblHolidaysNorm.ForeColor = System.Drawing.Color.Red
        Me.Label11.SetBounds(290, 8, 280, 13) : Me.Label11.Text = "Darbo metai"
        Me.lvwWorkYears.SetBounds(290, 24, 285, 110)
        Me.Label14.SetBounds(10, 152, 400, 13) : Me.Label14.Text = "Laikotarpiai, neįskaitomi į darbo stažą"
        Me.lvwNotExperiencePeriods.SetBounds(10, 168, 565, 85) : Me.lvwNotExperiencePeriods.ContextMenuStrip = Me.mnuBasic1
        Me.Label15.SetBounds(10, 262, 250, 13) : Me.Label15.Text = "Papildomos atostogos"
        Me.chkExtraHolidays.SetBounds(290, 258, 285, 20) : Me.chkExtraHolidays.Text = "Skaičiuoti papildomas atostogas"
        Me.lvwExtraHolidays.SetBounds(10, 280, 565, 80) : Me.lvwExtraHolidays.ContextMenuStrip = Me.mnuBasic3
        Me.Label16.SetBounds(10, 366, 400, 13) : Me.Label16.Text = "Pastovios papildomos atostogos"
        Me.lvwExtraHolidaysFixed.SetBounds(10, 382, 565, 65) : Me.lvwExtraHolidaysFixed.ContextMenuStrip = Me.mnuExtraHolideyFixed
        Me.gbHolidaysRest.SetBounds(10, 450, 565, 42) : Me.gbHolidaysRest.Text = "Atostogų likutis"
        Me.Label17.SetBounds(10, 19, 95, 13) : Me.Label17.Text = "Likutis datai"
        Me.dtpDateRest.SetBounds(110, 15, 120, 20) : Me.dtpDateRest.Format = System.Windows.Forms.DateTimePickerFormat.[Short] : Me.dtpDateRest.ShowCheckBox = True
        Me.txtHolidaysRest.SetBounds(250, 15, 80, 20) : Me.txtHolidaysRest.InputType = BCBaseViews.BCTextBox.enumInputType.NumericValue : Me.txtHolidaysRest.WithDecimals = True
        Me.gbHolidaysRest.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label17, Me.dtpDateRest, Me.txtHolidaysRest})
        Me.tpContractHolidaysSettings.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label10, Me.lvwHolidaysNorm, Me.lblHolidaysNorm, Me.Label11, Me.lvwWorkYears, Me.Label14, Me.lvwNotExperiencePeriods, Me.Label15, Me.chkExtraHolidays, Me.lvwExtraHolidays, Me.Label16, Me.lvwExtraHolidaysFixed, Me.gbHolidaysRest})
        For Each lbl As System.Windows.Forms.Label In New System.Windows.Forms.Label() {Me.Label1, Me.Label2, Me.Label4, Me.Label6, Me.Label7, Me.Label9, Me.Label10, Me.Label11, Me.Label14, Me.Label15, Me.Label16, Me.Label17, Me.lblHolidaysNorm}
            lbl.AutoSize = True
        Next
        '
        'frmPersonalContract
        '
        Me.ClientSize = New System.Drawing.Size(600, 556)
        Me.btnSave.Location = New System.Drawing.Point(420, 528)
        Me.btnCancel.Location = New System.Drawing.Point(507, 528)
        Me.Controls.Add(Me.tcContract)
        Me.Name = "frmPersonalContract"
        Me.Text = "Darbo sutartis"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
