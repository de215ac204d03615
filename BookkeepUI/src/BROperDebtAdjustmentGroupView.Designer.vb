<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BROperDebtAdjustmentGroupView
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
        Me.components = New System.ComponentModel.Container()
        Me.txtName = New BCBaseViews.BCTextBoxWithLabel()
        Me.rbFirms = New System.Windows.Forms.RadioButton()
        Me.rbPerson = New System.Windows.Forms.RadioButton()
        Me.txtSClientGroup = New BCViews.txtSelect()
        Me.tcMain = New System.Windows.Forms.TabControl()
        Me.tpAccount = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lvwDebtAccounts = New BCBaseViews.BCListView(Me.components)
        Me.lblDebt = New BCBaseViews.BCLineWithLabel()
        Me.lblOurDebt = New BCBaseViews.BCLineWithLabel()
        Me.lvwOwnDebtAccounts = New BCBaseViews.BCListView(Me.components)
        Me.tpAutonumber = New System.Windows.Forms.TabPage()
        Me.txtSerija = New BCBaseViews.BCTextBoxWithLabel()
        Me.BcAutoNumber = New BCViews.BCAutoNumber()
        Me.tbpOtherSettings = New System.Windows.Forms.TabPage()
        Me.txtSTemplatesGroup = New BCViews.txtSelect()
        Me.txtSTemplate = New BCViews.txtSelect()
        Me.tcMain.SuspendLayout()
        Me.tpAccount.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tpAutonumber.SuspendLayout()
        Me.tbpOtherSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(740, 0)
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(718, 0)
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(3, 392)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(90, 392)
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.DefaultValue = ""
        Me.txtName.InputFormat = ""
        Me.txtName.InputType = BCBaseViews.BCTextBox.enumInputType.Text
        Me.txtName.IsCanBeEmpty = False
        Me.txtName.LabelText = "Pavadinimas"
        Me.txtName.LeftMarginTextBox = 75
        Me.txtName.Location = New System.Drawing.Point(4, 2)
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.ReadOnlyTextBox = False
        Me.txtName.Size = New System.Drawing.Size(708, 20)
        Me.txtName.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtName.StringInputValidationCustomPattern = ""
        Me.txtName.TabIndex = 5
        Me.txtName.TextMaxLength = CType(32767, Short)
        Me.txtName.WithDecimals = True
        Me.txtName.WithNegative = False
        '
        'rbFirms
        '
        Me.rbFirms.AutoSize = True
        Me.rbFirms.Checked = True
        Me.rbFirms.Location = New System.Drawing.Point(79, 28)
        Me.rbFirms.Name = "rbFirms"
        Me.rbFirms.Size = New System.Drawing.Size(59, 17)
        Me.rbFirms.TabIndex = 6
        Me.rbFirms.TabStop = True
        Me.rbFirms.Text = "Įmonės"
        Me.rbFirms.UseVisualStyleBackColor = True
        '
        'rbPerson
        '
        Me.rbPerson.AutoSize = True
        Me.rbPerson.Location = New System.Drawing.Point(164, 28)
        Me.rbPerson.Name = "rbPerson"
        Me.rbPerson.Size = New System.Drawing.Size(100, 17)
        Me.rbPerson.TabIndex = 7
        Me.rbPerson.Text = "Fiziniai asmenys"
        Me.rbPerson.UseVisualStyleBackColor = True
        '
        'txtSClientGroup
        '
        Me.txtSClientGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.BCBindingSource
        Me.txtSClientGroup.AllowNull = True
        Me.txtSClientGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSClientGroup.AutoComplete = False
        Me.txtSClientGroup.AutoCompleteProcedure = ""
        Me.txtSClientGroup.BCObjectUIO = Nothing
        Me.txtSClientGroup.BindingObjectID = Nothing
        Me.txtSClientGroup.BindingObjectIDDefault = Nothing
        Me.txtSClientGroup.BindingObjectOID = ""
        Me.txtSClientGroup.BindingObjectOIDR = Nothing
        Me.txtSClientGroup.BindingObjectOIDRDefault = Nothing
        Me.txtSClientGroup.ColumnName = "ParentId"
        Me.txtSClientGroup.ControlToAdjusting = Nothing
        Me.txtSClientGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSClientGroup.HierarchyStartOIDR = Nothing
        Me.txtSClientGroup.IsValid = True
        Me.txtSClientGroup.LabelText = "Klientų grupė"
        Me.txtSClientGroup.Location = New System.Drawing.Point(4, 52)
        Me.txtSClientGroup.MultiObject = False
        Me.txtSClientGroup.Name = "txtSClientGroup"
        Me.txtSClientGroup.NewObjectCloseAfterSave = True
        Me.txtSClientGroup.NewObjectCreateEnable = False
        Me.txtSClientGroup.Objects = Nothing
        Me.txtSClientGroup.ParentControl = Nothing
        Me.txtSClientGroup.SelectedObject = Nothing
        Me.txtSClientGroup.SelectedRow = Nothing
        Me.txtSClientGroup.SelectEnable = True
        Me.txtSClientGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.Nothing_
        Me.txtSClientGroup.ShowButtonAdd = False
        Me.txtSClientGroup.ShowButtonClear = True
        Me.txtSClientGroup.ShowButtonSelect = True
        Me.txtSClientGroup.ShowCheckBox = False
        Me.txtSClientGroup.ShowFullPath = False
        Me.txtSClientGroup.ShowLabel = True
        Me.txtSClientGroup.Size = New System.Drawing.Size(756, 20)
        Me.txtSClientGroup.SQLCommandParameters = Nothing
        Me.txtSClientGroup.SQLCommandText = Nothing
        Me.txtSClientGroup.TabIndex = 8
        Me.txtSClientGroup.TextBoxLeftMargin = 75
        '
        'tcMain
        '
        Me.tcMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcMain.Controls.Add(Me.tpAccount)
        Me.tcMain.Controls.Add(Me.tpAutonumber)
        Me.tcMain.Controls.Add(Me.tbpOtherSettings)
        Me.tcMain.Location = New System.Drawing.Point(4, 79)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SelectedIndex = 0
        Me.tcMain.Size = New System.Drawing.Size(756, 307)
        Me.tcMain.TabIndex = 9
        '
        'tpAccount
        '
        Me.tpAccount.Controls.Add(Me.TableLayoutPanel1)
        Me.tpAccount.Location = New System.Drawing.Point(4, 22)
        Me.tpAccount.Name = "tpAccount"
        Me.tpAccount.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAccount.Size = New System.Drawing.Size(748, 281)
        Me.tpAccount.TabIndex = 0
        Me.tpAccount.Text = "Balansinių sąskaitų nustatymai"
        Me.tpAccount.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lvwDebtAccounts, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDebt, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblOurDebt, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lvwOwnDebtAccounts, 0, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(742, 275)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'lvwDebtAccounts
        '
        Me.lvwDebtAccounts.AllowDrop = True
        Me.lvwDebtAccounts.BackgroundText = ""
        Me.lvwDebtAccounts.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwDebtAccounts.BackgroundTextX = 5
        Me.lvwDebtAccounts.BackgroundTextY = 50
        Me.lvwDebtAccounts.BCObjectUIO = Nothing
        Me.lvwDebtAccounts.CheckBoxes = True
        Me.lvwDebtAccounts.DependentRowContextMenuStrip = Nothing
        Me.lvwDebtAccounts.DependentRowForingKey = Nothing
        Me.lvwDebtAccounts.DependentTableName = Nothing
        Me.lvwDebtAccounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwDebtAccounts.EnableColumnAutoResize = True
        Me.lvwDebtAccounts.FullRowSelect = True
        Me.lvwDebtAccounts.GridLines = True
        Me.lvwDebtAccounts.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwDebtAccounts.HideSelection = False
        Me.lvwDebtAccounts.Location = New System.Drawing.Point(3, 23)
        Me.lvwDebtAccounts.Name = "lvwDebtAccounts"
        Me.lvwDebtAccounts.RowKey = Nothing
        Me.lvwDebtAccounts.Size = New System.Drawing.Size(736, 111)
        Me.lvwDebtAccounts.TabIndex = 0
        Me.lvwDebtAccounts.UseCompatibleStateImageBehavior = False
        Me.lvwDebtAccounts.View = System.Windows.Forms.View.Details
        '
        'lblDebt
        '
        Me.lblDebt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDebt.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.lblDebt.LabelMargin = 5
        Me.lblDebt.LabelText = "Skolos mūsų įmonei"
        Me.lblDebt.LineColor = System.Drawing.Color.DarkGray
        Me.lblDebt.LineMargin = 3
        Me.lblDebt.Location = New System.Drawing.Point(3, 3)
        Me.lblDebt.Name = "lblDebt"
        Me.lblDebt.Size = New System.Drawing.Size(736, 13)
        Me.lblDebt.TabIndex = 1
        '
        'lblOurDebt
        '
        Me.lblOurDebt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOurDebt.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.lblOurDebt.LabelMargin = 5
        Me.lblOurDebt.LabelText = "Mūsų įmonės skolos"
        Me.lblOurDebt.LineColor = System.Drawing.Color.DarkGray
        Me.lblOurDebt.LineMargin = 3
        Me.lblOurDebt.Location = New System.Drawing.Point(3, 140)
        Me.lblOurDebt.Name = "lblOurDebt"
        Me.lblOurDebt.Size = New System.Drawing.Size(736, 13)
        Me.lblOurDebt.TabIndex = 2
        '
        'lvwOwnDebtAccounts
        '
        Me.lvwOwnDebtAccounts.AllowDrop = True
        Me.lvwOwnDebtAccounts.BackgroundText = ""
        Me.lvwOwnDebtAccounts.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwOwnDebtAccounts.BackgroundTextX = 5
        Me.lvwOwnDebtAccounts.BackgroundTextY = 50
        Me.lvwOwnDebtAccounts.BCObjectUIO = Nothing
        Me.lvwOwnDebtAccounts.CheckBoxes = True
        Me.lvwOwnDebtAccounts.DependentRowContextMenuStrip = Nothing
        Me.lvwOwnDebtAccounts.DependentRowForingKey = Nothing
        Me.lvwOwnDebtAccounts.DependentTableName = Nothing
        Me.lvwOwnDebtAccounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwOwnDebtAccounts.EnableColumnAutoResize = True
        Me.lvwOwnDebtAccounts.FullRowSelect = True
        Me.lvwOwnDebtAccounts.GridLines = True
        Me.lvwOwnDebtAccounts.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwOwnDebtAccounts.HideSelection = False
        Me.lvwOwnDebtAccounts.Location = New System.Drawing.Point(3, 160)
        Me.lvwOwnDebtAccounts.Name = "lvwOwnDebtAccounts"
        Me.lvwOwnDebtAccounts.RowKey = Nothing
        Me.lvwOwnDebtAccounts.Size = New System.Drawing.Size(736, 112)
        Me.lvwOwnDebtAccounts.TabIndex = 3
        Me.lvwOwnDebtAccounts.UseCompatibleStateImageBehavior = False
        Me.lvwOwnDebtAccounts.View = System.Windows.Forms.View.Details
        '
        'tpAutonumber
        '
        Me.tpAutonumber.Controls.Add(Me.txtSerija)
        Me.tpAutonumber.Controls.Add(Me.BcAutoNumber)
        Me.tpAutonumber.Location = New System.Drawing.Point(4, 22)
        Me.tpAutonumber.Name = "tpAutonumber"
        Me.tpAutonumber.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAutonumber.Size = New System.Drawing.Size(192, 74)
        Me.tpAutonumber.TabIndex = 1
        Me.tpAutonumber.Text = "Autonumeris"
        Me.tpAutonumber.UseVisualStyleBackColor = True
        '
        'txtSerija
        '
        Me.txtSerija.DefaultValue = ""
        Me.txtSerija.InputFormat = ""
        Me.txtSerija.InputType = BCBaseViews.BCTextBox.enumInputType.Text
        Me.txtSerija.IsCanBeEmpty = True
        Me.txtSerija.LabelText = "Serija"
        Me.txtSerija.LeftMarginTextBox = 85
        Me.txtSerija.Location = New System.Drawing.Point(7, 7)
        Me.txtSerija.Name = "txtSerija"
        Me.txtSerija.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSerija.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtSerija.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSerija.ReadOnlyTextBox = False
        Me.txtSerija.Size = New System.Drawing.Size(276, 20)
        Me.txtSerija.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtSerija.StringInputValidationCustomPattern = ""
        Me.txtSerija.TabIndex = 1
        Me.txtSerija.TextMaxLength = CType(32767, Short)
        Me.txtSerija.WithDecimals = True
        Me.txtSerija.WithNegative = False
        '
        'BcAutoNumber
        '
        Me.BcAutoNumber.ANCycle = Nothing
        Me.BcAutoNumber.ANDateFormat = Nothing
        Me.BcAutoNumber.ANDateFrom = New Date(2015, 6, 30, 9, 30, 43, 756)
        Me.BcAutoNumber.ANGroupBy = CType(0, Short)
        Me.BcAutoNumber.ANMask = ""
        Me.BcAutoNumber.ANMinimal = ""
        Me.BcAutoNumber.ANPrefix = ""
        Me.BcAutoNumber.ANTemplate = "0"
        Me.BcAutoNumber.Location = New System.Drawing.Point(3, 29)
        Me.BcAutoNumber.Name = "BcAutoNumber"
        Me.BcAutoNumber.Size = New System.Drawing.Size(614, 176)
        Me.BcAutoNumber.TabIndex = 0
        Me.BcAutoNumber.VisibleUserCode = False
        '
        'tbpOtherSettings
        '
        Me.tbpOtherSettings.Controls.Add(Me.txtSTemplatesGroup)
        Me.tbpOtherSettings.Controls.Add(Me.txtSTemplate)
        Me.tbpOtherSettings.Location = New System.Drawing.Point(4, 22)
        Me.tbpOtherSettings.Name = "tbpOtherSettings"
        Me.tbpOtherSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpOtherSettings.Size = New System.Drawing.Size(192, 74)
        Me.tbpOtherSettings.TabIndex = 2
        Me.tbpOtherSettings.Text = "Spausdinimo nustatymai"
        Me.tbpOtherSettings.UseVisualStyleBackColor = True
        '
        'txtSTemplatesGroup
        '
        Me.txtSTemplatesGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.BCBindingSource
        Me.txtSTemplatesGroup.AllowNull = True
        Me.txtSTemplatesGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSTemplatesGroup.AutoComplete = False
        Me.txtSTemplatesGroup.AutoCompleteProcedure = ""
        Me.txtSTemplatesGroup.BCObjectUIO = Nothing
        Me.txtSTemplatesGroup.BindingObjectID = Nothing
        Me.txtSTemplatesGroup.BindingObjectIDDefault = Nothing
        Me.txtSTemplatesGroup.BindingObjectOID = ""
        Me.txtSTemplatesGroup.BindingObjectOIDR = Nothing
        Me.txtSTemplatesGroup.BindingObjectOIDRDefault = Nothing
        Me.txtSTemplatesGroup.ColumnName = "ParentId"
        Me.txtSTemplatesGroup.ControlToAdjusting = Nothing
        Me.txtSTemplatesGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSTemplatesGroup.HierarchyStartOIDR = Nothing
        Me.txtSTemplatesGroup.IsValid = True
        Me.txtSTemplatesGroup.LabelText = "Šablonų grupė"
        Me.txtSTemplatesGroup.Location = New System.Drawing.Point(6, 6)
        Me.txtSTemplatesGroup.MultiObject = False
        Me.txtSTemplatesGroup.Name = "txtSTemplatesGroup"
        Me.txtSTemplatesGroup.NewObjectCloseAfterSave = True
        Me.txtSTemplatesGroup.NewObjectCreateEnable = False
        Me.txtSTemplatesGroup.Objects = Nothing
        Me.txtSTemplatesGroup.ParentControl = Nothing
        Me.txtSTemplatesGroup.SelectedObject = Nothing
        Me.txtSTemplatesGroup.SelectedRow = Nothing
        Me.txtSTemplatesGroup.SelectEnable = True
        Me.txtSTemplatesGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.Nothing_
        Me.txtSTemplatesGroup.ShowButtonAdd = False
        Me.txtSTemplatesGroup.ShowButtonClear = True
        Me.txtSTemplatesGroup.ShowButtonSelect = True
        Me.txtSTemplatesGroup.ShowCheckBox = False
        Me.txtSTemplatesGroup.ShowFullPath = True
        Me.txtSTemplatesGroup.ShowLabel = True
        Me.txtSTemplatesGroup.Size = New System.Drawing.Size(180, 20)
        Me.txtSTemplatesGroup.SQLCommandParameters = Nothing
        Me.txtSTemplatesGroup.SQLCommandText = Nothing
        Me.txtSTemplatesGroup.TabIndex = 10
        Me.txtSTemplatesGroup.TextBoxLeftMargin = 140
        '
        'txtSTemplate
        '
        Me.txtSTemplate.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.BCBindingSource
        Me.txtSTemplate.AllowNull = True
        Me.txtSTemplate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSTemplate.AutoComplete = False
        Me.txtSTemplate.AutoCompleteProcedure = ""
        Me.txtSTemplate.BCObjectUIO = Nothing
        Me.txtSTemplate.BindingObjectID = Nothing
        Me.txtSTemplate.BindingObjectIDDefault = Nothing
        Me.txtSTemplate.BindingObjectOID = ""
        Me.txtSTemplate.BindingObjectOIDR = Nothing
        Me.txtSTemplate.BindingObjectOIDRDefault = Nothing
        Me.txtSTemplate.ColumnName = "ParentId"
        Me.txtSTemplate.ControlToAdjusting = Nothing
        Me.txtSTemplate.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSTemplate.HierarchyShow = True
        Me.txtSTemplate.HierarchyStartOIDR = Nothing
        Me.txtSTemplate.IsValid = True
        Me.txtSTemplate.LabelText = "Pagrindinis šablonas"
        Me.txtSTemplate.Location = New System.Drawing.Point(6, 32)
        Me.txtSTemplate.MultiObject = False
        Me.txtSTemplate.Name = "txtSTemplate"
        Me.txtSTemplate.NewObjectCloseAfterSave = True
        Me.txtSTemplate.NewObjectCreateEnable = False
        Me.txtSTemplate.Objects = Nothing
        Me.txtSTemplate.ParentControl = Nothing
        Me.txtSTemplate.SelectedObject = Nothing
        Me.txtSTemplate.SelectedRow = Nothing
        Me.txtSTemplate.SelectEnable = True
        Me.txtSTemplate.SelectType = BCViews.txtSelect.enumTxtSelectType.Nothing_
        Me.txtSTemplate.ShowButtonAdd = False
        Me.txtSTemplate.ShowButtonClear = True
        Me.txtSTemplate.ShowButtonSelect = True
        Me.txtSTemplate.ShowCheckBox = False
        Me.txtSTemplate.ShowFullPath = True
        Me.txtSTemplate.ShowLabel = True
        Me.txtSTemplate.Size = New System.Drawing.Size(180, 20)
        Me.txtSTemplate.SQLCommandParameters = Nothing
        Me.txtSTemplate.SQLCommandText = Nothing
        Me.txtSTemplate.TabIndex = 11
        Me.txtSTemplate.TextBoxLeftMargin = 140
        '
        'BROperDebtAdjustmentGroupView
        '
        Me.Controls.Add(Me.tcMain)
        Me.Controls.Add(Me.txtSClientGroup)
        Me.Controls.Add(Me.rbPerson)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.rbFirms)
        Me.Name = "BROperDebtAdjustmentGroupView"
        Me.Size = New System.Drawing.Size(763, 418)
        Me.Controls.SetChildIndex(Me.rbFirms, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.rbPerson, 0)
        Me.Controls.SetChildIndex(Me.txtSClientGroup, 0)
        Me.Controls.SetChildIndex(Me.tcMain, 0)
        Me.tcMain.ResumeLayout(False)
        Me.tpAccount.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.tpAutonumber.ResumeLayout(False)
        Me.tbpOtherSettings.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents rbFirms As System.Windows.Forms.RadioButton
    Friend WithEvents rbPerson As System.Windows.Forms.RadioButton
    Friend WithEvents txtSClientGroup As BCViews.txtSelect
    Friend WithEvents tcMain As System.Windows.Forms.TabControl
    Friend WithEvents tpAccount As System.Windows.Forms.TabPage
    Friend WithEvents tpAutonumber As System.Windows.Forms.TabPage
    Friend WithEvents lvwDebtAccounts As BCBaseViews.BCListView
    Friend WithEvents BcAutoNumber As BCViews.BCAutoNumber
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblDebt As BCBaseViews.BCLineWithLabel
    Friend WithEvents lblOurDebt As BCBaseViews.BCLineWithLabel
    Friend WithEvents lvwOwnDebtAccounts As BCBaseViews.BCListView
    Friend WithEvents txtSerija As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents tbpOtherSettings As System.Windows.Forms.TabPage
    Friend WithEvents txtSTemplatesGroup As BCViews.txtSelect
    Friend WithEvents txtSTemplate As BCViews.txtSelect
End Class
