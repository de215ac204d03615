<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRenterTaxTypes
    Inherits BCViews.BCBaseUC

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRenterTaxTypes))
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.bctxtAmountPrecizion = New BCBaseViews.BCTextBoxWithLabel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblConValue = New System.Windows.Forms.Label()
        Me.txtContValue = New BCBaseViews.BCTextBox(Me.components)
        Me.chkConteiner = New System.Windows.Forms.CheckBox()
        Me.chkShowField12 = New System.Windows.Forms.CheckBox()
        Me.cmbInputType = New System.Windows.Forms.ComboBox()
        Me.txtSGood = New BCViews.txtSelect()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtPeriodicity = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSMunicipality = New BCViews.txtSelect()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSMeasure = New BCViews.txtSelect()
        Me.TabTariff = New System.Windows.Forms.TabPage()
        Me.lvwTariff = New BCBaseViews.BCListView(Me.components)
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tariff12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.mnuTariff = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNewTariff = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditTariff = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDeleteTariff = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSGroup = New BCViews.txtSelect()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtName = New BCBaseViews.BCTextBox(Me.components)
        Me.tabMain.SuspendLayout
        Me.TabPage1.SuspendLayout
        CType(Me.txtPeriodicity,System.ComponentModel.ISupportInitialize).BeginInit
        Me.TabTariff.SuspendLayout
        Me.mnuTariff.SuspendLayout
        Me.SuspendLayout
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
        Me.TabPage1.Controls.Add(Me.bctxtAmountPrecizion)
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
        Me.TabPage1.UseVisualStyleBackColor = true
        '
        'bctxtAmountPrecizion
        '
        Me.bctxtAmountPrecizion.DefaultValue = "3"
        Me.bctxtAmountPrecizion.InputFormat = ""
        Me.bctxtAmountPrecizion.InputType = BCBaseViews.BCTextBox.enumInputType.Int
        resources.ApplyResources(Me.bctxtAmountPrecizion, "bctxtAmountPrecizion")
        Me.bctxtAmountPrecizion.Name = "bctxtAmountPrecizion"
        Me.bctxtAmountPrecizion.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.bctxtAmountPrecizion.RangeMax = New Decimal(New Integer() {6, 0, 0, 0})
        Me.bctxtAmountPrecizion.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.bctxtAmountPrecizion.ReadOnlyTextBox = false
        Me.bctxtAmountPrecizion.TextMaxLength = 1
        Me.bctxtAmountPrecizion.WithDecimals = false
        Me.bctxtAmountPrecizion.WithNegative = false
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
        Me.txtContValue.InputFormat = ""
        resources.ApplyResources(Me.txtContValue, "txtContValue")
        Me.txtContValue.Name = "txtContValue"
        Me.txtContValue.NumericValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtContValue.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.txtContValue.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'chkConteiner
        '
        resources.ApplyResources(Me.chkConteiner, "chkConteiner")
        Me.chkConteiner.Name = "chkConteiner"
        Me.chkConteiner.UseVisualStyleBackColor = true
        '
        'chkShowField12
        '
        resources.ApplyResources(Me.chkShowField12, "chkShowField12")
        Me.chkShowField12.Name = "chkShowField12"
        Me.chkShowField12.UseVisualStyleBackColor = true
        '
        'cmbInputType
        '
        Me.cmbInputType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInputType.FormattingEnabled = true
        Me.cmbInputType.Items.AddRange(New Object() {resources.GetString("cmbInputType.Items"), resources.GetString("cmbInputType.Items1")})
        resources.ApplyResources(Me.cmbInputType, "cmbInputType")
        Me.cmbInputType.Name = "cmbInputType"
        '
        'txtSGood
        '
        Me.txtSGood.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Vertical
        Me.txtSGood.AllowNull = false
        resources.ApplyResources(Me.txtSGood, "txtSGood")
        Me.txtSGood.AutoComplete = false
        Me.txtSGood.AutoCompleteProcedure = ""
        Me.txtSGood.BCObjectUIO = Nothing
        Me.txtSGood.ColumnName = "ParentId"
        Me.txtSGood.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSGood.MultiObject = false
        Me.txtSGood.Name = "txtSGood"
        Me.txtSGood.NewObjectCloseAfterSave = true
        Me.txtSGood.NewObjectCreateEnable = false
        Me.txtSGood.Objects = Nothing
        Me.txtSGood.ParentControl = Nothing
        Me.txtSGood.SelectEnable = true
        Me.txtSGood.SelectType = BCViews.txtSelect.enumTxtSelectType.BCTreeView
        Me.txtSGood.ShowButtonAdd = false
        Me.txtSGood.ShowButtonClear = true
        Me.txtSGood.ShowButtonSelect = true
        Me.txtSGood.ShowCheckBox = false
        Me.txtSGood.ShowFullPath = false
        Me.txtSGood.ShowLabel = true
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
        Me.txtSMunicipality.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Vertical
        Me.txtSMunicipality.AllowNull = true
        resources.ApplyResources(Me.txtSMunicipality, "txtSMunicipality")
        Me.txtSMunicipality.AutoComplete = false
        Me.txtSMunicipality.AutoCompleteProcedure = ""
        Me.txtSMunicipality.BCObjectUIO = Nothing
        Me.txtSMunicipality.ColumnName = "ParentId"
        Me.txtSMunicipality.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSMunicipality.MultiObject = false
        Me.txtSMunicipality.Name = "txtSMunicipality"
        Me.txtSMunicipality.NewObjectCloseAfterSave = true
        Me.txtSMunicipality.NewObjectCreateEnable = false
        Me.txtSMunicipality.Objects = Nothing
        Me.txtSMunicipality.ParentControl = Nothing
        Me.txtSMunicipality.SelectEnable = true
        Me.txtSMunicipality.SelectType = BCViews.txtSelect.enumTxtSelectType.BCTreeView
        Me.txtSMunicipality.ShowButtonAdd = false
        Me.txtSMunicipality.ShowButtonClear = true
        Me.txtSMunicipality.ShowButtonSelect = true
        Me.txtSMunicipality.ShowCheckBox = false
        Me.txtSMunicipality.ShowFullPath = false
        Me.txtSMunicipality.ShowLabel = false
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
        Me.txtSMeasure.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Vertical
        Me.txtSMeasure.AllowNull = false
        resources.ApplyResources(Me.txtSMeasure, "txtSMeasure")
        Me.txtSMeasure.AutoComplete = false
        Me.txtSMeasure.AutoCompleteProcedure = ""
        Me.txtSMeasure.BCObjectUIO = Nothing
        Me.txtSMeasure.ColumnName = "ParentId"
        Me.txtSMeasure.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSMeasure.MultiObject = false
        Me.txtSMeasure.Name = "txtSMeasure"
        Me.txtSMeasure.NewObjectCloseAfterSave = true
        Me.txtSMeasure.NewObjectCreateEnable = false
        Me.txtSMeasure.Objects = Nothing
        Me.txtSMeasure.ParentControl = Nothing
        Me.txtSMeasure.SelectEnable = true
        Me.txtSMeasure.SelectType = BCViews.txtSelect.enumTxtSelectType.BCTreeView
        Me.txtSMeasure.ShowButtonAdd = false
        Me.txtSMeasure.ShowButtonClear = true
        Me.txtSMeasure.ShowButtonSelect = true
        Me.txtSMeasure.ShowCheckBox = false
        Me.txtSMeasure.ShowFullPath = false
        Me.txtSMeasure.ShowLabel = false
        Me.txtSMeasure.SQLCommandParameters = Nothing
        Me.txtSMeasure.SQLCommandText = Nothing
        '
        'TabTariff
        '
        Me.TabTariff.Controls.Add(Me.lvwTariff)
        resources.ApplyResources(Me.TabTariff, "TabTariff")
        Me.TabTariff.Name = "TabTariff"
        Me.TabTariff.UseVisualStyleBackColor = true
        '
        'lvwTariff
        '
        Me.lvwTariff.AllowDrop = true
        resources.ApplyResources(Me.lvwTariff, "lvwTariff")
        Me.lvwTariff.BackgroundTextFont = New System.Drawing.Font("Arial", 16!)
        Me.lvwTariff.BackgroundTextX = 5
        Me.lvwTariff.BackgroundTextY = 50
        Me.lvwTariff.BCObjectUIO = Nothing
        Me.lvwTariff.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.tariff12})
        Me.lvwTariff.ContextMenuStrip = Me.mnuTariff
        Me.lvwTariff.EnableColumnAutoResize = false
        Me.lvwTariff.EnableLineAutoNumeration = false
        Me.lvwTariff.EnableMenuToDeskTop = false
        Me.lvwTariff.EnablePrinting = true
        Me.lvwTariff.FullRowSelect = true
        Me.lvwTariff.GridLines = true
        Me.lvwTariff.HideSelection = false
        Me.lvwTariff.LabelTotalColumnIndex = 1
        Me.lvwTariff.Name = "lvwTariff"
        Me.lvwTariff.ShowTotalRow = false
        Me.lvwTariff.UseCompatibleStateImageBehavior = false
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
        Me.txtSGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Vertical
        Me.txtSGroup.AllowNull = true
        resources.ApplyResources(Me.txtSGroup, "txtSGroup")
        Me.txtSGroup.AutoComplete = false
        Me.txtSGroup.AutoCompleteProcedure = ""
        Me.txtSGroup.BCObjectUIO = Nothing
        Me.txtSGroup.ColumnName = "ParentId"
        Me.txtSGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSGroup.MultiObject = false
        Me.txtSGroup.Name = "txtSGroup"
        Me.txtSGroup.NewObjectCloseAfterSave = true
        Me.txtSGroup.NewObjectCreateEnable = false
        Me.txtSGroup.Objects = Nothing
        Me.txtSGroup.ParentControl = Nothing
        Me.txtSGroup.SelectEnable = true
        Me.txtSGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.BCTreeView
        Me.txtSGroup.ShowButtonAdd = false
        Me.txtSGroup.ShowButtonClear = true
        Me.txtSGroup.ShowButtonSelect = true
        Me.txtSGroup.ShowCheckBox = false
        Me.txtSGroup.ShowFullPath = false
        Me.txtSGroup.ShowLabel = false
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
        Me.txtName.InputFormat = ""
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.txtName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'frmRenterTaxTypes
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtSGroup)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tabMain)
        Me.Name = "frmRenterTaxTypes"
        Me.Controls.SetChildIndex(Me.tabMain, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.txtSGroup, 0)
        Me.Controls.SetChildIndex(Me.Label8, 0)
        Me.tabMain.ResumeLayout(false)
        Me.TabPage1.ResumeLayout(false)
        Me.TabPage1.PerformLayout
        CType(Me.txtPeriodicity,System.ComponentModel.ISupportInitialize).EndInit
        Me.TabTariff.ResumeLayout(false)
        Me.mnuTariff.ResumeLayout(false)
        Me.ResumeLayout(false)
        Me.PerformLayout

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
    Friend WithEvents bctxtAmountPrecizion As BCBaseViews.BCTextBoxWithLabel
End Class
