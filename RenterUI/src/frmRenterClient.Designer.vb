Partial Class frmRenterClient
    Inherits BCViews.BCBaseUC

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRenterClient))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.lvwGroupHistory = New BCBaseViews.BCListView(Me.components)
        Me.ColumnHeader25 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader26 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader24 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.cmbTab = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.lvwHistory = New BCBaseViews.BCListView(Me.components)
        Me.mnuTaxes = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuToDesktopTax = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToDesktopArea = New System.Windows.Forms.ToolStripMenuItem
        Me.tabTaxes = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnRefresh = New BCViews.BCButton
        Me.dtpDate = New BCViews.BCDate
        Me.lvwTaxes = New BCBaseViews.BCListView(Me.components)
        Me.ColumnHeader0 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader17 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.tabData = New System.Windows.Forms.TabPage
        Me.txtEmail = New BCBaseViews.BCTextBoxWithLabel
        Me.cmbInvoceDelivery = New System.Windows.Forms.ComboBox
        Me.BcLineWithLabel4 = New BCBaseViews.BCLineWithLabel
        Me.BcLineWithLabel3 = New BCBaseViews.BCLineWithLabel
        Me.BcLineWithLabel2 = New BCBaseViews.BCLineWithLabel
        Me.lblAction = New System.Windows.Forms.Label
        Me.BcLineWithLabel1 = New BCBaseViews.BCLineWithLabel
        Me.btnNoAcion = New System.Windows.Forms.Button
        Me.btnActions = New System.Windows.Forms.Button
        Me.dtpValidTo = New BCViews.BCDate
        Me.dtpValidFrom = New BCViews.BCDate
        Me.gbKadastra = New System.Windows.Forms.GroupBox
        Me.lvwKadastraInfo = New BCBaseViews.BCListView(Me.components)
        Me.mnuKadastras = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuKadastrasShow = New System.Windows.Forms.ToolStripMenuItem
        Me.txtNote = New BCBaseViews.BCTextBox(Me.components)
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtDescription = New BCBaseViews.BCTextBox(Me.components)
        Me.chkAuto = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtSClient = New BCViews.txtSelect
        Me.txtSPayer = New BCViews.txtSelect
        Me.txtNumber = New BCBaseViews.BCTextBox(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.tabCalculatedTax = New System.Windows.Forms.TabPage
        Me.lvwTaxValues = New BCBaseViews.BCListView(Me.components)
        Me.colTax = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colTariff = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colValue = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colPeriodicity = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colSum = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colDate = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colFrom = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colTo = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colInvoice = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colInvoiceDate = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colCreadedDate = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.mnuTaxValues = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCalculateTax = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCreateInvoce = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDeleteTaxCalculation = New System.Windows.Forms.ToolStripMenuItem
        Me.tabAreas = New System.Windows.Forms.TabPage
        Me.lvwAreas = New BCBaseViews.BCListView(Me.components)
        Me.AreaAddress = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Number = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.CommonArea = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ClientArea = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Description = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.mnuAsssets = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuToDeskTopArea2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAssetAttach = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAssetEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAssetDetach = New System.Windows.Forms.ToolStripMenuItem
        Me.tabAttaches = New System.Windows.Forms.TabPage
        Me.lvwAttachments = New BCBaseViews.BCListView(Me.components)
        Me.mnuAttachments = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAttachmentShow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAttachmentAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAttachmentEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAttachmentDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.tabHistory = New System.Windows.Forms.TabPage
        Me.txtGroup = New BCViews.txtSelect
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.mnuTaxes.SuspendLayout()
        Me.tabTaxes.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabData.SuspendLayout()
        Me.gbKadastra.SuspendLayout()
        Me.mnuKadastras.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.tabCalculatedTax.SuspendLayout()
        Me.mnuTaxValues.SuspendLayout()
        Me.tabAreas.SuspendLayout()
        Me.mnuAsssets.SuspendLayout()
        Me.tabAttaches.SuspendLayout()
        Me.mnuAttachments.SuspendLayout()
        Me.tabHistory.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        '
        'btnNew
        '
        resources.ApplyResources(Me.btnNew, "btnNew")
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.BackColor = System.Drawing.Color.Silver
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        resources.ApplyResources(Me.SplitContainer1.Panel1, "SplitContainer1.Panel1")
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.SystemColors.MenuBar
        Me.SplitContainer1.Panel1.Controls.Add(Me.lvwGroupHistory)
        '
        'SplitContainer1.Panel2
        '
        resources.ApplyResources(Me.SplitContainer1.Panel2, "SplitContainer1.Panel2")
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.SystemColors.MenuBar
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmbTab)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label8)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lvwHistory)
        '
        'lvwGroupHistory
        '
        resources.ApplyResources(Me.lvwGroupHistory, "lvwGroupHistory")
        Me.lvwGroupHistory.AllowDrop = True
        Me.lvwGroupHistory.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwGroupHistory.BackgroundTextX = 5
        Me.lvwGroupHistory.BackgroundTextY = 50
        Me.lvwGroupHistory.BCObjectUIO = Nothing
        Me.lvwGroupHistory.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader25, Me.ColumnHeader26, Me.ColumnHeader24})
        Me.lvwGroupHistory.DependentRowContextMenuStrip = Nothing
        Me.lvwGroupHistory.DependentRowForingKey = Nothing
        Me.lvwGroupHistory.DependentTableName = Nothing
        Me.lvwGroupHistory.FullRowSelect = True
        Me.lvwGroupHistory.GridLines = True
        Me.lvwGroupHistory.HideSelection = False
        Me.lvwGroupHistory.Name = "lvwGroupHistory"
        Me.lvwGroupHistory.RowKey = Nothing
        Me.lvwGroupHistory.UseCompatibleStateImageBehavior = False
        Me.lvwGroupHistory.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader25
        '
        resources.ApplyResources(Me.ColumnHeader25, "ColumnHeader25")
        '
        'ColumnHeader26
        '
        resources.ApplyResources(Me.ColumnHeader26, "ColumnHeader26")
        '
        'ColumnHeader24
        '
        resources.ApplyResources(Me.ColumnHeader24, "ColumnHeader24")
        '
        'cmbTab
        '
        resources.ApplyResources(Me.cmbTab, "cmbTab")
        Me.cmbTab.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTab.FormattingEnabled = True
        Me.cmbTab.Items.AddRange(New Object() {resources.GetString("cmbTab.Items"), resources.GetString("cmbTab.Items1")})
        Me.cmbTab.Name = "cmbTab"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'lvwHistory
        '
        resources.ApplyResources(Me.lvwHistory, "lvwHistory")
        Me.lvwHistory.AllowDrop = True
        Me.lvwHistory.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwHistory.BackgroundTextX = 5
        Me.lvwHistory.BackgroundTextY = 50
        Me.lvwHistory.BCObjectUIO = Nothing
        Me.lvwHistory.DependentRowContextMenuStrip = Nothing
        Me.lvwHistory.DependentRowForingKey = Nothing
        Me.lvwHistory.DependentTableName = Nothing
        Me.lvwHistory.FullRowSelect = True
        Me.lvwHistory.GridLines = True
        Me.lvwHistory.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwHistory.HideSelection = False
        Me.lvwHistory.Name = "lvwHistory"
        Me.lvwHistory.RowKey = Nothing
        Me.lvwHistory.UseCompatibleStateImageBehavior = False
        Me.lvwHistory.View = System.Windows.Forms.View.Details
        '
        'mnuTaxes
        '
        resources.ApplyResources(Me.mnuTaxes, "mnuTaxes")
        Me.mnuTaxes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToDesktopTax, Me.mnuToDesktopArea})
        Me.mnuTaxes.Name = "mnuTariff"
        '
        'mnuToDesktopTax
        '
        resources.ApplyResources(Me.mnuToDesktopTax, "mnuToDesktopTax")
        Me.mnuToDesktopTax.Name = "mnuToDesktopTax"
        '
        'mnuToDesktopArea
        '
        resources.ApplyResources(Me.mnuToDesktopArea, "mnuToDesktopArea")
        Me.mnuToDesktopArea.Name = "mnuToDesktopArea"
        '
        'tabTaxes
        '
        resources.ApplyResources(Me.tabTaxes, "tabTaxes")
        Me.tabTaxes.Controls.Add(Me.GroupBox1)
        Me.tabTaxes.Controls.Add(Me.lvwTaxes)
        Me.tabTaxes.Name = "tabTaxes"
        Me.tabTaxes.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.btnRefresh)
        Me.GroupBox1.Controls.Add(Me.dtpDate)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnRefresh
        '
        resources.ApplyResources(Me.btnRefresh, "btnRefresh")
        Me.btnRefresh.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.ToolbarButton
        Me.btnRefresh.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnRefresh.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnRefresh.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.PenWidth = 2.0!
        Me.btnRefresh.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'dtpDate
        '
        resources.ApplyResources(Me.dtpDate, "dtpDate")
        Me.dtpDate.BindingDateValue = Nothing
        Me.dtpDate.Checked = True
        Me.dtpDate.ConnectedBCDateType = BCViews.enumConnectedBCDateType.None
        Me.dtpDate.ConnectedDTP = Nothing
        Me.dtpDate.CustomFormat = Nothing
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.LabelTextType = BCViews.enumLabelTextType.overriderTextWithoutSeparator
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Value = New Date(2012, 10, 30, 11, 58, 49, 248)
        '
        'lvwTaxes
        '
        resources.ApplyResources(Me.lvwTaxes, "lvwTaxes")
        Me.lvwTaxes.AllowDrop = True
        Me.lvwTaxes.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwTaxes.BackgroundTextX = 5
        Me.lvwTaxes.BackgroundTextY = 50
        Me.lvwTaxes.BCObjectUIO = Nothing
        Me.lvwTaxes.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader0, Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader17, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13})
        Me.lvwTaxes.ContextMenuStrip = Me.mnuTaxes
        Me.lvwTaxes.DependentRowContextMenuStrip = Nothing
        Me.lvwTaxes.DependentRowForingKey = Nothing
        Me.lvwTaxes.DependentTableName = Nothing
        Me.lvwTaxes.FullRowSelect = True
        Me.lvwTaxes.GridLines = True
        Me.lvwTaxes.HideSelection = False
        Me.lvwTaxes.Name = "lvwTaxes"
        Me.lvwTaxes.RowKey = Nothing
        Me.lvwTaxes.UseCompatibleStateImageBehavior = False
        Me.lvwTaxes.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader0
        '
        resources.ApplyResources(Me.ColumnHeader0, "ColumnHeader0")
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
        'ColumnHeader17
        '
        resources.ApplyResources(Me.ColumnHeader17, "ColumnHeader17")
        '
        'ColumnHeader11
        '
        resources.ApplyResources(Me.ColumnHeader11, "ColumnHeader11")
        '
        'ColumnHeader12
        '
        resources.ApplyResources(Me.ColumnHeader12, "ColumnHeader12")
        '
        'ColumnHeader13
        '
        resources.ApplyResources(Me.ColumnHeader13, "ColumnHeader13")
        '
        'tabData
        '
        resources.ApplyResources(Me.tabData, "tabData")
        Me.tabData.Controls.Add(Me.txtEmail)
        Me.tabData.Controls.Add(Me.cmbInvoceDelivery)
        Me.tabData.Controls.Add(Me.BcLineWithLabel4)
        Me.tabData.Controls.Add(Me.BcLineWithLabel3)
        Me.tabData.Controls.Add(Me.BcLineWithLabel2)
        Me.tabData.Controls.Add(Me.lblAction)
        Me.tabData.Controls.Add(Me.BcLineWithLabel1)
        Me.tabData.Controls.Add(Me.btnNoAcion)
        Me.tabData.Controls.Add(Me.btnActions)
        Me.tabData.Controls.Add(Me.dtpValidTo)
        Me.tabData.Controls.Add(Me.gbKadastra)
        Me.tabData.Controls.Add(Me.dtpValidFrom)
        Me.tabData.Controls.Add(Me.txtNote)
        Me.tabData.Controls.Add(Me.Label5)
        Me.tabData.Controls.Add(Me.Label6)
        Me.tabData.Controls.Add(Me.txtDescription)
        Me.tabData.Controls.Add(Me.chkAuto)
        Me.tabData.Controls.Add(Me.Label3)
        Me.tabData.Controls.Add(Me.Label2)
        Me.tabData.Controls.Add(Me.txtSClient)
        Me.tabData.Controls.Add(Me.txtSPayer)
        Me.tabData.Controls.Add(Me.txtNumber)
        Me.tabData.Controls.Add(Me.Label1)
        Me.tabData.Name = "tabData"
        Me.tabData.UseVisualStyleBackColor = True
        '
        'txtEmail
        '
        resources.ApplyResources(Me.txtEmail, "txtEmail")
        Me.txtEmail.DefaultValue = ""
        Me.txtEmail.InputFormat = ""
        Me.txtEmail.InputType = BCBaseViews.BCTextBox.enumInputType.StringType
        Me.txtEmail.IsCanBeEmpty = False
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.NumericValue = CType(0, Decimal)
        Me.txtEmail.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtEmail.RangeMin = CType(0, Decimal)
        Me.txtEmail.ReadOnlyTextBox = False
        Me.txtEmail.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.Email
        Me.txtEmail.StringInputValidationCustomPattern = ""
        Me.txtEmail.TextMaxLength = 50
        Me.txtEmail.WithDecimals = True
        Me.txtEmail.WithNegative = False
        '
        'cmbInvoceDelivery
        '
        resources.ApplyResources(Me.cmbInvoceDelivery, "cmbInvoceDelivery")
        Me.cmbInvoceDelivery.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInvoceDelivery.FormattingEnabled = True
        Me.cmbInvoceDelivery.Items.AddRange(New Object() {resources.GetString("cmbInvoceDelivery.Items"), resources.GetString("cmbInvoceDelivery.Items1"), resources.GetString("cmbInvoceDelivery.Items2")})
        Me.cmbInvoceDelivery.Name = "cmbInvoceDelivery"
        '
        'BcLineWithLabel4
        '
        resources.ApplyResources(Me.BcLineWithLabel4, "BcLineWithLabel4")
        Me.BcLineWithLabel4.LineColor = System.Drawing.Color.DarkGray
        Me.BcLineWithLabel4.Name = "BcLineWithLabel4"
        '
        'BcLineWithLabel3
        '
        resources.ApplyResources(Me.BcLineWithLabel3, "BcLineWithLabel3")
        Me.BcLineWithLabel3.LineColor = System.Drawing.Color.DarkGray
        Me.BcLineWithLabel3.Name = "BcLineWithLabel3"
        '
        'BcLineWithLabel2
        '
        resources.ApplyResources(Me.BcLineWithLabel2, "BcLineWithLabel2")
        Me.BcLineWithLabel2.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel2.Name = "BcLineWithLabel2"
        '
        'lblAction
        '
        resources.ApplyResources(Me.lblAction, "lblAction")
        Me.lblAction.ForeColor = System.Drawing.Color.Red
        Me.lblAction.Name = "lblAction"
        '
        'BcLineWithLabel1
        '
        resources.ApplyResources(Me.BcLineWithLabel1, "BcLineWithLabel1")
        Me.BcLineWithLabel1.LineColor = System.Drawing.Color.DarkGray
        Me.BcLineWithLabel1.Name = "BcLineWithLabel1"
        '
        'btnNoAcion
        '
        resources.ApplyResources(Me.btnNoAcion, "btnNoAcion")
        Me.btnNoAcion.Name = "btnNoAcion"
        Me.btnNoAcion.UseVisualStyleBackColor = True
        '
        'btnActions
        '
        resources.ApplyResources(Me.btnActions, "btnActions")
        Me.btnActions.Name = "btnActions"
        Me.btnActions.UseVisualStyleBackColor = True
        '
        'dtpValidTo
        '
        resources.ApplyResources(Me.dtpValidTo, "dtpValidTo")
        Me.dtpValidTo.BindingDateValue = Nothing
        Me.dtpValidTo.Checked = True
        Me.dtpValidTo.ConnectedBCDateType = BCViews.enumConnectedBCDateType.None
        Me.dtpValidTo.ConnectedDTP = Me.dtpValidFrom
        Me.dtpValidTo.CustomFormat = Nothing
        Me.dtpValidTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpValidTo.LabelTextType = BCViews.enumLabelTextType.Tekst
        Me.dtpValidTo.Name = "dtpValidTo"
        Me.dtpValidTo.ShowCheckBox = True
        Me.dtpValidTo.Value = New Date(2012, 10, 30, 11, 58, 49, 248)
        '
        'dtpValidFrom
        '
        resources.ApplyResources(Me.dtpValidFrom, "dtpValidFrom")
        Me.dtpValidFrom.BindingDateValue = Nothing
        Me.dtpValidFrom.Checked = True
        Me.dtpValidFrom.ConnectedBCDateType = BCViews.enumConnectedBCDateType.Connected_to_Range_Max
        Me.dtpValidFrom.ConnectedDTP = Me.dtpValidTo
        Me.dtpValidFrom.CustomFormat = Nothing
        Me.dtpValidFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpValidFrom.LabelTextType = BCViews.enumLabelTextType.Tekst
        Me.dtpValidFrom.Name = "dtpValidFrom"
        Me.dtpValidFrom.Value = New Date(2012, 10, 30, 11, 58, 49, 248)
        '
        'gbKadastra
        '
        resources.ApplyResources(Me.gbKadastra, "gbKadastra")
        Me.gbKadastra.Controls.Add(Me.lvwKadastraInfo)
        Me.gbKadastra.Name = "gbKadastra"
        Me.gbKadastra.TabStop = False
        '
        'lvwKadastraInfo
        '
        resources.ApplyResources(Me.lvwKadastraInfo, "lvwKadastraInfo")
        Me.lvwKadastraInfo.AllowDrop = True
        Me.lvwKadastraInfo.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwKadastraInfo.BackgroundTextX = 5
        Me.lvwKadastraInfo.BackgroundTextY = 50
        Me.lvwKadastraInfo.BCObjectUIO = Nothing
        Me.lvwKadastraInfo.ContextMenuStrip = Me.mnuKadastras
        Me.lvwKadastraInfo.DependentRowContextMenuStrip = Nothing
        Me.lvwKadastraInfo.DependentRowForingKey = Nothing
        Me.lvwKadastraInfo.DependentTableName = Nothing
        Me.lvwKadastraInfo.FullRowSelect = True
        Me.lvwKadastraInfo.GridLines = True
        Me.lvwKadastraInfo.HideSelection = False
        Me.lvwKadastraInfo.Name = "lvwKadastraInfo"
        Me.lvwKadastraInfo.RowKey = Nothing
        Me.lvwKadastraInfo.UseCompatibleStateImageBehavior = False
        Me.lvwKadastraInfo.View = System.Windows.Forms.View.Details
        '
        'mnuKadastras
        '
        resources.ApplyResources(Me.mnuKadastras, "mnuKadastras")
        Me.mnuKadastras.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuKadastrasShow})
        Me.mnuKadastras.Name = "mnuKadastras"
        '
        'mnuKadastrasShow
        '
        resources.ApplyResources(Me.mnuKadastrasShow, "mnuKadastrasShow")
        Me.mnuKadastrasShow.Name = "mnuKadastrasShow"
        '
        'txtNote
        '
        resources.ApplyResources(Me.txtNote, "txtNote")
        Me.txtNote.BackColor = System.Drawing.SystemColors.Window
        Me.txtNote.InputFormat = ""
        Me.txtNote.IsCanBeEmpty = True
        Me.txtNote.IsValid = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.NumericValue = CType(0, Decimal)
        Me.txtNote.RangeMax = CType(999999999, Decimal)
        Me.txtNote.RangeMin = CType(0, Decimal)
        Me.txtNote.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtNote.StringInputValidationCustomPattern = ""
        Me.txtNote.WaterMark = ""
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txtDescription
        '
        resources.ApplyResources(Me.txtDescription, "txtDescription")
        Me.txtDescription.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescription.InputFormat = ""
        Me.txtDescription.IsCanBeEmpty = True
        Me.txtDescription.IsValid = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.NumericValue = CType(0, Decimal)
        Me.txtDescription.RangeMax = CType(999999999, Decimal)
        Me.txtDescription.RangeMin = CType(0, Decimal)
        Me.txtDescription.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtDescription.StringInputValidationCustomPattern = ""
        Me.txtDescription.WaterMark = ""
        '
        'chkAuto
        '
        resources.ApplyResources(Me.chkAuto, "chkAuto")
        Me.chkAuto.Name = "chkAuto"
        Me.chkAuto.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtSClient
        '
        resources.ApplyResources(Me.txtSClient, "txtSClient")
        Me.txtSClient.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.[End]
        Me.txtSClient.AllowNull = False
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
        Me.txtSClient.IsValid = False
        Me.txtSClient.MultiObject = True
        Me.txtSClient.Name = "txtSClient"
        Me.txtSClient.NewObjectCloseAfterSave = True
        Me.txtSClient.NewObjectCreateEnable = False
        Me.txtSClient.Objects = Nothing
        Me.txtSClient.ParentControl = Nothing
        Me.txtSClient.SelectedObject = Nothing
        Me.txtSClient.SelectedRow = Nothing
        Me.txtSClient.SelectEnable = True
        Me.txtSClient.SelectType = BCViews.txtSelect.enumTxtSelectType.Load
        Me.txtSClient.ShowButtonAdd = True
        Me.txtSClient.ShowButtonClear = True
        Me.txtSClient.ShowButtonSelect = True
        Me.txtSClient.ShowCheckBox = False
        Me.txtSClient.ShowFullPath = False
        Me.txtSClient.ShowLabel = False
        Me.txtSClient.SQLCommandParameters = Nothing
        Me.txtSClient.SQLCommandText = Nothing
        '
        'txtSPayer
        '
        resources.ApplyResources(Me.txtSPayer, "txtSPayer")
        Me.txtSPayer.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.[End]
        Me.txtSPayer.AllowNull = True
        Me.txtSPayer.AutoComplete = False
        Me.txtSPayer.AutoCompleteProcedure = ""
        Me.txtSPayer.BCObjectUIO = Nothing
        Me.txtSPayer.BindingObjectID = Nothing
        Me.txtSPayer.BindingObjectIDDefault = Nothing
        Me.txtSPayer.BindingObjectOID = ""
        Me.txtSPayer.ColumnName = "ParentId"
        Me.txtSPayer.ControlToAdjusting = Nothing
        Me.txtSPayer.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSPayer.HierarchyStartOIDR = Nothing
        Me.txtSPayer.IsValid = True
        Me.txtSPayer.MultiObject = True
        Me.txtSPayer.Name = "txtSPayer"
        Me.txtSPayer.NewObjectCloseAfterSave = True
        Me.txtSPayer.NewObjectCreateEnable = False
        Me.txtSPayer.Objects = Nothing
        Me.txtSPayer.ParentControl = Nothing
        Me.txtSPayer.SelectedObject = Nothing
        Me.txtSPayer.SelectedRow = Nothing
        Me.txtSPayer.SelectEnable = True
        Me.txtSPayer.SelectType = BCViews.txtSelect.enumTxtSelectType.Load
        Me.txtSPayer.ShowButtonAdd = True
        Me.txtSPayer.ShowButtonClear = True
        Me.txtSPayer.ShowButtonSelect = True
        Me.txtSPayer.ShowCheckBox = False
        Me.txtSPayer.ShowFullPath = False
        Me.txtSPayer.ShowLabel = False
        Me.txtSPayer.SQLCommandParameters = Nothing
        Me.txtSPayer.SQLCommandText = Nothing
        '
        'txtNumber
        '
        resources.ApplyResources(Me.txtNumber, "txtNumber")
        Me.txtNumber.BackColor = System.Drawing.SystemColors.Control
        Me.txtNumber.InputFormat = ""
        Me.txtNumber.IsCanBeEmpty = True
        Me.txtNumber.IsValid = True
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.NumericValue = CType(0, Decimal)
        Me.txtNumber.RangeMax = CType(999999999, Decimal)
        Me.txtNumber.RangeMin = CType(0, Decimal)
        Me.txtNumber.ReadOnly = True
        Me.txtNumber.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtNumber.StringInputValidationCustomPattern = ""
        Me.txtNumber.WaterMark = ""
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'tabMain
        '
        resources.ApplyResources(Me.tabMain, "tabMain")
        Me.tabMain.Controls.Add(Me.tabData)
        Me.tabMain.Controls.Add(Me.tabTaxes)
        Me.tabMain.Controls.Add(Me.tabCalculatedTax)
        Me.tabMain.Controls.Add(Me.tabAreas)
        Me.tabMain.Controls.Add(Me.tabAttaches)
        Me.tabMain.Controls.Add(Me.tabHistory)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        '
        'tabCalculatedTax
        '
        resources.ApplyResources(Me.tabCalculatedTax, "tabCalculatedTax")
        Me.tabCalculatedTax.Controls.Add(Me.lvwTaxValues)
        Me.tabCalculatedTax.Name = "tabCalculatedTax"
        Me.tabCalculatedTax.UseVisualStyleBackColor = True
        '
        'lvwTaxValues
        '
        resources.ApplyResources(Me.lvwTaxValues, "lvwTaxValues")
        Me.lvwTaxValues.AllowDrop = True
        Me.lvwTaxValues.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwTaxValues.BackgroundTextX = 5
        Me.lvwTaxValues.BackgroundTextY = 50
        Me.lvwTaxValues.BCObjectUIO = Nothing
        Me.lvwTaxValues.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colTax, Me.colTariff, Me.colValue, Me.colPeriodicity, Me.colSum, Me.colDate, Me.colFrom, Me.colTo, Me.colInvoice, Me.colInvoiceDate, Me.colCreadedDate})
        Me.lvwTaxValues.ContextMenuStrip = Me.mnuTaxValues
        Me.lvwTaxValues.DependentRowContextMenuStrip = Nothing
        Me.lvwTaxValues.DependentRowForingKey = Nothing
        Me.lvwTaxValues.DependentTableName = Nothing
        Me.lvwTaxValues.EnableMenuToDeskTop = True
        Me.lvwTaxValues.FullRowSelect = True
        Me.lvwTaxValues.GridLines = True
        Me.lvwTaxValues.HideSelection = False
        Me.lvwTaxValues.Name = "lvwTaxValues"
        Me.lvwTaxValues.RowKey = Nothing
        Me.lvwTaxValues.UseCompatibleStateImageBehavior = False
        Me.lvwTaxValues.View = System.Windows.Forms.View.Details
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
        'colInvoiceDate
        '
        resources.ApplyResources(Me.colInvoiceDate, "colInvoiceDate")
        '
        'colCreadedDate
        '
        resources.ApplyResources(Me.colCreadedDate, "colCreadedDate")
        '
        'mnuTaxValues
        '
        resources.ApplyResources(Me.mnuTaxValues, "mnuTaxValues")
        Me.mnuTaxValues.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCalculateTax, Me.mnuCreateInvoce, Me.ToolStripSeparator2, Me.mnuEdit, Me.mnuDeleteTaxCalculation})
        Me.mnuTaxValues.Name = "mnuMain"
        '
        'mnuCalculateTax
        '
        resources.ApplyResources(Me.mnuCalculateTax, "mnuCalculateTax")
        Me.mnuCalculateTax.Name = "mnuCalculateTax"
        '
        'mnuCreateInvoce
        '
        resources.ApplyResources(Me.mnuCreateInvoce, "mnuCreateInvoce")
        Me.mnuCreateInvoce.Name = "mnuCreateInvoce"
        '
        'ToolStripSeparator2
        '
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'mnuEdit
        '
        resources.ApplyResources(Me.mnuEdit, "mnuEdit")
        Me.mnuEdit.Name = "mnuEdit"
        '
        'mnuDeleteTaxCalculation
        '
        resources.ApplyResources(Me.mnuDeleteTaxCalculation, "mnuDeleteTaxCalculation")
        Me.mnuDeleteTaxCalculation.Name = "mnuDeleteTaxCalculation"
        '
        'tabAreas
        '
        resources.ApplyResources(Me.tabAreas, "tabAreas")
        Me.tabAreas.Controls.Add(Me.lvwAreas)
        Me.tabAreas.Name = "tabAreas"
        Me.tabAreas.UseVisualStyleBackColor = True
        '
        'lvwAreas
        '
        resources.ApplyResources(Me.lvwAreas, "lvwAreas")
        Me.lvwAreas.AllowDrop = True
        Me.lvwAreas.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwAreas.BackgroundTextX = 5
        Me.lvwAreas.BackgroundTextY = 50
        Me.lvwAreas.BCObjectUIO = Nothing
        Me.lvwAreas.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.AreaAddress, Me.Number, Me.CommonArea, Me.ClientArea, Me.Description, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader16})
        Me.lvwAreas.ContextMenuStrip = Me.mnuAsssets
        Me.lvwAreas.DependentRowContextMenuStrip = Nothing
        Me.lvwAreas.DependentRowForingKey = Nothing
        Me.lvwAreas.DependentTableName = Nothing
        Me.lvwAreas.FullRowSelect = True
        Me.lvwAreas.GridLines = True
        Me.lvwAreas.HideSelection = False
        Me.lvwAreas.Name = "lvwAreas"
        Me.lvwAreas.RowKey = Nothing
        Me.lvwAreas.UseCompatibleStateImageBehavior = False
        Me.lvwAreas.View = System.Windows.Forms.View.Details
        '
        'AreaAddress
        '
        resources.ApplyResources(Me.AreaAddress, "AreaAddress")
        '
        'Number
        '
        resources.ApplyResources(Me.Number, "Number")
        '
        'CommonArea
        '
        resources.ApplyResources(Me.CommonArea, "CommonArea")
        '
        'ClientArea
        '
        resources.ApplyResources(Me.ClientArea, "ClientArea")
        '
        'Description
        '
        resources.ApplyResources(Me.Description, "Description")
        '
        'ColumnHeader9
        '
        resources.ApplyResources(Me.ColumnHeader9, "ColumnHeader9")
        '
        'ColumnHeader10
        '
        resources.ApplyResources(Me.ColumnHeader10, "ColumnHeader10")
        '
        'ColumnHeader14
        '
        resources.ApplyResources(Me.ColumnHeader14, "ColumnHeader14")
        '
        'ColumnHeader15
        '
        resources.ApplyResources(Me.ColumnHeader15, "ColumnHeader15")
        '
        'ColumnHeader16
        '
        resources.ApplyResources(Me.ColumnHeader16, "ColumnHeader16")
        '
        'mnuAsssets
        '
        resources.ApplyResources(Me.mnuAsssets, "mnuAsssets")
        Me.mnuAsssets.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToDeskTopArea2, Me.ToolStripSeparator5, Me.mnuAssetAttach, Me.mnuAssetEdit, Me.ToolStripSeparator4, Me.mnuAssetDetach})
        Me.mnuAsssets.Name = "mnuAsssets"
        '
        'mnuToDeskTopArea2
        '
        resources.ApplyResources(Me.mnuToDeskTopArea2, "mnuToDeskTopArea2")
        Me.mnuToDeskTopArea2.Name = "mnuToDeskTopArea2"
        '
        'ToolStripSeparator5
        '
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'mnuAssetAttach
        '
        resources.ApplyResources(Me.mnuAssetAttach, "mnuAssetAttach")
        Me.mnuAssetAttach.Name = "mnuAssetAttach"
        '
        'mnuAssetEdit
        '
        resources.ApplyResources(Me.mnuAssetEdit, "mnuAssetEdit")
        Me.mnuAssetEdit.Name = "mnuAssetEdit"
        '
        'ToolStripSeparator4
        '
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'mnuAssetDetach
        '
        resources.ApplyResources(Me.mnuAssetDetach, "mnuAssetDetach")
        Me.mnuAssetDetach.Name = "mnuAssetDetach"
        '
        'tabAttaches
        '
        resources.ApplyResources(Me.tabAttaches, "tabAttaches")
        Me.tabAttaches.Controls.Add(Me.lvwAttachments)
        Me.tabAttaches.Name = "tabAttaches"
        Me.tabAttaches.UseVisualStyleBackColor = True
        '
        'lvwAttachments
        '
        resources.ApplyResources(Me.lvwAttachments, "lvwAttachments")
        Me.lvwAttachments.AllowDrop = True
        Me.lvwAttachments.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwAttachments.BackgroundTextX = 5
        Me.lvwAttachments.BackgroundTextY = 50
        Me.lvwAttachments.BCObjectUIO = Nothing
        Me.lvwAttachments.ContextMenuStrip = Me.mnuAttachments
        Me.lvwAttachments.DependentRowContextMenuStrip = Nothing
        Me.lvwAttachments.DependentRowForingKey = Nothing
        Me.lvwAttachments.DependentTableName = Nothing
        Me.lvwAttachments.FullRowSelect = True
        Me.lvwAttachments.GridLines = True
        Me.lvwAttachments.HideSelection = False
        Me.lvwAttachments.Name = "lvwAttachments"
        Me.lvwAttachments.RowKey = Nothing
        Me.lvwAttachments.UseCompatibleStateImageBehavior = False
        Me.lvwAttachments.View = System.Windows.Forms.View.Details
        '
        'mnuAttachments
        '
        resources.ApplyResources(Me.mnuAttachments, "mnuAttachments")
        Me.mnuAttachments.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAttachmentShow, Me.mnuAttachmentAdd, Me.mnuAttachmentEdit, Me.ToolStripSeparator3, Me.mnuAttachmentDelete})
        Me.mnuAttachments.Name = "mnuAttaches"
        '
        'mnuAttachmentShow
        '
        resources.ApplyResources(Me.mnuAttachmentShow, "mnuAttachmentShow")
        Me.mnuAttachmentShow.Name = "mnuAttachmentShow"
        '
        'mnuAttachmentAdd
        '
        resources.ApplyResources(Me.mnuAttachmentAdd, "mnuAttachmentAdd")
        Me.mnuAttachmentAdd.Name = "mnuAttachmentAdd"
        '
        'mnuAttachmentEdit
        '
        resources.ApplyResources(Me.mnuAttachmentEdit, "mnuAttachmentEdit")
        Me.mnuAttachmentEdit.Name = "mnuAttachmentEdit"
        '
        'ToolStripSeparator3
        '
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'mnuAttachmentDelete
        '
        resources.ApplyResources(Me.mnuAttachmentDelete, "mnuAttachmentDelete")
        Me.mnuAttachmentDelete.Name = "mnuAttachmentDelete"
        '
        'tabHistory
        '
        resources.ApplyResources(Me.tabHistory, "tabHistory")
        Me.tabHistory.Controls.Add(Me.SplitContainer1)
        Me.tabHistory.Name = "tabHistory"
        Me.tabHistory.UseVisualStyleBackColor = True
        '
        'txtGroup
        '
        resources.ApplyResources(Me.txtGroup, "txtGroup")
        Me.txtGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.[End]
        Me.txtGroup.AllowNull = False
        Me.txtGroup.AutoComplete = False
        Me.txtGroup.AutoCompleteProcedure = ""
        Me.txtGroup.BCObjectUIO = Nothing
        Me.txtGroup.BindingObjectID = Nothing
        Me.txtGroup.BindingObjectIDDefault = Nothing
        Me.txtGroup.BindingObjectOID = ""
        Me.txtGroup.ColumnName = "ParentId"
        Me.txtGroup.ControlToAdjusting = Nothing
        Me.txtGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtGroup.HierarchyStartOIDR = Nothing
        Me.txtGroup.IsValid = False
        Me.txtGroup.MultiObject = False
        Me.txtGroup.Name = "txtGroup"
        Me.txtGroup.NewObjectCloseAfterSave = True
        Me.txtGroup.NewObjectCreateEnable = False
        Me.txtGroup.Objects = Nothing
        Me.txtGroup.ParentControl = Nothing
        Me.txtGroup.SelectedObject = Nothing
        Me.txtGroup.SelectedRow = Nothing
        Me.txtGroup.SelectEnable = True
        Me.txtGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.Load
        Me.txtGroup.ShowButtonAdd = False
        Me.txtGroup.ShowButtonClear = True
        Me.txtGroup.ShowButtonSelect = True
        Me.txtGroup.ShowCheckBox = False
        Me.txtGroup.ShowFullPath = False
        Me.txtGroup.ShowLabel = True
        Me.txtGroup.SQLCommandParameters = Nothing
        Me.txtGroup.SQLCommandText = Nothing
        '
        'frmRenterClient
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.txtGroup)
        Me.Name = "frmRenterClient"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.txtGroup, 0)
        Me.Controls.SetChildIndex(Me.tabMain, 0)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.mnuTaxes.ResumeLayout(False)
        Me.tabTaxes.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.tabData.ResumeLayout(False)
        Me.tabData.PerformLayout()
        Me.gbKadastra.ResumeLayout(False)
        Me.mnuKadastras.ResumeLayout(False)
        Me.tabMain.ResumeLayout(False)
        Me.tabCalculatedTax.ResumeLayout(False)
        Me.mnuTaxValues.ResumeLayout(False)
        Me.tabAreas.ResumeLayout(False)
        Me.mnuAsssets.ResumeLayout(False)
        Me.tabAttaches.ResumeLayout(False)
        Me.mnuAttachments.ResumeLayout(False)
        Me.tabHistory.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
