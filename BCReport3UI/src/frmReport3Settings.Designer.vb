<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReport3Settings
    Inherits BCBaseViews.BCDialog

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tabMain = New BCViews.BCTabControl
        Me.tbFilters = New System.Windows.Forms.TabPage
        Me.tbSettings = New System.Windows.Forms.TabPage
        Me.tbCommonSettings = New BCViews.BCTabControl
        Me.tbColumnsSettings = New System.Windows.Forms.TabPage
        Me.lblUsingTemplateName = New System.Windows.Forms.Label
        Me.lblUsingTemplate = New System.Windows.Forms.Label
        Me.bthRefresh = New BCViews.BCButton
        Me.chkCheckAll = New System.Windows.Forms.CheckBox
        Me.lvwColumns = New BCEditableListView(Me.components)
        Me.colName = New System.Windows.Forms.ColumnHeader
        Me.colGroup = New System.Windows.Forms.ColumnHeader
        Me.colSort = New System.Windows.Forms.ColumnHeader
        Me.colSum = New System.Windows.Forms.ColumnHeader
        Me.colWidth = New System.Windows.Forms.ColumnHeader
        Me.colAlign = New System.Windows.Forms.ColumnHeader
        Me.colDecimals = New System.Windows.Forms.ColumnHeader
        Me.btnDown = New BCViews.BCButton
        Me.btnUp = New BCViews.BCButton
        Me.tbPrintSettings = New System.Windows.Forms.TabPage
        Me.txtSTemplate = New BCViews.txtSelect
        Me.udMarginLeft = New System.Windows.Forms.NumericUpDown
        Me.udMarginTop = New System.Windows.Forms.NumericUpDown
        Me.udMarginRight = New System.Windows.Forms.NumericUpDown
        Me.udMarginBottom = New System.Windows.Forms.NumericUpDown
        Me.BcLineWithLabel6 = New BCBaseViews.BCLineWithLabel
        Me.BcLineWithLabel5 = New BCBaseViews.BCLineWithLabel
        Me.BcLineWithLabel4 = New BCBaseViews.BCLineWithLabel
        Me.chkGridlinesVer = New System.Windows.Forms.CheckBox
        Me.chkGridlinesHor = New System.Windows.Forms.CheckBox
        Me.BcLineWithLabel3 = New BCBaseViews.BCLineWithLabel
        Me.chkUserSignature = New System.Windows.Forms.CheckBox
        Me.BcLineWithLabel2 = New BCBaseViews.BCLineWithLabel
        Me.chkCreationDate = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkCreationTime = New System.Windows.Forms.CheckBox
        Me.BcLineWithLabel1 = New BCBaseViews.BCLineWithLabel
        Me.btnFont = New BCViews.BCButton
        Me.txtFontName = New System.Windows.Forms.TextBox
        Me.txtFontSize = New System.Windows.Forms.TextBox
        Me.cmbGroupMode = New System.Windows.Forms.ComboBox
        Me.chkPrintSettings = New System.Windows.Forms.CheckBox
        Me.chkOnlyTotalRow = New System.Windows.Forms.CheckBox
        Me.chkOnlyGroupingRows = New System.Windows.Forms.CheckBox
        Me.txtReportFooter = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbPageNumbering = New System.Windows.Forms.ComboBox
        Me.tbExtraSettings = New System.Windows.Forms.TabPage
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.tabMain.SuspendLayout()
        Me.tbSettings.SuspendLayout()
        Me.tbCommonSettings.SuspendLayout()
        Me.tbColumnsSettings.SuspendLayout()
        Me.tbPrintSettings.SuspendLayout()
        CType(Me.udMarginLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udMarginTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udMarginRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udMarginBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Enabled = True
        Me.btnSave.Location = New System.Drawing.Point(2, 560)
        Me.btnSave.Text = "Gerai"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(91, 560)
        '
        'tabMain
        '
        Me.tabMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabMain.Controls.Add(Me.tbFilters)
        Me.tabMain.Controls.Add(Me.tbSettings)
        Me.tabMain.Location = New System.Drawing.Point(2, 2)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.PageTitleFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.tabMain.ProfessionalRenderMode = BCViews.enumProfessionalRenderMode.Office2007
        Me.tabMain.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(787, 554)
        Me.tabMain.TabIndex = 101
        '
        'tbFilters
        '
        Me.tbFilters.Location = New System.Drawing.Point(4, 22)
        Me.tbFilters.Name = "tbFilters"
        Me.tbFilters.Padding = New System.Windows.Forms.Padding(3)
        Me.tbFilters.Size = New System.Drawing.Size(779, 528)
        Me.tbFilters.TabIndex = 0
        Me.tbFilters.Text = "Atranka"
        Me.tbFilters.UseVisualStyleBackColor = True
        '
        'tbSettings
        '
        Me.tbSettings.Controls.Add(Me.tbCommonSettings)
        Me.tbSettings.Location = New System.Drawing.Point(4, 22)
        Me.tbSettings.Name = "tbSettings"
        Me.tbSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tbSettings.Size = New System.Drawing.Size(779, 528)
        Me.tbSettings.TabIndex = 1
        Me.tbSettings.Text = "Ataskaitos nustatymai"
        Me.tbSettings.UseVisualStyleBackColor = True
        '
        'tbCommonSettings
        '
        Me.tbCommonSettings.Controls.Add(Me.tbColumnsSettings)
        Me.tbCommonSettings.Controls.Add(Me.tbPrintSettings)
        Me.tbCommonSettings.Controls.Add(Me.tbExtraSettings)
        Me.tbCommonSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbCommonSettings.Location = New System.Drawing.Point(3, 3)
        Me.tbCommonSettings.Name = "tbCommonSettings"
        Me.tbCommonSettings.PageTitleFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.tbCommonSettings.ProfessionalRenderMode = BCViews.enumProfessionalRenderMode.Office2007
        Me.tbCommonSettings.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.tbCommonSettings.SelectedIndex = 0
        Me.tbCommonSettings.Size = New System.Drawing.Size(773, 522)
        Me.tbCommonSettings.TabIndex = 0
        '
        'tbColumnsSettings
        '
        Me.tbColumnsSettings.Controls.Add(Me.lblUsingTemplateName)
        Me.tbColumnsSettings.Controls.Add(Me.lblUsingTemplate)
        Me.tbColumnsSettings.Controls.Add(Me.bthRefresh)
        Me.tbColumnsSettings.Controls.Add(Me.chkCheckAll)
        Me.tbColumnsSettings.Controls.Add(Me.lvwColumns)
        Me.tbColumnsSettings.Controls.Add(Me.btnDown)
        Me.tbColumnsSettings.Controls.Add(Me.btnUp)
        Me.tbColumnsSettings.Location = New System.Drawing.Point(4, 22)
        Me.tbColumnsSettings.Name = "tbColumnsSettings"
        Me.tbColumnsSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tbColumnsSettings.Size = New System.Drawing.Size(765, 496)
        Me.tbColumnsSettings.TabIndex = 0
        Me.tbColumnsSettings.Text = "Lentelės stulpelių nustatymai"
        Me.tbColumnsSettings.UseVisualStyleBackColor = True
        '
        'lblUsingTemplateName
        '
        Me.lblUsingTemplateName.AutoSize = True
        Me.lblUsingTemplateName.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblUsingTemplateName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUsingTemplateName.Location = New System.Drawing.Point(309, 475)
        Me.lblUsingTemplateName.Name = "lblUsingTemplateName"
        Me.lblUsingTemplateName.Size = New System.Drawing.Size(25, 13)
        Me.lblUsingTemplateName.TabIndex = 14
        Me.lblUsingTemplateName.Text = "???"
        '
        'lblUsingTemplate
        '
        Me.lblUsingTemplate.AutoSize = True
        Me.lblUsingTemplate.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblUsingTemplate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUsingTemplate.Location = New System.Drawing.Point(204, 475)
        Me.lblUsingTemplate.Name = "lblUsingTemplate"
        Me.lblUsingTemplate.Size = New System.Drawing.Size(104, 13)
        Me.lblUsingTemplate.TabIndex = 14
        Me.lblUsingTemplate.Text = "Ataskaitos šablonas:"
        '
        'bthRefresh
        '
        Me.bthRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bthRefresh.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.Refreshable
        Me.bthRefresh.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.bthRefresh.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.bthRefresh.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.bthRefresh.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.bthRefresh.Location = New System.Drawing.Point(78, 469)
        Me.bthRefresh.Name = "bthRefresh"
        Me.bthRefresh.PenWidth = 2.0!
        Me.bthRefresh.Size = New System.Drawing.Size(25, 24)
        Me.bthRefresh.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        Me.bthRefresh.TabIndex = 13
        Me.bthRefresh.UseVisualStyleBackColor = True
        '
        'chkCheckAll
        '
        Me.chkCheckAll.AutoSize = True
        Me.chkCheckAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkCheckAll.Location = New System.Drawing.Point(4, 450)
        Me.chkCheckAll.Name = "chkCheckAll"
        Me.chkCheckAll.Size = New System.Drawing.Size(141, 17)
        Me.chkCheckAll.TabIndex = 12
        Me.chkCheckAll.Text = "Pažymėti visus stulpelius"
        Me.chkCheckAll.UseVisualStyleBackColor = True
        '
        'lvwColumns
        '
        Me.lvwColumns.AllowDrop = True
        Me.lvwColumns.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwColumns.CheckBoxes = True
        Me.lvwColumns.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colGroup, Me.colSort, Me.colSum, Me.colWidth, Me.colAlign, Me.colDecimals})
        Me.lvwColumns.FullRowSelect = True
        Me.lvwColumns.GridLines = True
        Me.lvwColumns.HideSelection = False
        Me.lvwColumns.Location = New System.Drawing.Point(1, 3)
        Me.lvwColumns.Name = "lvwColumns"
        Me.lvwColumns.Size = New System.Drawing.Size(758, 441)
        Me.lvwColumns.TabIndex = 11
        Me.lvwColumns.UseCompatibleStateImageBehavior = False
        Me.lvwColumns.View = System.Windows.Forms.View.Details
        '
        'colName
        '
        Me.colName.Text = "Stulpelių pavadinimas"
        Me.colName.Width = 123
        '
        'colGroup
        '
        Me.colGroup.Text = "Grupavimas"
        Me.colGroup.Width = 75
        '
        'colSort
        '
        Me.colSort.Text = "Rūšiavimas"
        Me.colSort.Width = 75
        '
        'colSum
        '
        Me.colSum.Text = "Sumavimas"
        Me.colSum.Width = 75
        '
        'colWidth
        '
        Me.colWidth.Text = "Plotis (cm) spausdinimui"
        Me.colWidth.Width = 131
        '
        'colAlign
        '
        Me.colAlign.Text = "Išlygiavimas"
        Me.colAlign.Width = 92
        '
        'colDecimals
        '
        Me.colDecimals.Text = "Ženklų skaičius po kablelio"
        Me.colDecimals.Width = 141
        '
        'btnDown
        '
        Me.btnDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDown.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.DownArrow
        Me.btnDown.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnDown.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnDown.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDown.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnDown.Location = New System.Drawing.Point(28, 469)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.PenWidth = 2.0!
        Me.btnDown.Size = New System.Drawing.Size(25, 24)
        Me.btnDown.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        Me.btnDown.TabIndex = 9
        Me.btnDown.UseVisualStyleBackColor = True
        '
        'btnUp
        '
        Me.btnUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUp.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.UpArrow
        Me.btnUp.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnUp.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnUp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnUp.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnUp.Location = New System.Drawing.Point(1, 469)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.PenWidth = 2.0!
        Me.btnUp.Size = New System.Drawing.Size(24, 24)
        Me.btnUp.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        Me.btnUp.TabIndex = 10
        Me.btnUp.UseVisualStyleBackColor = True
        '
        'tbPrintSettings
        '
        Me.tbPrintSettings.Controls.Add(Me.txtSTemplate)
        Me.tbPrintSettings.Controls.Add(Me.udMarginLeft)
        Me.tbPrintSettings.Controls.Add(Me.udMarginTop)
        Me.tbPrintSettings.Controls.Add(Me.udMarginRight)
        Me.tbPrintSettings.Controls.Add(Me.udMarginBottom)
        Me.tbPrintSettings.Controls.Add(Me.BcLineWithLabel6)
        Me.tbPrintSettings.Controls.Add(Me.BcLineWithLabel5)
        Me.tbPrintSettings.Controls.Add(Me.BcLineWithLabel4)
        Me.tbPrintSettings.Controls.Add(Me.chkGridlinesVer)
        Me.tbPrintSettings.Controls.Add(Me.chkGridlinesHor)
        Me.tbPrintSettings.Controls.Add(Me.BcLineWithLabel3)
        Me.tbPrintSettings.Controls.Add(Me.chkUserSignature)
        Me.tbPrintSettings.Controls.Add(Me.BcLineWithLabel2)
        Me.tbPrintSettings.Controls.Add(Me.chkCreationDate)
        Me.tbPrintSettings.Controls.Add(Me.Label1)
        Me.tbPrintSettings.Controls.Add(Me.chkCreationTime)
        Me.tbPrintSettings.Controls.Add(Me.BcLineWithLabel1)
        Me.tbPrintSettings.Controls.Add(Me.btnFont)
        Me.tbPrintSettings.Controls.Add(Me.txtFontName)
        Me.tbPrintSettings.Controls.Add(Me.txtFontSize)
        Me.tbPrintSettings.Controls.Add(Me.cmbGroupMode)
        Me.tbPrintSettings.Controls.Add(Me.chkPrintSettings)
        Me.tbPrintSettings.Controls.Add(Me.chkOnlyTotalRow)
        Me.tbPrintSettings.Controls.Add(Me.chkOnlyGroupingRows)
        Me.tbPrintSettings.Controls.Add(Me.txtReportFooter)
        Me.tbPrintSettings.Controls.Add(Me.Label9)
        Me.tbPrintSettings.Controls.Add(Me.Label8)
        Me.tbPrintSettings.Controls.Add(Me.Label7)
        Me.tbPrintSettings.Controls.Add(Me.Label6)
        Me.tbPrintSettings.Controls.Add(Me.Label5)
        Me.tbPrintSettings.Controls.Add(Me.Label3)
        Me.tbPrintSettings.Controls.Add(Me.cmbPageNumbering)
        Me.tbPrintSettings.Location = New System.Drawing.Point(4, 22)
        Me.tbPrintSettings.Name = "tbPrintSettings"
        Me.tbPrintSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tbPrintSettings.Size = New System.Drawing.Size(765, 496)
        Me.tbPrintSettings.TabIndex = 1
        Me.tbPrintSettings.Text = "Spausdinimo nustatymai"
        Me.tbPrintSettings.UseVisualStyleBackColor = True
        '
        'txtSTemplate
        '
        Me.txtSTemplate.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.AdjustRightBorder
        Me.txtSTemplate.AllowNull = True
        Me.txtSTemplate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSTemplate.AutoComplete = False
        Me.txtSTemplate.AutoCompleteProcedure = ""
        Me.txtSTemplate.BCObjectUIO = Nothing
        Me.txtSTemplate.BindingObjectID = Nothing
        Me.txtSTemplate.BindingObjectIDDefault = Nothing
        Me.txtSTemplate.BindingObjectOID = ""
        Me.txtSTemplate.ColumnName = "ParentId"
        Me.txtSTemplate.ControlToAdjusting = Nothing
        Me.txtSTemplate.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSTemplate.HierarchyShow = True
        Me.txtSTemplate.HierarchyStartOIDR = Nothing
        Me.txtSTemplate.IsValid = True
        Me.txtSTemplate.LabelText = "Šablono pavadinimas"
        Me.txtSTemplate.Location = New System.Drawing.Point(22, 397)
        Me.txtSTemplate.MultiObject = False
        Me.txtSTemplate.Name = "txtSTemplate"
        Me.txtSTemplate.NewObjectCloseAfterSave = True
        Me.txtSTemplate.NewObjectCreateEnable = False
        Me.txtSTemplate.Objects = Nothing
        Me.txtSTemplate.ParentControl = Nothing
        Me.txtSTemplate.SelectedObject = Nothing
        Me.txtSTemplate.SelectedRow = Nothing
        Me.txtSTemplate.SelectEnable = True
        Me.txtSTemplate.SelectType = BCViews.txtSelect.enumTxtSelectType.TreeView
        Me.txtSTemplate.ShowButtonAdd = False
        Me.txtSTemplate.ShowButtonClear = True
        Me.txtSTemplate.ShowButtonSelect = True
        Me.txtSTemplate.ShowCheckBox = False
        Me.txtSTemplate.ShowFullPath = True
        Me.txtSTemplate.ShowLabel = True
        Me.txtSTemplate.Size = New System.Drawing.Size(730, 20)
        Me.txtSTemplate.SQLCommandParameters = Nothing
        Me.txtSTemplate.SQLCommandText = Nothing
        Me.txtSTemplate.TabIndex = 114
        Me.txtSTemplate.TextBoxLeftMargin = 140
        '
        'udMarginLeft
        '
        Me.udMarginLeft.DecimalPlaces = 1
        Me.udMarginLeft.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udMarginLeft.Location = New System.Drawing.Point(76, 96)
        Me.udMarginLeft.Name = "udMarginLeft"
        Me.udMarginLeft.Size = New System.Drawing.Size(51, 20)
        Me.udMarginLeft.TabIndex = 113
        Me.udMarginLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.udMarginLeft.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'udMarginTop
        '
        Me.udMarginTop.DecimalPlaces = 1
        Me.udMarginTop.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udMarginTop.InterceptArrowKeys = False
        Me.udMarginTop.Location = New System.Drawing.Point(76, 72)
        Me.udMarginTop.Name = "udMarginTop"
        Me.udMarginTop.Size = New System.Drawing.Size(51, 20)
        Me.udMarginTop.TabIndex = 112
        Me.udMarginTop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.udMarginTop.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'udMarginRight
        '
        Me.udMarginRight.DecimalPlaces = 1
        Me.udMarginRight.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udMarginRight.Location = New System.Drawing.Point(209, 96)
        Me.udMarginRight.Name = "udMarginRight"
        Me.udMarginRight.Size = New System.Drawing.Size(51, 20)
        Me.udMarginRight.TabIndex = 111
        Me.udMarginRight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.udMarginRight.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'udMarginBottom
        '
        Me.udMarginBottom.DecimalPlaces = 1
        Me.udMarginBottom.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udMarginBottom.Location = New System.Drawing.Point(209, 72)
        Me.udMarginBottom.Name = "udMarginBottom"
        Me.udMarginBottom.Size = New System.Drawing.Size(51, 20)
        Me.udMarginBottom.TabIndex = 110
        Me.udMarginBottom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.udMarginBottom.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'BcLineWithLabel6
        '
        Me.BcLineWithLabel6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel6.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.LeftAligment
        Me.BcLineWithLabel6.LabelMargin = 0
        Me.BcLineWithLabel6.LabelText = "Šablonas"
        Me.BcLineWithLabel6.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel6.LineMargin = 0
        Me.BcLineWithLabel6.Location = New System.Drawing.Point(6, 378)
        Me.BcLineWithLabel6.Name = "BcLineWithLabel6"
        Me.BcLineWithLabel6.Size = New System.Drawing.Size(746, 13)
        Me.BcLineWithLabel6.TabIndex = 107
        '
        'BcLineWithLabel5
        '
        Me.BcLineWithLabel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel5.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.LeftAligment
        Me.BcLineWithLabel5.LabelMargin = 0
        Me.BcLineWithLabel5.LabelText = "Filtras"
        Me.BcLineWithLabel5.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel5.LineMargin = 0
        Me.BcLineWithLabel5.Location = New System.Drawing.Point(6, 187)
        Me.BcLineWithLabel5.Name = "BcLineWithLabel5"
        Me.BcLineWithLabel5.Size = New System.Drawing.Size(746, 13)
        Me.BcLineWithLabel5.TabIndex = 106
        '
        'BcLineWithLabel4
        '
        Me.BcLineWithLabel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel4.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.LeftAligment
        Me.BcLineWithLabel4.LabelMargin = 0
        Me.BcLineWithLabel4.LabelText = "Kiti nustatymai"
        Me.BcLineWithLabel4.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel4.LineMargin = 0
        Me.BcLineWithLabel4.Location = New System.Drawing.Point(6, 254)
        Me.BcLineWithLabel4.Name = "BcLineWithLabel4"
        Me.BcLineWithLabel4.Size = New System.Drawing.Size(746, 13)
        Me.BcLineWithLabel4.TabIndex = 105
        '
        'chkGridlinesVer
        '
        Me.chkGridlinesVer.AutoSize = True
        Me.chkGridlinesVer.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkGridlinesVer.Location = New System.Drawing.Point(22, 143)
        Me.chkGridlinesVer.Name = "chkGridlinesVer"
        Me.chkGridlinesVer.Size = New System.Drawing.Size(144, 17)
        Me.chkGridlinesVer.TabIndex = 66
        Me.chkGridlinesVer.Text = "Lentelės vertikalios linijos"
        Me.chkGridlinesVer.UseVisualStyleBackColor = True
        '
        'chkGridlinesHor
        '
        Me.chkGridlinesHor.AutoSize = True
        Me.chkGridlinesHor.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkGridlinesHor.Location = New System.Drawing.Point(22, 164)
        Me.chkGridlinesHor.Name = "chkGridlinesHor"
        Me.chkGridlinesHor.Size = New System.Drawing.Size(155, 17)
        Me.chkGridlinesHor.TabIndex = 67
        Me.chkGridlinesHor.Text = "Lentelės horizontalios linijos"
        Me.chkGridlinesHor.UseVisualStyleBackColor = True
        '
        'BcLineWithLabel3
        '
        Me.BcLineWithLabel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel3.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.LeftAligment
        Me.BcLineWithLabel3.LabelMargin = 0
        Me.BcLineWithLabel3.LabelText = "Lentelės išvaizda"
        Me.BcLineWithLabel3.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel3.LineMargin = 3
        Me.BcLineWithLabel3.Location = New System.Drawing.Point(6, 122)
        Me.BcLineWithLabel3.Name = "BcLineWithLabel3"
        Me.BcLineWithLabel3.Size = New System.Drawing.Size(746, 13)
        Me.BcLineWithLabel3.TabIndex = 104
        '
        'chkUserSignature
        '
        Me.chkUserSignature.AutoSize = True
        Me.chkUserSignature.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkUserSignature.Location = New System.Drawing.Point(22, 297)
        Me.chkUserSignature.Name = "chkUserSignature"
        Me.chkUserSignature.Size = New System.Drawing.Size(148, 17)
        Me.chkUserSignature.TabIndex = 68
        Me.chkUserSignature.Text = "Vartotojo vardas, pavardė"
        Me.chkUserSignature.UseVisualStyleBackColor = True
        '
        'BcLineWithLabel2
        '
        Me.BcLineWithLabel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel2.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.LeftAligment
        Me.BcLineWithLabel2.LabelMargin = 0
        Me.BcLineWithLabel2.LabelText = "Paraštės (cm):"
        Me.BcLineWithLabel2.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel2.LineMargin = 0
        Me.BcLineWithLabel2.Location = New System.Drawing.Point(6, 51)
        Me.BcLineWithLabel2.Name = "BcLineWithLabel2"
        Me.BcLineWithLabel2.Size = New System.Drawing.Size(746, 13)
        Me.BcLineWithLabel2.TabIndex = 103
        '
        'chkCreationDate
        '
        Me.chkCreationDate.AutoSize = True
        Me.chkCreationDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkCreationDate.Location = New System.Drawing.Point(291, 273)
        Me.chkCreationDate.Name = "chkCreationDate"
        Me.chkCreationDate.Size = New System.Drawing.Size(97, 17)
        Me.chkCreationDate.TabIndex = 69
        Me.chkCreationDate.Text = "Sudarymo data"
        Me.chkCreationDate.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(20, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 13)
        Me.Label1.TabIndex = 71
        Me.Label1.Text = "Šriftas"
        '
        'chkCreationTime
        '
        Me.chkCreationTime.AutoSize = True
        Me.chkCreationTime.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkCreationTime.Location = New System.Drawing.Point(291, 295)
        Me.chkCreationTime.Name = "chkCreationTime"
        Me.chkCreationTime.Size = New System.Drawing.Size(103, 17)
        Me.chkCreationTime.TabIndex = 70
        Me.chkCreationTime.Text = "Sudarymo laikas"
        Me.chkCreationTime.UseVisualStyleBackColor = True
        '
        'BcLineWithLabel1
        '
        Me.BcLineWithLabel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel1.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.LeftAligment
        Me.BcLineWithLabel1.LabelMargin = 0
        Me.BcLineWithLabel1.LabelText = "Spausdinimo šriftas"
        Me.BcLineWithLabel1.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel1.LineMargin = 0
        Me.BcLineWithLabel1.Location = New System.Drawing.Point(6, 5)
        Me.BcLineWithLabel1.Name = "BcLineWithLabel1"
        Me.BcLineWithLabel1.Size = New System.Drawing.Size(746, 13)
        Me.BcLineWithLabel1.TabIndex = 102
        '
        'btnFont
        '
        Me.btnFont.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFont.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.FontAppearance
        Me.btnFont.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnFont.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.btnFont.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnFont.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnFont.Location = New System.Drawing.Point(730, 24)
        Me.btnFont.Name = "btnFont"
        Me.btnFont.PenWidth = 2.0!
        Me.btnFont.Size = New System.Drawing.Size(22, 21)
        Me.btnFont.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnFont.TabIndex = 86
        Me.btnFont.UseVisualStyleBackColor = True
        '
        'txtFontName
        '
        Me.txtFontName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFontName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtFontName.Location = New System.Drawing.Point(62, 25)
        Me.txtFontName.Name = "txtFontName"
        Me.txtFontName.ReadOnly = True
        Me.txtFontName.Size = New System.Drawing.Size(624, 20)
        Me.txtFontName.TabIndex = 87
        Me.txtFontName.Text = "Arial"
        Me.txtFontName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtFontSize
        '
        Me.txtFontSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFontSize.Location = New System.Drawing.Point(690, 25)
        Me.txtFontSize.Name = "txtFontSize"
        Me.txtFontSize.ReadOnly = True
        Me.txtFontSize.Size = New System.Drawing.Size(38, 20)
        Me.txtFontSize.TabIndex = 88
        Me.txtFontSize.Text = "9"
        Me.txtFontSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmbGroupMode
        '
        Me.cmbGroupMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGroupMode.FormattingEnabled = True
        Me.cmbGroupMode.Items.AddRange(New Object() {"Išsamiai", "Įprastai"})
        Me.cmbGroupMode.Location = New System.Drawing.Point(209, 206)
        Me.cmbGroupMode.Name = "cmbGroupMode"
        Me.cmbGroupMode.Size = New System.Drawing.Size(74, 21)
        Me.cmbGroupMode.TabIndex = 99
        '
        'chkPrintSettings
        '
        Me.chkPrintSettings.AutoSize = True
        Me.chkPrintSettings.Checked = True
        Me.chkPrintSettings.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrintSettings.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkPrintSettings.Location = New System.Drawing.Point(22, 274)
        Me.chkPrintSettings.Name = "chkPrintSettings"
        Me.chkPrintSettings.Size = New System.Drawing.Size(175, 17)
        Me.chkPrintSettings.TabIndex = 98
        Me.chkPrintSettings.Text = "Spausdinti atrankos nustatymus"
        Me.chkPrintSettings.UseVisualStyleBackColor = True
        '
        'chkOnlyTotalRow
        '
        Me.chkOnlyTotalRow.AutoSize = True
        Me.chkOnlyTotalRow.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkOnlyTotalRow.Location = New System.Drawing.Point(22, 230)
        Me.chkOnlyTotalRow.Name = "chkOnlyTotalRow"
        Me.chkOnlyTotalRow.Size = New System.Drawing.Size(131, 17)
        Me.chkOnlyTotalRow.TabIndex = 97
        Me.chkOnlyTotalRow.Text = "Rodyti tik eilutę ""Viso"""
        Me.chkOnlyTotalRow.UseVisualStyleBackColor = True
        '
        'chkOnlyGroupingRows
        '
        Me.chkOnlyGroupingRows.AutoSize = True
        Me.chkOnlyGroupingRows.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkOnlyGroupingRows.Location = New System.Drawing.Point(22, 208)
        Me.chkOnlyGroupingRows.Name = "chkOnlyGroupingRows"
        Me.chkOnlyGroupingRows.Size = New System.Drawing.Size(155, 17)
        Me.chkOnlyGroupingRows.TabIndex = 92
        Me.chkOnlyGroupingRows.Text = "Rodyti tik grupavimo eilutes"
        Me.chkOnlyGroupingRows.UseVisualStyleBackColor = True
        '
        'txtReportFooter
        '
        Me.txtReportFooter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReportFooter.Location = New System.Drawing.Point(129, 351)
        Me.txtReportFooter.Name = "txtReportFooter"
        Me.txtReportFooter.Size = New System.Drawing.Size(623, 20)
        Me.txtReportFooter.TabIndex = 84
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(20, 354)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(101, 13)
        Me.Label9.TabIndex = 83
        Me.Label9.Text = "Baigtinė informacija:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(147, 99)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(54, 13)
        Me.Label8.TabIndex = 81
        Me.Label8.Text = "Iš dešinės"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(20, 98)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(46, 13)
        Me.Label7.TabIndex = 79
        Me.Label7.Text = "Iš kairės"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(148, 73)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 13)
        Me.Label6.TabIndex = 77
        Me.Label6.Text = "Apatinė"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(20, 75)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 75
        Me.Label5.Text = "Viršutinė"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(20, 323)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 13)
        Me.Label3.TabIndex = 73
        Me.Label3.Text = "Lapų numeracija"
        '
        'cmbPageNumbering
        '
        Me.cmbPageNumbering.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPageNumbering.FormattingEnabled = True
        Me.cmbPageNumbering.Items.AddRange(New Object() {"Be numeracijos", "Viršuje,  iš dešinės", "Viršuje, per centrą", "Apačioje, iš dešinės", "Apačioje, per centrą"})
        Me.cmbPageNumbering.Location = New System.Drawing.Point(129, 323)
        Me.cmbPageNumbering.Name = "cmbPageNumbering"
        Me.cmbPageNumbering.Size = New System.Drawing.Size(172, 21)
        Me.cmbPageNumbering.TabIndex = 72
        '
        'tbExtraSettings
        '
        Me.tbExtraSettings.Location = New System.Drawing.Point(4, 22)
        Me.tbExtraSettings.Name = "tbExtraSettings"
        Me.tbExtraSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tbExtraSettings.Size = New System.Drawing.Size(765, 496)
        Me.tbExtraSettings.TabIndex = 2
        Me.tbExtraSettings.Text = "TabPage1"
        Me.tbExtraSettings.UseVisualStyleBackColor = True
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Stulpelių pavadinimas"
        Me.ColumnHeader1.Width = 140
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Grupavimas"
        Me.ColumnHeader2.Width = 72
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Rūšiavimas"
        Me.ColumnHeader3.Width = 79
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Sumavimas"
        Me.ColumnHeader4.Width = 73
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Plotis (cm)"
        Me.ColumnHeader5.Width = 63
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Išlygiavimas"
        Me.ColumnHeader6.Width = 75
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Ženklų skaičius po kablelio"
        Me.ColumnHeader7.Width = 141
        '
        'FontDialog1
        '
        Me.FontDialog1.Color = System.Drawing.SystemColors.ControlText
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'frmReport3Settings
        '
        Me.ClientSize = New System.Drawing.Size(789, 587)
        Me.Controls.Add(Me.tabMain)
        Me.Name = "frmReport3Settings"
        Me.Controls.SetChildIndex(Me.tabMain, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.tabMain.ResumeLayout(False)
        Me.tbSettings.ResumeLayout(False)
        Me.tbCommonSettings.ResumeLayout(False)
        Me.tbColumnsSettings.ResumeLayout(False)
        Me.tbColumnsSettings.PerformLayout()
        Me.tbPrintSettings.ResumeLayout(False)
        Me.tbPrintSettings.PerformLayout()
        CType(Me.udMarginLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udMarginTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udMarginRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udMarginBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabMain As BCViews.BCTabControl
    Friend WithEvents tbFilters As System.Windows.Forms.TabPage
    Friend WithEvents tbSettings As System.Windows.Forms.TabPage
    Friend WithEvents tbCommonSettings As BCViews.BCTabControl
    Friend WithEvents tbColumnsSettings As System.Windows.Forms.TabPage
    Friend WithEvents tbPrintSettings As System.Windows.Forms.TabPage
    Friend WithEvents btnDown As BCViews.BCButton
    Friend WithEvents btnUp As BCViews.BCButton
    Friend WithEvents cmbGroupMode As System.Windows.Forms.ComboBox
    Friend WithEvents chkPrintSettings As System.Windows.Forms.CheckBox
    Friend WithEvents chkOnlyTotalRow As System.Windows.Forms.CheckBox
    Friend WithEvents chkOnlyGroupingRows As System.Windows.Forms.CheckBox
    Friend WithEvents txtFontSize As System.Windows.Forms.TextBox
    Friend WithEvents txtFontName As System.Windows.Forms.TextBox
    Friend WithEvents btnFont As BCViews.BCButton
    Friend WithEvents txtReportFooter As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbPageNumbering As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkCreationTime As System.Windows.Forms.CheckBox
    Friend WithEvents chkCreationDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserSignature As System.Windows.Forms.CheckBox
    Friend WithEvents chkGridlinesHor As System.Windows.Forms.CheckBox
    Friend WithEvents chkGridlinesVer As System.Windows.Forms.CheckBox
    Friend WithEvents BcLineWithLabel2 As BCBaseViews.BCLineWithLabel
    Friend WithEvents BcLineWithLabel1 As BCBaseViews.BCLineWithLabel
    Friend WithEvents BcLineWithLabel3 As BCBaseViews.BCLineWithLabel
    Friend WithEvents BcLineWithLabel5 As BCBaseViews.BCLineWithLabel
    Friend WithEvents BcLineWithLabel4 As BCBaseViews.BCLineWithLabel
    Friend WithEvents BcLineWithLabel6 As BCBaseViews.BCLineWithLabel
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents udMarginBottom As System.Windows.Forms.NumericUpDown
    Friend WithEvents udMarginLeft As System.Windows.Forms.NumericUpDown
    Friend WithEvents udMarginTop As System.Windows.Forms.NumericUpDown
    Friend WithEvents udMarginRight As System.Windows.Forms.NumericUpDown
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwColumns As BCEditableListView
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colGroup As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSort As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSum As System.Windows.Forms.ColumnHeader
    Friend WithEvents colWidth As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAlign As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDecimals As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkCheckAll As System.Windows.Forms.CheckBox
    Friend WithEvents tbExtraSettings As System.Windows.Forms.TabPage
    Friend WithEvents txtSTemplate As BCViews.txtSelect
    Friend WithEvents bthRefresh As BCViews.BCButton
    Friend WithEvents lblUsingTemplateName As System.Windows.Forms.Label
    Friend WithEvents lblUsingTemplate As System.Windows.Forms.Label
End Class
