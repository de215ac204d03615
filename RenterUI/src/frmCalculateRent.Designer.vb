Partial Class frmCalculateRent
    Inherits BCViews.BCBaseUCSimple

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalculateRent))
        Me.mnuMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuToDesktopClient = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToDesktopTax = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDocumentToDesktop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToDeskTopArea = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuCalculateTax = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCounterInput = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDeleteTaxCalculation = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDocuments = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDocumentToDesktop2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToDesktopClient2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuShowInvoicePayments = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPrintOneDocument = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSelect = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDeselect = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDeleteInvoice = New System.Windows.Forms.ToolStripMenuItem
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.dlgSaveFile = New System.Windows.Forms.SaveFileDialog
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtSTax = New BCViews.txtSelect
        Me.txtSClient = New BCViews.txtSelect
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtSAddress = New BCViews.txtSelect
        Me.tabInvoices = New System.Windows.Forms.TabPage
        Me.btnExport = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.dtpInvoiceTo = New System.Windows.Forms.DateTimePicker
        Me.dtpInvoiceFrom = New System.Windows.Forms.DateTimePicker
        Me.btnPrint = New System.Windows.Forms.Button
        Me.mnuPrintSettings = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuStandardForm = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExtendedForm = New System.Windows.Forms.ToolStripMenuItem
        Me.btnFillInvoceList = New System.Windows.Forms.Button
        Me.lvwInvoices = New BCBaseViews.BCListView(Me.components)
        Me.tbpTaxes = New System.Windows.Forms.TabPage
        Me.btnGenerate = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.gbInvoices = New System.Windows.Forms.GroupBox
        Me.rbCreatedInvoices = New System.Windows.Forms.RadioButton
        Me.rbNoCreatedInvoices = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.dtpTo = New System.Windows.Forms.DateTimePicker
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker
        Me.rbNoCalculated = New System.Windows.Forms.RadioButton
        Me.rbCalculated = New System.Windows.Forms.RadioButton
        Me.btnCalculate = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnFill = New System.Windows.Forms.Button
        Me.lvwTaxValues = New BCBaseViews.BCListView(Me.components)
        Me.colRowNumber = New System.Windows.Forms.ColumnHeader
        Me.colClient = New System.Windows.Forms.ColumnHeader
        Me.colAddress = New System.Windows.Forms.ColumnHeader
        Me.colTax = New System.Windows.Forms.ColumnHeader
        Me.colTariff = New System.Windows.Forms.ColumnHeader
        Me.colValue = New System.Windows.Forms.ColumnHeader
        Me.colPeriodicity = New System.Windows.Forms.ColumnHeader
        Me.colSum = New System.Windows.Forms.ColumnHeader
        Me.colDate = New System.Windows.Forms.ColumnHeader
        Me.colFrom = New System.Windows.Forms.ColumnHeader
        Me.colTo = New System.Windows.Forms.ColumnHeader
        Me.colInvoice = New System.Windows.Forms.ColumnHeader
        Me.colData = New System.Windows.Forms.ColumnHeader
        Me.BcElapsedTimerTaxes = New BCBaseViews.BCElapsedTimer
        Me.tcTaxes = New System.Windows.Forms.TabControl
        Me.tbpFines = New System.Windows.Forms.TabPage
        Me.btnCreateFineDocuments = New System.Windows.Forms.Button
        Me.btnFillFines = New System.Windows.Forms.Button
        Me.lvwFines = New BCBaseViews.BCListView(Me.components)
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.txtFineMaxDays = New BCBaseViews.BCTextBoxWithLabel
        Me.Label16 = New System.Windows.Forms.Label
        Me.chkOnlyInvoiceWithDebt = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.dtpFineDateTo = New System.Windows.Forms.DateTimePicker
        Me.Label9 = New System.Windows.Forms.Label
        Me.dtpDateTaxes = New System.Windows.Forms.DateTimePicker
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtFinesPercentage = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtpFineDateFrom = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.tbpFineDocuments = New System.Windows.Forms.TabPage
        Me.btnFillFineDocuments = New System.Windows.Forms.Button
        Me.lvwFineDocuments = New BCBaseViews.BCListView(Me.components)
        Me.mnuFines = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuInvoiceOnDeskTop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFineOnDeskTop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDeleteFine = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuShowPayments = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuClientOnDeskTop = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.rbFineDocDates = New System.Windows.Forms.RadioButton
        Me.rbDocDates = New System.Windows.Forms.RadioButton
        Me.chkWithFines = New System.Windows.Forms.CheckBox
        Me.chkWithDebt = New System.Windows.Forms.CheckBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.dtpFineDocumentsTo = New System.Windows.Forms.DateTimePicker
        Me.dtpFineDocumentsFrom = New System.Windows.Forms.DateTimePicker
        Me.tbpCounters = New System.Windows.Forms.TabPage
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.dtpCountersTo = New System.Windows.Forms.DateTimePicker
        Me.dtpCountersFrom = New System.Windows.Forms.DateTimePicker
        Me.btnPrintCounters = New System.Windows.Forms.Button
        Me.btnFillCounters = New System.Windows.Forms.Button
        Me.lvwCounters = New BCBaseViews.BCListView(Me.components)
        Me.ColumnHeader26 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader16 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader27 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader17 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader18 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader19 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader20 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader23 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader24 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader25 = New System.Windows.Forms.ColumnHeader
        Me.mnuCounter = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCounterToDesktop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCounterShowClient = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuCounterPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.chkSendByPost = New System.Windows.Forms.CheckBox
        Me.chkSendNone = New System.Windows.Forms.CheckBox
        Me.chkSendByEmail = New System.Windows.Forms.CheckBox
        Me.mnuMain.SuspendLayout()
        Me.mnuDocuments.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.tabInvoices.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.mnuPrintSettings.SuspendLayout()
        Me.tbpTaxes.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.gbInvoices.SuspendLayout()
        Me.tcTaxes.SuspendLayout()
        Me.tbpFines.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.tbpFineDocuments.SuspendLayout()
        Me.mnuFines.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.tbpCounters.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.mnuCounter.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToDesktopClient, Me.mnuToDesktopTax, Me.mnuDocumentToDesktop, Me.mnuToDeskTopArea, Me.ToolStripSeparator1, Me.mnuCalculateTax, Me.mnuCounterInput, Me.ToolStripSeparator2, Me.mnuEdit, Me.mnuDeleteTaxCalculation})
        Me.mnuMain.Name = "mnuMain"
        resources.ApplyResources(Me.mnuMain, "mnuMain")
        '
        'mnuToDesktopClient
        '
        Me.mnuToDesktopClient.Name = "mnuToDesktopClient"
        resources.ApplyResources(Me.mnuToDesktopClient, "mnuToDesktopClient")
        '
        'mnuToDesktopTax
        '
        Me.mnuToDesktopTax.Name = "mnuToDesktopTax"
        resources.ApplyResources(Me.mnuToDesktopTax, "mnuToDesktopTax")
        '
        'mnuDocumentToDesktop
        '
        Me.mnuDocumentToDesktop.Name = "mnuDocumentToDesktop"
        resources.ApplyResources(Me.mnuDocumentToDesktop, "mnuDocumentToDesktop")
        '
        'mnuToDeskTopArea
        '
        Me.mnuToDeskTopArea.Name = "mnuToDeskTopArea"
        resources.ApplyResources(Me.mnuToDeskTopArea, "mnuToDeskTopArea")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'mnuCalculateTax
        '
        Me.mnuCalculateTax.Name = "mnuCalculateTax"
        resources.ApplyResources(Me.mnuCalculateTax, "mnuCalculateTax")
        '
        'mnuCounterInput
        '
        Me.mnuCounterInput.Name = "mnuCounterInput"
        resources.ApplyResources(Me.mnuCounterInput, "mnuCounterInput")
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'mnuEdit
        '
        Me.mnuEdit.Name = "mnuEdit"
        resources.ApplyResources(Me.mnuEdit, "mnuEdit")
        '
        'mnuDeleteTaxCalculation
        '
        Me.mnuDeleteTaxCalculation.Name = "mnuDeleteTaxCalculation"
        resources.ApplyResources(Me.mnuDeleteTaxCalculation, "mnuDeleteTaxCalculation")
        '
        'mnuDocuments
        '
        Me.mnuDocuments.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDocumentToDesktop2, Me.mnuToDesktopClient2, Me.mnuShowInvoicePayments, Me.ToolStripSeparator3, Me.mnuPrintOneDocument, Me.ToolStripSeparator5, Me.mnuSelect, Me.mnuDeselect, Me.ToolStripSeparator4, Me.mnuDeleteInvoice})
        Me.mnuDocuments.Name = "mnuDocuments"
        resources.ApplyResources(Me.mnuDocuments, "mnuDocuments")
        '
        'mnuDocumentToDesktop2
        '
        Me.mnuDocumentToDesktop2.Name = "mnuDocumentToDesktop2"
        resources.ApplyResources(Me.mnuDocumentToDesktop2, "mnuDocumentToDesktop2")
        '
        'mnuToDesktopClient2
        '
        Me.mnuToDesktopClient2.Name = "mnuToDesktopClient2"
        resources.ApplyResources(Me.mnuToDesktopClient2, "mnuToDesktopClient2")
        '
        'mnuShowInvoicePayments
        '
        Me.mnuShowInvoicePayments.Name = "mnuShowInvoicePayments"
        resources.ApplyResources(Me.mnuShowInvoicePayments, "mnuShowInvoicePayments")
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'mnuPrintOneDocument
        '
        Me.mnuPrintOneDocument.Name = "mnuPrintOneDocument"
        resources.ApplyResources(Me.mnuPrintOneDocument, "mnuPrintOneDocument")
        Me.mnuPrintOneDocument.Tag = ""
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'mnuSelect
        '
        Me.mnuSelect.Name = "mnuSelect"
        resources.ApplyResources(Me.mnuSelect, "mnuSelect")
        '
        'mnuDeselect
        '
        Me.mnuDeselect.Name = "mnuDeselect"
        resources.ApplyResources(Me.mnuDeselect, "mnuDeselect")
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'mnuDeleteInvoice
        '
        Me.mnuDeleteInvoice.Name = "mnuDeleteInvoice"
        resources.ApplyResources(Me.mnuDeleteInvoice, "mnuDeleteInvoice")
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        '
        'ColumnHeader2
        '
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        '
        'ColumnHeader3
        '
        resources.ApplyResources(Me.ColumnHeader3, "ColumnHeader3")
        '
        'ColumnHeader4
        '
        resources.ApplyResources(Me.ColumnHeader4, "ColumnHeader4")
        '
        'ColumnHeader5
        '
        resources.ApplyResources(Me.ColumnHeader5, "ColumnHeader5")
        '
        'ColumnHeader6
        '
        resources.ApplyResources(Me.ColumnHeader6, "ColumnHeader6")
        '
        'ColumnHeader7
        '
        resources.ApplyResources(Me.ColumnHeader7, "ColumnHeader7")
        '
        'ColumnHeader8
        '
        resources.ApplyResources(Me.ColumnHeader8, "ColumnHeader8")
        '
        'ColumnHeader9
        '
        resources.ApplyResources(Me.ColumnHeader9, "ColumnHeader9")
        '
        'ColumnHeader10
        '
        resources.ApplyResources(Me.ColumnHeader10, "ColumnHeader10")
        '
        'ColumnHeader11
        '
        resources.ApplyResources(Me.ColumnHeader11, "ColumnHeader11")
        '
        'GroupBox3
        '
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Controls.Add(Me.txtSTax)
        Me.GroupBox3.Controls.Add(Me.txtSClient)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'txtSTax
        '
        Me.txtSTax.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Width
        Me.txtSTax.AllowNull = True
        resources.ApplyResources(Me.txtSTax, "txtSTax")
        Me.txtSTax.AutoComplete = True
        Me.txtSTax.AutoCompleteProcedure = Nothing
        Me.txtSTax.BCObjectUIO = Nothing
        Me.txtSTax.BindingObjectID = Nothing
        Me.txtSTax.BindingObjectIDDefault = Nothing
        Me.txtSTax.BindingObjectOID = ""
        Me.txtSTax.ColumnName = "ParentId"
        Me.txtSTax.ControlToAdjusting = Nothing
        Me.txtSTax.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSTax.HierarchyShow = True
        Me.txtSTax.HierarchyStartOIDR = Nothing
        Me.txtSTax.IsValid = True
        Me.txtSTax.MultiObject = False
        Me.txtSTax.Name = "txtSTax"
        Me.txtSTax.NewObjectCloseAfterSave = True
        Me.txtSTax.NewObjectCreateEnable = False
        Me.txtSTax.Objects = Nothing
        Me.txtSTax.ParentControl = Me
        Me.txtSTax.SelectedObject = Nothing
        Me.txtSTax.SelectedRow = Nothing
        Me.txtSTax.SelectEnable = True
        Me.txtSTax.SelectType = BCViews.txtSelect.enumTxtSelectType.txtSelectTypeControl
        Me.txtSTax.ShowButtonAdd = False
        Me.txtSTax.ShowButtonClear = True
        Me.txtSTax.ShowButtonSelect = True
        Me.txtSTax.ShowCheckBox = False
        Me.txtSTax.ShowFullPath = False
        Me.txtSTax.ShowLabel = True
        Me.txtSTax.SQLCommandParameters = Nothing
        Me.txtSTax.SQLCommandText = Nothing
        '
        'txtSClient
        '
        Me.txtSClient.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Width
        Me.txtSClient.AllowNull = True
        resources.ApplyResources(Me.txtSClient, "txtSClient")
        Me.txtSClient.AutoComplete = True
        Me.txtSClient.AutoCompleteProcedure = "AutoComplete"
        Me.txtSClient.BCObjectUIO = Nothing
        Me.txtSClient.BindingObjectID = Nothing
        Me.txtSClient.BindingObjectIDDefault = Nothing
        Me.txtSClient.BindingObjectOID = ""
        Me.txtSClient.ColumnName = "ParentId"
        Me.txtSClient.ControlToAdjusting = Nothing
        Me.txtSClient.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSClient.HierarchyShow = True
        Me.txtSClient.HierarchyStartOIDR = Nothing
        Me.txtSClient.IsValid = True
        Me.txtSClient.MultiObject = False
        Me.txtSClient.Name = "txtSClient"
        Me.txtSClient.NewObjectCloseAfterSave = True
        Me.txtSClient.NewObjectCreateEnable = False
        Me.txtSClient.Objects = Nothing
        Me.txtSClient.ParentControl = Me
        Me.txtSClient.SelectedObject = Nothing
        Me.txtSClient.SelectedRow = Nothing
        Me.txtSClient.SelectEnable = True
        Me.txtSClient.SelectType = BCViews.txtSelect.enumTxtSelectType.txtSelectTypeControl
        Me.txtSClient.ShowButtonAdd = False
        Me.txtSClient.ShowButtonClear = True
        Me.txtSClient.ShowButtonSelect = True
        Me.txtSClient.ShowCheckBox = False
        Me.txtSClient.ShowFullPath = False
        Me.txtSClient.ShowLabel = True
        Me.txtSClient.SQLCommandParameters = Nothing
        Me.txtSClient.SQLCommandText = Nothing
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtSAddress)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'txtSAddress
        '
        Me.txtSAddress.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Width
        Me.txtSAddress.AllowNull = True
        resources.ApplyResources(Me.txtSAddress, "txtSAddress")
        Me.txtSAddress.AutoComplete = True
        Me.txtSAddress.AutoCompleteProcedure = Nothing
        Me.txtSAddress.BCObjectUIO = Nothing
        Me.txtSAddress.BindingObjectID = Nothing
        Me.txtSAddress.BindingObjectIDDefault = Nothing
        Me.txtSAddress.BindingObjectOID = ""
        Me.txtSAddress.ColumnName = "ParentId"
        Me.txtSAddress.ControlToAdjusting = Nothing
        Me.txtSAddress.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSAddress.HierarchyStartOIDR = Nothing
        Me.txtSAddress.IsValid = True
        Me.txtSAddress.MultiObject = False
        Me.txtSAddress.Name = "txtSAddress"
        Me.txtSAddress.NewObjectCloseAfterSave = True
        Me.txtSAddress.NewObjectCreateEnable = False
        Me.txtSAddress.Objects = Nothing
        Me.txtSAddress.ParentControl = Me
        Me.txtSAddress.SelectedObject = Nothing
        Me.txtSAddress.SelectedRow = Nothing
        Me.txtSAddress.SelectEnable = True
        Me.txtSAddress.SelectType = BCViews.txtSelect.enumTxtSelectType.txtSelectTypeControl
        Me.txtSAddress.ShowButtonAdd = False
        Me.txtSAddress.ShowButtonClear = True
        Me.txtSAddress.ShowButtonSelect = True
        Me.txtSAddress.ShowCheckBox = False
        Me.txtSAddress.ShowFullPath = False
        Me.txtSAddress.ShowLabel = True
        Me.txtSAddress.SQLCommandParameters = Nothing
        Me.txtSAddress.SQLCommandText = Nothing
        '
        'tabInvoices
        '
        Me.tabInvoices.Controls.Add(Me.btnExport)
        Me.tabInvoices.Controls.Add(Me.GroupBox2)
        Me.tabInvoices.Controls.Add(Me.btnPrint)
        Me.tabInvoices.Controls.Add(Me.btnFillInvoceList)
        Me.tabInvoices.Controls.Add(Me.lvwInvoices)
        resources.ApplyResources(Me.tabInvoices, "tabInvoices")
        Me.tabInvoices.Name = "tabInvoices"
        Me.tabInvoices.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        resources.ApplyResources(Me.btnExport, "btnExport")
        Me.btnExport.Name = "btnExport"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.chkSendByPost)
        Me.GroupBox2.Controls.Add(Me.chkSendNone)
        Me.GroupBox2.Controls.Add(Me.chkSendByEmail)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.dtpInvoiceTo)
        Me.GroupBox2.Controls.Add(Me.dtpInvoiceFrom)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'dtpInvoiceTo
        '
        Me.dtpInvoiceTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.dtpInvoiceTo, "dtpInvoiceTo")
        Me.dtpInvoiceTo.Name = "dtpInvoiceTo"
        Me.dtpInvoiceTo.ShowCheckBox = True
        '
        'dtpInvoiceFrom
        '
        Me.dtpInvoiceFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.dtpInvoiceFrom, "dtpInvoiceFrom")
        Me.dtpInvoiceFrom.Name = "dtpInvoiceFrom"
        '
        'btnPrint
        '
        resources.ApplyResources(Me.btnPrint, "btnPrint")
        Me.btnPrint.ContextMenuStrip = Me.mnuPrintSettings
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'mnuPrintSettings
        '
        Me.mnuPrintSettings.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuStandardForm, Me.mnuExtendedForm})
        Me.mnuPrintSettings.Name = "mnuPrintSettings"
        resources.ApplyResources(Me.mnuPrintSettings, "mnuPrintSettings")
        '
        'mnuStandardForm
        '
        Me.mnuStandardForm.Name = "mnuStandardForm"
        resources.ApplyResources(Me.mnuStandardForm, "mnuStandardForm")
        '
        'mnuExtendedForm
        '
        Me.mnuExtendedForm.Name = "mnuExtendedForm"
        resources.ApplyResources(Me.mnuExtendedForm, "mnuExtendedForm")
        '
        'btnFillInvoceList
        '
        resources.ApplyResources(Me.btnFillInvoceList, "btnFillInvoceList")
        Me.btnFillInvoceList.Name = "btnFillInvoceList"
        Me.btnFillInvoceList.UseVisualStyleBackColor = True
        '
        'lvwInvoices
        '
        Me.lvwInvoices.AllowDrop = True
        resources.ApplyResources(Me.lvwInvoices, "lvwInvoices")
        Me.lvwInvoices.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwInvoices.BackgroundTextX = 5
        Me.lvwInvoices.BackgroundTextY = 50
        Me.lvwInvoices.BCObjectUIO = Nothing
        Me.lvwInvoices.ContextMenuStrip = Me.mnuDocuments
        Me.lvwInvoices.DependentRowContextMenuStrip = Nothing
        Me.lvwInvoices.DependentRowForingKey = Nothing
        Me.lvwInvoices.DependentTableName = Nothing
        Me.lvwInvoices.FullRowSelect = True
        Me.lvwInvoices.GridLines = True
        Me.lvwInvoices.HideSelection = False
        Me.lvwInvoices.Name = "lvwInvoices"
        Me.lvwInvoices.RowKey = Nothing
        Me.lvwInvoices.UseCompatibleStateImageBehavior = False
        Me.lvwInvoices.View = System.Windows.Forms.View.Details
        '
        'tbpTaxes
        '
        Me.tbpTaxes.Controls.Add(Me.btnGenerate)
        Me.tbpTaxes.Controls.Add(Me.GroupBox1)
        Me.tbpTaxes.Controls.Add(Me.btnCalculate)
        Me.tbpTaxes.Controls.Add(Me.btnCancel)
        Me.tbpTaxes.Controls.Add(Me.btnFill)
        Me.tbpTaxes.Controls.Add(Me.lvwTaxValues)
        Me.tbpTaxes.Controls.Add(Me.BcElapsedTimerTaxes)
        resources.ApplyResources(Me.tbpTaxes, "tbpTaxes")
        Me.tbpTaxes.Name = "tbpTaxes"
        Me.tbpTaxes.UseVisualStyleBackColor = True
        '
        'btnGenerate
        '
        resources.ApplyResources(Me.btnGenerate, "btnGenerate")
        Me.btnGenerate.Name = "btnGenerate"
        Me.btnGenerate.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.gbInvoices)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.dtpTo)
        Me.GroupBox1.Controls.Add(Me.dtpFrom)
        Me.GroupBox1.Controls.Add(Me.rbNoCalculated)
        Me.GroupBox1.Controls.Add(Me.rbCalculated)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'gbInvoices
        '
        Me.gbInvoices.Controls.Add(Me.rbCreatedInvoices)
        Me.gbInvoices.Controls.Add(Me.rbNoCreatedInvoices)
        resources.ApplyResources(Me.gbInvoices, "gbInvoices")
        Me.gbInvoices.Name = "gbInvoices"
        Me.gbInvoices.TabStop = False
        '
        'rbCreatedInvoices
        '
        resources.ApplyResources(Me.rbCreatedInvoices, "rbCreatedInvoices")
        Me.rbCreatedInvoices.Name = "rbCreatedInvoices"
        Me.rbCreatedInvoices.UseVisualStyleBackColor = True
        '
        'rbNoCreatedInvoices
        '
        resources.ApplyResources(Me.rbNoCreatedInvoices, "rbNoCreatedInvoices")
        Me.rbNoCreatedInvoices.Checked = True
        Me.rbNoCreatedInvoices.Name = "rbNoCreatedInvoices"
        Me.rbNoCreatedInvoices.TabStop = True
        Me.rbNoCreatedInvoices.UseVisualStyleBackColor = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'dtpTo
        '
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.dtpTo, "dtpTo")
        Me.dtpTo.Name = "dtpTo"
        '
        'dtpFrom
        '
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.dtpFrom, "dtpFrom")
        Me.dtpFrom.Name = "dtpFrom"
        '
        'rbNoCalculated
        '
        resources.ApplyResources(Me.rbNoCalculated, "rbNoCalculated")
        Me.rbNoCalculated.Checked = True
        Me.rbNoCalculated.Name = "rbNoCalculated"
        Me.rbNoCalculated.TabStop = True
        Me.rbNoCalculated.UseVisualStyleBackColor = True
        '
        'rbCalculated
        '
        resources.ApplyResources(Me.rbCalculated, "rbCalculated")
        Me.rbCalculated.Name = "rbCalculated"
        Me.rbCalculated.UseVisualStyleBackColor = True
        '
        'btnCalculate
        '
        resources.ApplyResources(Me.btnCalculate, "btnCalculate")
        Me.btnCalculate.Name = "btnCalculate"
        Me.btnCalculate.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnFill
        '
        resources.ApplyResources(Me.btnFill, "btnFill")
        Me.btnFill.Name = "btnFill"
        Me.btnFill.UseVisualStyleBackColor = True
        '
        'lvwTaxValues
        '
        Me.lvwTaxValues.AllowDrop = True
        resources.ApplyResources(Me.lvwTaxValues, "lvwTaxValues")
        Me.lvwTaxValues.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwTaxValues.BackgroundTextX = 5
        Me.lvwTaxValues.BackgroundTextY = 50
        Me.lvwTaxValues.BCObjectUIO = Nothing
        Me.lvwTaxValues.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colRowNumber, Me.colClient, Me.colAddress, Me.colTax, Me.colTariff, Me.colValue, Me.colPeriodicity, Me.colSum, Me.colDate, Me.colFrom, Me.colTo, Me.colInvoice, Me.colData})
        Me.lvwTaxValues.ContextMenuStrip = Me.mnuMain
        Me.lvwTaxValues.DependentRowContextMenuStrip = Nothing
        Me.lvwTaxValues.DependentRowForingKey = Nothing
        Me.lvwTaxValues.DependentTableName = Nothing
        Me.lvwTaxValues.FullRowSelect = True
        Me.lvwTaxValues.GridLines = True
        Me.lvwTaxValues.HideSelection = False
        Me.lvwTaxValues.Name = "lvwTaxValues"
        Me.lvwTaxValues.RowKey = Nothing
        Me.lvwTaxValues.UseCompatibleStateImageBehavior = False
        Me.lvwTaxValues.View = System.Windows.Forms.View.Details
        '
        'colRowNumber
        '
        resources.ApplyResources(Me.colRowNumber, "colRowNumber")
        '
        'colClient
        '
        resources.ApplyResources(Me.colClient, "colClient")
        '
        'colAddress
        '
        resources.ApplyResources(Me.colAddress, "colAddress")
        '
        'colTax
        '
        resources.ApplyResources(Me.colTax, "colTax")
        '
        'colTariff
        '
        resources.ApplyResources(Me.colTariff, "colTariff")
        '
        'colValue
        '
        resources.ApplyResources(Me.colValue, "colValue")
        '
        'colPeriodicity
        '
        resources.ApplyResources(Me.colPeriodicity, "colPeriodicity")
        '
        'colSum
        '
        resources.ApplyResources(Me.colSum, "colSum")
        '
        'colDate
        '
        resources.ApplyResources(Me.colDate, "colDate")
        '
        'colFrom
        '
        resources.ApplyResources(Me.colFrom, "colFrom")
        '
        'colTo
        '
        resources.ApplyResources(Me.colTo, "colTo")
        '
        'colInvoice
        '
        resources.ApplyResources(Me.colInvoice, "colInvoice")
        '
        'colData
        '
        resources.ApplyResources(Me.colData, "colData")
        '
        'BcElapsedTimerTaxes
        '
        resources.ApplyResources(Me.BcElapsedTimerTaxes, "BcElapsedTimerTaxes")
        Me.BcElapsedTimerTaxes.ElapsedTime = 0
        Me.BcElapsedTimerTaxes.EmptyInRunTime = True
        Me.BcElapsedTimerTaxes.Name = "BcElapsedTimerTaxes"
        '
        'tcTaxes
        '
        resources.ApplyResources(Me.tcTaxes, "tcTaxes")
        Me.tcTaxes.Controls.Add(Me.tbpTaxes)
        Me.tcTaxes.Controls.Add(Me.tabInvoices)
        Me.tcTaxes.Controls.Add(Me.tbpFines)
        Me.tcTaxes.Controls.Add(Me.tbpFineDocuments)
        Me.tcTaxes.Controls.Add(Me.tbpCounters)
        Me.tcTaxes.Name = "tcTaxes"
        Me.tcTaxes.SelectedIndex = 0
        '
        'tbpFines
        '
        Me.tbpFines.Controls.Add(Me.btnCreateFineDocuments)
        Me.tbpFines.Controls.Add(Me.btnFillFines)
        Me.tbpFines.Controls.Add(Me.lvwFines)
        Me.tbpFines.Controls.Add(Me.GroupBox5)
        resources.ApplyResources(Me.tbpFines, "tbpFines")
        Me.tbpFines.Name = "tbpFines"
        Me.tbpFines.UseVisualStyleBackColor = True
        '
        'btnCreateFineDocuments
        '
        resources.ApplyResources(Me.btnCreateFineDocuments, "btnCreateFineDocuments")
        Me.btnCreateFineDocuments.Name = "btnCreateFineDocuments"
        Me.btnCreateFineDocuments.UseVisualStyleBackColor = True
        '
        'btnFillFines
        '
        resources.ApplyResources(Me.btnFillFines, "btnFillFines")
        Me.btnFillFines.Name = "btnFillFines"
        Me.btnFillFines.UseVisualStyleBackColor = True
        '
        'lvwFines
        '
        Me.lvwFines.AllowDrop = True
        resources.ApplyResources(Me.lvwFines, "lvwFines")
        Me.lvwFines.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwFines.BackgroundTextX = 5
        Me.lvwFines.BackgroundTextY = 50
        Me.lvwFines.BCObjectUIO = Nothing
        Me.lvwFines.DependentRowContextMenuStrip = Nothing
        Me.lvwFines.DependentRowForingKey = Nothing
        Me.lvwFines.DependentTableName = Nothing
        Me.lvwFines.EnableLineAutoNumeration = True
        Me.lvwFines.EnableMenuToDeskTop = True
        Me.lvwFines.FullRowSelect = True
        Me.lvwFines.GridLines = True
        Me.lvwFines.HideSelection = False
        Me.lvwFines.Name = "lvwFines"
        Me.lvwFines.RowKey = Nothing
        Me.lvwFines.ShowTotalRow = True
        Me.lvwFines.UseCompatibleStateImageBehavior = False
        Me.lvwFines.View = System.Windows.Forms.View.Details
        '
        'GroupBox5
        '
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Controls.Add(Me.txtFineMaxDays)
        Me.GroupBox5.Controls.Add(Me.Label16)
        Me.GroupBox5.Controls.Add(Me.chkOnlyInvoiceWithDebt)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.dtpFineDateTo)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.dtpDateTaxes)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.txtFinesPercentage)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.dtpFineDateFrom)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'txtFineMaxDays
        '
        Me.txtFineMaxDays.DefaultValue = ""
        Me.txtFineMaxDays.InputFormat = ""
        Me.txtFineMaxDays.InputType = BCBaseViews.BCTextBox.enumInputType.NumbersTypeInt32
        Me.txtFineMaxDays.IsCanBeEmpty = True
        resources.ApplyResources(Me.txtFineMaxDays, "txtFineMaxDays")
        Me.txtFineMaxDays.Name = "txtFineMaxDays"
        Me.txtFineMaxDays.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtFineMaxDays.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtFineMaxDays.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtFineMaxDays.ReadOnlyTextBox = False
        Me.txtFineMaxDays.TextMaxLength = 32767
        Me.txtFineMaxDays.WithDecimals = False
        Me.txtFineMaxDays.WithNegative = False
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'chkOnlyInvoiceWithDebt
        '
        resources.ApplyResources(Me.chkOnlyInvoiceWithDebt, "chkOnlyInvoiceWithDebt")
        Me.chkOnlyInvoiceWithDebt.Checked = True
        Me.chkOnlyInvoiceWithDebt.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOnlyInvoiceWithDebt.Name = "chkOnlyInvoiceWithDebt"
        Me.chkOnlyInvoiceWithDebt.UseVisualStyleBackColor = True
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'dtpFineDateTo
        '
        Me.dtpFineDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.dtpFineDateTo, "dtpFineDateTo")
        Me.dtpFineDateTo.Name = "dtpFineDateTo"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'dtpDateTaxes
        '
        resources.ApplyResources(Me.dtpDateTaxes, "dtpDateTaxes")
        Me.dtpDateTaxes.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateTaxes.Name = "dtpDateTaxes"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtFinesPercentage
        '
        resources.ApplyResources(Me.txtFinesPercentage, "txtFinesPercentage")
        Me.txtFinesPercentage.Name = "txtFinesPercentage"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'dtpFineDateFrom
        '
        Me.dtpFineDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.dtpFineDateFrom, "dtpFineDateFrom")
        Me.dtpFineDateFrom.Name = "dtpFineDateFrom"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'tbpFineDocuments
        '
        Me.tbpFineDocuments.Controls.Add(Me.btnFillFineDocuments)
        Me.tbpFineDocuments.Controls.Add(Me.lvwFineDocuments)
        Me.tbpFineDocuments.Controls.Add(Me.GroupBox6)
        resources.ApplyResources(Me.tbpFineDocuments, "tbpFineDocuments")
        Me.tbpFineDocuments.Name = "tbpFineDocuments"
        Me.tbpFineDocuments.UseVisualStyleBackColor = True
        '
        'btnFillFineDocuments
        '
        resources.ApplyResources(Me.btnFillFineDocuments, "btnFillFineDocuments")
        Me.btnFillFineDocuments.Name = "btnFillFineDocuments"
        Me.btnFillFineDocuments.UseVisualStyleBackColor = True
        '
        'lvwFineDocuments
        '
        Me.lvwFineDocuments.AllowDrop = True
        resources.ApplyResources(Me.lvwFineDocuments, "lvwFineDocuments")
        Me.lvwFineDocuments.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwFineDocuments.BackgroundTextX = 5
        Me.lvwFineDocuments.BackgroundTextY = 50
        Me.lvwFineDocuments.BCObjectUIO = Nothing
        Me.lvwFineDocuments.ContextMenuStrip = Me.mnuFines
        Me.lvwFineDocuments.DependentRowContextMenuStrip = Nothing
        Me.lvwFineDocuments.DependentRowForingKey = Nothing
        Me.lvwFineDocuments.DependentTableName = Nothing
        Me.lvwFineDocuments.FullRowSelect = True
        Me.lvwFineDocuments.GridLines = True
        Me.lvwFineDocuments.HideSelection = False
        Me.lvwFineDocuments.Name = "lvwFineDocuments"
        Me.lvwFineDocuments.RowKey = Nothing
        Me.lvwFineDocuments.UseCompatibleStateImageBehavior = False
        Me.lvwFineDocuments.View = System.Windows.Forms.View.Details
        '
        'mnuFines
        '
        Me.mnuFines.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInvoiceOnDeskTop, Me.mnuFineOnDeskTop, Me.mnuDeleteFine, Me.mnuShowPayments, Me.mnuClientOnDeskTop})
        Me.mnuFines.Name = "mnuFines"
        resources.ApplyResources(Me.mnuFines, "mnuFines")
        '
        'mnuInvoiceOnDeskTop
        '
        Me.mnuInvoiceOnDeskTop.Name = "mnuInvoiceOnDeskTop"
        resources.ApplyResources(Me.mnuInvoiceOnDeskTop, "mnuInvoiceOnDeskTop")
        '
        'mnuFineOnDeskTop
        '
        Me.mnuFineOnDeskTop.Name = "mnuFineOnDeskTop"
        resources.ApplyResources(Me.mnuFineOnDeskTop, "mnuFineOnDeskTop")
        '
        'mnuDeleteFine
        '
        Me.mnuDeleteFine.Name = "mnuDeleteFine"
        resources.ApplyResources(Me.mnuDeleteFine, "mnuDeleteFine")
        '
        'mnuShowPayments
        '
        Me.mnuShowPayments.Name = "mnuShowPayments"
        resources.ApplyResources(Me.mnuShowPayments, "mnuShowPayments")
        '
        'mnuClientOnDeskTop
        '
        Me.mnuClientOnDeskTop.Name = "mnuClientOnDeskTop"
        resources.ApplyResources(Me.mnuClientOnDeskTop, "mnuClientOnDeskTop")
        '
        'GroupBox6
        '
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Controls.Add(Me.rbFineDocDates)
        Me.GroupBox6.Controls.Add(Me.rbDocDates)
        Me.GroupBox6.Controls.Add(Me.chkWithFines)
        Me.GroupBox6.Controls.Add(Me.chkWithDebt)
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Controls.Add(Me.Label11)
        Me.GroupBox6.Controls.Add(Me.dtpFineDocumentsTo)
        Me.GroupBox6.Controls.Add(Me.dtpFineDocumentsFrom)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'rbFineDocDates
        '
        resources.ApplyResources(Me.rbFineDocDates, "rbFineDocDates")
        Me.rbFineDocDates.Name = "rbFineDocDates"
        Me.rbFineDocDates.UseVisualStyleBackColor = True
        '
        'rbDocDates
        '
        resources.ApplyResources(Me.rbDocDates, "rbDocDates")
        Me.rbDocDates.Checked = True
        Me.rbDocDates.Name = "rbDocDates"
        Me.rbDocDates.TabStop = True
        Me.rbDocDates.UseVisualStyleBackColor = True
        '
        'chkWithFines
        '
        resources.ApplyResources(Me.chkWithFines, "chkWithFines")
        Me.chkWithFines.Checked = True
        Me.chkWithFines.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWithFines.Name = "chkWithFines"
        Me.chkWithFines.UseVisualStyleBackColor = True
        '
        'chkWithDebt
        '
        resources.ApplyResources(Me.chkWithDebt, "chkWithDebt")
        Me.chkWithDebt.Checked = True
        Me.chkWithDebt.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWithDebt.Name = "chkWithDebt"
        Me.chkWithDebt.UseVisualStyleBackColor = True
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'dtpFineDocumentsTo
        '
        Me.dtpFineDocumentsTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.dtpFineDocumentsTo, "dtpFineDocumentsTo")
        Me.dtpFineDocumentsTo.Name = "dtpFineDocumentsTo"
        Me.dtpFineDocumentsTo.ShowCheckBox = True
        '
        'dtpFineDocumentsFrom
        '
        Me.dtpFineDocumentsFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.dtpFineDocumentsFrom, "dtpFineDocumentsFrom")
        Me.dtpFineDocumentsFrom.Name = "dtpFineDocumentsFrom"
        '
        'tbpCounters
        '
        Me.tbpCounters.Controls.Add(Me.GroupBox7)
        Me.tbpCounters.Controls.Add(Me.btnPrintCounters)
        Me.tbpCounters.Controls.Add(Me.btnFillCounters)
        Me.tbpCounters.Controls.Add(Me.lvwCounters)
        resources.ApplyResources(Me.tbpCounters, "tbpCounters")
        Me.tbpCounters.Name = "tbpCounters"
        Me.tbpCounters.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.Controls.Add(Me.Label14)
        Me.GroupBox7.Controls.Add(Me.Label15)
        Me.GroupBox7.Controls.Add(Me.dtpCountersTo)
        Me.GroupBox7.Controls.Add(Me.dtpCountersFrom)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'dtpCountersTo
        '
        Me.dtpCountersTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.dtpCountersTo, "dtpCountersTo")
        Me.dtpCountersTo.Name = "dtpCountersTo"
        Me.dtpCountersTo.ShowCheckBox = True
        '
        'dtpCountersFrom
        '
        Me.dtpCountersFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.dtpCountersFrom, "dtpCountersFrom")
        Me.dtpCountersFrom.Name = "dtpCountersFrom"
        '
        'btnPrintCounters
        '
        resources.ApplyResources(Me.btnPrintCounters, "btnPrintCounters")
        Me.btnPrintCounters.ContextMenuStrip = Me.mnuPrintSettings
        Me.btnPrintCounters.Name = "btnPrintCounters"
        Me.btnPrintCounters.UseVisualStyleBackColor = True
        '
        'btnFillCounters
        '
        resources.ApplyResources(Me.btnFillCounters, "btnFillCounters")
        Me.btnFillCounters.Name = "btnFillCounters"
        Me.btnFillCounters.UseVisualStyleBackColor = True
        '
        'lvwCounters
        '
        Me.lvwCounters.AllowDrop = True
        resources.ApplyResources(Me.lvwCounters, "lvwCounters")
        Me.lvwCounters.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwCounters.BackgroundTextX = 5
        Me.lvwCounters.BackgroundTextY = 50
        Me.lvwCounters.BCObjectUIO = Nothing
        Me.lvwCounters.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader26, Me.ColumnHeader16, Me.ColumnHeader27, Me.ColumnHeader17, Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader20, Me.ColumnHeader23, Me.ColumnHeader24, Me.ColumnHeader25})
        Me.lvwCounters.ContextMenuStrip = Me.mnuCounter
        Me.lvwCounters.DependentRowContextMenuStrip = Nothing
        Me.lvwCounters.DependentRowForingKey = Nothing
        Me.lvwCounters.DependentTableName = Nothing
        Me.lvwCounters.FullRowSelect = True
        Me.lvwCounters.GridLines = True
        Me.lvwCounters.HideSelection = False
        Me.lvwCounters.Name = "lvwCounters"
        Me.lvwCounters.RowKey = Nothing
        Me.lvwCounters.UseCompatibleStateImageBehavior = False
        Me.lvwCounters.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader26
        '
        resources.ApplyResources(Me.ColumnHeader26, "ColumnHeader26")
        '
        'ColumnHeader16
        '
        resources.ApplyResources(Me.ColumnHeader16, "ColumnHeader16")
        '
        'ColumnHeader27
        '
        resources.ApplyResources(Me.ColumnHeader27, "ColumnHeader27")
        '
        'ColumnHeader17
        '
        resources.ApplyResources(Me.ColumnHeader17, "ColumnHeader17")
        '
        'ColumnHeader18
        '
        resources.ApplyResources(Me.ColumnHeader18, "ColumnHeader18")
        '
        'ColumnHeader19
        '
        resources.ApplyResources(Me.ColumnHeader19, "ColumnHeader19")
        '
        'ColumnHeader20
        '
        resources.ApplyResources(Me.ColumnHeader20, "ColumnHeader20")
        '
        'ColumnHeader23
        '
        resources.ApplyResources(Me.ColumnHeader23, "ColumnHeader23")
        '
        'ColumnHeader24
        '
        resources.ApplyResources(Me.ColumnHeader24, "ColumnHeader24")
        '
        'ColumnHeader25
        '
        resources.ApplyResources(Me.ColumnHeader25, "ColumnHeader25")
        '
        'mnuCounter
        '
        Me.mnuCounter.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCounterToDesktop, Me.mnuCounterShowClient, Me.ToolStripSeparator6, Me.mnuCounterPrint})
        Me.mnuCounter.Name = "mnuCounter"
        resources.ApplyResources(Me.mnuCounter, "mnuCounter")
        '
        'mnuCounterToDesktop
        '
        Me.mnuCounterToDesktop.Name = "mnuCounterToDesktop"
        resources.ApplyResources(Me.mnuCounterToDesktop, "mnuCounterToDesktop")
        '
        'mnuCounterShowClient
        '
        Me.mnuCounterShowClient.Name = "mnuCounterShowClient"
        resources.ApplyResources(Me.mnuCounterShowClient, "mnuCounterShowClient")
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        '
        'mnuCounterPrint
        '
        Me.mnuCounterPrint.Name = "mnuCounterPrint"
        resources.ApplyResources(Me.mnuCounterPrint, "mnuCounterPrint")
        '
        'chkSendByPost
        '
        resources.ApplyResources(Me.chkSendByPost, "chkSendByPost")
        Me.chkSendByPost.Checked = True
        Me.chkSendByPost.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSendByPost.Name = "chkSendByPost"
        Me.chkSendByPost.UseVisualStyleBackColor = True
        '
        'chkSendNone
        '
        resources.ApplyResources(Me.chkSendNone, "chkSendNone")
        Me.chkSendNone.Name = "chkSendNone"
        Me.chkSendNone.UseVisualStyleBackColor = True
        '
        'chkSendByEmail
        '
        resources.ApplyResources(Me.chkSendByEmail, "chkSendByEmail")
        Me.chkSendByEmail.Name = "chkSendByEmail"
        Me.chkSendByEmail.UseVisualStyleBackColor = True
        '
        'frmCalculateRent
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.tcTaxes)
        Me.Controls.Add(Me.GroupBox3)
        Me.Name = "frmCalculateRent"
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.GroupBox3, 0)
        Me.Controls.SetChildIndex(Me.tcTaxes, 0)
        Me.Controls.SetChildIndex(Me.GroupBox4, 0)
        Me.mnuMain.ResumeLayout(False)
        Me.mnuDocuments.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.tabInvoices.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.mnuPrintSettings.ResumeLayout(False)
        Me.tbpTaxes.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbInvoices.ResumeLayout(False)
        Me.gbInvoices.PerformLayout()
        Me.tcTaxes.ResumeLayout(False)
        Me.tbpFines.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.tbpFineDocuments.ResumeLayout(False)
        Me.mnuFines.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.tbpCounters.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.mnuCounter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
