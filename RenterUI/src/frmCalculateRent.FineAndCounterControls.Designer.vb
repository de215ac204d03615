Partial Class frmCalculateRent
    Inherits BCViews.BCBaseUCSimple

    Friend WithEvents dtpDateTaxes As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dtpFineDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents chkOnlyInvoiceWithDebt As System.Windows.Forms.CheckBox
    Protected Friend WithEvents btnCreateFineDocuments As System.Windows.Forms.Button
    Friend WithEvents colAddress As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuToDeskTopArea As System.Windows.Forms.ToolStripMenuItem
    Protected Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Protected WithEvents dtpFineDocumentsTo As System.Windows.Forms.DateTimePicker
    Protected WithEvents dtpFineDocumentsFrom As System.Windows.Forms.DateTimePicker
    Protected WithEvents btnFillFineDocuments As System.Windows.Forms.Button
    Friend WithEvents chkWithDebt As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chkWithFines As System.Windows.Forms.CheckBox
    Friend WithEvents mnuFines As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuInvoiceOnDeskTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFineOnDeskTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteFine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShowPayments As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClientOnDeskTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShowInvoicePayments As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents lvwFineDocuments As BCBaseViews.BCListView
    Friend WithEvents mnuPrintSettings As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuStandardForm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExtendedForm As System.Windows.Forms.ToolStripMenuItem
    Protected Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Protected WithEvents dtpCountersTo As System.Windows.Forms.DateTimePicker
    Protected WithEvents dtpCountersFrom As System.Windows.Forms.DateTimePicker
    Protected WithEvents btnPrintCounters As System.Windows.Forms.Button
    Protected WithEvents btnFillCounters As System.Windows.Forms.Button
    Protected WithEvents lvwCounters As BCBaseViews.BCListView
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuCounter As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCounterToDesktop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCounterShowClient As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCounterPrint As System.Windows.Forms.ToolStripMenuItem
    Protected Friend WithEvents BcElapsedTimerTaxes As BCBaseViews.BCElapsedTimer
    Friend WithEvents colRowNumber As System.Windows.Forms.ColumnHeader
    Protected WithEvents tbpFines As System.Windows.Forms.TabPage
    Protected WithEvents tbpFineDocuments As System.Windows.Forms.TabPage
    Protected WithEvents tbpCounters As System.Windows.Forms.TabPage
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtFineMaxDays As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents rbFineDocDates As System.Windows.Forms.RadioButton
    Friend WithEvents rbDocDates As System.Windows.Forms.RadioButton
    Protected WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents gbInvoices As System.Windows.Forms.GroupBox
    Protected Friend WithEvents rbCreatedInvoices As System.Windows.Forms.RadioButton
    Protected Friend WithEvents rbNoCreatedInvoices As System.Windows.Forms.RadioButton
    Public WithEvents txtSClient As BCViews.txtSelect
    Public WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Public WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Public WithEvents rbNoCalculated As System.Windows.Forms.RadioButton
    Public WithEvents rbCalculated As System.Windows.Forms.RadioButton
End Class
