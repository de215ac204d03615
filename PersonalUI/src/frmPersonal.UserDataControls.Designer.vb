Imports BCBaseViews
Imports BCViews
Partial Class frmPersonal
    Inherits BCBaseUC

    Friend WithEvents mnuAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbFamilyStatus As System.Windows.Forms.ComboBox
    Friend WithEvents tpUserData_Education As System.Windows.Forms.TabPage
    Friend WithEvents lvwEducation As BCBaseViews.BCListView
    Friend WithEvents tpUserData_Accounts As System.Windows.Forms.TabPage
    Friend WithEvents lvwUserAccounts As BCBaseViews.BCListView
    Friend WithEvents tpUserData_Military As System.Windows.Forms.TabPage
    Friend WithEvents txtMilitaryRegistration As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtMilitaryCertificateNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtMilitarySpeciality As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtMilitaryPreparedness As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtMilitaryRank As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtUsabilityForMilitaryServe As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents chkServeInTheArmy As System.Windows.Forms.CheckBox
    Friend WithEvents mnuFoto As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuFoto_Add As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFoto_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tpUserData_Invalidity As System.Windows.Forms.TabPage
    Friend WithEvents lvwInvalidity As BCBaseViews.BCListView
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents mnuPersonalContracts As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPersonalContract_Add As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPersonalContract_Edit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPersonalContract_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPersonalContract_SetMain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents dtpMilitaryDutyDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents tpHolidays As System.Windows.Forms.TabPage
    Friend WithEvents cmbContracts As System.Windows.Forms.ComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents lvwWorkYears As BCBaseViews.BCListView
    Friend WithEvents BcLineWithLabel2 As BCBaseViews.BCLineWithLabel
    Friend WithEvents txtHolidaysRest As System.Windows.Forms.TextBox
    Friend WithEvents dtpHolidaysRest As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtPrimaryHolidaysRest As System.Windows.Forms.TextBox
    Friend WithEvents dtpPrimaryHolidaysRestDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents tpWorkData As System.Windows.Forms.TabPage
    Friend WithEvents tcOrders As BCViews.BCTabControl
    Friend WithEvents tpContracts As System.Windows.Forms.TabPage
    Friend WithEvents lvwMainOrders As BCBaseViews.BCListView
    Friend WithEvents tpOrders_Holidays As System.Windows.Forms.TabPage
    Friend WithEvents tpOrders_BusinessTrips As System.Windows.Forms.TabPage
    Friend WithEvents lvwBusinessTripsOrders As BCBaseViews.BCListView
    Friend WithEvents tpOrders_Others As System.Windows.Forms.TabPage
    Friend WithEvents lvwOtherOrders As BCBaseViews.BCListView
    Friend WithEvents lvwHolidaysOrders As BCBaseViews.BCListView
    Friend WithEvents mnuOrders As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuOrders_Show As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOrders_New As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOrders_Refresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNotMainWorkPlace As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNotMainWorkPlace_Add As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNotMainWorkPlace_Edit As System.Windows.Forms.ToolStripMenuItem

End Class
