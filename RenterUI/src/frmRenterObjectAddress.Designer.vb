<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRenterObjectAddress
    Inherits BCViews.BCBaseUC

    'UserControl overrides dispose to clean up the component list.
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
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtMailIndex = New BCBaseViews.BCTextBox(Me.components)
        Me.txtSStreet = New BCViews.txtSelect
        Me.txtRegion = New BCBaseViews.BCTextBox(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtBuildingNumber = New BCBaseViews.BCTextBox(Me.components)
        Me.txtSServiceFirm = New BCViews.txtSelect
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCorpsNumber = New BCBaseViews.BCTextBox(Me.components)
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lvwAreas = New BCBaseViews.BCListView(Me.components)
        Me.Number = New System.Windows.Forms.ColumnHeader
        Me.ClientArea = New System.Windows.Forms.ColumnHeader
        Me.CommonArea = New System.Windows.Forms.ColumnHeader
        Me.Description = New System.Windows.Forms.ColumnHeader
        Me.mnuAreas = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNewArea = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNewAreas = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditArea = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToDesktopArea = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCopyAreaLink = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDeleteArea = New System.Windows.Forms.ToolStripMenuItem
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.tabMainTax = New System.Windows.Forms.TabControl
        Me.tabPTaxByMounth = New System.Windows.Forms.TabPage
        Me.lvwTaxValues = New BCBaseViews.BCListView(Me.components)
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.mnuValues = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuValueNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuValueEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuValueDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.tabPTaxes = New System.Windows.Forms.TabPage
        Me.lvwTaxes = New BCBaseViews.BCListView(Me.components)
        Me.ColumnHeader0 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.mnuTaxes = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNewTax = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToDesktopTax = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditTax = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDeleteTax = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnRefresh = New BCViews.BCButton
        Me.dtpDate = New BCViews.BCDate
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.lvwAreaAssignment = New BCBaseViews.BCListView(Me.components)
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.mnuTaxSetTo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTaxSetToAreas = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTaxSetToDeskTopArea = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChangeAddress = New System.Windows.Forms.ToolStripMenuItem
        Me.Separator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tabMain.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.mnuAreas.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.tabMainTax.SuspendLayout()
        Me.tabPTaxByMounth.SuspendLayout()
        Me.mnuValues.SuspendLayout()
        Me.tabPTaxes.SuspendLayout()
        Me.mnuTaxes.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.mnuTaxSetTo.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(617, 0)
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(595, 0)
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(3, 376)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(90, 376)
        '
        'tabMain
        '
        Me.tabMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabMain.CausesValidation = False
        Me.tabMain.Controls.Add(Me.TabPage1)
        Me.tabMain.Controls.Add(Me.TabPage2)
        Me.tabMain.Controls.Add(Me.TabPage3)
        Me.tabMain.Location = New System.Drawing.Point(0, 4)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(639, 370)
        Me.tabMain.TabIndex = 5
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.txtMailIndex)
        Me.TabPage1.Controls.Add(Me.txtSStreet)
        Me.TabPage1.Controls.Add(Me.txtRegion)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.txtBuildingNumber)
        Me.TabPage1.Controls.Add(Me.txtSServiceFirm)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtCorpsNumber)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(631, 344)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Adresas"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(2, 85)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(79, 13)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Pašto indeksas"
        '
        'txtMailIndex
        '
        Me.txtMailIndex.BackColor = System.Drawing.SystemColors.Window
        Me.txtMailIndex.InputFormat = ""
        Me.txtMailIndex.IsCanBeEmpty = True
        Me.txtMailIndex.IsValid = True
        Me.txtMailIndex.Location = New System.Drawing.Point(108, 81)
        Me.txtMailIndex.Name = "txtMailIndex"
        Me.txtMailIndex.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMailIndex.RangeMax = New System.Nullable(Of Decimal)(New Decimal(New Integer() {276447231, 23283, 0, 0}))
        Me.txtMailIndex.RangeMin = New System.Nullable(Of Decimal)(New Decimal(New Integer() {0, 0, 0, 0}))
        Me.txtMailIndex.Size = New System.Drawing.Size(100, 20)
        Me.txtMailIndex.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtMailIndex.StringInputValidationCustomPattern = ""
        Me.txtMailIndex.TabIndex = 3
        Me.txtMailIndex.WaterMark = ""
        '
        'txtSStreet
        '
        Me.txtSStreet.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Ignor
        Me.txtSStreet.AllowNull = False
        Me.txtSStreet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSStreet.AutoComplete = False
        Me.txtSStreet.AutoCompleteProcedure = ""
        Me.txtSStreet.BCObjectUIO = Nothing
        Me.txtSStreet.BindingObjectID = Nothing
        Me.txtSStreet.BindingObjectIDDefault = Nothing
        Me.txtSStreet.BindingObjectOID = ""
        Me.txtSStreet.BindingObjectOIDR = Nothing
        Me.txtSStreet.BindingObjectOIDRDefault = Nothing
        Me.txtSStreet.ColumnName = "ParentId"
        Me.txtSStreet.ControlToAdjusting = Nothing
        Me.txtSStreet.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSStreet.HierarchyStartOIDR = Nothing
        Me.txtSStreet.IsValid = False
        Me.txtSStreet.LabelText = ""
        Me.txtSStreet.Location = New System.Drawing.Point(108, 30)
        Me.txtSStreet.MultiObject = False
        Me.txtSStreet.Name = "txtSStreet"
        Me.txtSStreet.NewObjectCloseAfterSave = True
        Me.txtSStreet.NewObjectCreateEnable = False
        Me.txtSStreet.Objects = Nothing
        Me.txtSStreet.ParentControl = Nothing
        Me.txtSStreet.SelectedObject = Nothing
        Me.txtSStreet.SelectedRow = Nothing
        Me.txtSStreet.SelectEnable = True
        Me.txtSStreet.SelectType = BCViews.txtSelect.enumTxtSelectType.TreeView
        Me.txtSStreet.ShowButtonAdd = False
        Me.txtSStreet.ShowButtonClear = True
        Me.txtSStreet.ShowButtonSelect = True
        Me.txtSStreet.ShowCheckBox = False
        Me.txtSStreet.ShowFullPath = False
        Me.txtSStreet.ShowLabel = False
        Me.txtSStreet.Size = New System.Drawing.Size(520, 20)
        Me.txtSStreet.SQLCommandParameters = Nothing
        Me.txtSStreet.SQLCommandText = Nothing
        Me.txtSStreet.TabIndex = 0
        Me.txtSStreet.TextBoxLeftMargin = 0
        '
        'txtRegion
        '
        Me.txtRegion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRegion.BackColor = System.Drawing.SystemColors.Control
        Me.txtRegion.InputFormat = ""
        Me.txtRegion.IsCanBeEmpty = True
        Me.txtRegion.IsValid = True
        Me.txtRegion.Location = New System.Drawing.Point(108, 6)
        Me.txtRegion.Name = "txtRegion"
        Me.txtRegion.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtRegion.RangeMax = New System.Nullable(Of Decimal)(New Decimal(New Integer() {276447231, 23283, 0, 0}))
        Me.txtRegion.RangeMin = New System.Nullable(Of Decimal)(New Decimal(New Integer() {0, 0, 0, 0}))
        Me.txtRegion.ReadOnly = True
        Me.txtRegion.Size = New System.Drawing.Size(520, 20)
        Me.txtRegion.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtRegion.StringInputValidationCustomPattern = ""
        Me.txtRegion.TabIndex = 18
        Me.txtRegion.WaterMark = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 13)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Gatvė"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(2, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Pastato numeris"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(2, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Gyvenvietė"
        '
        'txtBuildingNumber
        '
        Me.txtBuildingNumber.BackColor = System.Drawing.SystemColors.Window
        Me.txtBuildingNumber.InputFormat = ""
        Me.txtBuildingNumber.IsCanBeEmpty = True
        Me.txtBuildingNumber.IsValid = True
        Me.txtBuildingNumber.Location = New System.Drawing.Point(108, 54)
        Me.txtBuildingNumber.Name = "txtBuildingNumber"
        Me.txtBuildingNumber.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBuildingNumber.RangeMax = New System.Nullable(Of Decimal)(New Decimal(New Integer() {276447231, 23283, 0, 0}))
        Me.txtBuildingNumber.RangeMin = New System.Nullable(Of Decimal)(New Decimal(New Integer() {0, 0, 0, 0}))
        Me.txtBuildingNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtBuildingNumber.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtBuildingNumber.StringInputValidationCustomPattern = ""
        Me.txtBuildingNumber.TabIndex = 1
        Me.txtBuildingNumber.WaterMark = ""
        '
        'txtSServiceFirm
        '
        Me.txtSServiceFirm.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Ignor
        Me.txtSServiceFirm.AllowNull = True
        Me.txtSServiceFirm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSServiceFirm.AutoComplete = False
        Me.txtSServiceFirm.AutoCompleteProcedure = ""
        Me.txtSServiceFirm.BCObjectUIO = Nothing
        Me.txtSServiceFirm.BindingObjectID = Nothing
        Me.txtSServiceFirm.BindingObjectIDDefault = Nothing
        Me.txtSServiceFirm.BindingObjectOID = ""
        Me.txtSServiceFirm.BindingObjectOIDR = Nothing
        Me.txtSServiceFirm.BindingObjectOIDRDefault = Nothing
        Me.txtSServiceFirm.ColumnName = "ParentId"
        Me.txtSServiceFirm.ControlToAdjusting = Nothing
        Me.txtSServiceFirm.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSServiceFirm.HierarchyStartOIDR = Nothing
        Me.txtSServiceFirm.IsValid = True
        Me.txtSServiceFirm.LabelText = ""
        Me.txtSServiceFirm.Location = New System.Drawing.Point(108, 136)
        Me.txtSServiceFirm.MultiObject = False
        Me.txtSServiceFirm.Name = "txtSServiceFirm"
        Me.txtSServiceFirm.NewObjectCloseAfterSave = True
        Me.txtSServiceFirm.NewObjectCreateEnable = False
        Me.txtSServiceFirm.Objects = Nothing
        Me.txtSServiceFirm.ParentControl = Nothing
        Me.txtSServiceFirm.SelectedObject = Nothing
        Me.txtSServiceFirm.SelectedRow = Nothing
        Me.txtSServiceFirm.SelectEnable = True
        Me.txtSServiceFirm.SelectType = BCViews.txtSelect.enumTxtSelectType.TreeView
        Me.txtSServiceFirm.ShowButtonAdd = False
        Me.txtSServiceFirm.ShowButtonClear = True
        Me.txtSServiceFirm.ShowButtonSelect = True
        Me.txtSServiceFirm.ShowCheckBox = False
        Me.txtSServiceFirm.ShowFullPath = False
        Me.txtSServiceFirm.ShowLabel = False
        Me.txtSServiceFirm.Size = New System.Drawing.Size(520, 20)
        Me.txtSServiceFirm.SQLCommandParameters = Nothing
        Me.txtSServiceFirm.SQLCommandText = Nothing
        Me.txtSServiceFirm.TabIndex = 4
        Me.txtSServiceFirm.TextBoxLeftMargin = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(2, 141)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 13)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "Aptarnaujanti įmonė"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(226, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Korpuso numeris"
        '
        'txtCorpsNumber
        '
        Me.txtCorpsNumber.BackColor = System.Drawing.SystemColors.Window
        Me.txtCorpsNumber.InputFormat = ""
        Me.txtCorpsNumber.IsCanBeEmpty = True
        Me.txtCorpsNumber.IsValid = True
        Me.txtCorpsNumber.Location = New System.Drawing.Point(317, 54)
        Me.txtCorpsNumber.Name = "txtCorpsNumber"
        Me.txtCorpsNumber.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCorpsNumber.RangeMax = New System.Nullable(Of Decimal)(New Decimal(New Integer() {276447231, 23283, 0, 0}))
        Me.txtCorpsNumber.RangeMin = New System.Nullable(Of Decimal)(New Decimal(New Integer() {0, 0, 0, 0}))
        Me.txtCorpsNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtCorpsNumber.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtCorpsNumber.StringInputValidationCustomPattern = ""
        Me.txtCorpsNumber.TabIndex = 2
        Me.txtCorpsNumber.TabStop = False
        Me.txtCorpsNumber.WaterMark = ""
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lvwAreas)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TabPage2.Size = New System.Drawing.Size(631, 344)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Patalpos"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lvwAreas
        '
        Me.lvwAreas.AllowDrop = True
        Me.lvwAreas.BackgroundText = ""
        Me.lvwAreas.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwAreas.BackgroundTextX = 5
        Me.lvwAreas.BackgroundTextY = 50
        Me.lvwAreas.BCObjectUIO = Nothing
        Me.lvwAreas.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Number, Me.ClientArea, Me.CommonArea, Me.Description})
        Me.lvwAreas.ContextMenuStrip = Me.mnuAreas
        Me.lvwAreas.DependentRowContextMenuStrip = Nothing
        Me.lvwAreas.DependentRowForingKey = Nothing
        Me.lvwAreas.DependentTableName = Nothing
        Me.lvwAreas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwAreas.FullRowSelect = True
        Me.lvwAreas.GridLines = True
        Me.lvwAreas.HideSelection = False
        Me.lvwAreas.Location = New System.Drawing.Point(3, 3)
        Me.lvwAreas.Name = "lvwAreas"
        Me.lvwAreas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lvwAreas.RowKey = Nothing
        Me.lvwAreas.Size = New System.Drawing.Size(625, 338)
        Me.lvwAreas.TabIndex = 0
        Me.lvwAreas.UseCompatibleStateImageBehavior = False
        Me.lvwAreas.View = System.Windows.Forms.View.Details
        '
        'Number
        '
        Me.Number.Text = "Numeris"
        Me.Number.Width = 102
        '
        'ClientArea
        '
        Me.ClientArea.Text = "Plotas"
        Me.ClientArea.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ClientArea.Width = 79
        '
        'CommonArea
        '
        Me.CommonArea.Text = "Bendras plotas"
        Me.CommonArea.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.CommonArea.Width = 95
        '
        'Description
        '
        Me.Description.Text = "Aprašymas"
        Me.Description.Width = 100
        '
        'mnuAreas
        '
        Me.mnuAreas.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewArea, Me.mnuNewAreas, Me.ToolStripSeparator1, Me.mnuEditArea, Me.mnuChangeAddress, Me.Separator2, Me.mnuToDesktopArea, Me.mnuCopyAreaLink, Me.ToolStripSeparator2, Me.mnuDeleteArea})
        Me.mnuAreas.Name = "mnuArea"
        Me.mnuAreas.Size = New System.Drawing.Size(219, 198)
        '
        'mnuNewArea
        '
        Me.mnuNewArea.Name = "mnuNewArea"
        Me.mnuNewArea.Size = New System.Drawing.Size(218, 22)
        Me.mnuNewArea.Text = "Nauja patalpa"
        '
        'mnuNewAreas
        '
        Me.mnuNewAreas.Name = "mnuNewAreas"
        Me.mnuNewAreas.Size = New System.Drawing.Size(218, 22)
        Me.mnuNewAreas.Text = "Naujos patalpos"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(215, 6)
        '
        'mnuEditArea
        '
        Me.mnuEditArea.Name = "mnuEditArea"
        Me.mnuEditArea.Size = New System.Drawing.Size(218, 22)
        Me.mnuEditArea.Text = "Redaguoti"
        '
        'mnuToDesktopArea
        '
        Me.mnuToDesktopArea.Name = "mnuToDesktopArea"
        Me.mnuToDesktopArea.Size = New System.Drawing.Size(218, 22)
        Me.mnuToDesktopArea.Text = "Parodyti"
        '
        'mnuCopyAreaLink
        '
        Me.mnuCopyAreaLink.Name = "mnuCopyAreaLink"
        Me.mnuCopyAreaLink.Size = New System.Drawing.Size(218, 22)
        Me.mnuCopyAreaLink.Text = "Kopijuoti nuorodą į patalpą"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(215, 6)
        '
        'mnuDeleteArea
        '
        Me.mnuDeleteArea.Name = "mnuDeleteArea"
        Me.mnuDeleteArea.Size = New System.Drawing.Size(218, 22)
        Me.mnuDeleteArea.Text = "Panaikinti"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.tabMainTax)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TabPage3.Size = New System.Drawing.Size(631, 344)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Mokesčiai"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'tabMainTax
        '
        Me.tabMainTax.Controls.Add(Me.tabPTaxByMounth)
        Me.tabMainTax.Controls.Add(Me.tabPTaxes)
        Me.tabMainTax.Controls.Add(Me.TabPage5)
        Me.tabMainTax.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMainTax.Location = New System.Drawing.Point(3, 3)
        Me.tabMainTax.Name = "tabMainTax"
        Me.tabMainTax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tabMainTax.SelectedIndex = 0
        Me.tabMainTax.Size = New System.Drawing.Size(625, 338)
        Me.tabMainTax.TabIndex = 8
        '
        'tabPTaxByMounth
        '
        Me.tabPTaxByMounth.Controls.Add(Me.lvwTaxValues)
        Me.tabPTaxByMounth.Location = New System.Drawing.Point(4, 22)
        Me.tabPTaxByMounth.Name = "tabPTaxByMounth"
        Me.tabPTaxByMounth.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPTaxByMounth.Size = New System.Drawing.Size(617, 312)
        Me.tabPTaxByMounth.TabIndex = 0
        Me.tabPTaxByMounth.Text = "Mokesčių reikšmės pagal mėnesius"
        Me.tabPTaxByMounth.UseVisualStyleBackColor = True
        '
        'lvwTaxValues
        '
        Me.lvwTaxValues.AllowDrop = True
        Me.lvwTaxValues.BackgroundText = ""
        Me.lvwTaxValues.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwTaxValues.BackgroundTextX = 5
        Me.lvwTaxValues.BackgroundTextY = 50
        Me.lvwTaxValues.BCObjectUIO = Nothing
        Me.lvwTaxValues.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11})
        Me.lvwTaxValues.ContextMenuStrip = Me.mnuValues
        Me.lvwTaxValues.DependentRowContextMenuStrip = Nothing
        Me.lvwTaxValues.DependentRowForingKey = Nothing
        Me.lvwTaxValues.DependentTableName = Nothing
        Me.lvwTaxValues.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwTaxValues.FullRowSelect = True
        Me.lvwTaxValues.GridLines = True
        Me.lvwTaxValues.HideSelection = False
        Me.lvwTaxValues.Location = New System.Drawing.Point(3, 3)
        Me.lvwTaxValues.Name = "lvwTaxValues"
        Me.lvwTaxValues.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lvwTaxValues.RowKey = Nothing
        Me.lvwTaxValues.Size = New System.Drawing.Size(611, 306)
        Me.lvwTaxValues.TabIndex = 8
        Me.lvwTaxValues.UseCompatibleStateImageBehavior = False
        Me.lvwTaxValues.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Pavadinimas"
        Me.ColumnHeader7.Width = 254
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Nuo"
        Me.ColumnHeader8.Width = 93
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Iki"
        Me.ColumnHeader9.Width = 97
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Reikšmė"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader10.Width = 86
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Reikšmė vienam vienetui"
        Me.ColumnHeader11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader11.Width = 135
        '
        'mnuValues
        '
        Me.mnuValues.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuValueNew, Me.mnuValueEdit, Me.ToolStripSeparator4, Me.mnuValueDelete})
        Me.mnuValues.Name = "mnuTariff"
        Me.mnuValues.Size = New System.Drawing.Size(150, 76)
        '
        'mnuValueNew
        '
        Me.mnuValueNew.Enabled = False
        Me.mnuValueNew.Name = "mnuValueNew"
        Me.mnuValueNew.Size = New System.Drawing.Size(149, 22)
        Me.mnuValueNew.Text = "Nauja reikšmė"
        '
        'mnuValueEdit
        '
        Me.mnuValueEdit.Enabled = False
        Me.mnuValueEdit.Name = "mnuValueEdit"
        Me.mnuValueEdit.Size = New System.Drawing.Size(149, 22)
        Me.mnuValueEdit.Text = "Redaguoti"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(146, 6)
        '
        'mnuValueDelete
        '
        Me.mnuValueDelete.Enabled = False
        Me.mnuValueDelete.Name = "mnuValueDelete"
        Me.mnuValueDelete.Size = New System.Drawing.Size(149, 22)
        Me.mnuValueDelete.Text = "Panaikinti"
        '
        'tabPTaxes
        '
        Me.tabPTaxes.Controls.Add(Me.lvwTaxes)
        Me.tabPTaxes.Controls.Add(Me.GroupBox1)
        Me.tabPTaxes.Location = New System.Drawing.Point(4, 22)
        Me.tabPTaxes.Name = "tabPTaxes"
        Me.tabPTaxes.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPTaxes.Size = New System.Drawing.Size(617, 312)
        Me.tabPTaxes.TabIndex = 1
        Me.tabPTaxes.Text = "Nustatyti mokesčiai"
        Me.tabPTaxes.UseVisualStyleBackColor = True
        '
        'lvwTaxes
        '
        Me.lvwTaxes.AllowDrop = True
        Me.lvwTaxes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwTaxes.BackgroundText = ""
        Me.lvwTaxes.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwTaxes.BackgroundTextX = 5
        Me.lvwTaxes.BackgroundTextY = 50
        Me.lvwTaxes.BCObjectUIO = Nothing
        Me.lvwTaxes.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader0, Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader12, Me.ColumnHeader4})
        Me.lvwTaxes.ContextMenuStrip = Me.mnuTaxes
        Me.lvwTaxes.DependentRowContextMenuStrip = Nothing
        Me.lvwTaxes.DependentRowForingKey = Nothing
        Me.lvwTaxes.DependentTableName = Nothing
        Me.lvwTaxes.FullRowSelect = True
        Me.lvwTaxes.GridLines = True
        Me.lvwTaxes.HideSelection = False
        Me.lvwTaxes.Location = New System.Drawing.Point(3, 64)
        Me.lvwTaxes.Name = "lvwTaxes"
        Me.lvwTaxes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lvwTaxes.RowKey = Nothing
        Me.lvwTaxes.Size = New System.Drawing.Size(611, 245)
        Me.lvwTaxes.TabIndex = 7
        Me.lvwTaxes.UseCompatibleStateImageBehavior = False
        Me.lvwTaxes.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader0
        '
        Me.ColumnHeader0.Text = "Pavadinimas"
        Me.ColumnHeader0.Width = 360
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Galioja nuo"
        Me.ColumnHeader1.Width = 93
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Galioja iki"
        Me.ColumnHeader2.Width = 97
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Tarifas"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 86
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Individualus tarifas"
        Me.ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader12.Width = 86
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Pradinė reikšmė"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 134
        '
        'mnuTaxes
        '
        Me.mnuTaxes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewTax, Me.mnuToDesktopTax, Me.mnuEditTax, Me.ToolStripSeparator3, Me.mnuDeleteTax})
        Me.mnuTaxes.Name = "mnuTariff"
        Me.mnuTaxes.Size = New System.Drawing.Size(212, 98)
        '
        'mnuNewTax
        '
        Me.mnuNewTax.Enabled = False
        Me.mnuNewTax.Name = "mnuNewTax"
        Me.mnuNewTax.Size = New System.Drawing.Size(211, 22)
        Me.mnuNewTax.Text = "Naujas mokestis"
        '
        'mnuToDesktopTax
        '
        Me.mnuToDesktopTax.Enabled = False
        Me.mnuToDesktopTax.Name = "mnuToDesktopTax"
        Me.mnuToDesktopTax.Size = New System.Drawing.Size(211, 22)
        Me.mnuToDesktopTax.Text = "Parodyti mokesčio kortelę"
        '
        'mnuEditTax
        '
        Me.mnuEditTax.Enabled = False
        Me.mnuEditTax.Name = "mnuEditTax"
        Me.mnuEditTax.Size = New System.Drawing.Size(211, 22)
        Me.mnuEditTax.Text = "Redaguoti"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(208, 6)
        '
        'mnuDeleteTax
        '
        Me.mnuDeleteTax.Enabled = False
        Me.mnuDeleteTax.Name = "mnuDeleteTax"
        Me.mnuDeleteTax.Size = New System.Drawing.Size(211, 22)
        Me.mnuDeleteTax.Text = "Panaikinti"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.btnRefresh)
        Me.GroupBox1.Controls.Add(Me.dtpDate)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(608, 54)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Atranka"
        '
        'btnRefresh
        '
        Me.btnRefresh.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.Refresh
        Me.btnRefresh.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnRefresh.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnRefresh.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnRefresh.Location = New System.Drawing.Point(134, 18)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.PenWidth = 2.0!
        Me.btnRefresh.Size = New System.Drawing.Size(24, 24)
        Me.btnRefresh.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnRefresh.TabIndex = 1
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'dtpDate
        '
        Me.dtpDate.BindingDateValue = Nothing
        Me.dtpDate.Checked = True
        Me.dtpDate.ConnectedBCDateType = BCViews.enumConnectedBCDateType.None
        Me.dtpDate.ConnectedDTP = Nothing
        Me.dtpDate.CustomFormat = Nothing
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.LabelText = "Data"
        Me.dtpDate.LabelTextType = BCViews.enumLabelTextType.LabelControl
        Me.dtpDate.LeftMarginDTP = 0
        Me.dtpDate.Location = New System.Drawing.Point(7, 20)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(126, 20)
        Me.dtpDate.TabIndex = 0
        Me.dtpDate.Value = New Date(2015, 4, 1, 11, 14, 10, 982)
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.lvwAreaAssignment)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(617, 312)
        Me.TabPage5.TabIndex = 2
        Me.TabPage5.Text = "Mokesčiai ir patalpos"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'lvwAreaAssignment
        '
        Me.lvwAreaAssignment.AllowDrop = True
        Me.lvwAreaAssignment.BackgroundText = ""
        Me.lvwAreaAssignment.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwAreaAssignment.BackgroundTextX = 5
        Me.lvwAreaAssignment.BackgroundTextY = 50
        Me.lvwAreaAssignment.BCObjectUIO = Nothing
        Me.lvwAreaAssignment.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader6})
        Me.lvwAreaAssignment.ContextMenuStrip = Me.mnuTaxSetTo
        Me.lvwAreaAssignment.DependentRowContextMenuStrip = Nothing
        Me.lvwAreaAssignment.DependentRowForingKey = Nothing
        Me.lvwAreaAssignment.DependentTableName = Nothing
        Me.lvwAreaAssignment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwAreaAssignment.FullRowSelect = True
        Me.lvwAreaAssignment.GridLines = True
        Me.lvwAreaAssignment.HideSelection = False
        Me.lvwAreaAssignment.Location = New System.Drawing.Point(3, 3)
        Me.lvwAreaAssignment.Name = "lvwAreaAssignment"
        Me.lvwAreaAssignment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lvwAreaAssignment.RowKey = Nothing
        Me.lvwAreaAssignment.Size = New System.Drawing.Size(611, 306)
        Me.lvwAreaAssignment.TabIndex = 8
        Me.lvwAreaAssignment.UseCompatibleStateImageBehavior = False
        Me.lvwAreaAssignment.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Numeris"
        Me.ColumnHeader5.Width = 360
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Plotas"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader6.Width = 93
        '
        'mnuTaxSetTo
        '
        Me.mnuTaxSetTo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTaxSetToAreas, Me.mnuTaxSetToDeskTopArea})
        Me.mnuTaxSetTo.Name = "mnuTaxSetTo"
        Me.mnuTaxSetTo.Size = New System.Drawing.Size(189, 48)
        '
        'mnuTaxSetToAreas
        '
        Me.mnuTaxSetToAreas.Enabled = False
        Me.mnuTaxSetToAreas.Name = "mnuTaxSetToAreas"
        Me.mnuTaxSetToAreas.Size = New System.Drawing.Size(188, 22)
        Me.mnuTaxSetToAreas.Text = "Mokesčio priskyrimas"
        '
        'mnuTaxSetToDeskTopArea
        '
        Me.mnuTaxSetToDeskTopArea.Enabled = False
        Me.mnuTaxSetToDeskTopArea.Name = "mnuTaxSetToDeskTopArea"
        Me.mnuTaxSetToDeskTopArea.Size = New System.Drawing.Size(188, 22)
        Me.mnuTaxSetToDeskTopArea.Text = "Parodyti patalpą"
        '
        'mnuChangeAddress
        '
        Me.mnuChangeAddress.Name = "mnuChangeAddress"
        Me.mnuChangeAddress.Size = New System.Drawing.Size(218, 22)
        Me.mnuChangeAddress.Text = "Pakeisti adresą"
        '
        'Separator2
        '
        Me.Separator2.Name = "Separator2"
        Me.Separator2.Size = New System.Drawing.Size(215, 6)
        '
        'frmRenterObjectAddress
        '
        Me.Controls.Add(Me.tabMain)
        Me.Name = "frmRenterObjectAddress"
        Me.Size = New System.Drawing.Size(640, 402)
        Me.Controls.SetChildIndex(Me.tabMain, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.tabMain.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.mnuAreas.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.tabMainTax.ResumeLayout(False)
        Me.tabPTaxByMounth.ResumeLayout(False)
        Me.mnuValues.ResumeLayout(False)
        Me.tabPTaxes.ResumeLayout(False)
        Me.mnuTaxes.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.mnuTaxSetTo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtMailIndex As BCBaseViews.BCTextBox
    Friend WithEvents txtSStreet As BCViews.txtSelect
    Friend WithEvents txtRegion As BCBaseViews.BCTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtBuildingNumber As BCBaseViews.BCTextBox
    Friend WithEvents txtSServiceFirm As BCViews.txtSelect
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCorpsNumber As BCBaseViews.BCTextBox
    Friend WithEvents lvwAreas As BCBaseViews.BCListView
    Friend WithEvents Number As System.Windows.Forms.ColumnHeader
    Friend WithEvents CommonArea As System.Windows.Forms.ColumnHeader
    Friend WithEvents ClientArea As System.Windows.Forms.ColumnHeader
    Friend WithEvents Description As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuAreas As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNewArea As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditArea As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDeleteArea As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNewAreas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToDesktopArea As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents lvwTaxes As BCBaseViews.BCListView
    Friend WithEvents ColumnHeader0 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuTaxes As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNewTax As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToDesktopTax As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditTax As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDeleteTax As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Private WithEvents lvwAreaAssignment As BCBaseViews.BCListView
    Friend WithEvents tabMainTax As System.Windows.Forms.TabControl
    Friend WithEvents tabPTaxByMounth As System.Windows.Forms.TabPage
    Friend WithEvents lvwTaxValues As BCBaseViews.BCListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents tabPTaxes As System.Windows.Forms.TabPage
    Friend WithEvents mnuValues As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuValueNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuValueEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuValueDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents mnuTaxSetTo As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuTaxSetToAreas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopyAreaLink As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTaxSetToDeskTopArea As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnRefresh As BCViews.BCButton
    Friend WithEvents dtpDate As BCViews.BCDate
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuChangeAddress As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Separator2 As System.Windows.Forms.ToolStripSeparator

End Class
