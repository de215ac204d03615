<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RenterTaxTypeView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RenterTaxTypeView))
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.bctxtAmountPrecision = New BCBaseViews.BCTextBoxWithLabel
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblConValue = New System.Windows.Forms.Label
        Me.txtContValue = New BCBaseViews.BCTextBox(Me.components)
        Me.chkConteiner = New System.Windows.Forms.CheckBox
        Me.chkShowField12 = New System.Windows.Forms.CheckBox
        Me.cmbInputType = New System.Windows.Forms.ComboBox
        Me.txtSGood = New BCViews.txtSelect
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPeriodicity = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSMunicipality = New BCViews.txtSelect
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtSMeasure = New BCViews.txtSelect
        Me.TabTariff = New System.Windows.Forms.TabPage
        Me.lvwTariff = New BCBaseViews.BCListView(Me.components)
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.tariff12 = New System.Windows.Forms.ColumnHeader
        Me.mnuTariff = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNewTariff = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditTariff = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDeleteTariff = New System.Windows.Forms.ToolStripMenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSGroup = New BCViews.txtSelect
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtName = New BCBaseViews.BCTextBox(Me.components)
        Me.tabMain.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.txtPeriodicity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabTariff.SuspendLayout()
        Me.mnuTariff.SuspendLayout()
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
        'tabMain
        '
        resources.ApplyResources(Me.tabMain, "tabMain")
        Me.tabMain.Controls.Add(Me.TabPage1)
        Me.tabMain.Controls.Add(Me.TabTariff)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.bctxtAmountPrecision)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.lblConValue)
        Me.TabPage1.Controls.Add(Me.txtContValue)
        Me.TabPage1.Controls.Add(Me.chkConteiner)
        Me.TabPage1.Controls.Add(Me.chkShowField12)
        Me.TabPage1.Controls.Add(Me.cmbInputType)
        Me.TabPage1.Controls.Add(Me.txtSGood)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txtPeriodicity)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtSMunicipality)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txtSMeasure)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'bctxtAmountPrecision
        '
        Me.bctxtAmountPrecision.DefaultValue = "3"
        Me.bctxtAmountPrecision.InputFormat = ""
        Me.bctxtAmountPrecision.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        Me.bctxtAmountPrecision.IsCanBeEmpty = True
        resources.ApplyResources(Me.bctxtAmountPrecision, "bctxtAmountPrecision")
        Me.bctxtAmountPrecision.Name = "bctxtAmountPrecision"
        Me.bctxtAmountPrecision.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.bctxtAmountPrecision.RangeMax = New Decimal(New Integer() {6, 0, 0, 0})
        Me.bctxtAmountPrecision.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.bctxtAmountPrecision.ReadOnlyTextBox = False
        Me.bctxtAmountPrecision.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.bctxtAmountPrecision.StringInputValidationCustomPattern = ""
        Me.bctxtAmountPrecision.TextMaxLength = 1
        Me.bctxtAmountPrecision.WithDecimals = False
        Me.bctxtAmountPrecision.WithNegative = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'lblConValue
        '
        resources.ApplyResources(Me.lblConValue, "lblConValue")
        Me.lblConValue.Name = "lblConValue"
        '
        'txtContValue
        '
        Me.txtContValue.BackColor = System.Drawing.SystemColors.Window
        Me.txtContValue.InputFormat = ""
        Me.txtContValue.IsCanBeEmpty = True
        Me.txtContValue.IsValid = True
        resources.ApplyResources(Me.txtContValue, "txtContValue")
        Me.txtContValue.Name = "txtContValue"
        Me.txtContValue.NumericValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtContValue.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.txtContValue.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtContValue.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtContValue.StringInputValidationCustomPattern = ""
        Me.txtContValue.WaterMark = ""
        '
        'chkConteiner
        '
        resources.ApplyResources(Me.chkConteiner, "chkConteiner")
        Me.chkConteiner.Name = "chkConteiner"
        Me.chkConteiner.UseVisualStyleBackColor = True
        '
        'chkShowField12
        '
        resources.ApplyResources(Me.chkShowField12, "chkShowField12")
        Me.chkShowField12.Name = "chkShowField12"
        Me.chkShowField12.UseVisualStyleBackColor = True
        '
        'cmbInputType
        '
        Me.cmbInputType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInputType.FormattingEnabled = True
        Me.cmbInputType.Items.AddRange(New Object() {resources.GetString("cmbInputType.Items"), resources.GetString("cmbInputType.Items1")})
        resources.ApplyResources(Me.cmbInputType, "cmbInputType")
        Me.cmbInputType.Name = "cmbInputType"
        '
        'txtSGood
        '
        Me.txtSGood.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Half
        Me.txtSGood.AllowNull = False
        resources.ApplyResources(Me.txtSGood, "txtSGood")
        Me.txtSGood.AutoComplete = False
        Me.txtSGood.AutoCompleteProcedure = ""
        Me.txtSGood.BCObjectUIO = Nothing
        Me.txtSGood.BindingObjectID = Nothing
        Me.txtSGood.BindingObjectIDDefault = Nothing
        Me.txtSGood.BindingObjectOID = ""
        Me.txtSGood.ColumnName = "ParentId"
        Me.txtSGood.ControlToAdjusting = Nothing
        Me.txtSGood.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSGood.HierarchyStartOIDR = Nothing
        Me.txtSGood.IsValid = False
        Me.txtSGood.MultiObject = False
        Me.txtSGood.Name = "txtSGood"
        Me.txtSGood.NewObjectCloseAfterSave = True
        Me.txtSGood.NewObjectCreateEnable = False
        Me.txtSGood.Objects = Nothing
        Me.txtSGood.ParentControl = Nothing
        Me.txtSGood.SelectedObject = Nothing
        Me.txtSGood.SelectedRow = Nothing
        Me.txtSGood.SelectEnable = True
        Me.txtSGood.SelectType = BCViews.txtSelect.enumTxtSelectType.TextBox
        Me.txtSGood.ShowButtonAdd = False
        Me.txtSGood.ShowButtonClear = True
        Me.txtSGood.ShowButtonSelect = True
        Me.txtSGood.ShowCheckBox = False
        Me.txtSGood.ShowFullPath = False
        Me.txtSGood.ShowLabel = True
        Me.txtSGood.SQLCommandParameters = Nothing
        Me.txtSGood.SQLCommandText = Nothing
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
        'txtPeriodicity
        '
        resources.ApplyResources(Me.txtPeriodicity, "txtPeriodicity")
        Me.txtPeriodicity.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.txtPeriodicity.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtPeriodicity.Name = "txtPeriodicity"
        Me.txtPeriodicity.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtSMunicipality
        '
        Me.txtSMunicipality.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Half
        Me.txtSMunicipality.AllowNull = True
        resources.ApplyResources(Me.txtSMunicipality, "txtSMunicipality")
        Me.txtSMunicipality.AutoComplete = False
        Me.txtSMunicipality.AutoCompleteProcedure = ""
        Me.txtSMunicipality.BCObjectUIO = Nothing
        Me.txtSMunicipality.BindingObjectID = Nothing
        Me.txtSMunicipality.BindingObjectIDDefault = Nothing
        Me.txtSMunicipality.BindingObjectOID = ""
        Me.txtSMunicipality.ColumnName = "ParentId"
        Me.txtSMunicipality.ControlToAdjusting = Nothing
        Me.txtSMunicipality.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSMunicipality.HierarchyStartOIDR = Nothing
        Me.txtSMunicipality.IsValid = True
        Me.txtSMunicipality.MultiObject = False
        Me.txtSMunicipality.Name = "txtSMunicipality"
        Me.txtSMunicipality.NewObjectCloseAfterSave = True
        Me.txtSMunicipality.NewObjectCreateEnable = False
        Me.txtSMunicipality.Objects = Nothing
        Me.txtSMunicipality.ParentControl = Nothing
        Me.txtSMunicipality.SelectedObject = Nothing
        Me.txtSMunicipality.SelectedRow = Nothing
        Me.txtSMunicipality.SelectEnable = True
        Me.txtSMunicipality.SelectType = BCViews.txtSelect.enumTxtSelectType.TextBox
        Me.txtSMunicipality.ShowButtonAdd = False
        Me.txtSMunicipality.ShowButtonClear = True
        Me.txtSMunicipality.ShowButtonSelect = True
        Me.txtSMunicipality.ShowCheckBox = False
        Me.txtSMunicipality.ShowFullPath = False
        Me.txtSMunicipality.ShowLabel = False
        Me.txtSMunicipality.SQLCommandParameters = Nothing
        Me.txtSMunicipality.SQLCommandText = Nothing
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtSMeasure
        '
        Me.txtSMeasure.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Half
        Me.txtSMeasure.AllowNull = False
        resources.ApplyResources(Me.txtSMeasure, "txtSMeasure")
        Me.txtSMeasure.AutoComplete = False
        Me.txtSMeasure.AutoCompleteProcedure = ""
        Me.txtSMeasure.BCObjectUIO = Nothing
        Me.txtSMeasure.BindingObjectID = Nothing
        Me.txtSMeasure.BindingObjectIDDefault = Nothing
        Me.txtSMeasure.BindingObjectOID = ""
        Me.txtSMeasure.ColumnName = "ParentId"
        Me.txtSMeasure.ControlToAdjusting = Nothing
        Me.txtSMeasure.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSMeasure.HierarchyStartOIDR = Nothing
        Me.txtSMeasure.IsValid = False
        Me.txtSMeasure.MultiObject = False
        Me.txtSMeasure.Name = "txtSMeasure"
        Me.txtSMeasure.NewObjectCloseAfterSave = True
        Me.txtSMeasure.NewObjectCreateEnable = False
        Me.txtSMeasure.Objects = Nothing
        Me.txtSMeasure.ParentControl = Nothing
        Me.txtSMeasure.SelectedObject = Nothing
        Me.txtSMeasure.SelectedRow = Nothing
        Me.txtSMeasure.SelectEnable = True
        Me.txtSMeasure.SelectType = BCViews.txtSelect.enumTxtSelectType.TextBox
        Me.txtSMeasure.ShowButtonAdd = False
        Me.txtSMeasure.ShowButtonClear = True
        Me.txtSMeasure.ShowButtonSelect = True
        Me.txtSMeasure.ShowCheckBox = False
        Me.txtSMeasure.ShowFullPath = False
        Me.txtSMeasure.ShowLabel = False
        Me.txtSMeasure.SQLCommandParameters = Nothing
        Me.txtSMeasure.SQLCommandText = Nothing
        '
        'TabTariff
        '
        Me.TabTariff.Controls.Add(Me.lvwTariff)
        resources.ApplyResources(Me.TabTariff, "TabTariff")
        Me.TabTariff.Name = "TabTariff"
        Me.TabTariff.UseVisualStyleBackColor = True
        '
        'lvwTariff
        '
        Me.lvwTariff.AllowDrop = True
        resources.ApplyResources(Me.lvwTariff, "lvwTariff")
        Me.lvwTariff.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwTariff.BackgroundTextX = 5
        Me.lvwTariff.BackgroundTextY = 50
        Me.lvwTariff.BCObjectUIO = Nothing
        Me.lvwTariff.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.tariff12})
        Me.lvwTariff.ContextMenuStrip = Me.mnuTariff
        Me.lvwTariff.DependentRowContextMenuStrip = Nothing
        Me.lvwTariff.DependentRowForingKey = Nothing
        Me.lvwTariff.DependentTableName = Nothing
        Me.lvwTariff.FullRowSelect = True
        Me.lvwTariff.GridLines = True
        Me.lvwTariff.HideSelection = False
        Me.lvwTariff.Name = "lvwTariff"
        Me.lvwTariff.RowKey = Nothing
        Me.lvwTariff.UseCompatibleStateImageBehavior = False
        Me.lvwTariff.View = System.Windows.Forms.View.Details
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
        'tariff12
        '
        resources.ApplyResources(Me.tariff12, "tariff12")
        '
        'mnuTariff
        '
        Me.mnuTariff.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewTariff, Me.mnuEditTariff, Me.ToolStripMenuItem1, Me.mnuDeleteTariff})
        Me.mnuTariff.Name = "mnuTariff"
        resources.ApplyResources(Me.mnuTariff, "mnuTariff")
        '
        'mnuNewTariff
        '
        Me.mnuNewTariff.Name = "mnuNewTariff"
        resources.ApplyResources(Me.mnuNewTariff, "mnuNewTariff")
        '
        'mnuEditTariff
        '
        Me.mnuEditTariff.Name = "mnuEditTariff"
        resources.ApplyResources(Me.mnuEditTariff, "mnuEditTariff")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'mnuDeleteTariff
        '
        Me.mnuDeleteTariff.Name = "mnuDeleteTariff"
        resources.ApplyResources(Me.mnuDeleteTariff, "mnuDeleteTariff")
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtSGroup
        '
        Me.txtSGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Half
        Me.txtSGroup.AllowNull = True
        resources.ApplyResources(Me.txtSGroup, "txtSGroup")
        Me.txtSGroup.AutoComplete = False
        Me.txtSGroup.AutoCompleteProcedure = ""
        Me.txtSGroup.BCObjectUIO = Nothing
        Me.txtSGroup.BindingObjectID = Nothing
        Me.txtSGroup.BindingObjectIDDefault = Nothing
        Me.txtSGroup.BindingObjectOID = ""
        Me.txtSGroup.ColumnName = "ParentId"
        Me.txtSGroup.ControlToAdjusting = Nothing
        Me.txtSGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSGroup.HierarchyStartOIDR = Nothing
        Me.txtSGroup.IsValid = True
        Me.txtSGroup.MultiObject = False
        Me.txtSGroup.Name = "txtSGroup"
        Me.txtSGroup.NewObjectCloseAfterSave = True
        Me.txtSGroup.NewObjectCreateEnable = False
        Me.txtSGroup.Objects = Nothing
        Me.txtSGroup.ParentControl = Nothing
        Me.txtSGroup.SelectedObject = Nothing
        Me.txtSGroup.SelectedRow = Nothing
        Me.txtSGroup.SelectEnable = True
        Me.txtSGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.TextBox
        Me.txtSGroup.ShowButtonAdd = False
        Me.txtSGroup.ShowButtonClear = True
        Me.txtSGroup.ShowButtonSelect = True
        Me.txtSGroup.ShowCheckBox = False
        Me.txtSGroup.ShowFullPath = False
        Me.txtSGroup.ShowLabel = False
        Me.txtSGroup.SQLCommandParameters = Nothing
        Me.txtSGroup.SQLCommandText = Nothing
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'txtName
        '
        resources.ApplyResources(Me.txtName, "txtName")
        Me.txtName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtName.InputFormat = ""
        Me.txtName.IsCanBeEmpty = False
        Me.txtName.IsValid = False
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.txtName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtName.StringInputValidationCustomPattern = ""
        Me.txtName.WaterMark = ""
        '
        'RenterTaxTypeView
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtSGroup)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tabMain)
        Me.Name = "RenterTaxTypeView"
        Me.Controls.SetChildIndex(Me.tabMain, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.txtSGroup, 0)
        Me.Controls.SetChildIndex(Me.Label8, 0)
        Me.tabMain.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.txtPeriodicity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabTariff.ResumeLayout(False)
        Me.mnuTariff.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSMeasure As BCViews.txtSelect
    Friend WithEvents TabTariff As System.Windows.Forms.TabPage
    Friend WithEvents txtName As BCBaseViews.BCTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSMunicipality As BCViews.txtSelect
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPeriodicity As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lvwTariff As BCBaseViews.BCListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtSGood As BCViews.txtSelect
    Friend WithEvents cmbInputType As System.Windows.Forms.ComboBox
    Friend WithEvents mnuTariff As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNewTariff As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditTariff As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDeleteTariff As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtSGroup As BCViews.txtSelect
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents tariff12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkShowField12 As System.Windows.Forms.CheckBox
    Friend WithEvents chkConteiner As System.Windows.Forms.CheckBox
    Friend WithEvents lblConValue As System.Windows.Forms.Label
    Friend WithEvents txtContValue As BCBaseViews.BCTextBox
    Friend WithEvents bctxtAmountPrecision As BCBaseViews.BCTextBoxWithLabel
End Class
