Partial Class ContactView
    Inherits BCViews.BCBaseUC

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelUp = New System.Windows.Forms.Panel()
        Me.txtRejectResult = New BCBaseViews.BCTextBox(Me.components)
        Me.txtSSource = New BCViews.txtSelect()
        Me.txtSRejectReason = New BCViews.txtSelect()
        Me.chkReject = New System.Windows.Forms.CheckBox()
        Me.lblReject = New System.Windows.Forms.Label()
        Me.lblContactSource = New System.Windows.Forms.Label()
        Me.dtpDate = New BCBaseViews.BCTextBoxWithLabel()
        Me.txtNumber = New BCBaseViews.BCTextBoxWithLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtSContract = New BCViews.txtSelect()
        Me.txtSClientContactPerson = New BCViews.txtSelect()
        Me.txtClientContactPerson = New BCBaseViews.BCTextBoxWithLabel()
        Me.txtSClientAddress = New BCViews.txtSelect()
        Me.txtClientAddress = New BCBaseViews.BCTextBoxWithLabel()
        Me.txtSClient = New BCViews.txtSelect()
        Me.BcLineWithLabel1 = New BCBaseViews.BCLineWithLabel()
        Me.PanelTasks = New System.Windows.Forms.Panel()
        Me.txtInformation = New BCBaseViews.BCTextBox(Me.components)
        Me.tcContact = New System.Windows.Forms.TabControl()
        Me.tbpActual = New System.Windows.Forms.TabPage()
        Me.lvwActual = New BCBaseViews.BCListView(Me.components)
        Me.tbpContactTasks = New System.Windows.Forms.TabPage()
        Me.lvwTasks = New BCBaseViews.BCListView(Me.components)
        Me.mnuTasks = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTaskAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTaskEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTaskDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbpDocuments = New System.Windows.Forms.TabPage()
        Me.lvwDocuments = New BCBaseViews.BCListView(Me.components)
        Me.BcLineWithLabel2 = New BCBaseViews.BCLineWithLabel()
        Me.mnuDocuments = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDocumentsToDesktop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDocumentAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDocumentsAddNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDocumentAddNewFromOld = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDocumentConnect = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDocumentDisconnect = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblProject = New System.Windows.Forms.Label()
        Me.lblProjectName = New System.Windows.Forms.Label()
        Me.mnuRepairs = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRepairToDesktop = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRepairNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRepairConnect = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRepairDisconnect = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAttachment = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAttachmentShow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAttachmentAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAttachmentEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAttachmentDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProject = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnExportToWord = New System.Windows.Forms.Button()
        Me.TableLayoutPanel.SuspendLayout()
        Me.PanelUp.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelTasks.SuspendLayout()
        Me.tcContact.SuspendLayout()
        Me.tbpActual.SuspendLayout()
        Me.tbpContactTasks.SuspendLayout()
        Me.mnuTasks.SuspendLayout()
        Me.tbpDocuments.SuspendLayout()
        Me.mnuDocuments.SuspendLayout()
        Me.mnuRepairs.SuspendLayout()
        Me.mnuAttachment.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(643, 0)
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(621, 0)
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(3, 438)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(90, 438)
        '
        'TableLayoutPanel
        '
        Me.TableLayoutPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel.ColumnCount = 1
        Me.TableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel.Controls.Add(Me.PanelUp, 0, 0)
        Me.TableLayoutPanel.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel.Controls.Add(Me.PanelTasks, 0, 2)
        Me.TableLayoutPanel.Location = New System.Drawing.Point(4, 19)
        Me.TableLayoutPanel.Name = "TableLayoutPanel"
        Me.TableLayoutPanel.RowCount = 3
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel.Size = New System.Drawing.Size(662, 413)
        Me.TableLayoutPanel.TabIndex = 5
        '
        'PanelUp
        '
        Me.PanelUp.Controls.Add(Me.txtRejectResult)
        Me.PanelUp.Controls.Add(Me.txtSSource)
        Me.PanelUp.Controls.Add(Me.txtSRejectReason)
        Me.PanelUp.Controls.Add(Me.chkReject)
        Me.PanelUp.Controls.Add(Me.lblReject)
        Me.PanelUp.Controls.Add(Me.lblContactSource)
        Me.PanelUp.Controls.Add(Me.dtpDate)
        Me.PanelUp.Controls.Add(Me.txtNumber)
        Me.PanelUp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelUp.Location = New System.Drawing.Point(3, 3)
        Me.PanelUp.Name = "PanelUp"
        Me.PanelUp.Size = New System.Drawing.Size(656, 49)
        Me.PanelUp.TabIndex = 0
        '
        'txtRejectResult
        '
        Me.txtRejectResult.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRejectResult.BackColor = System.Drawing.SystemColors.Window
        Me.txtRejectResult.InputFormat = ""
        Me.txtRejectResult.IsCanBeEmpty = True
        Me.txtRejectResult.IsValid = True
        Me.txtRejectResult.Location = New System.Drawing.Point(374, 26)
        Me.txtRejectResult.Name = "txtRejectResult"
        Me.txtRejectResult.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtRejectResult.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtRejectResult.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtRejectResult.Size = New System.Drawing.Size(278, 20)
        Me.txtRejectResult.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtRejectResult.StringInputValidationCustomPattern = ""
        Me.txtRejectResult.TabIndex = 1
        '
        'txtSSource
        '
        Me.txtSSource.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.LabelToControl
        Me.txtSSource.AllowNull = False
        Me.txtSSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSSource.AutoComplete = True
        Me.txtSSource.AutoCompleteProcedure = ""
        Me.txtSSource.BCObjectUIO = Nothing
        Me.txtSSource.BindingObjectID = Nothing
        Me.txtSSource.BindingObjectIDDefault = Nothing
        Me.txtSSource.BindingObjectOID = ""
        Me.txtSSource.ColumnName = "ParentId"
        Me.txtSSource.ControlToAdjusting = Nothing
        Me.txtSSource.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSSource.HierarchyStartOIDR = Nothing
        Me.txtSSource.IsValid = False
        Me.txtSSource.LabelText = ""
        Me.txtSSource.Location = New System.Drawing.Point(460, 3)
        Me.txtSSource.MultiObject = False
        Me.txtSSource.Name = "txtSSource"
        Me.txtSSource.NewObjectCloseAfterSave = True
        Me.txtSSource.NewObjectCreateEnable = False
        Me.txtSSource.Objects = Nothing
        Me.txtSSource.ParentControl = Nothing
        Me.txtSSource.SelectedObject = Nothing
        Me.txtSSource.SelectedRow = Nothing
        Me.txtSSource.SelectEnable = True
        Me.txtSSource.SelectType = BCViews.txtSelect.enumTxtSelectType.WithSelect
        Me.txtSSource.ShowButtonAdd = False
        Me.txtSSource.ShowButtonClear = True
        Me.txtSSource.ShowButtonSelect = True
        Me.txtSSource.ShowCheckBox = False
        Me.txtSSource.ShowFullPath = False
        Me.txtSSource.ShowLabel = True
        Me.txtSSource.Size = New System.Drawing.Size(192, 20)
        Me.txtSSource.SQLCommandParameters = Nothing
        Me.txtSSource.SQLCommandText = Nothing
        Me.txtSSource.TabIndex = 7
        Me.txtSSource.TextBoxLeftMargin = 0
        '
        'txtSRejectReason
        '
        Me.txtSRejectReason.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.LabelToControl
        Me.txtSRejectReason.AllowNull = False
        Me.txtSRejectReason.AutoComplete = True
        Me.txtSRejectReason.AutoCompleteProcedure = ""
        Me.txtSRejectReason.BCObjectUIO = Nothing
        Me.txtSRejectReason.BindingObjectID = Nothing
        Me.txtSRejectReason.BindingObjectIDDefault = Nothing
        Me.txtSRejectReason.BindingObjectOID = ""
        Me.txtSRejectReason.ColumnName = "ParentId"
        Me.txtSRejectReason.ControlToAdjusting = Nothing
        Me.txtSRejectReason.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSRejectReason.HierarchyStartOIDR = Nothing
        Me.txtSRejectReason.IsValid = False
        Me.txtSRejectReason.LabelText = ""
        Me.txtSRejectReason.Location = New System.Drawing.Point(101, 26)
        Me.txtSRejectReason.MultiObject = False
        Me.txtSRejectReason.Name = "txtSRejectReason"
        Me.txtSRejectReason.NewObjectCloseAfterSave = True
        Me.txtSRejectReason.NewObjectCreateEnable = False
        Me.txtSRejectReason.Objects = Nothing
        Me.txtSRejectReason.ParentControl = Nothing
        Me.txtSRejectReason.SelectedObject = Nothing
        Me.txtSRejectReason.SelectedRow = Nothing
        Me.txtSRejectReason.SelectEnable = True
        Me.txtSRejectReason.SelectType = BCViews.txtSelect.enumTxtSelectType.WithSelect
        Me.txtSRejectReason.ShowButtonAdd = False
        Me.txtSRejectReason.ShowButtonClear = False
        Me.txtSRejectReason.ShowButtonSelect = True
        Me.txtSRejectReason.ShowCheckBox = False
        Me.txtSRejectReason.ShowFullPath = False
        Me.txtSRejectReason.ShowLabel = True
        Me.txtSRejectReason.Size = New System.Drawing.Size(267, 20)
        Me.txtSRejectReason.SQLCommandParameters = Nothing
        Me.txtSRejectReason.SQLCommandText = Nothing
        Me.txtSRejectReason.TabIndex = 7
        Me.txtSRejectReason.TextBoxLeftMargin = 0
        '
        'chkReject
        '
        Me.chkReject.AutoSize = True
        Me.chkReject.Location = New System.Drawing.Point(63, 31)
        Me.chkReject.Name = "chkReject"
        Me.chkReject.Size = New System.Drawing.Size(15, 14)
        Me.chkReject.TabIndex = 6
        Me.chkReject.UseVisualStyleBackColor = True
        '
        'lblReject
        '
        Me.lblReject.AutoSize = True
        Me.lblReject.Location = New System.Drawing.Point(3, 31)
        Me.lblReject.Name = "lblReject"
        Me.lblReject.Size = New System.Drawing.Size(48, 13)
        Me.lblReject.TabIndex = 4
        Me.lblReject.Text = "Atmesta:"
        '
        'lblContactSource
        '
        Me.lblContactSource.AutoSize = True
        Me.lblContactSource.Location = New System.Drawing.Point(373, 5)
        Me.lblContactSource.Margin = New System.Windows.Forms.Padding(0)
        Me.lblContactSource.Name = "lblContactSource"
        Me.lblContactSource.Size = New System.Drawing.Size(84, 13)
        Me.lblContactSource.TabIndex = 4
        Me.lblContactSource.Text = "Priėmimo būdas:"
        '
        'dtpDate
        '
        Me.dtpDate.DefaultValue = ""
        Me.dtpDate.InputFormat = ""
        Me.dtpDate.InputType = BCBaseViews.BCTextBox.enumInputType.Normal
        Me.dtpDate.IsCanBeEmpty = True
        Me.dtpDate.LabelText = "Data:"
        Me.dtpDate.LeftMarginTextBox = 35
        Me.dtpDate.Location = New System.Drawing.Point(212, 4)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.dtpDate.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.dtpDate.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.dtpDate.ReadOnlyTextBox = True
        Me.dtpDate.Size = New System.Drawing.Size(156, 20)
        Me.dtpDate.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.dtpDate.StringInputValidationCustomPattern = ""
        Me.dtpDate.TabIndex = 3
        Me.dtpDate.TextMaxLength = CType(32767, Short)
        Me.dtpDate.WithDecimals = True
        Me.dtpDate.WithNegative = False
        '
        'txtNumber
        '
        Me.txtNumber.DefaultValue = ""
        Me.txtNumber.InputFormat = ""
        Me.txtNumber.InputType = BCBaseViews.BCTextBox.enumInputType.Normal
        Me.txtNumber.IsCanBeEmpty = True
        Me.txtNumber.LabelText = "Numeris:"
        Me.txtNumber.LeftMarginTextBox = 100
        Me.txtNumber.Location = New System.Drawing.Point(3, 4)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNumber.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtNumber.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNumber.ReadOnlyTextBox = True
        Me.txtNumber.Size = New System.Drawing.Size(203, 20)
        Me.txtNumber.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtNumber.StringInputValidationCustomPattern = ""
        Me.txtNumber.TabIndex = 0
        Me.txtNumber.TextMaxLength = CType(32767, Short)
        Me.txtNumber.WithDecimals = True
        Me.txtNumber.WithNegative = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtSContract)
        Me.Panel1.Controls.Add(Me.txtSClientContactPerson)
        Me.Panel1.Controls.Add(Me.txtSClientAddress)
        Me.Panel1.Controls.Add(Me.txtSClient)
        Me.Panel1.Controls.Add(Me.BcLineWithLabel1)
        Me.Panel1.Controls.Add(Me.txtClientContactPerson)
        Me.Panel1.Controls.Add(Me.txtClientAddress)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 58)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(656, 94)
        Me.Panel1.TabIndex = 10
        '
        'txtSContract
        '
        Me.txtSContract.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.LabelToControl
        Me.txtSContract.AllowNull = True
        Me.txtSContract.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSContract.AutoComplete = False
        Me.txtSContract.AutoCompleteProcedure = ""
        Me.txtSContract.BCObjectUIO = Nothing
        Me.txtSContract.BindingObjectID = Nothing
        Me.txtSContract.BindingObjectIDDefault = Nothing
        Me.txtSContract.BindingObjectOID = ""
        Me.txtSContract.ColumnName = "ParentId"
        Me.txtSContract.ControlToAdjusting = Nothing
        Me.txtSContract.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSContract.HierarchyStartOIDR = Nothing
        Me.txtSContract.IsValid = True
        Me.txtSContract.LabelText = "Sutartis:"
        Me.txtSContract.Location = New System.Drawing.Point(3, 74)
        Me.txtSContract.MultiObject = False
        Me.txtSContract.Name = "txtSContract"
        Me.txtSContract.NewObjectCloseAfterSave = True
        Me.txtSContract.NewObjectCreateEnable = False
        Me.txtSContract.Objects = Nothing
        Me.txtSContract.ParentControl = Nothing
        Me.txtSContract.ReadFullSelectedObject = False
        Me.txtSContract.SelectedObject = Nothing
        Me.txtSContract.SelectedRow = Nothing
        Me.txtSContract.SelectEnable = True
        Me.txtSContract.SelectType = BCViews.txtSelect.enumTxtSelectType.WithSelect
        Me.txtSContract.ShowButtonAdd = False
        Me.txtSContract.ShowButtonClear = True
        Me.txtSContract.ShowButtonSelect = True
        Me.txtSContract.ShowCheckBox = False
        Me.txtSContract.ShowFullPath = False
        Me.txtSContract.ShowLabel = True
        Me.txtSContract.Size = New System.Drawing.Size(649, 20)
        Me.txtSContract.SQLCommandParameters = Nothing
        Me.txtSContract.SQLCommandText = Nothing
        Me.txtSContract.TabIndex = 3
        Me.txtSContract.TextBoxLeftMargin = 100
        '
        'txtSClientContactPerson
        '
        Me.txtSClientContactPerson.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.ControlToLabel
        Me.txtSClientContactPerson.AllowNull = True
        Me.txtSClientContactPerson.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSClientContactPerson.AutoComplete = False
        Me.txtSClientContactPerson.AutoCompleteProcedure = ""
        Me.txtSClientContactPerson.BCObjectUIO = Nothing
        Me.txtSClientContactPerson.BindingObjectID = Nothing
        Me.txtSClientContactPerson.BindingObjectIDDefault = Nothing
        Me.txtSClientContactPerson.BindingObjectOID = ""
        Me.txtSClientContactPerson.ColumnName = "ParentId"
        Me.txtSClientContactPerson.ControlToAdjusting = Me.txtClientContactPerson
        Me.txtSClientContactPerson.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSClientContactPerson.HierarchyStartOIDR = Nothing
        Me.txtSClientContactPerson.IsValid = True
        Me.txtSClientContactPerson.LabelText = "Kontaktinis asmuo:"
        Me.txtSClientContactPerson.Location = New System.Drawing.Point(610, 52)
        Me.txtSClientContactPerson.MultiObject = False
        Me.txtSClientContactPerson.Name = "txtSClientContactPerson"
        Me.txtSClientContactPerson.NewObjectCloseAfterSave = True
        Me.txtSClientContactPerson.NewObjectCreateEnable = False
        Me.txtSClientContactPerson.Objects = Nothing
        Me.txtSClientContactPerson.ParentControl = Nothing
        Me.txtSClientContactPerson.SelectedObject = Nothing
        Me.txtSClientContactPerson.SelectedRow = Nothing
        Me.txtSClientContactPerson.SelectEnable = True
        Me.txtSClientContactPerson.SelectType = BCViews.txtSelect.enumTxtSelectType.WithoutSelect
        Me.txtSClientContactPerson.ShowButtonAdd = False
        Me.txtSClientContactPerson.ShowButtonClear = True
        Me.txtSClientContactPerson.ShowButtonSelect = True
        Me.txtSClientContactPerson.ShowCheckBox = False
        Me.txtSClientContactPerson.ShowFullPath = False
        Me.txtSClientContactPerson.ShowLabel = True
        Me.txtSClientContactPerson.Size = New System.Drawing.Size(42, 20)
        Me.txtSClientContactPerson.SQLCommandParameters = Nothing
        Me.txtSClientContactPerson.SQLCommandText = "DO0000100_GetFirmCONTACTS"
        Me.txtSClientContactPerson.TabIndex = 2
        Me.txtSClientContactPerson.TextBoxLeftMargin = 100
        '
        'txtClientContactPerson
        '
        Me.txtClientContactPerson.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtClientContactPerson.DefaultValue = ""
        Me.txtClientContactPerson.InputFormat = ""
        Me.txtClientContactPerson.InputType = BCBaseViews.BCTextBox.enumInputType.Normal
        Me.txtClientContactPerson.IsCanBeEmpty = True
        Me.txtClientContactPerson.LabelText = "Kontaktinis asmuo:"
        Me.txtClientContactPerson.LeftMarginTextBox = 100
        Me.txtClientContactPerson.Location = New System.Drawing.Point(3, 52)
        Me.txtClientContactPerson.Name = "txtClientContactPerson"
        Me.txtClientContactPerson.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtClientContactPerson.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtClientContactPerson.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtClientContactPerson.ReadOnlyTextBox = False
        Me.txtClientContactPerson.Size = New System.Drawing.Size(606, 20)
        Me.txtClientContactPerson.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtClientContactPerson.StringInputValidationCustomPattern = ""
        Me.txtClientContactPerson.TabIndex = 1
        Me.txtClientContactPerson.TextMaxLength = CType(32767, Short)
        Me.txtClientContactPerson.WithDecimals = True
        Me.txtClientContactPerson.WithNegative = False
        '
        'txtSClientAddress
        '
        Me.txtSClientAddress.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.ControlToLabel
        Me.txtSClientAddress.AllowNull = True
        Me.txtSClientAddress.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSClientAddress.AutoComplete = False
        Me.txtSClientAddress.AutoCompleteProcedure = ""
        Me.txtSClientAddress.BCObjectUIO = Nothing
        Me.txtSClientAddress.BindingObjectID = Nothing
        Me.txtSClientAddress.BindingObjectIDDefault = Nothing
        Me.txtSClientAddress.BindingObjectOID = ""
        Me.txtSClientAddress.ColumnName = "ParentId"
        Me.txtSClientAddress.ControlToAdjusting = Me.txtClientAddress
        Me.txtSClientAddress.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSClientAddress.HierarchyStartOIDR = Nothing
        Me.txtSClientAddress.IsValid = True
        Me.txtSClientAddress.LabelText = "Užsakovo adresas:"
        Me.txtSClientAddress.Location = New System.Drawing.Point(610, 30)
        Me.txtSClientAddress.MultiObject = False
        Me.txtSClientAddress.Name = "txtSClientAddress"
        Me.txtSClientAddress.NewObjectCloseAfterSave = True
        Me.txtSClientAddress.NewObjectCreateEnable = False
        Me.txtSClientAddress.Objects = Nothing
        Me.txtSClientAddress.ParentControl = Nothing
        Me.txtSClientAddress.SelectedObject = Nothing
        Me.txtSClientAddress.SelectedRow = Nothing
        Me.txtSClientAddress.SelectEnable = True
        Me.txtSClientAddress.SelectType = BCViews.txtSelect.enumTxtSelectType.WithoutSelect
        Me.txtSClientAddress.ShowButtonAdd = False
        Me.txtSClientAddress.ShowButtonClear = True
        Me.txtSClientAddress.ShowButtonSelect = True
        Me.txtSClientAddress.ShowCheckBox = False
        Me.txtSClientAddress.ShowFullPath = False
        Me.txtSClientAddress.ShowLabel = True
        Me.txtSClientAddress.Size = New System.Drawing.Size(42, 20)
        Me.txtSClientAddress.SQLCommandParameters = Nothing
        Me.txtSClientAddress.SQLCommandText = "DO0000100_GetFirmAddresses"
        Me.txtSClientAddress.TabIndex = 11
        Me.txtSClientAddress.TextBoxLeftMargin = 100
        '
        'txtClientAddress
        '
        Me.txtClientAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtClientAddress.DefaultValue = ""
        Me.txtClientAddress.InputFormat = ""
        Me.txtClientAddress.InputType = BCBaseViews.BCTextBox.enumInputType.Normal
        Me.txtClientAddress.IsCanBeEmpty = True
        Me.txtClientAddress.LabelText = "Užsakovo adresas:"
        Me.txtClientAddress.LeftMarginTextBox = 100
        Me.txtClientAddress.Location = New System.Drawing.Point(3, 30)
        Me.txtClientAddress.Name = "txtClientAddress"
        Me.txtClientAddress.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtClientAddress.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtClientAddress.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtClientAddress.ReadOnlyTextBox = False
        Me.txtClientAddress.Size = New System.Drawing.Size(606, 20)
        Me.txtClientAddress.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtClientAddress.StringInputValidationCustomPattern = ""
        Me.txtClientAddress.TabIndex = 1
        Me.txtClientAddress.TextMaxLength = CType(32767, Short)
        Me.txtClientAddress.WithDecimals = True
        Me.txtClientAddress.WithNegative = False
        '
        'txtSClient
        '
        Me.txtSClient.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.LabelToControl
        Me.txtSClient.AllowDrop = True
        Me.txtSClient.AllowNull = False
        Me.txtSClient.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSClient.AutoComplete = True
        Me.txtSClient.AutoCompleteProcedure = ""
        Me.txtSClient.BCObjectUIO = Nothing
        Me.txtSClient.BindingObjectID = Nothing
        Me.txtSClient.BindingObjectIDDefault = Nothing
        Me.txtSClient.BindingObjectOID = ""
        Me.txtSClient.ColumnName = "ParentId"
        Me.txtSClient.ControlToAdjusting = Nothing
        Me.txtSClient.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSClient.HierarchyShow = True
        Me.txtSClient.HierarchyStartOIDR = Nothing
        Me.txtSClient.IsValid = False
        Me.txtSClient.LabelText = "Užsakovas:"
        Me.txtSClient.Location = New System.Drawing.Point(3, 8)
        Me.txtSClient.MultiObject = False
        Me.txtSClient.Name = "txtSClient"
        Me.txtSClient.NewObjectCloseAfterSave = True
        Me.txtSClient.NewObjectCreateEnable = False
        Me.txtSClient.Objects = Nothing
        Me.txtSClient.ParentControl = Nothing
        Me.txtSClient.ReadFullSelectedObject = False
        Me.txtSClient.SelectedObject = Nothing
        Me.txtSClient.SelectedRow = Nothing
        Me.txtSClient.SelectEnable = True
        Me.txtSClient.SelectType = BCViews.txtSelect.enumTxtSelectType.WithSelect
        Me.txtSClient.ShowButtonAdd = False
        Me.txtSClient.ShowButtonClear = True
        Me.txtSClient.ShowButtonSelect = True
        Me.txtSClient.ShowCheckBox = False
        Me.txtSClient.ShowFullPath = False
        Me.txtSClient.ShowLabel = True
        Me.txtSClient.Size = New System.Drawing.Size(649, 20)
        Me.txtSClient.SQLCommandParameters = Nothing
        Me.txtSClient.SQLCommandText = Nothing
        Me.txtSClient.TabIndex = 0
        Me.txtSClient.TextBoxLeftMargin = 100
        '
        'BcLineWithLabel1
        '
        Me.BcLineWithLabel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel1.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel1.LabelMargin = 0
        Me.BcLineWithLabel1.LabelText = ""
        Me.BcLineWithLabel1.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel1.LineMargin = 3
        Me.BcLineWithLabel1.Location = New System.Drawing.Point(4, -4)
        Me.BcLineWithLabel1.Name = "BcLineWithLabel1"
        Me.BcLineWithLabel1.Size = New System.Drawing.Size(649, 13)
        Me.BcLineWithLabel1.TabIndex = 2
        '
        'PanelTasks
        '
        Me.PanelTasks.Controls.Add(Me.txtInformation)
        Me.PanelTasks.Controls.Add(Me.tcContact)
        Me.PanelTasks.Controls.Add(Me.BcLineWithLabel2)
        Me.PanelTasks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTasks.Location = New System.Drawing.Point(3, 158)
        Me.PanelTasks.Name = "PanelTasks"
        Me.PanelTasks.Size = New System.Drawing.Size(656, 252)
        Me.PanelTasks.TabIndex = 11
        '
        'txtInformation
        '
        Me.txtInformation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInformation.BackColor = System.Drawing.SystemColors.Window
        Me.txtInformation.InputFormat = ""
        Me.txtInformation.IsCanBeEmpty = True
        Me.txtInformation.IsValid = True
        Me.txtInformation.Location = New System.Drawing.Point(6, 9)
        Me.txtInformation.Multiline = True
        Me.txtInformation.Name = "txtInformation"
        Me.txtInformation.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtInformation.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtInformation.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtInformation.Size = New System.Drawing.Size(646, 64)
        Me.txtInformation.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtInformation.StringInputValidationCustomPattern = ""
        Me.txtInformation.TabIndex = 0
        '
        'tcContact
        '
        Me.tcContact.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcContact.Controls.Add(Me.tbpActual)
        Me.tcContact.Controls.Add(Me.tbpContactTasks)
        Me.tcContact.Controls.Add(Me.tbpDocuments)
        Me.tcContact.Location = New System.Drawing.Point(4, 76)
        Me.tcContact.Name = "tcContact"
        Me.tcContact.SelectedIndex = 0
        Me.tcContact.Size = New System.Drawing.Size(648, 173)
        Me.tcContact.TabIndex = 12
        '
        'tbpActual
        '
        Me.tbpActual.Controls.Add(Me.lvwActual)
        Me.tbpActual.Location = New System.Drawing.Point(4, 22)
        Me.tbpActual.Name = "tbpActual"
        Me.tbpActual.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpActual.Size = New System.Drawing.Size(640, 147)
        Me.tbpActual.TabIndex = 0
        Me.tbpActual.Text = " Aktualijos"
        Me.tbpActual.UseVisualStyleBackColor = True
        '
        'lvwActual
        '
        Me.lvwActual.AllowDrop = True
        Me.lvwActual.BackgroundText = ""
        Me.lvwActual.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwActual.BackgroundTextX = 5
        Me.lvwActual.BackgroundTextY = 50
        Me.lvwActual.BCObjectUIO = Nothing
        Me.lvwActual.DependentRowContextMenuStrip = Nothing
        Me.lvwActual.DependentRowForingKey = Nothing
        Me.lvwActual.DependentTableName = Nothing
        Me.lvwActual.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwActual.FullRowSelect = True
        Me.lvwActual.GridLines = True
        Me.lvwActual.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwActual.HideSelection = False
        Me.lvwActual.Location = New System.Drawing.Point(3, 3)
        Me.lvwActual.Name = "lvwActual"
        Me.lvwActual.RowKey = Nothing
        Me.lvwActual.Size = New System.Drawing.Size(634, 141)
        Me.lvwActual.TabIndex = 0
        Me.lvwActual.UseCompatibleStateImageBehavior = False
        Me.lvwActual.View = System.Windows.Forms.View.Details
        '
        'tbpContactTasks
        '
        Me.tbpContactTasks.Controls.Add(Me.lvwTasks)
        Me.tbpContactTasks.Location = New System.Drawing.Point(4, 22)
        Me.tbpContactTasks.Name = "tbpContactTasks"
        Me.tbpContactTasks.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpContactTasks.Size = New System.Drawing.Size(640, 147)
        Me.tbpContactTasks.TabIndex = 1
        Me.tbpContactTasks.Text = "Užduotys"
        Me.tbpContactTasks.UseVisualStyleBackColor = True
        '
        'lvwTasks
        '
        Me.lvwTasks.AllowDrop = True
        Me.lvwTasks.BackgroundText = ""
        Me.lvwTasks.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwTasks.BackgroundTextX = 5
        Me.lvwTasks.BackgroundTextY = 50
        Me.lvwTasks.BCObjectUIO = Nothing
        Me.lvwTasks.ContextMenuStrip = Me.mnuTasks
        Me.lvwTasks.DependentRowContextMenuStrip = Nothing
        Me.lvwTasks.DependentRowForingKey = Nothing
        Me.lvwTasks.DependentTableName = Nothing
        Me.lvwTasks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwTasks.FullRowSelect = True
        Me.lvwTasks.GridLines = True
        Me.lvwTasks.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwTasks.HideSelection = False
        Me.lvwTasks.Location = New System.Drawing.Point(3, 3)
        Me.lvwTasks.Name = "lvwTasks"
        Me.lvwTasks.RowKey = Nothing
        Me.lvwTasks.Size = New System.Drawing.Size(634, 141)
        Me.lvwTasks.TabIndex = 0
        Me.lvwTasks.UseCompatibleStateImageBehavior = False
        Me.lvwTasks.View = System.Windows.Forms.View.Details
        '
        'mnuTasks
        '
        Me.mnuTasks.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTaskAdd, Me.mnuTaskEdit, Me.ToolStripSeparator1, Me.mnuTaskDelete})
        Me.mnuTasks.Name = "mnuTasks"
        Me.mnuTasks.Size = New System.Drawing.Size(129, 76)
        '
        'mnuTaskAdd
        '
        Me.mnuTaskAdd.Name = "mnuTaskAdd"
        Me.mnuTaskAdd.Size = New System.Drawing.Size(128, 22)
        Me.mnuTaskAdd.Text = "Pridėti"
        '
        'mnuTaskEdit
        '
        Me.mnuTaskEdit.Name = "mnuTaskEdit"
        Me.mnuTaskEdit.Size = New System.Drawing.Size(128, 22)
        Me.mnuTaskEdit.Text = "Redaguoti"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(125, 6)
        '
        'mnuTaskDelete
        '
        Me.mnuTaskDelete.Name = "mnuTaskDelete"
        Me.mnuTaskDelete.Size = New System.Drawing.Size(128, 22)
        Me.mnuTaskDelete.Text = "Panaikinti"
        '
        'tbpDocuments
        '
        Me.tbpDocuments.Controls.Add(Me.lvwDocuments)
        Me.tbpDocuments.Location = New System.Drawing.Point(4, 22)
        Me.tbpDocuments.Name = "tbpDocuments"
        Me.tbpDocuments.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpDocuments.Size = New System.Drawing.Size(640, 147)
        Me.tbpDocuments.TabIndex = 2
        Me.tbpDocuments.Text = "Dokumentai"
        Me.tbpDocuments.UseVisualStyleBackColor = True
        '
        'lvwDocuments
        '
        Me.lvwDocuments.AllowDrop = True
        Me.lvwDocuments.BackgroundText = ""
        Me.lvwDocuments.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwDocuments.BackgroundTextX = 5
        Me.lvwDocuments.BackgroundTextY = 50
        Me.lvwDocuments.BCObjectUIO = Nothing
        Me.lvwDocuments.DependentRowContextMenuStrip = Nothing
        Me.lvwDocuments.DependentRowForingKey = Nothing
        Me.lvwDocuments.DependentTableName = Nothing
        Me.lvwDocuments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwDocuments.FullRowSelect = True
        Me.lvwDocuments.GridLines = True
        Me.lvwDocuments.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwDocuments.HideSelection = False
        Me.lvwDocuments.Location = New System.Drawing.Point(3, 3)
        Me.lvwDocuments.Name = "lvwDocuments"
        Me.lvwDocuments.RowKey = Nothing
        Me.lvwDocuments.Size = New System.Drawing.Size(634, 141)
        Me.lvwDocuments.TabIndex = 0
        Me.lvwDocuments.UseCompatibleStateImageBehavior = False
        Me.lvwDocuments.View = System.Windows.Forms.View.Details
        '
        'BcLineWithLabel2
        '
        Me.BcLineWithLabel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel2.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel2.LabelMargin = 5
        Me.BcLineWithLabel2.LabelText = ""
        Me.BcLineWithLabel2.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel2.LineMargin = 3
        Me.BcLineWithLabel2.Location = New System.Drawing.Point(4, -4)
        Me.BcLineWithLabel2.Name = "BcLineWithLabel2"
        Me.BcLineWithLabel2.Size = New System.Drawing.Size(649, 13)
        Me.BcLineWithLabel2.TabIndex = 13
        '
        'mnuDocuments
        '
        Me.mnuDocuments.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDocumentsToDesktop, Me.mnuDocumentAdd, Me.ToolStripSeparator3, Me.mnuDocumentConnect, Me.mnuDocumentDisconnect})
        Me.mnuDocuments.Name = "mnuDocuments"
        Me.mnuDocuments.Size = New System.Drawing.Size(184, 98)
        '
        'mnuDocumentsToDesktop
        '
        Me.mnuDocumentsToDesktop.Name = "mnuDocumentsToDesktop"
        Me.mnuDocumentsToDesktop.Size = New System.Drawing.Size(183, 22)
        Me.mnuDocumentsToDesktop.Text = "Parodyti"
        '
        'mnuDocumentAdd
        '
        Me.mnuDocumentAdd.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDocumentsAddNew, Me.mnuDocumentAddNewFromOld})
        Me.mnuDocumentAdd.Name = "mnuDocumentAdd"
        Me.mnuDocumentAdd.Size = New System.Drawing.Size(183, 22)
        Me.mnuDocumentAdd.Text = "Pridėti"
        '
        'mnuDocumentsAddNew
        '
        Me.mnuDocumentsAddNew.Name = "mnuDocumentsAddNew"
        Me.mnuDocumentsAddNew.Size = New System.Drawing.Size(268, 22)
        Me.mnuDocumentsAddNew.Text = "Naujas dokumentas"
        '
        'mnuDocumentAddNewFromOld
        '
        Me.mnuDocumentAddNewFromOld.Name = "mnuDocumentAddNewFromOld"
        Me.mnuDocumentAddNewFromOld.Size = New System.Drawing.Size(268, 22)
        Me.mnuDocumentAddNewFromOld.Text = "Naujas dokumentas esamo pagrindu"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(180, 6)
        '
        'mnuDocumentConnect
        '
        Me.mnuDocumentConnect.Name = "mnuDocumentConnect"
        Me.mnuDocumentConnect.Size = New System.Drawing.Size(183, 22)
        Me.mnuDocumentConnect.Text = "Prijungti dokumentą"
        '
        'mnuDocumentDisconnect
        '
        Me.mnuDocumentDisconnect.Name = "mnuDocumentDisconnect"
        Me.mnuDocumentDisconnect.Size = New System.Drawing.Size(183, 22)
        Me.mnuDocumentDisconnect.Text = "Atjungti"
        '
        'lblProject
        '
        Me.lblProject.AutoSize = True
        Me.lblProject.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblProject.Location = New System.Drawing.Point(9, 3)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(64, 13)
        Me.lblProject.TabIndex = 6
        Me.lblProject.Text = "Projektas:"
        '
        'lblProjectName
        '
        Me.lblProjectName.AutoSize = True
        Me.lblProjectName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblProjectName.Location = New System.Drawing.Point(79, 3)
        Me.lblProjectName.Name = "lblProjectName"
        Me.lblProjectName.Size = New System.Drawing.Size(0, 13)
        Me.lblProjectName.TabIndex = 6
        '
        'mnuRepairs
        '
        Me.mnuRepairs.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRepairToDesktop, Me.ToolStripSeparator4, Me.mnuRepairNew, Me.ToolStripSeparator6, Me.mnuRepairConnect, Me.mnuRepairDisconnect})
        Me.mnuRepairs.Name = "mnuRepairs"
        Me.mnuRepairs.Size = New System.Drawing.Size(168, 104)
        '
        'mnuRepairToDesktop
        '
        Me.mnuRepairToDesktop.Name = "mnuRepairToDesktop"
        Me.mnuRepairToDesktop.Size = New System.Drawing.Size(167, 22)
        Me.mnuRepairToDesktop.Text = "Parodyti"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(164, 6)
        '
        'mnuRepairNew
        '
        Me.mnuRepairNew.Name = "mnuRepairNew"
        Me.mnuRepairNew.Size = New System.Drawing.Size(167, 22)
        Me.mnuRepairNew.Text = "Naujas remontas"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(164, 6)
        '
        'mnuRepairConnect
        '
        Me.mnuRepairConnect.Name = "mnuRepairConnect"
        Me.mnuRepairConnect.Size = New System.Drawing.Size(167, 22)
        Me.mnuRepairConnect.Text = "Prijungti remontą"
        '
        'mnuRepairDisconnect
        '
        Me.mnuRepairDisconnect.Name = "mnuRepairDisconnect"
        Me.mnuRepairDisconnect.Size = New System.Drawing.Size(167, 22)
        Me.mnuRepairDisconnect.Text = "Atjungti"
        '
        'mnuAttachment
        '
        Me.mnuAttachment.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAttachmentShow, Me.mnuAttachmentAdd, Me.mnuAttachmentEdit, Me.ToolStripSeparator7, Me.mnuAttachmentDelete})
        Me.mnuAttachment.Name = "mnuAttachment"
        Me.mnuAttachment.Size = New System.Drawing.Size(129, 98)
        '
        'mnuAttachmentShow
        '
        Me.mnuAttachmentShow.Name = "mnuAttachmentShow"
        Me.mnuAttachmentShow.Size = New System.Drawing.Size(128, 22)
        Me.mnuAttachmentShow.Text = "Parodiyti"
        '
        'mnuAttachmentAdd
        '
        Me.mnuAttachmentAdd.Name = "mnuAttachmentAdd"
        Me.mnuAttachmentAdd.Size = New System.Drawing.Size(128, 22)
        Me.mnuAttachmentAdd.Text = "Pridėti"
        '
        'mnuAttachmentEdit
        '
        Me.mnuAttachmentEdit.Name = "mnuAttachmentEdit"
        Me.mnuAttachmentEdit.Size = New System.Drawing.Size(128, 22)
        Me.mnuAttachmentEdit.Text = "Redaguoti"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(125, 6)
        '
        'mnuAttachmentDelete
        '
        Me.mnuAttachmentDelete.Name = "mnuAttachmentDelete"
        Me.mnuAttachmentDelete.Size = New System.Drawing.Size(128, 22)
        Me.mnuAttachmentDelete.Text = "Panaikinti"
        '
        'mnuProject
        '
        Me.mnuProject.Name = "mnuProject"
        Me.mnuProject.Size = New System.Drawing.Size(61, 4)
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(475, 438)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(86, 25)
        Me.btnPrint.TabIndex = 10
        Me.btnPrint.Text = "Spausdinti"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnExportToWord
        '
        Me.btnExportToWord.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExportToWord.Location = New System.Drawing.Point(563, 438)
        Me.btnExportToWord.Name = "btnExportToWord"
        Me.btnExportToWord.Size = New System.Drawing.Size(100, 25)
        Me.btnExportToWord.TabIndex = 10
        Me.btnExportToWord.Text = "Perkelti į WORD"
        Me.btnExportToWord.UseVisualStyleBackColor = True
        '
        'ContactView
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.btnExportToWord)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.lblProjectName)
        Me.Controls.Add(Me.lblProject)
        Me.Controls.Add(Me.TableLayoutPanel)
        Me.Name = "ContactView"
        Me.Size = New System.Drawing.Size(666, 464)
        Me.Controls.SetChildIndex(Me.TableLayoutPanel, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.lblProject, 0)
        Me.Controls.SetChildIndex(Me.lblProjectName, 0)
        Me.Controls.SetChildIndex(Me.btnPrint, 0)
        Me.Controls.SetChildIndex(Me.btnExportToWord, 0)
        Me.TableLayoutPanel.ResumeLayout(False)
        Me.PanelUp.ResumeLayout(False)
        Me.PanelUp.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.PanelTasks.ResumeLayout(False)
        Me.PanelTasks.PerformLayout()
        Me.tcContact.ResumeLayout(False)
        Me.tbpActual.ResumeLayout(False)
        Me.tbpContactTasks.ResumeLayout(False)
        Me.mnuTasks.ResumeLayout(False)
        Me.tbpDocuments.ResumeLayout(False)
        Me.mnuDocuments.ResumeLayout(False)
        Me.mnuRepairs.ResumeLayout(False)
        Me.mnuAttachment.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
