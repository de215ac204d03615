Imports BCViews
Imports BCBaseViews


Partial Public Class frmCalculateRent

    Inherits BCViews.BCBaseUCSimple

    Friend WithEvents mnuMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuToDesktopClient As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToDesktopTax As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCalculateTax As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDeleteTaxCalculation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDocumentToDesktop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Protected WithEvents txtSTax As BCViews.txtSelect
    Friend WithEvents mnuDocumentToDesktop2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToDesktopClient2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDeselect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Protected WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Protected WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents mnuCounterInput As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Protected WithEvents tcTaxes As System.Windows.Forms.TabControl
    Friend WithEvents tbpTaxes As System.Windows.Forms.TabPage
    Protected WithEvents tabInvoices As System.Windows.Forms.TabPage
    Protected Friend WithEvents btnGenerate As System.Windows.Forms.Button
    Protected Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Protected Friend WithEvents btnCalculate As System.Windows.Forms.Button
    Protected WithEvents btnFill As System.Windows.Forms.Button
    Protected WithEvents lvwTaxValues As BCBaseViews.BCListView
    Friend WithEvents colClient As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTax As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTariff As System.Windows.Forms.ColumnHeader
    Friend WithEvents colValue As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPeriodicity As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSum As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colFrom As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTo As System.Windows.Forms.ColumnHeader
    Friend WithEvents colInvoice As System.Windows.Forms.ColumnHeader
    Friend WithEvents colData As System.Windows.Forms.ColumnHeader
    Protected WithEvents btnExport As System.Windows.Forms.Button
    Protected Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Protected WithEvents dtpInvoiceTo As System.Windows.Forms.DateTimePicker
    Protected WithEvents dtpInvoiceFrom As System.Windows.Forms.DateTimePicker
    Protected WithEvents btnPrint As System.Windows.Forms.Button
    Protected WithEvents btnFillInvoceList As System.Windows.Forms.Button
    Protected WithEvents lvwInvoices As BCBaseViews.BCListView
    Protected WithEvents dlgSaveFile As System.Windows.Forms.SaveFileDialog
    Protected WithEvents mnuDocuments As System.Windows.Forms.ContextMenuStrip
    Protected WithEvents mnuPrintOneDocument As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelect As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents mnuDeleteInvoice As System.Windows.Forms.ToolStripMenuItem
    Protected Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpFineDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFinesPercentage As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lvwFines As BCBaseViews.BCListView
    Protected WithEvents btnFillFines As System.Windows.Forms.Button
End Class
