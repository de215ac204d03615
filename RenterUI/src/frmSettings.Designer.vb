<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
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
        Me.txtSFineGood = New BCViews.txtSelect
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtSGoodGroup = New BCViews.txtSelect
        Me.txtSDocumentGroup = New BCViews.txtSelect
        Me.txtSFinesDocumentGroup = New BCViews.txtSelect
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtSFinesPaymentsGroup = New BCViews.txtSelect
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lvwTemplates = New BCBaseViews.BCListView(Me.components)
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.mnuTemplates = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.chkAutoChangingTaxesAndClients = New System.Windows.Forms.CheckBox
        Me.chkNonCalculateZeroValue = New System.Windows.Forms.CheckBox
        Me.bctxtMinYearTaxValue = New BCBaseViews.BCTextBoxWithLabel
        Me.tbcSettings = New System.Windows.Forms.TabControl
        Me.tbpDocumentGroups = New System.Windows.Forms.TabPage
        Me.tbpCounters = New System.Windows.Forms.TabPage
        Me.tbpCommon = New System.Windows.Forms.TabPage
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.mnuTemplates.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.tbcSettings.SuspendLayout()
        Me.tbpDocumentGroups.SuspendLayout()
        Me.tbpCounters.SuspendLayout()
        Me.tbpCommon.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(517, 0)
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(495, 0)
        Me.btnNew.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(3, 434)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(90, 434)
        '
        'txtSFineGood
        '
        Me.txtSFineGood.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Resizing
        Me.txtSFineGood.AllowNull = False
        Me.txtSFineGood.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSFineGood.AutoComplete = False
        Me.txtSFineGood.AutoCompleteProcedure = ""
        Me.txtSFineGood.BCObjectUIO = Nothing
        Me.txtSFineGood.BindingObjectID = Nothing
        Me.txtSFineGood.BindingObjectIDDefault = Nothing
        Me.txtSFineGood.BindingObjectOID = ""
        Me.txtSFineGood.ColumnName = "ParentId"
        Me.txtSFineGood.ControlToAdjusting = Nothing
        Me.txtSFineGood.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSFineGood.HierarchyStartOIDR = CType(Nothing, String)
        Me.txtSFineGood.IsValid = False
        Me.txtSFineGood.LabelText = "Delspinigių pavadinimas"
        Me.txtSFineGood.Location = New System.Drawing.Point(8, 57)
        Me.txtSFineGood.MultiObject = False
        Me.txtSFineGood.Name = "txtSFineGood"
        Me.txtSFineGood.NewObjectCloseAfterSave = True
        Me.txtSFineGood.NewObjectCreateEnable = False
        Me.txtSFineGood.Objects = Nothing
        Me.txtSFineGood.ParentControl = Me
        Me.txtSFineGood.SelectedObject = Nothing
        Me.txtSFineGood.SelectedRow = Nothing
        Me.txtSFineGood.SelectEnable = True
        Me.txtSFineGood.SelectType = BCViews.txtSelect.enumTxtSelectType.OnlyTree
        Me.txtSFineGood.ShowButtonAdd = False
        Me.txtSFineGood.ShowButtonClear = True
        Me.txtSFineGood.ShowButtonSelect = True
        Me.txtSFineGood.ShowCheckBox = False
        Me.txtSFineGood.ShowFullPath = True
        Me.txtSFineGood.ShowLabel = True
        Me.txtSFineGood.Size = New System.Drawing.Size(491, 20)
        Me.txtSFineGood.SQLCommandParameters = CType(Nothing, String)
        Me.txtSFineGood.SQLCommandText = CType(Nothing, String)
        Me.txtSFineGood.TabIndex = 12
        Me.txtSFineGood.TextBoxLeftMargin = 160
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtSGoodGroup)
        Me.GroupBox1.Controls.Add(Me.txtSDocumentGroup)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(504, 68)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Dokumentai"
        '
        'txtSGoodGroup
        '
        Me.txtSGoodGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Resizing
        Me.txtSGoodGroup.AllowNull = False
        Me.txtSGoodGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSGoodGroup.AutoComplete = False
        Me.txtSGoodGroup.AutoCompleteProcedure = ""
        Me.txtSGoodGroup.BCObjectUIO = Nothing
        Me.txtSGoodGroup.BindingObjectID = Nothing
        Me.txtSGoodGroup.BindingObjectIDDefault = Nothing
        Me.txtSGoodGroup.BindingObjectOID = ""
        Me.txtSGoodGroup.ColumnName = "ParentId"
        Me.txtSGoodGroup.ControlToAdjusting = Nothing
        Me.txtSGoodGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSGoodGroup.HierarchyStartOIDR = CType(Nothing, String)
        Me.txtSGoodGroup.IsValid = False
        Me.txtSGoodGroup.LabelText = "Atsargų grupė"
        Me.txtSGoodGroup.Location = New System.Drawing.Point(8, 40)
        Me.txtSGoodGroup.MultiObject = False
        Me.txtSGoodGroup.Name = "txtSGoodGroup"
        Me.txtSGoodGroup.NewObjectCloseAfterSave = True
        Me.txtSGoodGroup.NewObjectCreateEnable = False
        Me.txtSGoodGroup.Objects = Nothing
        Me.txtSGoodGroup.ParentControl = Me
        Me.txtSGoodGroup.SelectedObject = Nothing
        Me.txtSGoodGroup.SelectedRow = Nothing
        Me.txtSGoodGroup.SelectEnable = True
        Me.txtSGoodGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.OnlyTree
        Me.txtSGoodGroup.ShowButtonAdd = False
        Me.txtSGoodGroup.ShowButtonClear = True
        Me.txtSGoodGroup.ShowButtonSelect = True
        Me.txtSGoodGroup.ShowCheckBox = False
        Me.txtSGoodGroup.ShowFullPath = True
        Me.txtSGoodGroup.ShowLabel = True
        Me.txtSGoodGroup.Size = New System.Drawing.Size(491, 20)
        Me.txtSGoodGroup.SQLCommandParameters = CType(Nothing, String)
        Me.txtSGoodGroup.SQLCommandText = CType(Nothing, String)
        Me.txtSGoodGroup.TabIndex = 12
        Me.txtSGoodGroup.TextBoxLeftMargin = 160
        '
        'txtSDocumentGroup
        '
        Me.txtSDocumentGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Resizing
        Me.txtSDocumentGroup.AllowNull = False
        Me.txtSDocumentGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSDocumentGroup.AutoComplete = False
        Me.txtSDocumentGroup.AutoCompleteProcedure = ""
        Me.txtSDocumentGroup.BCObjectUIO = Nothing
        Me.txtSDocumentGroup.BindingObjectID = Nothing
        Me.txtSDocumentGroup.BindingObjectIDDefault = Nothing
        Me.txtSDocumentGroup.BindingObjectOID = ""
        Me.txtSDocumentGroup.ColumnName = "ParentId"
        Me.txtSDocumentGroup.ControlToAdjusting = Nothing
        Me.txtSDocumentGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSDocumentGroup.HierarchyStartOIDR = CType(Nothing, String)
        Me.txtSDocumentGroup.IsValid = False
        Me.txtSDocumentGroup.LabelText = "Dokumentų grupė"
        Me.txtSDocumentGroup.Location = New System.Drawing.Point(8, 17)
        Me.txtSDocumentGroup.MultiObject = False
        Me.txtSDocumentGroup.Name = "txtSDocumentGroup"
        Me.txtSDocumentGroup.NewObjectCloseAfterSave = True
        Me.txtSDocumentGroup.NewObjectCreateEnable = False
        Me.txtSDocumentGroup.Objects = Nothing
        Me.txtSDocumentGroup.ParentControl = Me
        Me.txtSDocumentGroup.SelectedObject = Nothing
        Me.txtSDocumentGroup.SelectedRow = Nothing
        Me.txtSDocumentGroup.SelectEnable = True
        Me.txtSDocumentGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.OnlyTree
        Me.txtSDocumentGroup.ShowButtonAdd = False
        Me.txtSDocumentGroup.ShowButtonClear = True
        Me.txtSDocumentGroup.ShowButtonSelect = True
        Me.txtSDocumentGroup.ShowCheckBox = False
        Me.txtSDocumentGroup.ShowFullPath = True
        Me.txtSDocumentGroup.ShowLabel = True
        Me.txtSDocumentGroup.Size = New System.Drawing.Size(491, 20)
        Me.txtSDocumentGroup.SQLCommandParameters = CType(Nothing, String)
        Me.txtSDocumentGroup.SQLCommandText = CType(Nothing, String)
        Me.txtSDocumentGroup.TabIndex = 11
        Me.txtSDocumentGroup.TextBoxLeftMargin = 160
        '
        'txtSFinesDocumentGroup
        '
        Me.txtSFinesDocumentGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Resizing
        Me.txtSFinesDocumentGroup.AllowNull = False
        Me.txtSFinesDocumentGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSFinesDocumentGroup.AutoComplete = False
        Me.txtSFinesDocumentGroup.AutoCompleteProcedure = ""
        Me.txtSFinesDocumentGroup.BCObjectUIO = Nothing
        Me.txtSFinesDocumentGroup.BindingObjectID = Nothing
        Me.txtSFinesDocumentGroup.BindingObjectIDDefault = Nothing
        Me.txtSFinesDocumentGroup.BindingObjectOID = ""
        Me.txtSFinesDocumentGroup.ColumnName = "ParentId"
        Me.txtSFinesDocumentGroup.ControlToAdjusting = Nothing
        Me.txtSFinesDocumentGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSFinesDocumentGroup.HierarchyStartOIDR = CType(Nothing, String)
        Me.txtSFinesDocumentGroup.IsValid = False
        Me.txtSFinesDocumentGroup.LabelText = "Delspinigių dokumentų grupė"
        Me.txtSFinesDocumentGroup.Location = New System.Drawing.Point(8, 15)
        Me.txtSFinesDocumentGroup.MultiObject = False
        Me.txtSFinesDocumentGroup.Name = "txtSFinesDocumentGroup"
        Me.txtSFinesDocumentGroup.NewObjectCloseAfterSave = True
        Me.txtSFinesDocumentGroup.NewObjectCreateEnable = False
        Me.txtSFinesDocumentGroup.Objects = Nothing
        Me.txtSFinesDocumentGroup.ParentControl = Me
        Me.txtSFinesDocumentGroup.SelectedObject = Nothing
        Me.txtSFinesDocumentGroup.SelectedRow = Nothing
        Me.txtSFinesDocumentGroup.SelectEnable = True
        Me.txtSFinesDocumentGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.OnlyTree
        Me.txtSFinesDocumentGroup.ShowButtonAdd = False
        Me.txtSFinesDocumentGroup.ShowButtonClear = True
        Me.txtSFinesDocumentGroup.ShowButtonSelect = True
        Me.txtSFinesDocumentGroup.ShowCheckBox = False
        Me.txtSFinesDocumentGroup.ShowFullPath = True
        Me.txtSFinesDocumentGroup.ShowLabel = True
        Me.txtSFinesDocumentGroup.Size = New System.Drawing.Size(491, 20)
        Me.txtSFinesDocumentGroup.SQLCommandParameters = CType(Nothing, String)
        Me.txtSFinesDocumentGroup.SQLCommandText = CType(Nothing, String)
        Me.txtSFinesDocumentGroup.TabIndex = 13
        Me.txtSFinesDocumentGroup.TextBoxLeftMargin = 160
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.txtSFinesDocumentGroup)
        Me.GroupBox2.Controls.Add(Me.txtSFinesPaymentsGroup)
        Me.GroupBox2.Controls.Add(Me.txtSFineGood)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 78)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(504, 83)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Delspinigai"
        '
        'txtSFinesPaymentsGroup
        '
        Me.txtSFinesPaymentsGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Resizing
        Me.txtSFinesPaymentsGroup.AllowNull = False
        Me.txtSFinesPaymentsGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSFinesPaymentsGroup.AutoComplete = False
        Me.txtSFinesPaymentsGroup.AutoCompleteProcedure = ""
        Me.txtSFinesPaymentsGroup.BCObjectUIO = Nothing
        Me.txtSFinesPaymentsGroup.BindingObjectID = Nothing
        Me.txtSFinesPaymentsGroup.BindingObjectIDDefault = Nothing
        Me.txtSFinesPaymentsGroup.BindingObjectOID = ""
        Me.txtSFinesPaymentsGroup.ColumnName = "ParentId"
        Me.txtSFinesPaymentsGroup.ControlToAdjusting = Nothing
        Me.txtSFinesPaymentsGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSFinesPaymentsGroup.HierarchyStartOIDR = CType(Nothing, String)
        Me.txtSFinesPaymentsGroup.IsValid = False
        Me.txtSFinesPaymentsGroup.LabelText = "Delspinigių apmokėjimų grupė"
        Me.txtSFinesPaymentsGroup.Location = New System.Drawing.Point(8, 36)
        Me.txtSFinesPaymentsGroup.MultiObject = False
        Me.txtSFinesPaymentsGroup.Name = "txtSFinesPaymentsGroup"
        Me.txtSFinesPaymentsGroup.NewObjectCloseAfterSave = True
        Me.txtSFinesPaymentsGroup.NewObjectCreateEnable = False
        Me.txtSFinesPaymentsGroup.Objects = Nothing
        Me.txtSFinesPaymentsGroup.ParentControl = Me
        Me.txtSFinesPaymentsGroup.SelectedObject = Nothing
        Me.txtSFinesPaymentsGroup.SelectedRow = Nothing
        Me.txtSFinesPaymentsGroup.SelectEnable = True
        Me.txtSFinesPaymentsGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.OnlyTree
        Me.txtSFinesPaymentsGroup.ShowButtonAdd = False
        Me.txtSFinesPaymentsGroup.ShowButtonClear = True
        Me.txtSFinesPaymentsGroup.ShowButtonSelect = True
        Me.txtSFinesPaymentsGroup.ShowCheckBox = False
        Me.txtSFinesPaymentsGroup.ShowFullPath = True
        Me.txtSFinesPaymentsGroup.ShowLabel = True
        Me.txtSFinesPaymentsGroup.Size = New System.Drawing.Size(491, 20)
        Me.txtSFinesPaymentsGroup.SQLCommandParameters = CType(Nothing, String)
        Me.txtSFinesPaymentsGroup.SQLCommandText = CType(Nothing, String)
        Me.txtSFinesPaymentsGroup.TabIndex = 14
        Me.txtSFinesPaymentsGroup.TextBoxLeftMargin = 160
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.lvwTemplates)
        Me.GroupBox3.Location = New System.Drawing.Point(4, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(508, 364)
        Me.GroupBox3.TabIndex = 16
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Skaitiklių grupių pavadinimo šablonai"
        '
        'lvwTemplates
        '
        Me.lvwTemplates.AllowDrop = True
        Me.lvwTemplates.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwTemplates.BackgroundText = ""
        Me.lvwTemplates.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwTemplates.BackgroundTextX = 5
        Me.lvwTemplates.BackgroundTextY = 50
        Me.lvwTemplates.BCObjectUIO = Nothing
        Me.lvwTemplates.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvwTemplates.ContextMenuStrip = Me.mnuTemplates
        Me.lvwTemplates.DependentRowContextMenuStrip = Nothing
        Me.lvwTemplates.DependentRowForingKey = Nothing
        Me.lvwTemplates.DependentTableName = Nothing
        Me.lvwTemplates.FullRowSelect = True
        Me.lvwTemplates.GridLines = True
        Me.lvwTemplates.HideSelection = False
        Me.lvwTemplates.Location = New System.Drawing.Point(9, 20)
        Me.lvwTemplates.Name = "lvwTemplates"
        Me.lvwTemplates.RowKey = Nothing
        Me.lvwTemplates.Size = New System.Drawing.Size(493, 332)
        Me.lvwTemplates.TabIndex = 0
        Me.lvwTemplates.UseCompatibleStateImageBehavior = False
        Me.lvwTemplates.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Šablonas"
        '
        'mnuTemplates
        '
        Me.mnuTemplates.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdd, Me.mnuEdit, Me.mnuDelete})
        Me.mnuTemplates.Name = "mnuTemplates"
        Me.mnuTemplates.Size = New System.Drawing.Size(129, 70)
        '
        'mnuAdd
        '
        Me.mnuAdd.Name = "mnuAdd"
        Me.mnuAdd.Size = New System.Drawing.Size(128, 22)
        Me.mnuAdd.Text = "Pridėti"
        '
        'mnuEdit
        '
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(128, 22)
        Me.mnuEdit.Text = "Redaguoti"
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(128, 22)
        Me.mnuDelete.Text = "Panaikinti"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.chkAutoChangingTaxesAndClients)
        Me.GroupBox4.Controls.Add(Me.chkNonCalculateZeroValue)
        Me.GroupBox4.Controls.Add(Me.bctxtMinYearTaxValue)
        Me.GroupBox4.Location = New System.Drawing.Point(4, 10)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(512, 98)
        Me.GroupBox4.TabIndex = 17
        Me.GroupBox4.TabStop = False
        '
        'chkAutoChangingTaxesAndClients
        '
        Me.chkAutoChangingTaxesAndClients.AutoSize = True
        Me.chkAutoChangingTaxesAndClients.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAutoChangingTaxesAndClients.Location = New System.Drawing.Point(7, 60)
        Me.chkAutoChangingTaxesAndClients.Name = "chkAutoChangingTaxesAndClients"
        Me.chkAutoChangingTaxesAndClients.Size = New System.Drawing.Size(471, 17)
        Me.chkAutoChangingTaxesAndClients.TabIndex = 2
        Me.chkAutoChangingTaxesAndClients.Text = "Automatiniai pakeitimai kliento ir patalpos kortelėse, keičiant galiojimo iki dat" & _
            "ą arba turto paskirtį"
        Me.chkAutoChangingTaxesAndClients.UseVisualStyleBackColor = True
        '
        'chkNonCalculateZeroValue
        '
        Me.chkNonCalculateZeroValue.AutoSize = True
        Me.chkNonCalculateZeroValue.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNonCalculateZeroValue.Location = New System.Drawing.Point(7, 39)
        Me.chkNonCalculateZeroValue.Name = "chkNonCalculateZeroValue"
        Me.chkNonCalculateZeroValue.Size = New System.Drawing.Size(164, 17)
        Me.chkNonCalculateZeroValue.TabIndex = 1
        Me.chkNonCalculateZeroValue.Text = "Neskaičiuoti nulinės reikšmės"
        Me.chkNonCalculateZeroValue.UseVisualStyleBackColor = True
        '
        'bctxtMinYearTaxValue
        '
        Me.bctxtMinYearTaxValue.DefaultValue = "0"
        Me.bctxtMinYearTaxValue.InputFormat = "{0:#0.00}"
        Me.bctxtMinYearTaxValue.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        Me.bctxtMinYearTaxValue.IsCanBeEmpty = True
        Me.bctxtMinYearTaxValue.LabelText = "Minimalus metinis mokesčio dydis neįtraukiamas į dokumentą"
        Me.bctxtMinYearTaxValue.LeftMarginTextBox = 0
        Me.bctxtMinYearTaxValue.Location = New System.Drawing.Point(8, 16)
        Me.bctxtMinYearTaxValue.Name = "bctxtMinYearTaxValue"
        Me.bctxtMinYearTaxValue.NumericValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.bctxtMinYearTaxValue.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.bctxtMinYearTaxValue.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.bctxtMinYearTaxValue.ReadOnlyTextBox = False
        Me.bctxtMinYearTaxValue.Size = New System.Drawing.Size(368, 20)
        Me.bctxtMinYearTaxValue.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoChecking
        Me.bctxtMinYearTaxValue.StringInputValidationCustomPattern = ""
        Me.bctxtMinYearTaxValue.TabIndex = 0
        Me.bctxtMinYearTaxValue.TextMaxLength = 32767
        Me.bctxtMinYearTaxValue.WithDecimals = True
        Me.bctxtMinYearTaxValue.WithNegative = False
        '
        'tbcSettings
        '
        Me.tbcSettings.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbcSettings.Controls.Add(Me.tbpDocumentGroups)
        Me.tbcSettings.Controls.Add(Me.tbpCounters)
        Me.tbcSettings.Controls.Add(Me.tbpCommon)
        Me.tbcSettings.Location = New System.Drawing.Point(0, 24)
        Me.tbcSettings.Name = "tbcSettings"
        Me.tbcSettings.SelectedIndex = 0
        Me.tbcSettings.Size = New System.Drawing.Size(532, 408)
        Me.tbcSettings.TabIndex = 18
        '
        'tbpDocumentGroups
        '
        Me.tbpDocumentGroups.Controls.Add(Me.GroupBox1)
        Me.tbpDocumentGroups.Controls.Add(Me.GroupBox2)
        Me.tbpDocumentGroups.Location = New System.Drawing.Point(4, 22)
        Me.tbpDocumentGroups.Name = "tbpDocumentGroups"
        Me.tbpDocumentGroups.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpDocumentGroups.Size = New System.Drawing.Size(524, 382)
        Me.tbpDocumentGroups.TabIndex = 0
        Me.tbpDocumentGroups.Text = "Dokumentų grupės"
        Me.tbpDocumentGroups.UseVisualStyleBackColor = True
        '
        'tbpCounters
        '
        Me.tbpCounters.Controls.Add(Me.GroupBox3)
        Me.tbpCounters.Location = New System.Drawing.Point(4, 22)
        Me.tbpCounters.Name = "tbpCounters"
        Me.tbpCounters.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpCounters.Size = New System.Drawing.Size(524, 382)
        Me.tbpCounters.TabIndex = 1
        Me.tbpCounters.Text = "Skaitikliai"
        Me.tbpCounters.UseVisualStyleBackColor = True
        '
        'tbpCommon
        '
        Me.tbpCommon.Controls.Add(Me.GroupBox4)
        Me.tbpCommon.Location = New System.Drawing.Point(4, 22)
        Me.tbpCommon.Name = "tbpCommon"
        Me.tbpCommon.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpCommon.Size = New System.Drawing.Size(524, 382)
        Me.tbpCommon.TabIndex = 2
        Me.tbpCommon.Text = "Bendri nustatymai"
        Me.tbpCommon.UseVisualStyleBackColor = True
        '
        'frmSettings
        '
        Me.Controls.Add(Me.tbcSettings)
        Me.Name = "frmSettings"
        Me.Size = New System.Drawing.Size(540, 466)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.tbcSettings, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.mnuTemplates.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.tbcSettings.ResumeLayout(False)
        Me.tbpDocumentGroups.ResumeLayout(False)
        Me.tbpCounters.ResumeLayout(False)
        Me.tbpCommon.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtSFineGood As BCViews.txtSelect
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSFinesDocumentGroup As BCViews.txtSelect
    Friend WithEvents txtSGoodGroup As BCViews.txtSelect
    Friend WithEvents txtSDocumentGroup As BCViews.txtSelect
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSFinesPaymentsGroup As BCViews.txtSelect
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lvwTemplates As BCBaseViews.BCListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuTemplates As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents bctxtMinYearTaxValue As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents chkNonCalculateZeroValue As System.Windows.Forms.CheckBox
    Friend WithEvents tbcSettings As System.Windows.Forms.TabControl
    Friend WithEvents tbpDocumentGroups As System.Windows.Forms.TabPage
    Friend WithEvents tbpCounters As System.Windows.Forms.TabPage
    Friend WithEvents tbpCommon As System.Windows.Forms.TabPage
    Friend WithEvents chkAutoChangingTaxesAndClients As System.Windows.Forms.CheckBox

End Class
