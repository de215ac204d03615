Partial Class frmBCReport
    Inherits BCViews.BCBaseUC

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblReportName = New System.Windows.Forms.Label
        Me.txtReportName = New System.Windows.Forms.TextBox
        Me.btnPrint = New System.Windows.Forms.Button
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.ReportData = New System.Windows.Forms.TabPage
        Me.lvwRows = New BCBaseViews.BCListView(Me.components)
        Me.mnuRows = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuOnDeskTop = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFind = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuExport2Word = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExport2Excel = New System.Windows.Forms.ToolStripMenuItem
        Me.ReportPreview = New System.Windows.Forms.TabPage
        Me.rptViewer = New DataDynamics.ActiveReports.Viewer.Viewer
        Me.ReportFilters = New System.Windows.Forms.TabPage
        Me.lvwSelect = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.lvwFilters = New System.Windows.Forms.ListView
        Me.SortOrder = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.FilterName = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.FilterPreview = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.mnuFilters = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuFilters_Add = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilters_Edit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilters_Delete = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilters_Select = New System.Windows.Forms.ToolStripMenuItem
        Me.ReportColumns = New System.Windows.Forms.TabPage
        Me.btnDown = New BCViews.BCButton
        Me.btnUp = New BCViews.BCButton
        Me.lvwColumns = New System.Windows.Forms.ListView
        Me.ReportSettings = New System.Windows.Forms.TabPage
        Me.cmbGroupMode = New System.Windows.Forms.ComboBox
        Me.chkPrintSettings = New System.Windows.Forms.CheckBox
        Me.chkOnlyTotalRow = New System.Windows.Forms.CheckBox
        Me.txtFragment = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtReportType = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkOnlyGroupingRows = New System.Windows.Forms.CheckBox
        Me.btnCleanWordTemplate = New BCViews.BCButton
        Me.btnWordTemplate = New BCViews.BCButton
        Me.txtWordTemplate = New System.Windows.Forms.TextBox
        Me.txtFontSize = New System.Windows.Forms.TextBox
        Me.txtFontName = New System.Windows.Forms.TextBox
        Me.btnFont = New BCViews.BCButton
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtReportFooter = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtMarginRight = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtMarginLeft = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtMarginBottom = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtMarginTop = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbPageNumbering = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkCreationTime = New System.Windows.Forms.CheckBox
        Me.chkCreationDate = New System.Windows.Forms.CheckBox
        Me.chkUserSignature = New System.Windows.Forms.CheckBox
        Me.chkGridlinesHor = New System.Windows.Forms.CheckBox
        Me.chkGridlinesVer = New System.Windows.Forms.CheckBox
        Me.btnFill = New System.Windows.Forms.Button
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.btnCancelFilling = New System.Windows.Forms.Button
        Me.txtSParent = New BCViews.txtSelect
        Me.BcElapsedTimer = New BCBaseViews.BCElapsedTimer
        Me.TabControl.SuspendLayout()
        Me.ReportData.SuspendLayout()
        Me.mnuRows.SuspendLayout()
        Me.ReportPreview.SuspendLayout()
        Me.ReportFilters.SuspendLayout()
        Me.mnuFilters.SuspendLayout()
        Me.ReportColumns.SuspendLayout()
        Me.ReportSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(702, 0)
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(680, 0)
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(632, 445)
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Enabled = True
        Me.btnCancel.Location = New System.Drawing.Point(537, 445)
        Me.btnCancel.Visible = False
        '
        'lblReportName
        '
        Me.lblReportName.Location = New System.Drawing.Point(3, 26)
        Me.lblReportName.Name = "lblReportName"
        Me.lblReportName.Size = New System.Drawing.Size(113, 20)
        Me.lblReportName.TabIndex = 10
        Me.lblReportName.Text = "Pavadinimas"
        '
        'txtReportName
        '
        Me.txtReportName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReportName.Location = New System.Drawing.Point(119, 25)
        Me.txtReportName.Name = "txtReportName"
        Me.txtReportName.Size = New System.Drawing.Size(603, 20)
        Me.txtReportName.TabIndex = 11
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(186, 445)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(86, 25)
        Me.btnPrint.TabIndex = 12
        Me.btnPrint.Text = "Spausdinti"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'TabControl
        '
        Me.TabControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl.Controls.Add(Me.ReportData)
        Me.TabControl.Controls.Add(Me.ReportPreview)
        Me.TabControl.Controls.Add(Me.ReportFilters)
        Me.TabControl.Controls.Add(Me.ReportColumns)
        Me.TabControl.Controls.Add(Me.ReportSettings)
        Me.TabControl.Location = New System.Drawing.Point(2, 48)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(719, 396)
        Me.TabControl.TabIndex = 13
        '
        'ReportData
        '
        Me.ReportData.Controls.Add(Me.lvwRows)
        Me.ReportData.Location = New System.Drawing.Point(4, 22)
        Me.ReportData.Name = "ReportData"
        Me.ReportData.Padding = New System.Windows.Forms.Padding(3)
        Me.ReportData.Size = New System.Drawing.Size(711, 370)
        Me.ReportData.TabIndex = 0
        Me.ReportData.Text = "Duomenys"
        Me.ReportData.UseVisualStyleBackColor = True
        '
        'lvwRows
        '
        Me.lvwRows.AllowDrop = True
        Me.lvwRows.BackgroundText = ""
        Me.lvwRows.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwRows.BackgroundTextX = 5
        Me.lvwRows.BackgroundTextY = 50
        Me.lvwRows.BCObjectUIO = Nothing
        Me.lvwRows.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwRows.ContextMenuStrip = Me.mnuRows
        Me.lvwRows.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwRows.EnableSaveColumnWidth = False
        Me.lvwRows.FullRowSelect = True
        Me.lvwRows.GridLines = True
        Me.lvwRows.HideSelection = False
        Me.lvwRows.Location = New System.Drawing.Point(3, 3)
        Me.lvwRows.Name = "lvwRows"
        Me.lvwRows.Size = New System.Drawing.Size(705, 364)
        Me.lvwRows.TabIndex = 0
        Me.lvwRows.UseCompatibleStateImageBehavior = False
        Me.lvwRows.View = System.Windows.Forms.View.Details
        '
        'mnuRows
        '
        Me.mnuRows.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOnDeskTop, Me.ToolStripSeparator1, Me.mnuFind, Me.ToolStripSeparator2, Me.mnuExport2Word, Me.mnuExport2Excel})
        Me.mnuRows.Name = "mnuRows"
        Me.mnuRows.Size = New System.Drawing.Size(250, 104)
        '
        'mnuOnDeskTop
        '
        Me.mnuOnDeskTop.Name = "mnuOnDeskTop"
        Me.mnuOnDeskTop.Size = New System.Drawing.Size(249, 22)
        Me.mnuOnDeskTop.Text = "Parodyti objekto kortelę iš sąrašo:"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(246, 6)
        '
        'mnuFind
        '
        Me.mnuFind.Name = "mnuFind"
        Me.mnuFind.Size = New System.Drawing.Size(249, 22)
        Me.mnuFind.Text = "Paieška"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(246, 6)
        '
        'mnuExport2Word
        '
        Me.mnuExport2Word.Name = "mnuExport2Word"
        Me.mnuExport2Word.Size = New System.Drawing.Size(249, 22)
        Me.mnuExport2Word.Text = "Perkelti į WORD"
        '
        'mnuExport2Excel
        '
        Me.mnuExport2Excel.Name = "mnuExport2Excel"
        Me.mnuExport2Excel.Size = New System.Drawing.Size(249, 22)
        Me.mnuExport2Excel.Text = "Perkelti į Excel"
        '
        'ReportPreview
        '
        Me.ReportPreview.Controls.Add(Me.rptViewer)
        Me.ReportPreview.Location = New System.Drawing.Point(4, 22)
        Me.ReportPreview.Name = "ReportPreview"
        Me.ReportPreview.Padding = New System.Windows.Forms.Padding(3)
        Me.ReportPreview.Size = New System.Drawing.Size(711, 370)
        Me.ReportPreview.TabIndex = 1
        Me.ReportPreview.Text = "Spausdinimas"
        Me.ReportPreview.UseVisualStyleBackColor = True
        '
        'rptViewer
        '
        Me.rptViewer.BackColor = System.Drawing.SystemColors.Control
        Me.rptViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rptViewer.Document = New DataDynamics.ActiveReports.Document.Document("ARNet Document")
        Me.rptViewer.Location = New System.Drawing.Point(3, 3)
        Me.rptViewer.Name = "rptViewer"
        Me.rptViewer.ReportViewer.CurrentPage = 0
        Me.rptViewer.ReportViewer.MultiplePageCols = 3
        Me.rptViewer.ReportViewer.MultiplePageRows = 2
        Me.rptViewer.ReportViewer.ViewType = DataDynamics.ActiveReports.Viewer.ViewType.Normal
        Me.rptViewer.Size = New System.Drawing.Size(705, 364)
        Me.rptViewer.TabIndex = 1
        Me.rptViewer.TableOfContents.Text = "Table Of Contents"
        Me.rptViewer.TableOfContents.Width = 200
        Me.rptViewer.TabTitleLength = 35
        Me.rptViewer.Toolbar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        '
        'ReportFilters
        '
        Me.ReportFilters.Controls.Add(Me.lvwSelect)
        Me.ReportFilters.Controls.Add(Me.lvwFilters)
        Me.ReportFilters.Location = New System.Drawing.Point(4, 22)
        Me.ReportFilters.Name = "ReportFilters"
        Me.ReportFilters.Padding = New System.Windows.Forms.Padding(3)
        Me.ReportFilters.Size = New System.Drawing.Size(711, 370)
        Me.ReportFilters.TabIndex = 2
        Me.ReportFilters.Text = "Atranka"
        Me.ReportFilters.UseVisualStyleBackColor = True
        '
        'lvwSelect
        '
        Me.lvwSelect.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lvwSelect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwSelect.CheckBoxes = True
        Me.lvwSelect.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvwSelect.FullRowSelect = True
        Me.lvwSelect.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwSelect.Location = New System.Drawing.Point(252, 220)
        Me.lvwSelect.Name = "lvwSelect"
        Me.lvwSelect.Size = New System.Drawing.Size(101, 42)
        Me.lvwSelect.TabIndex = 16
        Me.lvwSelect.UseCompatibleStateImageBehavior = False
        Me.lvwSelect.View = System.Windows.Forms.View.Details
        Me.lvwSelect.Visible = False
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Pasirinkite"
        '
        'lvwFilters
        '
        Me.lvwFilters.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwFilters.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.SortOrder, Me.FilterName, Me.FilterPreview})
        Me.lvwFilters.ContextMenuStrip = Me.mnuFilters
        Me.lvwFilters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwFilters.FullRowSelect = True
        Me.lvwFilters.GridLines = True
        Me.lvwFilters.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwFilters.HideSelection = False
        Me.lvwFilters.Location = New System.Drawing.Point(3, 3)
        Me.lvwFilters.MultiSelect = False
        Me.lvwFilters.Name = "lvwFilters"
        Me.lvwFilters.Size = New System.Drawing.Size(705, 364)
        Me.lvwFilters.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvwFilters.TabIndex = 1
        Me.lvwFilters.UseCompatibleStateImageBehavior = False
        Me.lvwFilters.View = System.Windows.Forms.View.Details
        '
        'SortOrder
        '
        Me.SortOrder.Text = ""
        Me.SortOrder.Width = 0
        '
        'FilterName
        '
        Me.FilterName.Text = "Pavadinimas"
        Me.FilterName.Width = 239
        '
        'FilterPreview
        '
        Me.FilterPreview.Text = "Reikšmė"
        Me.FilterPreview.Width = 450
        '
        'mnuFilters
        '
        Me.mnuFilters.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFilters_Add, Me.mnuFilters_Edit, Me.mnuFilters_Delete, Me.mnuFilters_Select})
        Me.mnuFilters.Name = "mnuFilters"
        Me.mnuFilters.Size = New System.Drawing.Size(131, 92)
        '
        'mnuFilters_Add
        '
        Me.mnuFilters_Add.Name = "mnuFilters_Add"
        Me.mnuFilters_Add.Size = New System.Drawing.Size(130, 22)
        Me.mnuFilters_Add.Text = "Pridėti"
        '
        'mnuFilters_Edit
        '
        Me.mnuFilters_Edit.Name = "mnuFilters_Edit"
        Me.mnuFilters_Edit.Size = New System.Drawing.Size(130, 22)
        Me.mnuFilters_Edit.Text = "Pakeisti"
        '
        'mnuFilters_Delete
        '
        Me.mnuFilters_Delete.Name = "mnuFilters_Delete"
        Me.mnuFilters_Delete.Size = New System.Drawing.Size(130, 22)
        Me.mnuFilters_Delete.Text = "Panaikinti"
        '
        'mnuFilters_Select
        '
        Me.mnuFilters_Select.Name = "mnuFilters_Select"
        Me.mnuFilters_Select.Size = New System.Drawing.Size(130, 22)
        Me.mnuFilters_Select.Text = "Parinkti"
        '
        'ReportColumns
        '
        Me.ReportColumns.Controls.Add(Me.btnDown)
        Me.ReportColumns.Controls.Add(Me.btnUp)
        Me.ReportColumns.Controls.Add(Me.lvwColumns)
        Me.ReportColumns.Location = New System.Drawing.Point(4, 22)
        Me.ReportColumns.Name = "ReportColumns"
        Me.ReportColumns.Padding = New System.Windows.Forms.Padding(3)
        Me.ReportColumns.Size = New System.Drawing.Size(711, 370)
        Me.ReportColumns.TabIndex = 4
        Me.ReportColumns.Text = "Lentelės nustatymai"
        Me.ReportColumns.UseVisualStyleBackColor = True
        '
        'btnDown
        '
        Me.btnDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDown.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.ArrowDown
        Me.btnDown.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnDown.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnDown.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnDown.Location = New System.Drawing.Point(30, 343)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.PenWidth = CType(2.0!, Single)
        Me.btnDown.Size = New System.Drawing.Size(24, 24)
        Me.btnDown.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        Me.btnDown.TabIndex = 7
        Me.btnDown.UseVisualStyleBackColor = True
        '
        'btnUp
        '
        Me.btnUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUp.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.ArrowUp
        Me.btnUp.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnUp.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnUp.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnUp.Location = New System.Drawing.Point(4, 343)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.PenWidth = CType(2.0!, Single)
        Me.btnUp.Size = New System.Drawing.Size(24, 24)
        Me.btnUp.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        Me.btnUp.TabIndex = 7
        Me.btnUp.UseVisualStyleBackColor = True
        '
        'lvwColumns
        '
        Me.lvwColumns.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwColumns.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwColumns.CheckBoxes = True
        Me.lvwColumns.FullRowSelect = True
        Me.lvwColumns.GridLines = True
        Me.lvwColumns.HideSelection = False
        Me.lvwColumns.Location = New System.Drawing.Point(3, 3)
        Me.lvwColumns.MultiSelect = False
        Me.lvwColumns.Name = "lvwColumns"
        Me.lvwColumns.Size = New System.Drawing.Size(705, 337)
        Me.lvwColumns.TabIndex = 3
        Me.lvwColumns.UseCompatibleStateImageBehavior = False
        Me.lvwColumns.View = System.Windows.Forms.View.Details
        '
        'ReportSettings
        '
        Me.ReportSettings.Controls.Add(Me.cmbGroupMode)
        Me.ReportSettings.Controls.Add(Me.chkPrintSettings)
        Me.ReportSettings.Controls.Add(Me.chkOnlyTotalRow)
        Me.ReportSettings.Controls.Add(Me.txtFragment)
        Me.ReportSettings.Controls.Add(Me.Label11)
        Me.ReportSettings.Controls.Add(Me.txtReportType)
        Me.ReportSettings.Controls.Add(Me.Label2)
        Me.ReportSettings.Controls.Add(Me.chkOnlyGroupingRows)
        Me.ReportSettings.Controls.Add(Me.btnCleanWordTemplate)
        Me.ReportSettings.Controls.Add(Me.btnWordTemplate)
        Me.ReportSettings.Controls.Add(Me.txtWordTemplate)
        Me.ReportSettings.Controls.Add(Me.txtFontSize)
        Me.ReportSettings.Controls.Add(Me.txtFontName)
        Me.ReportSettings.Controls.Add(Me.btnFont)
        Me.ReportSettings.Controls.Add(Me.Label10)
        Me.ReportSettings.Controls.Add(Me.txtReportFooter)
        Me.ReportSettings.Controls.Add(Me.Label9)
        Me.ReportSettings.Controls.Add(Me.txtMarginRight)
        Me.ReportSettings.Controls.Add(Me.Label8)
        Me.ReportSettings.Controls.Add(Me.txtMarginLeft)
        Me.ReportSettings.Controls.Add(Me.Label7)
        Me.ReportSettings.Controls.Add(Me.txtMarginBottom)
        Me.ReportSettings.Controls.Add(Me.Label6)
        Me.ReportSettings.Controls.Add(Me.txtMarginTop)
        Me.ReportSettings.Controls.Add(Me.Label5)
        Me.ReportSettings.Controls.Add(Me.Label4)
        Me.ReportSettings.Controls.Add(Me.Label3)
        Me.ReportSettings.Controls.Add(Me.cmbPageNumbering)
        Me.ReportSettings.Controls.Add(Me.Label1)
        Me.ReportSettings.Controls.Add(Me.chkCreationTime)
        Me.ReportSettings.Controls.Add(Me.chkCreationDate)
        Me.ReportSettings.Controls.Add(Me.chkUserSignature)
        Me.ReportSettings.Controls.Add(Me.chkGridlinesHor)
        Me.ReportSettings.Controls.Add(Me.chkGridlinesVer)
        Me.ReportSettings.Location = New System.Drawing.Point(4, 22)
        Me.ReportSettings.Name = "ReportSettings"
        Me.ReportSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.ReportSettings.Size = New System.Drawing.Size(711, 370)
        Me.ReportSettings.TabIndex = 3
        Me.ReportSettings.Text = "Formos nustatymai"
        Me.ReportSettings.UseVisualStyleBackColor = True
        '
        'cmbGroupMode
        '
        Me.cmbGroupMode.FormattingEnabled = True
        Me.cmbGroupMode.Items.AddRange(New Object() {"Išsamiai", "Įprastai"})
        Me.cmbGroupMode.Location = New System.Drawing.Point(175, 214)
        Me.cmbGroupMode.Name = "cmbGroupMode"
        Me.cmbGroupMode.Size = New System.Drawing.Size(74, 21)
        Me.cmbGroupMode.TabIndex = 65
        '
        'chkPrintSettings
        '
        Me.chkPrintSettings.AutoSize = True
        Me.chkPrintSettings.Checked = True
        Me.chkPrintSettings.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrintSettings.Location = New System.Drawing.Point(12, 260)
        Me.chkPrintSettings.Name = "chkPrintSettings"
        Me.chkPrintSettings.Size = New System.Drawing.Size(175, 17)
        Me.chkPrintSettings.TabIndex = 64
        Me.chkPrintSettings.Text = "Spausdinti atrankos nustatymus"
        Me.chkPrintSettings.UseVisualStyleBackColor = True
        '
        'chkOnlyTotalRow
        '
        Me.chkOnlyTotalRow.AutoSize = True
        Me.chkOnlyTotalRow.Location = New System.Drawing.Point(12, 238)
        Me.chkOnlyTotalRow.Name = "chkOnlyTotalRow"
        Me.chkOnlyTotalRow.Size = New System.Drawing.Size(131, 17)
        Me.chkOnlyTotalRow.TabIndex = 62
        Me.chkOnlyTotalRow.Text = "Rodyti tik eilutė ""Viso"""
        Me.chkOnlyTotalRow.UseVisualStyleBackColor = True
        '
        'txtFragment
        '
        Me.txtFragment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFragment.Location = New System.Drawing.Point(518, 215)
        Me.txtFragment.Name = "txtFragment"
        Me.txtFragment.Size = New System.Drawing.Size(142, 20)
        Me.txtFragment.TabIndex = 61
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(352, 218)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(158, 13)
        Me.Label11.TabIndex = 60
        Me.Label11.Text = "Šablono pavadinimo fragmentas"
        '
        'txtReportType
        '
        Me.txtReportType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReportType.Enabled = False
        Me.txtReportType.Location = New System.Drawing.Point(84, 4)
        Me.txtReportType.Name = "txtReportType"
        Me.txtReportType.Size = New System.Drawing.Size(622, 20)
        Me.txtReportType.TabIndex = 59
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 13)
        Me.Label2.TabIndex = 58
        Me.Label2.Text = "Formos tipas"
        '
        'chkOnlyGroupingRows
        '
        Me.chkOnlyGroupingRows.AutoSize = True
        Me.chkOnlyGroupingRows.Location = New System.Drawing.Point(12, 216)
        Me.chkOnlyGroupingRows.Name = "chkOnlyGroupingRows"
        Me.chkOnlyGroupingRows.Size = New System.Drawing.Size(155, 17)
        Me.chkOnlyGroupingRows.TabIndex = 57
        Me.chkOnlyGroupingRows.Text = "Rodyti tik grupavimo eilutes"
        Me.chkOnlyGroupingRows.UseVisualStyleBackColor = True
        '
        'btnCleanWordTemplate
        '
        Me.btnCleanWordTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCleanWordTemplate.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.CleanTemplate
        Me.btnCleanWordTemplate.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnCleanWordTemplate.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnCleanWordTemplate.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.btnCleanWordTemplate.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnCleanWordTemplate.Location = New System.Drawing.Point(684, 190)
        Me.btnCleanWordTemplate.Name = "btnCleanWordTemplate"
        Me.btnCleanWordTemplate.PenWidth = CType(2.0!, Single)
        Me.btnCleanWordTemplate.Size = New System.Drawing.Size(22, 22)
        Me.btnCleanWordTemplate.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnCleanWordTemplate.TabIndex = 56
        Me.btnCleanWordTemplate.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCleanWordTemplate.UseVisualStyleBackColor = True
        '
        'btnWordTemplate
        '
        Me.btnWordTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnWordTemplate.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.WordTemplate
        Me.btnWordTemplate.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnWordTemplate.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnWordTemplate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.btnWordTemplate.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnWordTemplate.Location = New System.Drawing.Point(662, 190)
        Me.btnWordTemplate.Name = "btnWordTemplate"
        Me.btnWordTemplate.PenWidth = CType(2.0!, Single)
        Me.btnWordTemplate.Size = New System.Drawing.Size(22, 22)
        Me.btnWordTemplate.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnWordTemplate.TabIndex = 55
        Me.btnWordTemplate.UseVisualStyleBackColor = True
        '
        'txtWordTemplate
        '
        Me.txtWordTemplate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWordTemplate.Location = New System.Drawing.Point(128, 191)
        Me.txtWordTemplate.Name = "txtWordTemplate"
        Me.txtWordTemplate.Size = New System.Drawing.Size(532, 20)
        Me.txtWordTemplate.TabIndex = 54
        '
        'txtFontSize
        '
        Me.txtFontSize.Enabled = False
        Me.txtFontSize.Location = New System.Drawing.Point(440, 28)
        Me.txtFontSize.Name = "txtFontSize"
        Me.txtFontSize.Size = New System.Drawing.Size(28, 20)
        Me.txtFontSize.TabIndex = 53
        Me.txtFontSize.Text = "9"
        Me.txtFontSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtFontName
        '
        Me.txtFontName.Enabled = False
        Me.txtFontName.Location = New System.Drawing.Point(314, 28)
        Me.txtFontName.Name = "txtFontName"
        Me.txtFontName.Size = New System.Drawing.Size(118, 20)
        Me.txtFontName.TabIndex = 52
        Me.txtFontName.Text = "Arial"
        Me.txtFontName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnFont
        '
        Me.btnFont.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.WordTemplate
        Me.btnFont.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnFont.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.btnFont.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnFont.Location = New System.Drawing.Point(474, 27)
        Me.btnFont.Name = "btnFont"
        Me.btnFont.PenWidth = CType(2.0!, Single)
        Me.btnFont.Size = New System.Drawing.Size(22, 22)
        Me.btnFont.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnFont.TabIndex = 51
        Me.btnFont.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(13, 192)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(109, 13)
        Me.Label10.TabIndex = 50
        Me.Label10.Text = "Word šablonas (*.dot)"
        '
        'txtReportFooter
        '
        Me.txtReportFooter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReportFooter.Location = New System.Drawing.Point(14, 163)
        Me.txtReportFooter.Name = "txtReportFooter"
        Me.txtReportFooter.Size = New System.Drawing.Size(692, 20)
        Me.txtReportFooter.TabIndex = 49
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 143)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(187, 13)
        Me.Label9.TabIndex = 48
        Me.Label9.Text = "Baigtinė informacija po žurnalo lentele:"
        '
        'txtMarginRight
        '
        Me.txtMarginRight.Location = New System.Drawing.Point(549, 95)
        Me.txtMarginRight.Name = "txtMarginRight"
        Me.txtMarginRight.Size = New System.Drawing.Size(28, 20)
        Me.txtMarginRight.TabIndex = 47
        Me.txtMarginRight.Text = "1,0"
        Me.txtMarginRight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(495, 97)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(54, 13)
        Me.Label8.TabIndex = 46
        Me.Label8.Text = "Iš dešinės"
        '
        'txtMarginLeft
        '
        Me.txtMarginLeft.Location = New System.Drawing.Point(458, 95)
        Me.txtMarginLeft.Name = "txtMarginLeft"
        Me.txtMarginLeft.Size = New System.Drawing.Size(28, 20)
        Me.txtMarginLeft.TabIndex = 45
        Me.txtMarginLeft.Text = "2,0"
        Me.txtMarginLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(408, 97)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(46, 13)
        Me.Label7.TabIndex = 44
        Me.Label7.Text = "Iš kairės"
        '
        'txtMarginBottom
        '
        Me.txtMarginBottom.Location = New System.Drawing.Point(365, 95)
        Me.txtMarginBottom.Name = "txtMarginBottom"
        Me.txtMarginBottom.Size = New System.Drawing.Size(28, 20)
        Me.txtMarginBottom.TabIndex = 43
        Me.txtMarginBottom.Text = "1,0"
        Me.txtMarginBottom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(318, 97)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 13)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "Apatinė"
        '
        'txtMarginTop
        '
        Me.txtMarginTop.Location = New System.Drawing.Point(279, 95)
        Me.txtMarginTop.Name = "txtMarginTop"
        Me.txtMarginTop.Size = New System.Drawing.Size(28, 20)
        Me.txtMarginTop.TabIndex = 41
        Me.txtMarginTop.Text = "1,0"
        Me.txtMarginTop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(227, 97)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 40
        Me.Label5.Text = "Viršutinė"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(227, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 13)
        Me.Label4.TabIndex = 39
        Me.Label4.Text = "Paraštės (cm):"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(227, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 13)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "Lapų numeracija"
        '
        'cmbPageNumbering
        '
        Me.cmbPageNumbering.FormattingEnabled = True
        Me.cmbPageNumbering.Items.AddRange(New Object() {"Be numeracijos", "Viršuje,  iš dešinės", "Viršuje, per centrą", "Apačioje, iš dešinės", "Apačioje, per centrą"})
        Me.cmbPageNumbering.Location = New System.Drawing.Point(314, 51)
        Me.cmbPageNumbering.Name = "cmbPageNumbering"
        Me.cmbPageNumbering.Size = New System.Drawing.Size(182, 21)
        Me.cmbPageNumbering.TabIndex = 37
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(227, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 13)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "Šriftas"
        '
        'chkCreationTime
        '
        Me.chkCreationTime.AutoSize = True
        Me.chkCreationTime.Location = New System.Drawing.Point(12, 118)
        Me.chkCreationTime.Name = "chkCreationTime"
        Me.chkCreationTime.Size = New System.Drawing.Size(103, 17)
        Me.chkCreationTime.TabIndex = 35
        Me.chkCreationTime.Text = "Sudarymo laikas"
        Me.chkCreationTime.UseVisualStyleBackColor = True
        '
        'chkCreationDate
        '
        Me.chkCreationDate.AutoSize = True
        Me.chkCreationDate.Location = New System.Drawing.Point(12, 96)
        Me.chkCreationDate.Name = "chkCreationDate"
        Me.chkCreationDate.Size = New System.Drawing.Size(97, 17)
        Me.chkCreationDate.TabIndex = 34
        Me.chkCreationDate.Text = "Sudarymo data"
        Me.chkCreationDate.UseVisualStyleBackColor = True
        '
        'chkUserSignature
        '
        Me.chkUserSignature.AutoSize = True
        Me.chkUserSignature.Location = New System.Drawing.Point(12, 74)
        Me.chkUserSignature.Name = "chkUserSignature"
        Me.chkUserSignature.Size = New System.Drawing.Size(148, 17)
        Me.chkUserSignature.TabIndex = 33
        Me.chkUserSignature.Text = "Vartotojo vardas, pavardė"
        Me.chkUserSignature.UseVisualStyleBackColor = True
        '
        'chkGridlinesHor
        '
        Me.chkGridlinesHor.AutoSize = True
        Me.chkGridlinesHor.Location = New System.Drawing.Point(12, 52)
        Me.chkGridlinesHor.Name = "chkGridlinesHor"
        Me.chkGridlinesHor.Size = New System.Drawing.Size(155, 17)
        Me.chkGridlinesHor.TabIndex = 32
        Me.chkGridlinesHor.Text = "Lentelės horizontalios linijos"
        Me.chkGridlinesHor.UseVisualStyleBackColor = True
        '
        'chkGridlinesVer
        '
        Me.chkGridlinesVer.AutoSize = True
        Me.chkGridlinesVer.Location = New System.Drawing.Point(12, 30)
        Me.chkGridlinesVer.Name = "chkGridlinesVer"
        Me.chkGridlinesVer.Size = New System.Drawing.Size(144, 17)
        Me.chkGridlinesVer.TabIndex = 31
        Me.chkGridlinesVer.Text = "Lentelės vertikalios linijos"
        Me.chkGridlinesVer.UseVisualStyleBackColor = True
        '
        'btnFill
        '
        Me.btnFill.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFill.Location = New System.Drawing.Point(5, 445)
        Me.btnFill.Name = "btnFill"
        Me.btnFill.Size = New System.Drawing.Size(86, 25)
        Me.btnFill.TabIndex = 14
        Me.btnFill.Text = "Užpildyti"
        Me.btnFill.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'btnCancelFilling
        '
        Me.btnCancelFilling.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancelFilling.Enabled = False
        Me.btnCancelFilling.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.btnCancelFilling.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCancelFilling.Location = New System.Drawing.Point(95, 445)
        Me.btnCancelFilling.Name = "btnCancelFilling"
        Me.btnCancelFilling.Size = New System.Drawing.Size(86, 25)
        Me.btnCancelFilling.TabIndex = 24
        Me.btnCancelFilling.Text = "Nutraukti"
        Me.btnCancelFilling.UseVisualStyleBackColor = True
        '
        'txtSParent
        '
        Me.txtSParent.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.NoneAdjusting
        Me.txtSParent.AllowNull = True
        Me.txtSParent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSParent.AutoComplete = False
        Me.txtSParent.AutoCompleteProcedure = ""
        Me.txtSParent.BCObjectUIO = Nothing
        Me.txtSParent.BindingObjectID = Nothing
        Me.txtSParent.BindingObjectIDDefault = Nothing
        Me.txtSParent.BindingObjectOID = ""
        Me.txtSParent.ColumnName = "ParentId"
        Me.txtSParent.ControlToAdjusting = Nothing
        Me.txtSParent.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSParent.HierarchyStartOIDR = Nothing
        Me.txtSParent.IsValid = True
        Me.txtSParent.LabelText = "Aukštesnio lygio grupė"
        Me.txtSParent.Location = New System.Drawing.Point(3, 3)
        Me.txtSParent.MultiObject = False
        Me.txtSParent.Name = "txtSParent"
        Me.txtSParent.NewObjectCloseAfterSave = True
        Me.txtSParent.NewObjectCreateEnable = False
        Me.txtSParent.Objects = Nothing
        Me.txtSParent.ParentControl = Nothing
        Me.txtSParent.SelectedRow = Nothing
        Me.txtSParent.SelectEnable = True
        Me.txtSParent.SelectType = BCViews.txtSelect.enumTxtSelectType.SelectTemplateUC
        Me.txtSParent.ShowButtonAdd = False
        Me.txtSParent.ShowButtonClear = True
        Me.txtSParent.ShowButtonSelect = True
        Me.txtSParent.ShowCheckBox = True
        Me.txtSParent.ShowFullPath = True
        Me.txtSParent.ShowLabel = True
        Me.txtSParent.Size = New System.Drawing.Size(673, 20)
        Me.txtSParent.SQLCommandParameters = Nothing
        Me.txtSParent.SQLCommandText = Nothing
        Me.txtSParent.TabIndex = 9
        Me.txtSParent.TextBoxLeftMargin = 115
        '
        'BcElapsedTimer
        '
        Me.BcElapsedTimer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BcElapsedTimer.ElapsedTime = 0
        Me.BcElapsedTimer.EmptyInRunTime = True
        Me.BcElapsedTimer.LabelText = "Pildymosi trukmė"
        Me.BcElapsedTimer.Location = New System.Drawing.Point(280, 451)
        Me.BcElapsedTimer.Margin = New System.Windows.Forms.Padding(0)
        Me.BcElapsedTimer.Name = "BcElapsedTimer"
        Me.BcElapsedTimer.Size = New System.Drawing.Size(148, 13)
        Me.BcElapsedTimer.TabIndex = 25
        '
        'frmBCReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.BcElapsedTimer)
        Me.Controls.Add(Me.btnCancelFilling)
        Me.Controls.Add(Me.btnFill)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.txtReportName)
        Me.Controls.Add(Me.lblReportName)
        Me.Controls.Add(Me.txtSParent)
        Me.Controls.Add(Me.btnPrint)
        Me.Name = "frmBCReport"
        Me.Size = New System.Drawing.Size(725, 471)
        Me.Controls.SetChildIndex(Me.btnPrint, 0)
        Me.Controls.SetChildIndex(Me.txtSParent, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.lblReportName, 0)
        Me.Controls.SetChildIndex(Me.txtReportName, 0)
        Me.Controls.SetChildIndex(Me.TabControl, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.btnFill, 0)
        Me.Controls.SetChildIndex(Me.btnCancelFilling, 0)
        Me.Controls.SetChildIndex(Me.BcElapsedTimer, 0)
        Me.TabControl.ResumeLayout(False)
        Me.ReportData.ResumeLayout(False)
        Me.mnuRows.ResumeLayout(False)
        Me.ReportPreview.ResumeLayout(False)
        Me.ReportFilters.ResumeLayout(False)
        Me.mnuFilters.ResumeLayout(False)
        Me.ReportColumns.ResumeLayout(False)
        Me.ReportSettings.ResumeLayout(False)
        Me.ReportSettings.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
