Partial Class frmContract
    Inherits BCViews.BCBaseUC

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.lvwActualInfo = New BCBaseViews.BCListView(Me.components)
        Me.mnuDocumentInfo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDocumentInfoShow = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtTotal = New BCBaseViews.BCTextBox(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtContractSum = New BCBaseViews.BCTextBox(Me.components)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtOfferSum = New BCBaseViews.BCTextBox(Me.components)
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtVAT = New BCBaseViews.BCTextBox(Me.components)
        Me.txtOfferVATSum = New BCBaseViews.BCTextBox(Me.components)
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtRate = New BCBaseViews.BCTextBox(Me.components)
        Me.cmbCurrency = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtFine = New BCBaseViews.BCTextBox(Me.components)
        Me.lvwStatus = New BCBaseViews.BCListView(Me.components)
        Me.mnuStatus = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuStatusAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuStatusEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuStatusDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtContractObject = New BCBaseViews.BCTextBox(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtContractType = New BCViews.txtSelect()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lvwExecPlan = New BCBaseViews.BCListView(Me.components)
        Me.mnuExecutionPlans = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuExecPlanNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExecPlanEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExecPlanDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.tcPayments = New System.Windows.Forms.TabControl()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.lvwDocPayments = New BCBaseViews.BCListView(Me.components)
        Me.mnuPaymentDocuments = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPaymentDocumentToDeskTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.lvwPaymentPlan = New BCBaseViews.BCListView(Me.components)
        Me.mnuPlanPayment = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPlanPaymentNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPlanPaymentEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPlanPaymentDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.lvwPaymentFact = New BCBaseViews.BCListView(Me.components)
        Me.mnuPaymentFact = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPaymentFactToDeskTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.lvwPaymentTemplates = New BCBaseViews.BCListView(Me.components)
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.lvwDiscount = New BCBaseViews.BCListView(Me.components)
        Me.mnuDiscount = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDiscountNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDiscountEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDiscountDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.lvwGoods = New BCBaseViews.BCListView(Me.components)
        Me.mnuGoods = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuGoodNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGoodEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGoodToDeskTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGoodDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.lvwDocuments = New BCBaseViews.BCListView(Me.components)
        Me.mnuTradeDocuments = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTradeDocConnect = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTradeDocNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTradeDocBasedOnContext = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTradeDocToDeskTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTradeDocRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTradeDocDisconnect = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.lvwContent = New BCBaseViews.BCListView(Me.components)
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.lvwOtherDocuments = New BCBaseViews.BCListView(Me.components)
        Me.mnuOtherDocuments = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuOtherDocNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOtherDocEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuOtherDocDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbSides = New System.Windows.Forms.GroupBox()
        Me.lvwSides = New BCBaseViews.BCListView(Me.components)
        Me.mnuSides = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSideNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSideOwn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSideEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSideToDeskTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSideDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.dtpDateTo = New BCViews.BCDate()
        Me.dtpDateFrom = New BCViews.BCDate()
        Me.txtNumber = New BCBaseViews.BCTextBoxWithLabel()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.mnuDocumentInfo.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.mnuStatus.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.mnuExecutionPlans.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.tcPayments.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.mnuPaymentDocuments.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.mnuPlanPayment.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.mnuPaymentFact.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.mnuDiscount.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.mnuGoods.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.mnuTradeDocuments.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.mnuOtherDocuments.SuspendLayout()
        Me.gbSides.SuspendLayout()
        Me.mnuSides.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(661, 0)
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(639, 0)
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(3, 495)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(90, 495)
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Location = New System.Drawing.Point(4, 120)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(678, 372)
        Me.TabControl1.TabIndex = 5
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.lvwActualInfo)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage1.Controls.Add(Me.lvwStatus)
        Me.TabPage1.Controls.Add(Me.txtContractObject)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.txtContractType)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(1)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(670, 346)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Aktualijos"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'lvwActualInfo
        '
        Me.lvwActualInfo.AllowDrop = True
        Me.lvwActualInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top  _
            Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lvwActualInfo.BackgroundText = ""
        Me.lvwActualInfo.BackgroundTextFont = New System.Drawing.Font("Arial", 16!)
        Me.lvwActualInfo.BackgroundTextX = 5
        Me.lvwActualInfo.BackgroundTextY = 50
        Me.lvwActualInfo.BCObjectUIO = Nothing
        Me.lvwActualInfo.ContextMenuStrip = Me.mnuDocumentInfo
        Me.lvwActualInfo.DependentRowContextMenuStrip = Nothing
        Me.lvwActualInfo.DependentRowForingKey = Nothing
        Me.lvwActualInfo.DependentTableName = Nothing
        Me.lvwActualInfo.FullRowSelect = True
        Me.lvwActualInfo.GridLines = True
        Me.lvwActualInfo.HideSelection = False
        Me.lvwActualInfo.Location = New System.Drawing.Point(4, 246)
        Me.lvwActualInfo.Name = "lvwActualInfo"
        Me.lvwActualInfo.RowKey = Nothing
        Me.lvwActualInfo.Size = New System.Drawing.Size(660, 97)
        Me.lvwActualInfo.TabIndex = 5
        Me.lvwActualInfo.UseCompatibleStateImageBehavior = False
        Me.lvwActualInfo.View = System.Windows.Forms.View.Details
        '
        'mnuDocumentInfo
        '
        Me.mnuDocumentInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDocumentInfoShow})
        Me.mnuDocumentInfo.Name = "mnuDocumentInfo"
        Me.mnuDocumentInfo.Size = New System.Drawing.Size(183, 26)
        '
        'mnuDocumentInfoShow
        '
        Me.mnuDocumentInfoShow.Name = "mnuDocumentInfoShow"
        Me.mnuDocumentInfoShow.Size = New System.Drawing.Size(182, 22)
        Me.mnuDocumentInfoShow.Text = "Parodyti dokumentą"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 10
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 145.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 0.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 47.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 58.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 74.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 68.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.txtTotal, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtContractSum, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtOfferSum, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtVAT, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtOfferVATSum, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtRate, 6, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbCurrency, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 7, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtFine, 8, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 174)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(658, 68)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'txtTotal
        '
        Me.txtTotal.BackColor = System.Drawing.SystemColors.Window
        Me.txtTotal.DefaultValue = "0"
        Me.txtTotal.InputFormat = ""
        Me.txtTotal.InputType = BCBaseViews.BCTextBox.enumInputType.inAmont
        Me.txtTotal.IsCanBeEmpty = True
        Me.txtTotal.IsValid = True
        Me.txtTotal.Location = New System.Drawing.Point(145, 45)
        Me.txtTotal.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTotal.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtTotal.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTotal.Size = New System.Drawing.Size(75, 20)
        Me.txtTotal.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.none
        Me.txtTotal.StringInputValidationCustomPattern = ""
        Me.txtTotal.TabIndex = 5
        Me.txtTotal.Text = "0"
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(2, 2)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(141, 18)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Sutarties suma"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(2, 24)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(141, 18)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Pasiūlymo/užsakymų suma"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(2, 46)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Bendra suma"
        '
        'txtContractSum
        '
        Me.txtContractSum.BackColor = System.Drawing.SystemColors.Window
        Me.txtContractSum.DefaultValue = "0"
        Me.txtContractSum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtContractSum.InputFormat = ""
        Me.txtContractSum.InputType = BCBaseViews.BCTextBox.enumInputType.inAmont
        Me.txtContractSum.IsCanBeEmpty = True
        Me.txtContractSum.IsValid = True
        Me.txtContractSum.Location = New System.Drawing.Point(145, 1)
        Me.txtContractSum.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.txtContractSum.Name = "txtContractSum"
        Me.txtContractSum.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtContractSum.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtContractSum.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtContractSum.Size = New System.Drawing.Size(75, 20)
        Me.txtContractSum.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.none
        Me.txtContractSum.StringInputValidationCustomPattern = ""
        Me.txtContractSum.TabIndex = 3
        Me.txtContractSum.Text = "0"
        Me.txtContractSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(229, 25)
        Me.Label6.Margin = New System.Windows.Forms.Padding(9, 3, 3, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(30, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "PVM"
        '
        'txtOfferSum
        '
        Me.txtOfferSum.BackColor = System.Drawing.SystemColors.Control
        Me.txtOfferSum.DefaultValue = "0"
        Me.txtOfferSum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOfferSum.InputFormat = ""
        Me.txtOfferSum.InputType = BCBaseViews.BCTextBox.enumInputType.inAmont
        Me.txtOfferSum.IsCanBeEmpty = True
        Me.txtOfferSum.IsValid = True
        Me.txtOfferSum.Location = New System.Drawing.Point(145, 23)
        Me.txtOfferSum.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.txtOfferSum.Name = "txtOfferSum"
        Me.txtOfferSum.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtOfferSum.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtOfferSum.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtOfferSum.ReadOnly = True
        Me.txtOfferSum.Size = New System.Drawing.Size(75, 20)
        Me.txtOfferSum.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.none
        Me.txtOfferSum.StringInputValidationCustomPattern = ""
        Me.txtOfferSum.TabIndex = 4
        Me.txtOfferSum.Text = "0"
        Me.txtOfferSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(229, 2)
        Me.Label5.Margin = New System.Windows.Forms.Padding(9, 2, 3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(30, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "PVM"
        '
        'txtVAT
        '
        Me.txtVAT.BackColor = System.Drawing.SystemColors.Window
        Me.txtVAT.DefaultValue = "0.00"
        Me.txtVAT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtVAT.InputFormat = ""
        Me.txtVAT.InputType = BCBaseViews.BCTextBox.enumInputType.inAmont
        Me.txtVAT.IsCanBeEmpty = True
        Me.txtVAT.IsValid = True
        Me.txtVAT.Location = New System.Drawing.Point(270, 1)
        Me.txtVAT.Margin = New System.Windows.Forms.Padding(3, 1, 3, 3)
        Me.txtVAT.Name = "txtVAT"
        Me.txtVAT.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtVAT.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtVAT.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtVAT.Size = New System.Drawing.Size(64, 20)
        Me.txtVAT.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.none
        Me.txtVAT.StringInputValidationCustomPattern = ""
        Me.txtVAT.TabIndex = 9
        Me.txtVAT.Text = "0.00"
        Me.txtVAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtOfferVATSum
        '
        Me.txtOfferVATSum.BackColor = System.Drawing.SystemColors.Control
        Me.txtOfferVATSum.DefaultValue = "0.00"
        Me.txtOfferVATSum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOfferVATSum.InputFormat = ""
        Me.txtOfferVATSum.InputType = BCBaseViews.BCTextBox.enumInputType.inAmont
        Me.txtOfferVATSum.IsCanBeEmpty = True
        Me.txtOfferVATSum.IsValid = True
        Me.txtOfferVATSum.Location = New System.Drawing.Point(270, 23)
        Me.txtOfferVATSum.Margin = New System.Windows.Forms.Padding(3, 1, 3, 3)
        Me.txtOfferVATSum.Name = "txtOfferVATSum"
        Me.txtOfferVATSum.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtOfferVATSum.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtOfferVATSum.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtOfferVATSum.ReadOnly = True
        Me.txtOfferVATSum.Size = New System.Drawing.Size(64, 20)
        Me.txtOfferVATSum.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.none
        Me.txtOfferVATSum.StringInputValidationCustomPattern = ""
        Me.txtOfferVATSum.TabIndex = 10
        Me.txtOfferVATSum.Text = "0.00"
        Me.txtOfferVATSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(349, 2)
        Me.Label7.Margin = New System.Windows.Forms.Padding(12, 2, 3, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Valuta"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(349, 24)
        Me.Label8.Margin = New System.Windows.Forms.Padding(12, 2, 3, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(39, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Kursas"
        '
        'txtRate
        '
        Me.txtRate.BackColor = System.Drawing.SystemColors.Control
        Me.txtRate.DefaultValue = "1"
        Me.txtRate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRate.InputFormat = ""
        Me.txtRate.InputType = BCBaseViews.BCTextBox.enumInputType.inAmont
        Me.txtRate.IsCanBeEmpty = True
        Me.txtRate.IsValid = True
        Me.txtRate.Location = New System.Drawing.Point(398, 24)
        Me.txtRate.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.NumericValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtRate.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtRate.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtRate.ReadOnly = True
        Me.txtRate.Size = New System.Drawing.Size(68, 20)
        Me.txtRate.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.none
        Me.txtRate.StringInputValidationCustomPattern = ""
        Me.txtRate.TabIndex = 13
        Me.txtRate.Text = "1"
        Me.txtRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbCurrency
        '
        Me.cmbCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCurrency.FormattingEnabled = True
        Me.cmbCurrency.Location = New System.Drawing.Point(398, 1)
        Me.cmbCurrency.Margin = New System.Windows.Forms.Padding(3, 1, 3, 3)
        Me.cmbCurrency.Name = "cmbCurrency"
        Me.cmbCurrency.Size = New System.Drawing.Size(68, 21)
        Me.cmbCurrency.TabIndex = 14
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(474, 24)
        Me.Label9.Margin = New System.Windows.Forms.Padding(5, 2, 3, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(58, 13)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Delspinigai"
        '
        'txtFine
        '
        Me.txtFine.BackColor = System.Drawing.SystemColors.Window
        Me.txtFine.DefaultValue = "0"
        Me.txtFine.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFine.InputFormat = ""
        Me.txtFine.InputType = BCBaseViews.BCTextBox.enumInputType.inAmont
        Me.txtFine.IsCanBeEmpty = True
        Me.txtFine.IsValid = True
        Me.txtFine.Location = New System.Drawing.Point(540, 23)
        Me.txtFine.Margin = New System.Windows.Forms.Padding(3, 1, 3, 3)
        Me.txtFine.Name = "txtFine"
        Me.txtFine.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtFine.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtFine.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtFine.Size = New System.Drawing.Size(64, 20)
        Me.txtFine.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.none
        Me.txtFine.StringInputValidationCustomPattern = ""
        Me.txtFine.TabIndex = 16
        Me.txtFine.Text = "0"
        Me.txtFine.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lvwStatus
        '
        Me.lvwStatus.AllowDrop = True
        Me.lvwStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lvwStatus.BackgroundText = ""
        Me.lvwStatus.BackgroundTextFont = New System.Drawing.Font("Arial", 16!)
        Me.lvwStatus.BackgroundTextX = 5
        Me.lvwStatus.BackgroundTextY = 50
        Me.lvwStatus.BCObjectUIO = Nothing
        Me.lvwStatus.ContextMenuStrip = Me.mnuStatus
        Me.lvwStatus.DependentRowContextMenuStrip = Nothing
        Me.lvwStatus.DependentRowForingKey = Nothing
        Me.lvwStatus.DependentTableName = Nothing
        Me.lvwStatus.FullRowSelect = True
        Me.lvwStatus.GridLines = True
        Me.lvwStatus.HideSelection = False
        Me.lvwStatus.Location = New System.Drawing.Point(3, 76)
        Me.lvwStatus.Name = "lvwStatus"
        Me.lvwStatus.RowKey = Nothing
        Me.lvwStatus.Size = New System.Drawing.Size(662, 94)
        Me.lvwStatus.TabIndex = 3
        Me.lvwStatus.UseCompatibleStateImageBehavior = False
        Me.lvwStatus.View = System.Windows.Forms.View.Details
        '
        'mnuStatus
        '
        Me.mnuStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuStatusAdd, Me.mnuStatusEdit, Me.ToolStripMenuItem1, Me.mnuStatusDelete})
        Me.mnuStatus.Name = "mnuStatus"
        Me.mnuStatus.Size = New System.Drawing.Size(129, 76)
        '
        'mnuStatusAdd
        '
        Me.mnuStatusAdd.Name = "mnuStatusAdd"
        Me.mnuStatusAdd.Size = New System.Drawing.Size(128, 22)
        Me.mnuStatusAdd.Text = "Pridėti"
        '
        'mnuStatusEdit
        '
        Me.mnuStatusEdit.Name = "mnuStatusEdit"
        Me.mnuStatusEdit.Size = New System.Drawing.Size(128, 22)
        Me.mnuStatusEdit.Text = "Redaguoti"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(125, 6)
        '
        'mnuStatusDelete
        '
        Me.mnuStatusDelete.Name = "mnuStatusDelete"
        Me.mnuStatusDelete.Size = New System.Drawing.Size(128, 22)
        Me.mnuStatusDelete.Text = "Panaikinti"
        '
        'txtContractObject
        '
        Me.txtContractObject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtContractObject.BackColor = System.Drawing.SystemColors.Window
        Me.txtContractObject.InputFormat = ""
        Me.txtContractObject.IsCanBeEmpty = True
        Me.txtContractObject.IsValid = True
        Me.txtContractObject.Location = New System.Drawing.Point(94, 30)
        Me.txtContractObject.Multiline = True
        Me.txtContractObject.Name = "txtContractObject"
        Me.txtContractObject.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtContractObject.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtContractObject.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtContractObject.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtContractObject.Size = New System.Drawing.Size(571, 42)
        Me.txtContractObject.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.none
        Me.txtContractObject.StringInputValidationCustomPattern = ""
        Me.txtContractObject.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Sutarties dalykas"
        '
        'txtContractType
        '
        Me.txtContractType.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.adjusting_360
        Me.txtContractType.AllowNull = True
        Me.txtContractType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtContractType.AutoComplete = True
        Me.txtContractType.AutoCompleteProcedure = ""
        Me.txtContractType.BCObjectUIO = Nothing
        Me.txtContractType.BindingObjectID = Nothing
        Me.txtContractType.BindingObjectIDDefault = Nothing
        Me.txtContractType.BindingObjectOID = ""
        Me.txtContractType.ColumnName = "ParentId"
        Me.txtContractType.ControlToAdjusting = Nothing
        Me.txtContractType.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtContractType.HierarchyStartOIDR = Nothing
        Me.txtContractType.IsValid = False
        Me.txtContractType.LabelText = "Sutarties tipas"
        Me.txtContractType.Location = New System.Drawing.Point(4, 6)
        Me.txtContractType.MultiObject = False
        Me.txtContractType.Name = "txtContractType"
        Me.txtContractType.NewObjectCloseAfterSave = True
        Me.txtContractType.NewObjectCreateEnable = False
        Me.txtContractType.Objects = Nothing
        Me.txtContractType.ParentControl = Nothing
        Me.txtContractType.SelectedObject = Nothing
        Me.txtContractType.SelectedRow = Nothing
        Me.txtContractType.SelectEnable = True
        Me.txtContractType.SelectType = BCViews.txtSelect.enumTxtSelectType.tsDialog
        Me.txtContractType.ShowButtonAdd = False
        Me.txtContractType.ShowButtonClear = False
        Me.txtContractType.ShowButtonSelect = True
        Me.txtContractType.ShowCheckBox = False
        Me.txtContractType.ShowFullPath = False
        Me.txtContractType.ShowLabel = True
        Me.txtContractType.Size = New System.Drawing.Size(662, 20)
        Me.txtContractType.SQLCommandParameters = Nothing
        Me.txtContractType.SQLCommandText = Nothing
        Me.txtContractType.TabIndex = 0
        Me.txtContractType.TextBoxLeftMargin = 90
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lvwExecPlan)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(670, 346)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Vykdymo planas"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lvwExecPlan
        '
        Me.lvwExecPlan.AllowDrop = True
        Me.lvwExecPlan.BackgroundText = ""
        Me.lvwExecPlan.BackgroundTextFont = New System.Drawing.Font("Arial", 16!)
        Me.lvwExecPlan.BackgroundTextX = 5
        Me.lvwExecPlan.BackgroundTextY = 50
        Me.lvwExecPlan.BCObjectUIO = Nothing
        Me.lvwExecPlan.ContextMenuStrip = Me.mnuExecutionPlans
        Me.lvwExecPlan.DependentRowContextMenuStrip = Nothing
        Me.lvwExecPlan.DependentRowForingKey = Nothing
        Me.lvwExecPlan.DependentTableName = Nothing
        Me.lvwExecPlan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwExecPlan.FullRowSelect = True
        Me.lvwExecPlan.GridLines = True
        Me.lvwExecPlan.HideSelection = False
        Me.lvwExecPlan.Location = New System.Drawing.Point(3, 3)
        Me.lvwExecPlan.Name = "lvwExecPlan"
        Me.lvwExecPlan.RowKey = Nothing
        Me.lvwExecPlan.Size = New System.Drawing.Size(664, 340)
        Me.lvwExecPlan.TabIndex = 0
        Me.lvwExecPlan.UseCompatibleStateImageBehavior = False
        Me.lvwExecPlan.View = System.Windows.Forms.View.Details
        '
        'mnuExecutionPlans
        '
        Me.mnuExecutionPlans.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExecPlanNew, Me.mnuExecPlanEdit, Me.ToolStripMenuItem3, Me.mnuExecPlanDelete})
        Me.mnuExecutionPlans.Name = "mnuExecutionPlans"
        Me.mnuExecutionPlans.Size = New System.Drawing.Size(129, 76)
        '
        'mnuExecPlanNew
        '
        Me.mnuExecPlanNew.Name = "mnuExecPlanNew"
        Me.mnuExecPlanNew.Size = New System.Drawing.Size(128, 22)
        Me.mnuExecPlanNew.Text = "Pridėti"
        '
        'mnuExecPlanEdit
        '
        Me.mnuExecPlanEdit.Name = "mnuExecPlanEdit"
        Me.mnuExecPlanEdit.Size = New System.Drawing.Size(128, 22)
        Me.mnuExecPlanEdit.Text = "Redaguoti"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(125, 6)
        '
        'mnuExecPlanDelete
        '
        Me.mnuExecPlanDelete.Name = "mnuExecPlanDelete"
        Me.mnuExecPlanDelete.Size = New System.Drawing.Size(128, 22)
        Me.mnuExecPlanDelete.Text = "Panaikinti"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.tcPayments)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(670, 346)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Apmokėjimai"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'tcPayments
        '
        Me.tcPayments.Controls.Add(Me.TabPage9)
        Me.tcPayments.Controls.Add(Me.TabPage10)
        Me.tcPayments.Controls.Add(Me.TabPage11)
        Me.tcPayments.Controls.Add(Me.TabPage12)
        Me.tcPayments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcPayments.Location = New System.Drawing.Point(0, 0)
        Me.tcPayments.Name = "tcPayments"
        Me.tcPayments.SelectedIndex = 0
        Me.tcPayments.Size = New System.Drawing.Size(670, 346)
        Me.tcPayments.TabIndex = 0
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.lvwDocPayments)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(662, 320)
        Me.TabPage9.TabIndex = 0
        Me.TabPage9.Text = "Sąskaitų apmokėjimai"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'lvwDocPayments
        '
        Me.lvwDocPayments.AllowDrop = True
        Me.lvwDocPayments.BackgroundText = ""
        Me.lvwDocPayments.BackgroundTextFont = New System.Drawing.Font("Arial", 16!)
        Me.lvwDocPayments.BackgroundTextX = 5
        Me.lvwDocPayments.BackgroundTextY = 50
        Me.lvwDocPayments.BCObjectUIO = Nothing
        Me.lvwDocPayments.ContextMenuStrip = Me.mnuPaymentDocuments
        Me.lvwDocPayments.DependentRowContextMenuStrip = Nothing
        Me.lvwDocPayments.DependentRowForingKey = Nothing
        Me.lvwDocPayments.DependentTableName = Nothing
        Me.lvwDocPayments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwDocPayments.FullRowSelect = True
        Me.lvwDocPayments.GridLines = True
        Me.lvwDocPayments.HideSelection = False
        Me.lvwDocPayments.Location = New System.Drawing.Point(3, 3)
        Me.lvwDocPayments.Name = "lvwDocPayments"
        Me.lvwDocPayments.RowKey = Nothing
        Me.lvwDocPayments.Size = New System.Drawing.Size(656, 314)
        Me.lvwDocPayments.TabIndex = 0
        Me.lvwDocPayments.UseCompatibleStateImageBehavior = False
        Me.lvwDocPayments.View = System.Windows.Forms.View.Details
        '
        'mnuPaymentDocuments
        '
        Me.mnuPaymentDocuments.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPaymentDocumentToDeskTop})
        Me.mnuPaymentDocuments.Name = "mnuPaymentDocuments"
        Me.mnuPaymentDocuments.Size = New System.Drawing.Size(119, 26)
        '
        'mnuPaymentDocumentToDeskTop
        '
        Me.mnuPaymentDocumentToDeskTop.Name = "mnuPaymentDocumentToDeskTop"
        Me.mnuPaymentDocumentToDeskTop.Size = New System.Drawing.Size(118, 22)
        Me.mnuPaymentDocumentToDeskTop.Text = "Parodyti"
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.lvwPaymentPlan)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.Size = New System.Drawing.Size(662, 320)
        Me.TabPage10.TabIndex = 1
        Me.TabPage10.Text = "Išankstiniai apmokėjimai"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'lvwPaymentPlan
        '
        Me.lvwPaymentPlan.AllowDrop = True
        Me.lvwPaymentPlan.BackgroundText = ""
        Me.lvwPaymentPlan.BackgroundTextFont = New System.Drawing.Font("Arial", 16!)
        Me.lvwPaymentPlan.BackgroundTextX = 5
        Me.lvwPaymentPlan.BackgroundTextY = 50
        Me.lvwPaymentPlan.BCObjectUIO = Nothing
        Me.lvwPaymentPlan.ContextMenuStrip = Me.mnuPlanPayment
        Me.lvwPaymentPlan.DependentRowContextMenuStrip = Nothing
        Me.lvwPaymentPlan.DependentRowForingKey = Nothing
        Me.lvwPaymentPlan.DependentTableName = Nothing
        Me.lvwPaymentPlan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwPaymentPlan.FullRowSelect = True
        Me.lvwPaymentPlan.GridLines = True
        Me.lvwPaymentPlan.HideSelection = False
        Me.lvwPaymentPlan.Location = New System.Drawing.Point(3, 3)
        Me.lvwPaymentPlan.Name = "lvwPaymentPlan"
        Me.lvwPaymentPlan.RowKey = Nothing
        Me.lvwPaymentPlan.Size = New System.Drawing.Size(656, 314)
        Me.lvwPaymentPlan.TabIndex = 0
        Me.lvwPaymentPlan.UseCompatibleStateImageBehavior = False
        Me.lvwPaymentPlan.View = System.Windows.Forms.View.Details
        '
        'mnuPlanPayment
        '
        Me.mnuPlanPayment.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPlanPaymentNew, Me.mnuPlanPaymentEdit, Me.ToolStripMenuItem8, Me.mnuPlanPaymentDelete})
        Me.mnuPlanPayment.Name = "ContextMenuStrip1"
        Me.mnuPlanPayment.Size = New System.Drawing.Size(129, 76)
        '
        'mnuPlanPaymentNew
        '
        Me.mnuPlanPaymentNew.Name = "mnuPlanPaymentNew"
        Me.mnuPlanPaymentNew.Size = New System.Drawing.Size(128, 22)
        Me.mnuPlanPaymentNew.Text = "Pridėti"
        '
        'mnuPlanPaymentEdit
        '
        Me.mnuPlanPaymentEdit.Name = "mnuPlanPaymentEdit"
        Me.mnuPlanPaymentEdit.Size = New System.Drawing.Size(128, 22)
        Me.mnuPlanPaymentEdit.Text = "Redaguoti"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(125, 6)
        '
        'mnuPlanPaymentDelete
        '
        Me.mnuPlanPaymentDelete.Name = "mnuPlanPaymentDelete"
        Me.mnuPlanPaymentDelete.Size = New System.Drawing.Size(128, 22)
        Me.mnuPlanPaymentDelete.Text = "Panaikinti"
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.lvwPaymentFact)
        Me.TabPage11.Location = New System.Drawing.Point(4, 22)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Size = New System.Drawing.Size(662, 320)
        Me.TabPage11.TabIndex = 2
        Me.TabPage11.Text = "Mokėjimų suvestinė"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'lvwPaymentFact
        '
        Me.lvwPaymentFact.AllowDrop = True
        Me.lvwPaymentFact.BackgroundText = ""
        Me.lvwPaymentFact.BackgroundTextFont = New System.Drawing.Font("Arial", 16!)
        Me.lvwPaymentFact.BackgroundTextX = 5
        Me.lvwPaymentFact.BackgroundTextY = 50
        Me.lvwPaymentFact.BCObjectUIO = Nothing
        Me.lvwPaymentFact.ContextMenuStrip = Me.mnuPaymentFact
        Me.lvwPaymentFact.DependentRowContextMenuStrip = Nothing
        Me.lvwPaymentFact.DependentRowForingKey = Nothing
        Me.lvwPaymentFact.DependentTableName = Nothing
        Me.lvwPaymentFact.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwPaymentFact.FullRowSelect = True
        Me.lvwPaymentFact.GridLines = True
        Me.lvwPaymentFact.HideSelection = False
        Me.lvwPaymentFact.Location = New System.Drawing.Point(0, 0)
        Me.lvwPaymentFact.Name = "lvwPaymentFact"
        Me.lvwPaymentFact.RowKey = Nothing
        Me.lvwPaymentFact.Size = New System.Drawing.Size(662, 320)
        Me.lvwPaymentFact.TabIndex = 0
        Me.lvwPaymentFact.UseCompatibleStateImageBehavior = False
        Me.lvwPaymentFact.View = System.Windows.Forms.View.Details
        '
        'mnuPaymentFact
        '
        Me.mnuPaymentFact.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPaymentFactToDeskTop})
        Me.mnuPaymentFact.Name = "mnuPaymentFact"
        Me.mnuPaymentFact.Size = New System.Drawing.Size(119, 26)
        '
        'mnuPaymentFactToDeskTop
        '
        Me.mnuPaymentFactToDeskTop.Name = "mnuPaymentFactToDeskTop"
        Me.mnuPaymentFactToDeskTop.Size = New System.Drawing.Size(118, 22)
        Me.mnuPaymentFactToDeskTop.Text = "Parodyti"
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.lvwPaymentTemplates)
        Me.TabPage12.Location = New System.Drawing.Point(4, 22)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Size = New System.Drawing.Size(662, 320)
        Me.TabPage12.TabIndex = 3
        Me.TabPage12.Text = "Sąskaitų apmokėjimo planas"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'lvwPaymentTemplates
        '
        Me.lvwPaymentTemplates.AllowDrop = True
        Me.lvwPaymentTemplates.BackgroundText = ""
        Me.lvwPaymentTemplates.BackgroundTextFont = New System.Drawing.Font("Arial", 16!)
        Me.lvwPaymentTemplates.BackgroundTextX = 5
        Me.lvwPaymentTemplates.BackgroundTextY = 50
        Me.lvwPaymentTemplates.BCObjectUIO = Nothing
        Me.lvwPaymentTemplates.DependentRowContextMenuStrip = Nothing
        Me.lvwPaymentTemplates.DependentRowForingKey = Nothing
        Me.lvwPaymentTemplates.DependentTableName = Nothing
        Me.lvwPaymentTemplates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwPaymentTemplates.FullRowSelect = True
        Me.lvwPaymentTemplates.GridLines = True
        Me.lvwPaymentTemplates.HideSelection = False
        Me.lvwPaymentTemplates.Location = New System.Drawing.Point(0, 0)
        Me.lvwPaymentTemplates.Name = "lvwPaymentTemplates"
        Me.lvwPaymentTemplates.RowKey = Nothing
        Me.lvwPaymentTemplates.Size = New System.Drawing.Size(662, 320)
        Me.lvwPaymentTemplates.TabIndex = 0
        Me.lvwPaymentTemplates.UseCompatibleStateImageBehavior = False
        Me.lvwPaymentTemplates.View = System.Windows.Forms.View.Details
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.lvwDiscount)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(670, 346)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Text = "Nuolaidos"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'lvwDiscount
        '
        Me.lvwDiscount.AllowDrop = True
        Me.lvwDiscount.BackgroundText = ""
        Me.lvwDiscount.BackgroundTextFont = New System.Drawing.Font("Arial", 16!)
        Me.lvwDiscount.BackgroundTextX = 5
        Me.lvwDiscount.BackgroundTextY = 50
        Me.lvwDiscount.BCObjectUIO = Nothing
        Me.lvwDiscount.ContextMenuStrip = Me.mnuDiscount
        Me.lvwDiscount.DependentRowContextMenuStrip = Nothing
        Me.lvwDiscount.DependentRowForingKey = Nothing
        Me.lvwDiscount.DependentTableName = Nothing
        Me.lvwDiscount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwDiscount.FullRowSelect = True
        Me.lvwDiscount.GridLines = True
        Me.lvwDiscount.HideSelection = False
        Me.lvwDiscount.Location = New System.Drawing.Point(0, 0)
        Me.lvwDiscount.Name = "lvwDiscount"
        Me.lvwDiscount.RowKey = Nothing
        Me.lvwDiscount.Size = New System.Drawing.Size(670, 346)
        Me.lvwDiscount.TabIndex = 0
        Me.lvwDiscount.UseCompatibleStateImageBehavior = False
        Me.lvwDiscount.View = System.Windows.Forms.View.Details
        '
        'mnuDiscount
        '
        Me.mnuDiscount.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDiscountNew, Me.mnuDiscountEdit, Me.ToolStripMenuItem4, Me.mnuDiscountDelete})
        Me.mnuDiscount.Name = "mnuDiscount"
        Me.mnuDiscount.Size = New System.Drawing.Size(129, 76)
        '
        'mnuDiscountNew
        '
        Me.mnuDiscountNew.Name = "mnuDiscountNew"
        Me.mnuDiscountNew.Size = New System.Drawing.Size(128, 22)
        Me.mnuDiscountNew.Text = "Pridėti"
        '
        'mnuDiscountEdit
        '
        Me.mnuDiscountEdit.Name = "mnuDiscountEdit"
        Me.mnuDiscountEdit.Size = New System.Drawing.Size(128, 22)
        Me.mnuDiscountEdit.Text = "Redaguoti"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(125, 6)
        '
        'mnuDiscountDelete
        '
        Me.mnuDiscountDelete.Name = "mnuDiscountDelete"
        Me.mnuDiscountDelete.Size = New System.Drawing.Size(128, 22)
        Me.mnuDiscountDelete.Text = "Panaikinti"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.lvwGoods)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(670, 346)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Prekės/paslaugos"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'lvwGoods
        '
        Me.lvwGoods.AllowDrop = True
        Me.lvwGoods.BackgroundText = ""
        Me.lvwGoods.BackgroundTextFont = New System.Drawing.Font("Arial", 16!)
        Me.lvwGoods.BackgroundTextX = 5
        Me.lvwGoods.BackgroundTextY = 50
        Me.lvwGoods.BCObjectUIO = Nothing
        Me.lvwGoods.ContextMenuStrip = Me.mnuGoods
        Me.lvwGoods.DependentRowContextMenuStrip = Nothing
        Me.lvwGoods.DependentRowForingKey = Nothing
        Me.lvwGoods.DependentTableName = Nothing
        Me.lvwGoods.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwGoods.FullRowSelect = True
        Me.lvwGoods.GridLines = True
        Me.lvwGoods.HideSelection = False
        Me.lvwGoods.Location = New System.Drawing.Point(0, 0)
        Me.lvwGoods.Name = "lvwGoods"
        Me.lvwGoods.RowKey = Nothing
        Me.lvwGoods.Size = New System.Drawing.Size(670, 346)
        Me.lvwGoods.TabIndex = 0
        Me.lvwGoods.UseCompatibleStateImageBehavior = False
        Me.lvwGoods.View = System.Windows.Forms.View.Details
        '
        'mnuGoods
        '
        Me.mnuGoods.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGoodNew, Me.mnuGoodEdit, Me.mnuGoodToDeskTop, Me.ToolStripSeparator2, Me.mnuGoodDelete})
        Me.mnuGoods.Name = "mnuGoods"
        Me.mnuGoods.Size = New System.Drawing.Size(129, 98)
        '
        'mnuGoodNew
        '
        Me.mnuGoodNew.Name = "mnuGoodNew"
        Me.mnuGoodNew.Size = New System.Drawing.Size(128, 22)
        Me.mnuGoodNew.Text = "Pridėti"
        '
        'mnuGoodEdit
        '
        Me.mnuGoodEdit.Name = "mnuGoodEdit"
        Me.mnuGoodEdit.Size = New System.Drawing.Size(128, 22)
        Me.mnuGoodEdit.Text = "Redaguoti"
        '
        'mnuGoodToDeskTop
        '
        Me.mnuGoodToDeskTop.Name = "mnuGoodToDeskTop"
        Me.mnuGoodToDeskTop.Size = New System.Drawing.Size(128, 22)
        Me.mnuGoodToDeskTop.Text = "Parodyti"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(125, 6)
        '
        'mnuGoodDelete
        '
        Me.mnuGoodDelete.Name = "mnuGoodDelete"
        Me.mnuGoodDelete.Size = New System.Drawing.Size(128, 22)
        Me.mnuGoodDelete.Text = "Panaikinti"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.lvwDocuments)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(670, 346)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Prekybiniai dokumentai"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'lvwDocuments
        '
        Me.lvwDocuments.AllowDrop = True
        Me.lvwDocuments.BackgroundText = ""
        Me.lvwDocuments.BackgroundTextFont = New System.Drawing.Font("Arial", 16!)
        Me.lvwDocuments.BackgroundTextX = 5
        Me.lvwDocuments.BackgroundTextY = 50
        Me.lvwDocuments.BCObjectUIO = Nothing
        Me.lvwDocuments.ContextMenuStrip = Me.mnuTradeDocuments
        Me.lvwDocuments.DependentRowContextMenuStrip = Nothing
        Me.lvwDocuments.DependentRowForingKey = Nothing
        Me.lvwDocuments.DependentTableName = Nothing
        Me.lvwDocuments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwDocuments.FullRowSelect = True
        Me.lvwDocuments.GridLines = True
        Me.lvwDocuments.HideSelection = False
        Me.lvwDocuments.Location = New System.Drawing.Point(0, 0)
        Me.lvwDocuments.Name = "lvwDocuments"
        Me.lvwDocuments.RowKey = Nothing
        Me.lvwDocuments.Size = New System.Drawing.Size(670, 346)
        Me.lvwDocuments.TabIndex = 0
        Me.lvwDocuments.UseCompatibleStateImageBehavior = False
        Me.lvwDocuments.View = System.Windows.Forms.View.Details
        '
        'mnuTradeDocuments
        '
        Me.mnuTradeDocuments.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTradeDocConnect, Me.ToolStripMenuItem5, Me.mnuTradeDocNew, Me.mnuTradeDocBasedOnContext, Me.ToolStripMenuItem6, Me.mnuTradeDocToDeskTop, Me.mnuTradeDocRefresh, Me.ToolStripMenuItem7, Me.mnuTradeDocDisconnect})
        Me.mnuTradeDocuments.Name = "mnuTradeDocuments"
        Me.mnuTradeDocuments.Size = New System.Drawing.Size(269, 154)
        '
        'mnuTradeDocConnect
        '
        Me.mnuTradeDocConnect.Name = "mnuTradeDocConnect"
        Me.mnuTradeDocConnect.Size = New System.Drawing.Size(268, 22)
        Me.mnuTradeDocConnect.Text = "Prijungti dokumentą"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(265, 6)
        '
        'mnuTradeDocNew
        '
        Me.mnuTradeDocNew.Name = "mnuTradeDocNew"
        Me.mnuTradeDocNew.Size = New System.Drawing.Size(268, 22)
        Me.mnuTradeDocNew.Text = "Naujas dokumentas"
        '
        'mnuTradeDocBasedOnContext
        '
        Me.mnuTradeDocBasedOnContext.Name = "mnuTradeDocBasedOnContext"
        Me.mnuTradeDocBasedOnContext.Size = New System.Drawing.Size(268, 22)
        Me.mnuTradeDocBasedOnContext.Text = "Naujas dokumentas esamo pagrindu"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(265, 6)
        '
        'mnuTradeDocToDeskTop
        '
        Me.mnuTradeDocToDeskTop.Name = "mnuTradeDocToDeskTop"
        Me.mnuTradeDocToDeskTop.Size = New System.Drawing.Size(268, 22)
        Me.mnuTradeDocToDeskTop.Text = "Parodyti"
        '
        'mnuTradeDocRefresh
        '
        Me.mnuTradeDocRefresh.Name = "mnuTradeDocRefresh"
        Me.mnuTradeDocRefresh.Size = New System.Drawing.Size(268, 22)
        Me.mnuTradeDocRefresh.Text = "Atnaujinti"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(265, 6)
        '
        'mnuTradeDocDisconnect
        '
        Me.mnuTradeDocDisconnect.Name = "mnuTradeDocDisconnect"
        Me.mnuTradeDocDisconnect.Size = New System.Drawing.Size(268, 22)
        Me.mnuTradeDocDisconnect.Text = "Atjungti"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.lvwContent)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(670, 346)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Tekstiniai dokumentai"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'lvwContent
        '
        Me.lvwContent.AllowDrop = True
        Me.lvwContent.BackgroundText = ""
        Me.lvwContent.BackgroundTextFont = New System.Drawing.Font("Arial", 16!)
        Me.lvwContent.BackgroundTextX = 5
        Me.lvwContent.BackgroundTextY = 50
        Me.lvwContent.BCObjectUIO = Nothing
        Me.lvwContent.DependentRowContextMenuStrip = Nothing
        Me.lvwContent.DependentRowForingKey = Nothing
        Me.lvwContent.DependentTableName = Nothing
        Me.lvwContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwContent.FullRowSelect = True
        Me.lvwContent.GridLines = True
        Me.lvwContent.HideSelection = False
        Me.lvwContent.Location = New System.Drawing.Point(0, 0)
        Me.lvwContent.Name = "lvwContent"
        Me.lvwContent.RowKey = Nothing
        Me.lvwContent.Size = New System.Drawing.Size(670, 346)
        Me.lvwContent.TabIndex = 0
        Me.lvwContent.UseCompatibleStateImageBehavior = False
        Me.lvwContent.View = System.Windows.Forms.View.Details
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.lvwOtherDocuments)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(670, 346)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "Kiti dokumentai"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'lvwOtherDocuments
        '
        Me.lvwOtherDocuments.AllowDrop = True
        Me.lvwOtherDocuments.BackgroundText = ""
        Me.lvwOtherDocuments.BackgroundTextFont = New System.Drawing.Font("Arial", 16!)
        Me.lvwOtherDocuments.BackgroundTextX = 5
        Me.lvwOtherDocuments.BackgroundTextY = 50
        Me.lvwOtherDocuments.BCObjectUIO = Nothing
        Me.lvwOtherDocuments.ContextMenuStrip = Me.mnuOtherDocuments
        Me.lvwOtherDocuments.DependentRowContextMenuStrip = Nothing
        Me.lvwOtherDocuments.DependentRowForingKey = Nothing
        Me.lvwOtherDocuments.DependentTableName = Nothing
        Me.lvwOtherDocuments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwOtherDocuments.FullRowSelect = True
        Me.lvwOtherDocuments.GridLines = True
        Me.lvwOtherDocuments.HideSelection = False
        Me.lvwOtherDocuments.Location = New System.Drawing.Point(0, 0)
        Me.lvwOtherDocuments.Name = "lvwOtherDocuments"
        Me.lvwOtherDocuments.RowKey = Nothing
        Me.lvwOtherDocuments.Size = New System.Drawing.Size(670, 346)
        Me.lvwOtherDocuments.TabIndex = 0
        Me.lvwOtherDocuments.UseCompatibleStateImageBehavior = False
        Me.lvwOtherDocuments.View = System.Windows.Forms.View.Details
        '
        'mnuOtherDocuments
        '
        Me.mnuOtherDocuments.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOtherDocNew, Me.mnuOtherDocEdit, Me.ToolStripSeparator3, Me.mnuOtherDocDelete})
        Me.mnuOtherDocuments.Name = "mnuExternalFile"
        Me.mnuOtherDocuments.Size = New System.Drawing.Size(220, 76)
        '
        'mnuOtherDocNew
        '
        Me.mnuOtherDocNew.Name = "mnuOtherDocNew"
        Me.mnuOtherDocNew.Size = New System.Drawing.Size(219, 22)
        Me.mnuOtherDocNew.Text = "Prijungti failą"
        '
        'mnuOtherDocEdit
        '
        Me.mnuOtherDocEdit.Name = "mnuOtherDocEdit"
        Me.mnuOtherDocEdit.Size = New System.Drawing.Size(219, 22)
        Me.mnuOtherDocEdit.Text = "Pakeisti failą arba aprašymą"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(216, 6)
        '
        'mnuOtherDocDelete
        '
        Me.mnuOtherDocDelete.Name = "mnuOtherDocDelete"
        Me.mnuOtherDocDelete.Size = New System.Drawing.Size(219, 22)
        Me.mnuOtherDocDelete.Text = "Panaikinti"
        '
        'gbSides
        '
        Me.gbSides.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.gbSides.Controls.Add(Me.lvwSides)
        Me.gbSides.Controls.Add(Me.dtpDateTo)
        Me.gbSides.Controls.Add(Me.dtpDateFrom)
        Me.gbSides.Controls.Add(Me.txtNumber)
        Me.gbSides.Location = New System.Drawing.Point(4, 20)
        Me.gbSides.Name = "gbSides"
        Me.gbSides.Size = New System.Drawing.Size(676, 94)
        Me.gbSides.TabIndex = 6
        Me.gbSides.TabStop = False
        Me.gbSides.Text = "Rekvizitai"
        '
        'lvwSides
        '
        Me.lvwSides.AllowDrop = True
        Me.lvwSides.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lvwSides.BackgroundText = ""
        Me.lvwSides.BackgroundTextFont = New System.Drawing.Font("Arial", 16!)
        Me.lvwSides.BackgroundTextX = 5
        Me.lvwSides.BackgroundTextY = 50
        Me.lvwSides.BCObjectUIO = Nothing
        Me.lvwSides.ContextMenuStrip = Me.mnuSides
        Me.lvwSides.DependentRowContextMenuStrip = Nothing
        Me.lvwSides.DependentRowForingKey = Nothing
        Me.lvwSides.DependentTableName = Nothing
        Me.lvwSides.FullRowSelect = True
        Me.lvwSides.GridLines = True
        Me.lvwSides.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwSides.HideSelection = False
        Me.lvwSides.Location = New System.Drawing.Point(8, 40)
        Me.lvwSides.Name = "lvwSides"
        Me.lvwSides.RowKey = Nothing
        Me.lvwSides.Size = New System.Drawing.Size(662, 46)
        Me.lvwSides.TabIndex = 3
        Me.lvwSides.UseCompatibleStateImageBehavior = False
        Me.lvwSides.View = System.Windows.Forms.View.Details
        '
        'mnuSides
        '
        Me.mnuSides.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSideNew, Me.mnuSideOwn, Me.mnuSideEdit, Me.ToolStripSeparator1, Me.mnuSideToDeskTop, Me.ToolStripMenuItem2, Me.mnuSideDelete})
        Me.mnuSides.Name = "mnuSides"
        Me.mnuSides.Size = New System.Drawing.Size(139, 126)
        '
        'mnuSideNew
        '
        Me.mnuSideNew.Name = "mnuSideNew"
        Me.mnuSideNew.Size = New System.Drawing.Size(138, 22)
        Me.mnuSideNew.Text = "Pridėti"
        '
        'mnuSideOwn
        '
        Me.mnuSideOwn.Name = "mnuSideOwn"
        Me.mnuSideOwn.Size = New System.Drawing.Size(138, 22)
        Me.mnuSideOwn.Text = "Pridėti savo "
        '
        'mnuSideEdit
        '
        Me.mnuSideEdit.Name = "mnuSideEdit"
        Me.mnuSideEdit.Size = New System.Drawing.Size(138, 22)
        Me.mnuSideEdit.Text = "Redaguoti"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(135, 6)
        '
        'mnuSideToDeskTop
        '
        Me.mnuSideToDeskTop.Name = "mnuSideToDeskTop"
        Me.mnuSideToDeskTop.Size = New System.Drawing.Size(138, 22)
        Me.mnuSideToDeskTop.Text = "Parodyti"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(135, 6)
        '
        'mnuSideDelete
        '
        Me.mnuSideDelete.Name = "mnuSideDelete"
        Me.mnuSideDelete.Size = New System.Drawing.Size(138, 22)
        Me.mnuSideDelete.Text = "Panaikinti"
        '
        'dtpDateTo
        '
        Me.dtpDateTo.BindingDateValue = Nothing
        Me.dtpDateTo.Checked = True
        Me.dtpDateTo.ConnectedBCDateType = BCViews.enumConnectedBCDateType.None
        Me.dtpDateTo.ConnectedDTP = Nothing
        Me.dtpDateTo.CustomFormat = Nothing
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateTo.LabelText = "Galioja iki"
        Me.dtpDateTo.LabelTextType = BCViews.enumLabelTextType.Only_label_text
        Me.dtpDateTo.LeftMarginDTP = 25
        Me.dtpDateTo.Location = New System.Drawing.Point(414, 16)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.ShowCheckBox = True
        Me.dtpDateTo.Size = New System.Drawing.Size(122, 20)
        Me.dtpDateTo.TabIndex = 2
        Me.dtpDateTo.Value = New Date(2013, 4, 19, 11, 54, 17, 462)
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.BindingDateValue = Nothing
        Me.dtpDateFrom.Checked = True
        Me.dtpDateFrom.ConnectedBCDateType = BCViews.enumConnectedBCDateType.None
        Me.dtpDateFrom.ConnectedDTP = Nothing
        Me.dtpDateFrom.CustomFormat = Nothing
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateFrom.LabelText = "Galioja nuo"
        Me.dtpDateFrom.LabelTextType = BCViews.enumLabelTextType.None
        Me.dtpDateFrom.LeftMarginDTP = 64
        Me.dtpDateFrom.Location = New System.Drawing.Point(258, 16)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(150, 20)
        Me.dtpDateFrom.TabIndex = 1
        Me.dtpDateFrom.Value = New Date(2013, 4, 19, 11, 54, 17, 464)
        '
        'txtNumber
        '
        Me.txtNumber.DefaultValue = ""
        Me.txtNumber.InputFormat = ""
        Me.txtNumber.InputType = BCBaseViews.BCTextBox.enumInputType.inString
        Me.txtNumber.IsCanBeEmpty = True
        Me.txtNumber.LabelText = "Numeris"
        Me.txtNumber.LeftMarginTextBox = 0
        Me.txtNumber.Location = New System.Drawing.Point(6, 16)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNumber.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtNumber.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNumber.ReadOnlyTextBox = False
        Me.txtNumber.Size = New System.Drawing.Size(246, 20)
        Me.txtNumber.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.none
        Me.txtNumber.StringInputValidationCustomPattern = ""
        Me.txtNumber.TabIndex = 0
        Me.txtNumber.TextMaxLength = 32767
        Me.txtNumber.WithDecimals = True
        Me.txtNumber.WithNegative = False
        '
        'frmContract
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.gbSides)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmContract"
        Me.Size = New System.Drawing.Size(684, 521)
        Me.Controls.SetChildIndex(Me.TabControl1, 0)
        Me.Controls.SetChildIndex(Me.gbSides, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.mnuDocumentInfo.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.mnuStatus.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.mnuExecutionPlans.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.tcPayments.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.mnuPaymentDocuments.ResumeLayout(False)
        Me.TabPage10.ResumeLayout(False)
        Me.mnuPlanPayment.ResumeLayout(False)
        Me.TabPage11.ResumeLayout(False)
        Me.mnuPaymentFact.ResumeLayout(False)
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.mnuDiscount.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.mnuGoods.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.mnuTradeDocuments.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.mnuOtherDocuments.ResumeLayout(False)
        Me.gbSides.ResumeLayout(False)
        Me.mnuSides.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
