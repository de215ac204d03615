Partial Class ContactCenterView
    Inherits BCViews.BCBaseUCSimple

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.txtFind = New BCBaseViews.BCTextBox(Me.components)
        Me.btnRefresh = New BCViews.BCButton
        Me.btnClear = New BCViews.BCButton
        Me.tcMain = New System.Windows.Forms.TabControl
        Me.tbpActuals = New System.Windows.Forms.TabPage
        Me.ElapsedTimerActual = New BCBaseViews.BCElapsedTimer
        Me.btnactualRefreshCancel = New System.Windows.Forms.Button
        Me.btnActualRefresh = New System.Windows.Forms.Button
        Me.lvwActuals = New BCBaseViews.BCListView(Me.components)
        Me.mnuActual = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuActualToDesktop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuActualNewDocument = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuActualNewCRMContact = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuActualNewContract = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuActualNewRepair = New System.Windows.Forms.ToolStripMenuItem
        Me.tbpTasks = New System.Windows.Forms.TabPage
        Me.PeriodTasks = New BCBaseViews.BCPeriod
        Me.ElapsedTimerTasks = New BCBaseViews.BCElapsedTimer
        Me.btnTaskRefreshCancel = New System.Windows.Forms.Button
        Me.btnTaskRefresh = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.txtSTargetManager = New BCViews.txtSelect
        Me.txtSProject = New BCViews.txtSelect
        Me.txtSObject = New BCViews.txtSelect
        Me.txtSContract = New BCViews.txtSelect
        Me.chkRejected = New System.Windows.Forms.CheckBox
        Me.chkNoRejected = New System.Windows.Forms.CheckBox
        Me.lvwTasks = New BCBaseViews.BCListView(Me.components)
        Me.mnuTasks = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTaskToDesktop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTaskAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTaskEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuTaskDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.chkCompleted = New System.Windows.Forms.CheckBox
        Me.BcLineWithLabel1 = New BCBaseViews.BCLineWithLabel
        Me.chkNoCompleted = New System.Windows.Forms.CheckBox
        Me.tbpDocuments = New System.Windows.Forms.TabPage
        Me.PeriodDocuments = New BCBaseViews.BCPeriod
        Me.ElapsedTimerDocument = New BCBaseViews.BCElapsedTimer
        Me.btnDocumentRefreshCancel = New System.Windows.Forms.Button
        Me.btnDocumentRefresh = New System.Windows.Forms.Button
        Me.lvwDocuments = New BCBaseViews.BCListView(Me.components)
        Me.mnuDocuments = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDocumentToDesktop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDocumentNew = New System.Windows.Forms.ToolStripMenuItem
        Me.tbpContracts = New System.Windows.Forms.TabPage
        Me.ElapsedTimerContract = New BCBaseViews.BCElapsedTimer
        Me.btnContractRefreshCancel = New System.Windows.Forms.Button
        Me.btnContractRefresh = New System.Windows.Forms.Button
        Me.lvwContracts = New BCBaseViews.BCListView(Me.components)
        Me.mnuContracts = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuContractToDesktop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuContractNew = New System.Windows.Forms.ToolStripMenuItem
        Me.tbpRepair = New System.Windows.Forms.TabPage
        Me.ElapsedTimerRepair = New BCBaseViews.BCElapsedTimer
        Me.btnRepairRefreshCancel = New System.Windows.Forms.Button
        Me.btnRepairRefresh = New System.Windows.Forms.Button
        Me.lvwRepairs = New BCBaseViews.BCListView(Me.components)
        Me.mnuRepairs = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRepairToDesktop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRepairNew = New System.Windows.Forms.ToolStripMenuItem
        Me.tbpFirmFind = New System.Windows.Forms.TabPage
        Me.chkEmail = New System.Windows.Forms.CheckBox
        Me.chkTel = New System.Windows.Forms.CheckBox
        Me.chkAddress = New System.Windows.Forms.CheckBox
        Me.chkRegion = New System.Windows.Forms.CheckBox
        Me.chkName = New System.Windows.Forms.CheckBox
        Me.ElapsedTimerFirms = New BCBaseViews.BCElapsedTimer
        Me.btnFirmRefreshCancel = New System.Windows.Forms.Button
        Me.btnFirmRefresh = New System.Windows.Forms.Button
        Me.lvwFirms = New BCBaseViews.BCListView(Me.components)
        Me.mnuFirms = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuFirmToDesktop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFirmRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.txtSFirm = New BCViews.txtSelect
        Me.Label1 = New System.Windows.Forms.Label
        Me.tcMain.SuspendLayout()
        Me.tbpActuals.SuspendLayout()
        Me.mnuActual.SuspendLayout()
        Me.tbpTasks.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.mnuTasks.SuspendLayout()
        Me.tbpDocuments.SuspendLayout()
        Me.mnuDocuments.SuspendLayout()
        Me.tbpContracts.SuspendLayout()
        Me.mnuContracts.SuspendLayout()
        Me.tbpRepair.SuspendLayout()
        Me.mnuRepairs.SuspendLayout()
        Me.tbpFirmFind.SuspendLayout()
        Me.mnuFirms.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnClose.Location = New System.Drawing.Point(902, 0)
        '
        'txtFind
        '
        Me.txtFind.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFind.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtFind.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtFind.BackColor = System.Drawing.SystemColors.Window
        Me.txtFind.InputFormat = ""
        Me.txtFind.IsCanBeEmpty = True
        Me.txtFind.IsValid = True
        Me.txtFind.Location = New System.Drawing.Point(63, 3)
        Me.txtFind.Name = "txtFind"
        Me.txtFind.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtFind.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtFind.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtFind.Size = New System.Drawing.Size(781, 20)
        Me.txtFind.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtFind.StringInputValidationCustomPattern = ""
        Me.txtFind.TabIndex = 1
        Me.txtFind.WaterMark = ""
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.Find
        Me.btnRefresh.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnRefresh.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnRefresh.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnRefresh.Location = New System.Drawing.Point(846, 3)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.PenWidth = 2.0!
        Me.btnRefresh.Size = New System.Drawing.Size(21, 20)
        Me.btnRefresh.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnRefresh.TabIndex = 2
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClear.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.Clear
        Me.btnClear.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnClear.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnClear.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnClear.Location = New System.Drawing.Point(867, 3)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.PenWidth = 2.0!
        Me.btnClear.Size = New System.Drawing.Size(21, 20)
        Me.btnClear.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnClear.TabIndex = 3
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'tcMain
        '
        Me.tcMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcMain.Controls.Add(Me.tbpActuals)
        Me.tcMain.Controls.Add(Me.tbpTasks)
        Me.tcMain.Controls.Add(Me.tbpDocuments)
        Me.tcMain.Controls.Add(Me.tbpContracts)
        Me.tcMain.Controls.Add(Me.tbpRepair)
        Me.tcMain.Controls.Add(Me.tbpFirmFind)
        Me.tcMain.Location = New System.Drawing.Point(4, 54)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SelectedIndex = 0
        Me.tcMain.Size = New System.Drawing.Size(917, 369)
        Me.tcMain.TabIndex = 2
        '
        'tbpActuals
        '
        Me.tbpActuals.Controls.Add(Me.ElapsedTimerActual)
        Me.tbpActuals.Controls.Add(Me.btnactualRefreshCancel)
        Me.tbpActuals.Controls.Add(Me.btnActualRefresh)
        Me.tbpActuals.Controls.Add(Me.lvwActuals)
        Me.tbpActuals.Location = New System.Drawing.Point(4, 22)
        Me.tbpActuals.Name = "tbpActuals"
        Me.tbpActuals.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpActuals.Size = New System.Drawing.Size(909, 343)
        Me.tbpActuals.TabIndex = 0
        Me.tbpActuals.Text = "Kliento aktualijos"
        Me.tbpActuals.UseVisualStyleBackColor = True
        '
        'ElapsedTimerActual
        '
        Me.ElapsedTimerActual.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ElapsedTimerActual.ElapsedTime = 0
        Me.ElapsedTimerActual.EmptyInRunTime = True
        Me.ElapsedTimerActual.IsActive = False
        Me.ElapsedTimerActual.LabelText = "Pildymosi trukmė "
        Me.ElapsedTimerActual.Location = New System.Drawing.Point(164, 320)
        Me.ElapsedTimerActual.Margin = New System.Windows.Forms.Padding(0)
        Me.ElapsedTimerActual.Name = "ElapsedTimerActual"
        Me.ElapsedTimerActual.Size = New System.Drawing.Size(162, 16)
        Me.ElapsedTimerActual.TabIndex = 17
        Me.ElapsedTimerActual.Visible = False
        '
        'btnactualRefreshCancel
        '
        Me.btnactualRefreshCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnactualRefreshCancel.Enabled = False
        Me.btnactualRefreshCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnactualRefreshCancel.Location = New System.Drawing.Point(81, 315)
        Me.btnactualRefreshCancel.Name = "btnactualRefreshCancel"
        Me.btnactualRefreshCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnactualRefreshCancel.TabIndex = 1
        Me.btnactualRefreshCancel.Text = "Atšaukti"
        Me.btnactualRefreshCancel.UseVisualStyleBackColor = True
        '
        'btnActualRefresh
        '
        Me.btnActualRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnActualRefresh.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnActualRefresh.Location = New System.Drawing.Point(3, 315)
        Me.btnActualRefresh.Name = "btnActualRefresh"
        Me.btnActualRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnActualRefresh.TabIndex = 0
        Me.btnActualRefresh.Text = "Užpildyti"
        Me.btnActualRefresh.UseVisualStyleBackColor = True
        '
        'lvwActuals
        '
        Me.lvwActuals.AllowDrop = True
        Me.lvwActuals.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwActuals.BackgroundText = ""
        Me.lvwActuals.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwActuals.BackgroundTextX = 5
        Me.lvwActuals.BackgroundTextY = 50
        Me.lvwActuals.BCObjectUIO = Nothing
        Me.lvwActuals.ContextMenuStrip = Me.mnuActual
        Me.lvwActuals.DependentRowContextMenuStrip = Nothing
        Me.lvwActuals.DependentRowForingKey = Nothing
        Me.lvwActuals.DependentTableName = Nothing
        Me.lvwActuals.EnableColumnAutoResize = True
        Me.lvwActuals.FullRowSelect = True
        Me.lvwActuals.GridLines = True
        Me.lvwActuals.Header = "Kliento aktualijos"
        Me.lvwActuals.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwActuals.HideSelection = False
        Me.lvwActuals.Location = New System.Drawing.Point(3, 6)
        Me.lvwActuals.Name = "lvwActuals"
        Me.lvwActuals.RowKey = Nothing
        Me.lvwActuals.Size = New System.Drawing.Size(905, 304)
        Me.lvwActuals.TabIndex = 14
        Me.lvwActuals.UseCompatibleStateImageBehavior = False
        Me.lvwActuals.View = System.Windows.Forms.View.Details
        '
        'mnuActual
        '
        Me.mnuActual.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuActualToDesktop, Me.mnuActualNewDocument, Me.mnuActualNewCRMContact, Me.mnuActualNewContract, Me.mnuActualNewRepair})
        Me.mnuActual.Name = "mnuActual"
        Me.mnuActual.Size = New System.Drawing.Size(180, 114)
        '
        'mnuActualToDesktop
        '
        Me.mnuActualToDesktop.Name = "mnuActualToDesktop"
        Me.mnuActualToDesktop.Size = New System.Drawing.Size(179, 22)
        Me.mnuActualToDesktop.Text = "Parodyti"
        '
        'mnuActualNewDocument
        '
        Me.mnuActualNewDocument.Name = "mnuActualNewDocument"
        Me.mnuActualNewDocument.Size = New System.Drawing.Size(179, 22)
        Me.mnuActualNewDocument.Text = "Naujas dokumentas"
        '
        'mnuActualNewCRMContact
        '
        Me.mnuActualNewCRMContact.Name = "mnuActualNewCRMContact"
        Me.mnuActualNewCRMContact.Size = New System.Drawing.Size(179, 22)
        Me.mnuActualNewCRMContact.Text = "Nauja užduotis"
        '
        'mnuActualNewContract
        '
        Me.mnuActualNewContract.Name = "mnuActualNewContract"
        Me.mnuActualNewContract.Size = New System.Drawing.Size(179, 22)
        Me.mnuActualNewContract.Text = "Nauja sutartis"
        '
        'mnuActualNewRepair
        '
        Me.mnuActualNewRepair.Name = "mnuActualNewRepair"
        Me.mnuActualNewRepair.Size = New System.Drawing.Size(179, 22)
        Me.mnuActualNewRepair.Text = "Naujas remontas"
        '
        'tbpTasks
        '
        Me.tbpTasks.Controls.Add(Me.PeriodTasks)
        Me.tbpTasks.Controls.Add(Me.ElapsedTimerTasks)
        Me.tbpTasks.Controls.Add(Me.btnTaskRefreshCancel)
        Me.tbpTasks.Controls.Add(Me.btnTaskRefresh)
        Me.tbpTasks.Controls.Add(Me.TableLayoutPanel1)
        Me.tbpTasks.Controls.Add(Me.chkRejected)
        Me.tbpTasks.Controls.Add(Me.chkNoRejected)
        Me.tbpTasks.Controls.Add(Me.lvwTasks)
        Me.tbpTasks.Controls.Add(Me.chkCompleted)
        Me.tbpTasks.Controls.Add(Me.BcLineWithLabel1)
        Me.tbpTasks.Controls.Add(Me.chkNoCompleted)
        Me.tbpTasks.Location = New System.Drawing.Point(4, 22)
        Me.tbpTasks.Name = "tbpTasks"
        Me.tbpTasks.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpTasks.Size = New System.Drawing.Size(909, 343)
        Me.tbpTasks.TabIndex = 1
        Me.tbpTasks.Text = "Užduotys"
        Me.tbpTasks.UseVisualStyleBackColor = True
        '
        'PeriodTasks
        '
        Me.PeriodTasks.KeySettingsName = "CRMCenterTaskPeriod"
        Me.PeriodTasks.LabelTextFrom = "Laikotarpis"
        Me.PeriodTasks.LabelTextTo = "iki"
        Me.PeriodTasks.LeftMarginCaptionDateFrom = 0
        Me.PeriodTasks.LeftMarginDateTo = 210
        Me.PeriodTasks.LeftMarginDateFrom = 100
        Me.PeriodTasks.LeftMarginInternalDateTo = 25
        Me.PeriodTasks.Location = New System.Drawing.Point(6, 70)
        Me.PeriodTasks.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodTasks.Name = "PeriodTasks"
        Me.PeriodTasks.Size = New System.Drawing.Size(364, 22)
        Me.PeriodTasks.TabIndex = 11
        '
        'ElapsedTimerTasks
        '
        Me.ElapsedTimerTasks.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ElapsedTimerTasks.ElapsedTime = 0
        Me.ElapsedTimerTasks.EmptyInRunTime = True
        Me.ElapsedTimerTasks.IsActive = False
        Me.ElapsedTimerTasks.LabelText = "Pildymosi trukmė "
        Me.ElapsedTimerTasks.Location = New System.Drawing.Point(164, 320)
        Me.ElapsedTimerTasks.Margin = New System.Windows.Forms.Padding(0)
        Me.ElapsedTimerTasks.Name = "ElapsedTimerTasks"
        Me.ElapsedTimerTasks.Size = New System.Drawing.Size(155, 16)
        Me.ElapsedTimerTasks.TabIndex = 10
        '
        'btnTaskRefreshCancel
        '
        Me.btnTaskRefreshCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTaskRefreshCancel.Enabled = False
        Me.btnTaskRefreshCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnTaskRefreshCancel.Location = New System.Drawing.Point(81, 315)
        Me.btnTaskRefreshCancel.Name = "btnTaskRefreshCancel"
        Me.btnTaskRefreshCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnTaskRefreshCancel.TabIndex = 5
        Me.btnTaskRefreshCancel.Text = "Atšaukti"
        Me.btnTaskRefreshCancel.UseVisualStyleBackColor = True
        '
        'btnTaskRefresh
        '
        Me.btnTaskRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTaskRefresh.Location = New System.Drawing.Point(3, 315)
        Me.btnTaskRefresh.Name = "btnTaskRefresh"
        Me.btnTaskRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnTaskRefresh.TabIndex = 4
        Me.btnTaskRefresh.Text = "Užpildyti"
        Me.btnTaskRefresh.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtSTargetManager, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSProject, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSObject, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSContract, 2, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 7)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(719, 45)
        Me.TableLayoutPanel1.TabIndex = 8
        '
        'txtSTargetManager
        '
        Me.txtSTargetManager.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.LabelTextAndTextBoxRightMargin
        Me.txtSTargetManager.AllowNull = True
        Me.txtSTargetManager.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSTargetManager.AutoComplete = True
        Me.txtSTargetManager.AutoCompleteProcedure = ""
        Me.txtSTargetManager.BCObjectUIO = Nothing
        Me.txtSTargetManager.BindingObjectID = Nothing
        Me.txtSTargetManager.BindingObjectIDDefault = Nothing
        Me.txtSTargetManager.BindingObjectOID = ""
        Me.txtSTargetManager.ColumnName = "ParentId"
        Me.txtSTargetManager.ControlToAdjusting = Nothing
        Me.txtSTargetManager.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSTargetManager.HierarchyStartOIDR = Nothing
        Me.txtSTargetManager.IsValid = True
        Me.txtSTargetManager.LabelText = "Atsakingas asmuo"
        Me.txtSTargetManager.Location = New System.Drawing.Point(0, 0)
        Me.txtSTargetManager.Margin = New System.Windows.Forms.Padding(0)
        Me.txtSTargetManager.MultiObject = False
        Me.txtSTargetManager.Name = "txtSTargetManager"
        Me.txtSTargetManager.NewObjectCloseAfterSave = True
        Me.txtSTargetManager.NewObjectCreateEnable = False
        Me.txtSTargetManager.Objects = Nothing
        Me.txtSTargetManager.ParentControl = Me
        Me.txtSTargetManager.SelectedObject = Nothing
        Me.txtSTargetManager.SelectedRow = Nothing
        Me.txtSTargetManager.SelectEnable = True
        Me.txtSTargetManager.SelectType = BCViews.txtSelect.enumTxtSelectType.ByKey
        Me.txtSTargetManager.ShowButtonAdd = False
        Me.txtSTargetManager.ShowButtonClear = True
        Me.txtSTargetManager.ShowButtonSelect = True
        Me.txtSTargetManager.ShowCheckBox = False
        Me.txtSTargetManager.ShowFullPath = False
        Me.txtSTargetManager.ShowLabel = True
        Me.txtSTargetManager.Size = New System.Drawing.Size(354, 20)
        Me.txtSTargetManager.SQLCommandParameters = Nothing
        Me.txtSTargetManager.SQLCommandText = Nothing
        Me.txtSTargetManager.TabIndex = 0
        Me.txtSTargetManager.TextBoxLeftMargin = 100
        '
        'txtSProject
        '
        Me.txtSProject.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.LabelTextAndTextBoxRightMargin
        Me.txtSProject.AllowNull = True
        Me.txtSProject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSProject.AutoComplete = True
        Me.txtSProject.AutoCompleteProcedure = ""
        Me.txtSProject.BCObjectUIO = Nothing
        Me.txtSProject.BindingObjectID = Nothing
        Me.txtSProject.BindingObjectIDDefault = Nothing
        Me.txtSProject.BindingObjectOID = ""
        Me.txtSProject.ColumnName = "ParentId"
        Me.txtSProject.ControlToAdjusting = Nothing
        Me.txtSProject.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSProject.HierarchyStartOIDR = Nothing
        Me.txtSProject.IsValid = True
        Me.txtSProject.LabelText = "Projektas"
        Me.txtSProject.Location = New System.Drawing.Point(0, 22)
        Me.txtSProject.Margin = New System.Windows.Forms.Padding(0)
        Me.txtSProject.MultiObject = False
        Me.txtSProject.Name = "txtSProject"
        Me.txtSProject.NewObjectCloseAfterSave = True
        Me.txtSProject.NewObjectCreateEnable = False
        Me.txtSProject.Objects = Nothing
        Me.txtSProject.ParentControl = Me
        Me.txtSProject.SelectedObject = Nothing
        Me.txtSProject.SelectedRow = Nothing
        Me.txtSProject.SelectEnable = True
        Me.txtSProject.SelectType = BCViews.txtSelect.enumTxtSelectType.ByKey
        Me.txtSProject.ShowButtonAdd = False
        Me.txtSProject.ShowButtonClear = True
        Me.txtSProject.ShowButtonSelect = True
        Me.txtSProject.ShowCheckBox = False
        Me.txtSProject.ShowFullPath = False
        Me.txtSProject.ShowLabel = True
        Me.txtSProject.Size = New System.Drawing.Size(354, 20)
        Me.txtSProject.SQLCommandParameters = Nothing
        Me.txtSProject.SQLCommandText = Nothing
        Me.txtSProject.TabIndex = 1
        Me.txtSProject.TextBoxLeftMargin = 100
        '
        'txtSObject
        '
        Me.txtSObject.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.LabelTextAndTextBoxRightMargin
        Me.txtSObject.AllowNull = True
        Me.txtSObject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSObject.AutoComplete = True
        Me.txtSObject.AutoCompleteProcedure = ""
        Me.txtSObject.BCObjectUIO = Nothing
        Me.txtSObject.BindingObjectID = Nothing
        Me.txtSObject.BindingObjectIDDefault = Nothing
        Me.txtSObject.BindingObjectOID = ""
        Me.txtSObject.ColumnName = "ParentId"
        Me.txtSObject.ControlToAdjusting = Nothing
        Me.txtSObject.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSObject.HierarchyStartOIDR = Nothing
        Me.txtSObject.IsValid = True
        Me.txtSObject.LabelText = "Užduoties objektas"
        Me.txtSObject.Location = New System.Drawing.Point(364, 0)
        Me.txtSObject.Margin = New System.Windows.Forms.Padding(0)
        Me.txtSObject.MultiObject = False
        Me.txtSObject.Name = "txtSObject"
        Me.txtSObject.NewObjectCloseAfterSave = True
        Me.txtSObject.NewObjectCreateEnable = False
        Me.txtSObject.Objects = Nothing
        Me.txtSObject.ParentControl = Me
        Me.txtSObject.SelectedObject = Nothing
        Me.txtSObject.SelectedRow = Nothing
        Me.txtSObject.SelectEnable = True
        Me.txtSObject.SelectType = BCViews.txtSelect.enumTxtSelectType.ByKey
        Me.txtSObject.ShowButtonAdd = False
        Me.txtSObject.ShowButtonClear = True
        Me.txtSObject.ShowButtonSelect = True
        Me.txtSObject.ShowCheckBox = False
        Me.txtSObject.ShowFullPath = False
        Me.txtSObject.ShowLabel = True
        Me.txtSObject.Size = New System.Drawing.Size(355, 20)
        Me.txtSObject.SQLCommandParameters = Nothing
        Me.txtSObject.SQLCommandText = Nothing
        Me.txtSObject.TabIndex = 2
        Me.txtSObject.TextBoxLeftMargin = 100
        '
        'txtSContract
        '
        Me.txtSContract.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.LabelTextAndTextBoxRightMargin
        Me.txtSContract.AllowNull = True
        Me.txtSContract.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSContract.AutoComplete = True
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
        Me.txtSContract.LabelText = "Sutartis"
        Me.txtSContract.Location = New System.Drawing.Point(364, 22)
        Me.txtSContract.Margin = New System.Windows.Forms.Padding(0)
        Me.txtSContract.MultiObject = False
        Me.txtSContract.Name = "txtSContract"
        Me.txtSContract.NewObjectCloseAfterSave = True
        Me.txtSContract.NewObjectCreateEnable = False
        Me.txtSContract.Objects = Nothing
        Me.txtSContract.ParentControl = Me
        Me.txtSContract.SelectedObject = Nothing
        Me.txtSContract.SelectedRow = Nothing
        Me.txtSContract.SelectEnable = True
        Me.txtSContract.SelectType = BCViews.txtSelect.enumTxtSelectType.ByKey
        Me.txtSContract.ShowButtonAdd = False
        Me.txtSContract.ShowButtonClear = True
        Me.txtSContract.ShowButtonSelect = True
        Me.txtSContract.ShowCheckBox = False
        Me.txtSContract.ShowFullPath = False
        Me.txtSContract.ShowLabel = True
        Me.txtSContract.Size = New System.Drawing.Size(355, 20)
        Me.txtSContract.SQLCommandParameters = Nothing
        Me.txtSContract.SQLCommandText = Nothing
        Me.txtSContract.TabIndex = 3
        Me.txtSContract.TextBoxLeftMargin = 100
        '
        'chkRejected
        '
        Me.chkRejected.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkRejected.AutoSize = True
        Me.chkRejected.Location = New System.Drawing.Point(824, 32)
        Me.chkRejected.Name = "chkRejected"
        Me.chkRejected.Size = New System.Drawing.Size(69, 17)
        Me.chkRejected.TabIndex = 3
        Me.chkRejected.Text = "Atmestos"
        Me.chkRejected.UseVisualStyleBackColor = True
        '
        'chkNoRejected
        '
        Me.chkNoRejected.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkNoRejected.AutoSize = True
        Me.chkNoRejected.Checked = True
        Me.chkNoRejected.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNoRejected.Location = New System.Drawing.Point(824, 10)
        Me.chkNoRejected.Name = "chkNoRejected"
        Me.chkNoRejected.Size = New System.Drawing.Size(82, 17)
        Me.chkNoRejected.TabIndex = 1
        Me.chkNoRejected.Text = "Neatmestos"
        Me.chkNoRejected.UseVisualStyleBackColor = True
        '
        'lvwTasks
        '
        Me.lvwTasks.AllowDrop = True
        Me.lvwTasks.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwTasks.BackgroundText = ""
        Me.lvwTasks.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwTasks.BackgroundTextX = 5
        Me.lvwTasks.BackgroundTextY = 50
        Me.lvwTasks.BCObjectUIO = Nothing
        Me.lvwTasks.ContextMenuStrip = Me.mnuTasks
        Me.lvwTasks.DependentRowContextMenuStrip = Nothing
        Me.lvwTasks.DependentRowForingKey = Nothing
        Me.lvwTasks.DependentTableName = Nothing
        Me.lvwTasks.EnableMenuToDeskTop = True
        Me.lvwTasks.FullRowSelect = True
        Me.lvwTasks.GridLines = True
        Me.lvwTasks.Header = "Užduočių sąrašas"
        Me.lvwTasks.HideSelection = False
        Me.lvwTasks.Location = New System.Drawing.Point(3, 96)
        Me.lvwTasks.Name = "lvwTasks"
        Me.lvwTasks.RowKey = Nothing
        Me.lvwTasks.Size = New System.Drawing.Size(905, 212)
        Me.lvwTasks.TabIndex = 0
        Me.lvwTasks.UseCompatibleStateImageBehavior = False
        Me.lvwTasks.View = System.Windows.Forms.View.Details
        '
        'mnuTasks
        '
        Me.mnuTasks.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTaskToDesktop, Me.mnuTaskAdd, Me.mnuTaskEdit, Me.ToolStripSeparator1, Me.mnuTaskDelete})
        Me.mnuTasks.Name = "mnuTasks"
        Me.mnuTasks.Size = New System.Drawing.Size(162, 98)
        '
        'mnuTaskToDesktop
        '
        Me.mnuTaskToDesktop.Name = "mnuTaskToDesktop"
        Me.mnuTaskToDesktop.Size = New System.Drawing.Size(161, 22)
        Me.mnuTaskToDesktop.Text = "Parodyti užduotį"
        '
        'mnuTaskAdd
        '
        Me.mnuTaskAdd.Name = "mnuTaskAdd"
        Me.mnuTaskAdd.Size = New System.Drawing.Size(161, 22)
        Me.mnuTaskAdd.Text = "Pridėti"
        '
        'mnuTaskEdit
        '
        Me.mnuTaskEdit.Name = "mnuTaskEdit"
        Me.mnuTaskEdit.Size = New System.Drawing.Size(161, 22)
        Me.mnuTaskEdit.Text = "Redaguoti"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(158, 6)
        '
        'mnuTaskDelete
        '
        Me.mnuTaskDelete.Name = "mnuTaskDelete"
        Me.mnuTaskDelete.Size = New System.Drawing.Size(161, 22)
        Me.mnuTaskDelete.Text = "Panaikinti"
        '
        'chkCompleted
        '
        Me.chkCompleted.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCompleted.AutoSize = True
        Me.chkCompleted.Location = New System.Drawing.Point(736, 10)
        Me.chkCompleted.Name = "chkCompleted"
        Me.chkCompleted.Size = New System.Drawing.Size(71, 17)
        Me.chkCompleted.TabIndex = 0
        Me.chkCompleted.Text = "Įvykdytos"
        Me.chkCompleted.UseVisualStyleBackColor = True
        '
        'BcLineWithLabel1
        '
        Me.BcLineWithLabel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel1.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel1.LabelMargin = 5
        Me.BcLineWithLabel1.LabelText = ""
        Me.BcLineWithLabel1.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel1.LineMargin = 3
        Me.BcLineWithLabel1.Location = New System.Drawing.Point(6, 55)
        Me.BcLineWithLabel1.Name = "BcLineWithLabel1"
        Me.BcLineWithLabel1.Size = New System.Drawing.Size(897, 13)
        Me.BcLineWithLabel1.TabIndex = 12
        '
        'chkNoCompleted
        '
        Me.chkNoCompleted.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkNoCompleted.AutoSize = True
        Me.chkNoCompleted.Checked = True
        Me.chkNoCompleted.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNoCompleted.Location = New System.Drawing.Point(736, 32)
        Me.chkNoCompleted.Name = "chkNoCompleted"
        Me.chkNoCompleted.Size = New System.Drawing.Size(84, 17)
        Me.chkNoCompleted.TabIndex = 2
        Me.chkNoCompleted.Text = "Neįvykdytos"
        Me.chkNoCompleted.UseVisualStyleBackColor = True
        '
        'tbpDocuments
        '
        Me.tbpDocuments.Controls.Add(Me.PeriodDocuments)
        Me.tbpDocuments.Controls.Add(Me.ElapsedTimerDocument)
        Me.tbpDocuments.Controls.Add(Me.btnDocumentRefreshCancel)
        Me.tbpDocuments.Controls.Add(Me.btnDocumentRefresh)
        Me.tbpDocuments.Controls.Add(Me.lvwDocuments)
        Me.tbpDocuments.Location = New System.Drawing.Point(4, 22)
        Me.tbpDocuments.Name = "tbpDocuments"
        Me.tbpDocuments.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpDocuments.Size = New System.Drawing.Size(909, 343)
        Me.tbpDocuments.TabIndex = 2
        Me.tbpDocuments.Text = "Dokumentai"
        Me.tbpDocuments.UseVisualStyleBackColor = True
        '
        'PeriodDocuments
        '
        Me.PeriodDocuments.KeySettingsName = "CRMCenterDocumentPeriod"
        Me.PeriodDocuments.LabelTextFrom = "Laikotarpis"
        Me.PeriodDocuments.LabelTextTo = "iki"
        Me.PeriodDocuments.LeftMarginCaptionDateFrom = 0
        Me.PeriodDocuments.LeftMarginDateTo = 210
        Me.PeriodDocuments.LeftMarginDateFrom = 100
        Me.PeriodDocuments.LeftMarginInternalDateTo = 25
        Me.PeriodDocuments.Location = New System.Drawing.Point(6, 7)
        Me.PeriodDocuments.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodDocuments.Name = "PeriodDocuments"
        Me.PeriodDocuments.Size = New System.Drawing.Size(364, 22)
        Me.PeriodDocuments.TabIndex = 14
        '
        'ElapsedTimerDocument
        '
        Me.ElapsedTimerDocument.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ElapsedTimerDocument.ElapsedTime = 0
        Me.ElapsedTimerDocument.EmptyInRunTime = True
        Me.ElapsedTimerDocument.IsActive = False
        Me.ElapsedTimerDocument.LabelText = "Pildymosi trukmė "
        Me.ElapsedTimerDocument.Location = New System.Drawing.Point(164, 320)
        Me.ElapsedTimerDocument.Margin = New System.Windows.Forms.Padding(0)
        Me.ElapsedTimerDocument.Name = "ElapsedTimerDocument"
        Me.ElapsedTimerDocument.Size = New System.Drawing.Size(146, 16)
        Me.ElapsedTimerDocument.TabIndex = 13
        '
        'btnDocumentRefreshCancel
        '
        Me.btnDocumentRefreshCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDocumentRefreshCancel.Enabled = False
        Me.btnDocumentRefreshCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDocumentRefreshCancel.Location = New System.Drawing.Point(81, 315)
        Me.btnDocumentRefreshCancel.Name = "btnDocumentRefreshCancel"
        Me.btnDocumentRefreshCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnDocumentRefreshCancel.TabIndex = 12
        Me.btnDocumentRefreshCancel.Text = "Atšaukti"
        Me.btnDocumentRefreshCancel.UseVisualStyleBackColor = True
        '
        'btnDocumentRefresh
        '
        Me.btnDocumentRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDocumentRefresh.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDocumentRefresh.Location = New System.Drawing.Point(3, 315)
        Me.btnDocumentRefresh.Name = "btnDocumentRefresh"
        Me.btnDocumentRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnDocumentRefresh.TabIndex = 11
        Me.btnDocumentRefresh.Text = "Užpildyti"
        Me.btnDocumentRefresh.UseVisualStyleBackColor = True
        '
        'lvwDocuments
        '
        Me.lvwDocuments.AllowDrop = True
        Me.lvwDocuments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwDocuments.BackgroundText = ""
        Me.lvwDocuments.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwDocuments.BackgroundTextX = 5
        Me.lvwDocuments.BackgroundTextY = 50
        Me.lvwDocuments.BCObjectUIO = Nothing
        Me.lvwDocuments.ContextMenuStrip = Me.mnuDocuments
        Me.lvwDocuments.DependentRowContextMenuStrip = Nothing
        Me.lvwDocuments.DependentRowForingKey = Nothing
        Me.lvwDocuments.DependentTableName = Nothing
        Me.lvwDocuments.FullRowSelect = True
        Me.lvwDocuments.GridLines = True
        Me.lvwDocuments.Header = "Dokumentų sąrašas"
        Me.lvwDocuments.HideSelection = False
        Me.lvwDocuments.Location = New System.Drawing.Point(3, 33)
        Me.lvwDocuments.Name = "lvwDocuments"
        Me.lvwDocuments.RowKey = Nothing
        Me.lvwDocuments.ShowTotalRow = True
        Me.lvwDocuments.Size = New System.Drawing.Size(905, 277)
        Me.lvwDocuments.TabIndex = 1
        Me.lvwDocuments.UseCompatibleStateImageBehavior = False
        Me.lvwDocuments.View = System.Windows.Forms.View.Details
        '
        'mnuDocuments
        '
        Me.mnuDocuments.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDocumentToDesktop, Me.mnuDocumentNew})
        Me.mnuDocuments.Name = "mnuDocuments"
        Me.mnuDocuments.Size = New System.Drawing.Size(180, 48)
        '
        'mnuDocumentToDesktop
        '
        Me.mnuDocumentToDesktop.Name = "mnuDocumentToDesktop"
        Me.mnuDocumentToDesktop.Size = New System.Drawing.Size(179, 22)
        Me.mnuDocumentToDesktop.Text = "Parodyti"
        '
        'mnuDocumentNew
        '
        Me.mnuDocumentNew.Name = "mnuDocumentNew"
        Me.mnuDocumentNew.Size = New System.Drawing.Size(179, 22)
        Me.mnuDocumentNew.Text = "Naujas dokumentas"
        '
        'tbpContracts
        '
        Me.tbpContracts.Controls.Add(Me.ElapsedTimerContract)
        Me.tbpContracts.Controls.Add(Me.btnContractRefreshCancel)
        Me.tbpContracts.Controls.Add(Me.btnContractRefresh)
        Me.tbpContracts.Controls.Add(Me.lvwContracts)
        Me.tbpContracts.Location = New System.Drawing.Point(4, 22)
        Me.tbpContracts.Name = "tbpContracts"
        Me.tbpContracts.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpContracts.Size = New System.Drawing.Size(909, 343)
        Me.tbpContracts.TabIndex = 3
        Me.tbpContracts.Text = "Sutartys"
        '
        'ElapsedTimerContract
        '
        Me.ElapsedTimerContract.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ElapsedTimerContract.ElapsedTime = 0
        Me.ElapsedTimerContract.EmptyInRunTime = True
        Me.ElapsedTimerContract.IsActive = False
        Me.ElapsedTimerContract.LabelText = "Pildymosi trukmė "
        Me.ElapsedTimerContract.Location = New System.Drawing.Point(164, 320)
        Me.ElapsedTimerContract.Margin = New System.Windows.Forms.Padding(0)
        Me.ElapsedTimerContract.Name = "ElapsedTimerContract"
        Me.ElapsedTimerContract.Size = New System.Drawing.Size(148, 16)
        Me.ElapsedTimerContract.TabIndex = 13
        '
        'btnContractRefreshCancel
        '
        Me.btnContractRefreshCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnContractRefreshCancel.Enabled = False
        Me.btnContractRefreshCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnContractRefreshCancel.Location = New System.Drawing.Point(81, 315)
        Me.btnContractRefreshCancel.Name = "btnContractRefreshCancel"
        Me.btnContractRefreshCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnContractRefreshCancel.TabIndex = 12
        Me.btnContractRefreshCancel.Text = "Atšaukti"
        Me.btnContractRefreshCancel.UseVisualStyleBackColor = True
        '
        'btnContractRefresh
        '
        Me.btnContractRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnContractRefresh.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnContractRefresh.Location = New System.Drawing.Point(3, 315)
        Me.btnContractRefresh.Name = "btnContractRefresh"
        Me.btnContractRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnContractRefresh.TabIndex = 11
        Me.btnContractRefresh.Text = "Užpildyti"
        Me.btnContractRefresh.UseVisualStyleBackColor = True
        '
        'lvwContracts
        '
        Me.lvwContracts.AllowDrop = True
        Me.lvwContracts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwContracts.BackgroundText = ""
        Me.lvwContracts.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwContracts.BackgroundTextX = 5
        Me.lvwContracts.BackgroundTextY = 50
        Me.lvwContracts.BCObjectUIO = Nothing
        Me.lvwContracts.ContextMenuStrip = Me.mnuContracts
        Me.lvwContracts.DependentRowContextMenuStrip = Nothing
        Me.lvwContracts.DependentRowForingKey = Nothing
        Me.lvwContracts.DependentTableName = Nothing
        Me.lvwContracts.FullRowSelect = True
        Me.lvwContracts.GridLines = True
        Me.lvwContracts.Header = "Sutarčių sąrašas"
        Me.lvwContracts.HideSelection = False
        Me.lvwContracts.Location = New System.Drawing.Point(3, 6)
        Me.lvwContracts.Name = "lvwContracts"
        Me.lvwContracts.RowKey = Nothing
        Me.lvwContracts.Size = New System.Drawing.Size(905, 304)
        Me.lvwContracts.TabIndex = 2
        Me.lvwContracts.UseCompatibleStateImageBehavior = False
        Me.lvwContracts.View = System.Windows.Forms.View.Details
        '
        'mnuContracts
        '
        Me.mnuContracts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuContractToDesktop, Me.mnuContractNew})
        Me.mnuContracts.Name = "mnuContracts"
        Me.mnuContracts.Size = New System.Drawing.Size(147, 48)
        '
        'mnuContractToDesktop
        '
        Me.mnuContractToDesktop.Name = "mnuContractToDesktop"
        Me.mnuContractToDesktop.Size = New System.Drawing.Size(146, 22)
        Me.mnuContractToDesktop.Text = "Parodyti"
        '
        'mnuContractNew
        '
        Me.mnuContractNew.Name = "mnuContractNew"
        Me.mnuContractNew.Size = New System.Drawing.Size(146, 22)
        Me.mnuContractNew.Text = "Nauja sutartis"
        '
        'tbpRepair
        '
        Me.tbpRepair.Controls.Add(Me.ElapsedTimerRepair)
        Me.tbpRepair.Controls.Add(Me.btnRepairRefreshCancel)
        Me.tbpRepair.Controls.Add(Me.btnRepairRefresh)
        Me.tbpRepair.Controls.Add(Me.lvwRepairs)
        Me.tbpRepair.Location = New System.Drawing.Point(4, 22)
        Me.tbpRepair.Name = "tbpRepair"
        Me.tbpRepair.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpRepair.Size = New System.Drawing.Size(909, 343)
        Me.tbpRepair.TabIndex = 4
        Me.tbpRepair.Text = "Remontas"
        Me.tbpRepair.UseVisualStyleBackColor = True
        '
        'ElapsedTimerRepair
        '
        Me.ElapsedTimerRepair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ElapsedTimerRepair.ElapsedTime = 0
        Me.ElapsedTimerRepair.EmptyInRunTime = True
        Me.ElapsedTimerRepair.IsActive = False
        Me.ElapsedTimerRepair.LabelText = "Pildymosi trukmė "
        Me.ElapsedTimerRepair.Location = New System.Drawing.Point(164, 320)
        Me.ElapsedTimerRepair.Margin = New System.Windows.Forms.Padding(0)
        Me.ElapsedTimerRepair.Name = "ElapsedTimerRepair"
        Me.ElapsedTimerRepair.Size = New System.Drawing.Size(147, 16)
        Me.ElapsedTimerRepair.TabIndex = 13
        '
        'btnRepairRefreshCancel
        '
        Me.btnRepairRefreshCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRepairRefreshCancel.Enabled = False
        Me.btnRepairRefreshCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRepairRefreshCancel.Location = New System.Drawing.Point(81, 315)
        Me.btnRepairRefreshCancel.Name = "btnRepairRefreshCancel"
        Me.btnRepairRefreshCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnRepairRefreshCancel.TabIndex = 12
        Me.btnRepairRefreshCancel.Text = "Atšaukti"
        Me.btnRepairRefreshCancel.UseVisualStyleBackColor = True
        '
        'btnRepairRefresh
        '
        Me.btnRepairRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRepairRefresh.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRepairRefresh.Location = New System.Drawing.Point(3, 315)
        Me.btnRepairRefresh.Name = "btnRepairRefresh"
        Me.btnRepairRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnRepairRefresh.TabIndex = 11
        Me.btnRepairRefresh.Text = "Užpildyti"
        Me.btnRepairRefresh.UseVisualStyleBackColor = True
        '
        'lvwRepairs
        '
        Me.lvwRepairs.AllowDrop = True
        Me.lvwRepairs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwRepairs.BackgroundText = ""
        Me.lvwRepairs.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwRepairs.BackgroundTextX = 5
        Me.lvwRepairs.BackgroundTextY = 50
        Me.lvwRepairs.BCObjectUIO = Nothing
        Me.lvwRepairs.ContextMenuStrip = Me.mnuRepairs
        Me.lvwRepairs.DependentRowContextMenuStrip = Nothing
        Me.lvwRepairs.DependentRowForingKey = Nothing
        Me.lvwRepairs.DependentTableName = Nothing
        Me.lvwRepairs.FullRowSelect = True
        Me.lvwRepairs.GridLines = True
        Me.lvwRepairs.Header = "Remontų sąrašas"
        Me.lvwRepairs.HideSelection = False
        Me.lvwRepairs.Location = New System.Drawing.Point(3, 6)
        Me.lvwRepairs.Name = "lvwRepairs"
        Me.lvwRepairs.RowKey = Nothing
        Me.lvwRepairs.Size = New System.Drawing.Size(905, 304)
        Me.lvwRepairs.TabIndex = 3
        Me.lvwRepairs.UseCompatibleStateImageBehavior = False
        Me.lvwRepairs.View = System.Windows.Forms.View.Details
        '
        'mnuRepairs
        '
        Me.mnuRepairs.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRepairToDesktop, Me.mnuRepairNew})
        Me.mnuRepairs.Name = "mnuRepairs"
        Me.mnuRepairs.Size = New System.Drawing.Size(164, 48)
        '
        'mnuRepairToDesktop
        '
        Me.mnuRepairToDesktop.Name = "mnuRepairToDesktop"
        Me.mnuRepairToDesktop.Size = New System.Drawing.Size(163, 22)
        Me.mnuRepairToDesktop.Text = "Parodyti"
        '
        'mnuRepairNew
        '
        Me.mnuRepairNew.Name = "mnuRepairNew"
        Me.mnuRepairNew.Size = New System.Drawing.Size(163, 22)
        Me.mnuRepairNew.Text = "Naujas remontas"
        '
        'tbpFirmFind
        '
        Me.tbpFirmFind.Controls.Add(Me.chkEmail)
        Me.tbpFirmFind.Controls.Add(Me.chkTel)
        Me.tbpFirmFind.Controls.Add(Me.chkAddress)
        Me.tbpFirmFind.Controls.Add(Me.chkRegion)
        Me.tbpFirmFind.Controls.Add(Me.chkName)
        Me.tbpFirmFind.Controls.Add(Me.ElapsedTimerFirms)
        Me.tbpFirmFind.Controls.Add(Me.btnFirmRefreshCancel)
        Me.tbpFirmFind.Controls.Add(Me.btnFirmRefresh)
        Me.tbpFirmFind.Controls.Add(Me.lvwFirms)
        Me.tbpFirmFind.Location = New System.Drawing.Point(4, 22)
        Me.tbpFirmFind.Name = "tbpFirmFind"
        Me.tbpFirmFind.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpFirmFind.Size = New System.Drawing.Size(909, 343)
        Me.tbpFirmFind.TabIndex = 5
        Me.tbpFirmFind.Text = "Įmonių paieška"
        Me.tbpFirmFind.UseVisualStyleBackColor = True
        '
        'chkEmail
        '
        Me.chkEmail.AutoSize = True
        Me.chkEmail.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkEmail.Location = New System.Drawing.Point(376, 6)
        Me.chkEmail.Name = "chkEmail"
        Me.chkEmail.Size = New System.Drawing.Size(69, 17)
        Me.chkEmail.TabIndex = 14
        Me.chkEmail.Text = "El.paštas"
        Me.chkEmail.UseVisualStyleBackColor = True
        '
        'chkTel
        '
        Me.chkTel.AutoSize = True
        Me.chkTel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkTel.Location = New System.Drawing.Point(284, 6)
        Me.chkTel.Name = "chkTel"
        Me.chkTel.Size = New System.Drawing.Size(73, 17)
        Me.chkTel.TabIndex = 14
        Me.chkTel.Text = "Telefonas"
        Me.chkTel.UseVisualStyleBackColor = True
        '
        'chkAddress
        '
        Me.chkAddress.AutoSize = True
        Me.chkAddress.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkAddress.Location = New System.Drawing.Point(192, 6)
        Me.chkAddress.Name = "chkAddress"
        Me.chkAddress.Size = New System.Drawing.Size(64, 17)
        Me.chkAddress.TabIndex = 14
        Me.chkAddress.Text = "Adresas"
        Me.chkAddress.UseVisualStyleBackColor = True
        '
        'chkRegion
        '
        Me.chkRegion.AutoSize = True
        Me.chkRegion.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkRegion.Location = New System.Drawing.Point(100, 6)
        Me.chkRegion.Name = "chkRegion"
        Me.chkRegion.Size = New System.Drawing.Size(71, 17)
        Me.chkRegion.TabIndex = 14
        Me.chkRegion.Text = "Regionas"
        Me.chkRegion.UseVisualStyleBackColor = True
        '
        'chkName
        '
        Me.chkName.AutoSize = True
        Me.chkName.Checked = True
        Me.chkName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkName.Location = New System.Drawing.Point(8, 6)
        Me.chkName.Name = "chkName"
        Me.chkName.Size = New System.Drawing.Size(86, 17)
        Me.chkName.TabIndex = 14
        Me.chkName.Text = "Pavadinimas"
        Me.chkName.UseVisualStyleBackColor = True
        '
        'ElapsedTimerFirms
        '
        Me.ElapsedTimerFirms.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ElapsedTimerFirms.ElapsedTime = 0
        Me.ElapsedTimerFirms.EmptyInRunTime = True
        Me.ElapsedTimerFirms.IsActive = False
        Me.ElapsedTimerFirms.LabelText = "Pildymosi trukmė "
        Me.ElapsedTimerFirms.Location = New System.Drawing.Point(164, 320)
        Me.ElapsedTimerFirms.Margin = New System.Windows.Forms.Padding(0)
        Me.ElapsedTimerFirms.Name = "ElapsedTimerFirms"
        Me.ElapsedTimerFirms.Size = New System.Drawing.Size(146, 16)
        Me.ElapsedTimerFirms.TabIndex = 13
        '
        'btnFirmRefreshCancel
        '
        Me.btnFirmRefreshCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFirmRefreshCancel.Enabled = False
        Me.btnFirmRefreshCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnFirmRefreshCancel.Location = New System.Drawing.Point(81, 315)
        Me.btnFirmRefreshCancel.Name = "btnFirmRefreshCancel"
        Me.btnFirmRefreshCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnFirmRefreshCancel.TabIndex = 12
        Me.btnFirmRefreshCancel.Text = "Atšaukti"
        Me.btnFirmRefreshCancel.UseVisualStyleBackColor = True
        '
        'btnFirmRefresh
        '
        Me.btnFirmRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFirmRefresh.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnFirmRefresh.Location = New System.Drawing.Point(3, 315)
        Me.btnFirmRefresh.Name = "btnFirmRefresh"
        Me.btnFirmRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnFirmRefresh.TabIndex = 11
        Me.btnFirmRefresh.Text = "Užpildyti"
        Me.btnFirmRefresh.UseVisualStyleBackColor = True
        '
        'lvwFirms
        '
        Me.lvwFirms.AllowDrop = True
        Me.lvwFirms.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwFirms.BackgroundText = ""
        Me.lvwFirms.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwFirms.BackgroundTextX = 5
        Me.lvwFirms.BackgroundTextY = 50
        Me.lvwFirms.BCObjectUIO = Nothing
        Me.lvwFirms.ContextMenuStrip = Me.mnuFirms
        Me.lvwFirms.DependentRowContextMenuStrip = Nothing
        Me.lvwFirms.DependentRowForingKey = Nothing
        Me.lvwFirms.DependentTableName = Nothing
        Me.lvwFirms.FullRowSelect = True
        Me.lvwFirms.GridLines = True
        Me.lvwFirms.Header = "Įmonių sąrašas"
        Me.lvwFirms.HideSelection = False
        Me.lvwFirms.Location = New System.Drawing.Point(3, 29)
        Me.lvwFirms.Name = "lvwFirms"
        Me.lvwFirms.RowKey = Nothing
        Me.lvwFirms.Size = New System.Drawing.Size(905, 281)
        Me.lvwFirms.TabIndex = 3
        Me.lvwFirms.UseCompatibleStateImageBehavior = False
        Me.lvwFirms.View = System.Windows.Forms.View.Details
        '
        'mnuFirms
        '
        Me.mnuFirms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFirmToDesktop, Me.mnuFirmRefresh})
        Me.mnuFirms.Name = "mnuFirms"
        Me.mnuFirms.Size = New System.Drawing.Size(210, 48)
        '
        'mnuFirmToDesktop
        '
        Me.mnuFirmToDesktop.Name = "mnuFirmToDesktop"
        Me.mnuFirmToDesktop.Size = New System.Drawing.Size(209, 22)
        Me.mnuFirmToDesktop.Text = "Parodyti"
        '
        'mnuFirmRefresh
        '
        Me.mnuFirmRefresh.Name = "mnuFirmRefresh"
        Me.mnuFirmRefresh.Size = New System.Drawing.Size(209, 22)
        Me.mnuFirmRefresh.Text = "Atvaizduoti kliento centre"
        '
        'txtSFirm
        '
        Me.txtSFirm.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.LabelTextAndTextBoxRightMargin
        Me.txtSFirm.AllowNull = True
        Me.txtSFirm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSFirm.AutoComplete = True
        Me.txtSFirm.AutoCompleteProcedure = ""
        Me.txtSFirm.BCObjectUIO = Nothing
        Me.txtSFirm.BindingObjectID = Nothing
        Me.txtSFirm.BindingObjectIDDefault = Nothing
        Me.txtSFirm.BindingObjectOID = ""
        Me.txtSFirm.ColumnName = "ParentId"
        Me.txtSFirm.ControlToAdjusting = Nothing
        Me.txtSFirm.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSFirm.HierarchyStartOIDR = Nothing
        Me.txtSFirm.IsValid = True
        Me.txtSFirm.LabelText = "Klientas"
        Me.txtSFirm.Location = New System.Drawing.Point(3, 26)
        Me.txtSFirm.MultiObject = False
        Me.txtSFirm.Name = "txtSFirm"
        Me.txtSFirm.NewObjectCloseAfterSave = True
        Me.txtSFirm.NewObjectCreateEnable = False
        Me.txtSFirm.Objects = Nothing
        Me.txtSFirm.ParentControl = Nothing
        Me.txtSFirm.SelectedObject = Nothing
        Me.txtSFirm.SelectedRow = Nothing
        Me.txtSFirm.SelectEnable = True
        Me.txtSFirm.SelectType = BCViews.txtSelect.enumTxtSelectType.ByKey
        Me.txtSFirm.ShowButtonAdd = False
        Me.txtSFirm.ShowButtonClear = True
        Me.txtSFirm.ShowButtonSelect = True
        Me.txtSFirm.ShowCheckBox = False
        Me.txtSFirm.ShowFullPath = False
        Me.txtSFirm.ShowLabel = True
        Me.txtSFirm.Size = New System.Drawing.Size(885, 20)
        Me.txtSFirm.SQLCommandParameters = Nothing
        Me.txtSFirm.SQLCommandText = Nothing
        Me.txtSFirm.TabIndex = 0
        Me.txtSFirm.TextBoxLeftMargin = 60
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Paieška"
        '
        'ContactCenterView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tcMain)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.txtFind)
        Me.Controls.Add(Me.txtSFirm)
        Me.Name = "ContactCenterView"
        Me.Size = New System.Drawing.Size(924, 426)
        Me.Controls.SetChildIndex(Me.txtSFirm, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.txtFind, 0)
        Me.Controls.SetChildIndex(Me.btnRefresh, 0)
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Me.Controls.SetChildIndex(Me.tcMain, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.tcMain.ResumeLayout(False)
        Me.tbpActuals.ResumeLayout(False)
        Me.mnuActual.ResumeLayout(False)
        Me.tbpTasks.ResumeLayout(False)
        Me.tbpTasks.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.mnuTasks.ResumeLayout(False)
        Me.tbpDocuments.ResumeLayout(False)
        Me.mnuDocuments.ResumeLayout(False)
        Me.tbpContracts.ResumeLayout(False)
        Me.mnuContracts.ResumeLayout(False)
        Me.tbpRepair.ResumeLayout(False)
        Me.mnuRepairs.ResumeLayout(False)
        Me.tbpFirmFind.ResumeLayout(False)
        Me.tbpFirmFind.PerformLayout()
        Me.mnuFirms.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
