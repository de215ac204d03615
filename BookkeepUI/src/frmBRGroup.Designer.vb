<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBRGroup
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
        Me.components = New System.ComponentModel.Container
        Me.BCAutoNumber = New BCViews.BCAutoNumber
        Me.txtParent = New BCViews.txtSelect
        Me.txtName = New BCBaseViews.BCTextBoxWithLabel
        Me.cmbFormTypes = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkSerija = New System.Windows.Forms.CheckBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.Templates = New System.Windows.Forms.TabPage
        Me.trwTemplates = New System.Windows.Forms.TreeView
        Me.mnuTemplates = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuMakeMainTemplate = New System.Windows.Forms.ToolStripMenuItem
        Me.txtTemplateGroup = New BCViews.txtSelect
        Me.txtMainTemplate = New BCViews.txtSelect
        Me.AutoNumber = New System.Windows.Forms.TabPage
        Me.tbpTemplate = New System.Windows.Forms.TabPage
        Me.txtSTemplatesGroup = New BCViews.txtSelect
        Me.txtSDocumentsGroup = New BCViews.txtSelect
        Me.txtSTemplate = New BCViews.txtSelect
        Me.txtSerija = New BCBaseViews.BCTextBox(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.Templates.SuspendLayout()
        Me.mnuTemplates.SuspendLayout()
        Me.AutoNumber.SuspendLayout()
        Me.tbpTemplate.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(669, 0)
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(647, 0)
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(3, 402)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(90, 402)
        '
        'BCAutoNumber
        '
        Me.BCAutoNumber.ANCycle = Nothing
        Me.BCAutoNumber.ANDateFormat = Nothing
        Me.BCAutoNumber.ANDateFrom = New Date(2015, 3, 19, 11, 21, 13, 285)
        Me.BCAutoNumber.ANGroupBy = 0
        Me.BCAutoNumber.ANMask = ""
        Me.BCAutoNumber.ANMinimal = "0"
        Me.BCAutoNumber.ANPrefix = ""
        Me.BCAutoNumber.ANTemplate = ""
        Me.BCAutoNumber.Location = New System.Drawing.Point(0, 0)
        Me.BCAutoNumber.Name = "BCAutoNumber"
        Me.BCAutoNumber.Size = New System.Drawing.Size(614, 176)
        Me.BCAutoNumber.TabIndex = 0
        Me.BCAutoNumber.VisibleUserCode = False
        '
        'txtParent
        '
        Me.txtParent.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Kodas
        Me.txtParent.AllowNull = False
        Me.txtParent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtParent.AutoComplete = False
        Me.txtParent.AutoCompleteProcedure = ""
        Me.txtParent.BCObjectUIO = Nothing
        Me.txtParent.BindingObjectID = Nothing
        Me.txtParent.BindingObjectIDDefault = Nothing
        Me.txtParent.BindingObjectOID = ""
        Me.txtParent.ColumnName = "ParentId"
        Me.txtParent.ControlToAdjusting = Nothing
        Me.txtParent.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtParent.HierarchyStartOIDR = Nothing
        Me.txtParent.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtParent.IsValid = False
        Me.txtParent.LabelText = "Aukštesnio lygio grupė"
        Me.txtParent.Location = New System.Drawing.Point(4, 3)
        Me.txtParent.MultiObject = False
        Me.txtParent.Name = "txtParent"
        Me.txtParent.NewObjectCloseAfterSave = True
        Me.txtParent.NewObjectCreateEnable = False
        Me.txtParent.Objects = Nothing
        Me.txtParent.ParentControl = Nothing
        Me.txtParent.SelectedObject = Nothing
        Me.txtParent.SelectedRow = Nothing
        Me.txtParent.SelectEnable = True
        Me.txtParent.SelectType = BCViews.txtSelect.enumTxtSelectType.DataSource
        Me.txtParent.ShowButtonAdd = False
        Me.txtParent.ShowButtonClear = True
        Me.txtParent.ShowButtonSelect = True
        Me.txtParent.ShowCheckBox = False
        Me.txtParent.ShowFullPath = False
        Me.txtParent.ShowLabel = True
        Me.txtParent.Size = New System.Drawing.Size(636, 20)
        Me.txtParent.SQLCommandParameters = Nothing
        Me.txtParent.SQLCommandText = Nothing
        Me.txtParent.TabIndex = 11
        Me.txtParent.TextBoxLeftMargin = 120
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.DefaultValue = ""
        Me.txtName.InputFormat = ""
        Me.txtName.InputType = BCBaseViews.BCTextBox.enumInputType.Tekstas
        Me.txtName.IsCanBeEmpty = True
        Me.txtName.LabelText = "Pavadinimas"
        Me.txtName.LeftMarginTextBox = 120
        Me.txtName.Location = New System.Drawing.Point(4, 28)
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.ReadOnlyTextBox = False
        Me.txtName.Size = New System.Drawing.Size(636, 20)
        Me.txtName.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.AllChar
        Me.txtName.StringInputValidationCustomPattern = ""
        Me.txtName.TabIndex = 12
        Me.txtName.TextMaxLength = 32767
        Me.txtName.WithDecimals = True
        Me.txtName.WithNegative = False
        '
        'cmbFormTypes
        '
        Me.cmbFormTypes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFormTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormTypes.FormattingEnabled = True
        Me.cmbFormTypes.Location = New System.Drawing.Point(124, 52)
        Me.cmbFormTypes.Name = "cmbFormTypes"
        Me.cmbFormTypes.Size = New System.Drawing.Size(516, 21)
        Me.cmbFormTypes.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Operaciju tipas"
        '
        'chkSerija
        '
        Me.chkSerija.AutoSize = True
        Me.chkSerija.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSerija.Location = New System.Drawing.Point(4, 80)
        Me.chkSerija.Name = "chkSerija"
        Me.chkSerija.Size = New System.Drawing.Size(108, 17)
        Me.chkSerija.TabIndex = 16
        Me.chkSerija.Text = "Dokumentų serija"
        Me.chkSerija.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.Templates)
        Me.TabControl1.Controls.Add(Me.AutoNumber)
        Me.TabControl1.Controls.Add(Me.tbpTemplate)
        Me.TabControl1.Location = New System.Drawing.Point(4, 110)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(686, 288)
        Me.TabControl1.TabIndex = 18
        '
        'Templates
        '
        Me.Templates.Controls.Add(Me.trwTemplates)
        Me.Templates.Controls.Add(Me.txtTemplateGroup)
        Me.Templates.Controls.Add(Me.txtMainTemplate)
        Me.Templates.Location = New System.Drawing.Point(4, 22)
        Me.Templates.Name = "Templates"
        Me.Templates.Padding = New System.Windows.Forms.Padding(3)
        Me.Templates.Size = New System.Drawing.Size(678, 262)
        Me.Templates.TabIndex = 0
        Me.Templates.Text = "Operacijų šablonai"
        Me.Templates.UseVisualStyleBackColor = True
        '
        'trwTemplates
        '
        Me.trwTemplates.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.trwTemplates.ContextMenuStrip = Me.mnuTemplates
        Me.trwTemplates.Location = New System.Drawing.Point(2, 54)
        Me.trwTemplates.Name = "trwTemplates"
        Me.trwTemplates.Size = New System.Drawing.Size(672, 206)
        Me.trwTemplates.TabIndex = 2
        '
        'mnuTemplates
        '
        Me.mnuTemplates.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMakeMainTemplate})
        Me.mnuTemplates.Name = "mnuTemplates"
        Me.mnuTemplates.Size = New System.Drawing.Size(292, 26)
        '
        'mnuMakeMainTemplate
        '
        Me.mnuMakeMainTemplate.Name = "mnuMakeMainTemplate"
        Me.mnuMakeMainTemplate.Size = New System.Drawing.Size(291, 22)
        Me.mnuMakeMainTemplate.Text = "Parinkti nurodytą šabloną kaip pagrindinį"
        '
        'txtTemplateGroup
        '
        Me.txtTemplateGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Kodas
        Me.txtTemplateGroup.AllowNull = True
        Me.txtTemplateGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTemplateGroup.AutoComplete = False
        Me.txtTemplateGroup.AutoCompleteProcedure = ""
        Me.txtTemplateGroup.BCObjectUIO = Nothing
        Me.txtTemplateGroup.BindingObjectID = Nothing
        Me.txtTemplateGroup.BindingObjectIDDefault = Nothing
        Me.txtTemplateGroup.BindingObjectOID = ""
        Me.txtTemplateGroup.ColumnName = "ParentId"
        Me.txtTemplateGroup.ControlToAdjusting = Nothing
        Me.txtTemplateGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtTemplateGroup.HierarchyStartOIDR = Nothing
        Me.txtTemplateGroup.IsValid = True
        Me.txtTemplateGroup.LabelText = "Šablonų grupė"
        Me.txtTemplateGroup.Location = New System.Drawing.Point(2, 30)
        Me.txtTemplateGroup.MultiObject = False
        Me.txtTemplateGroup.Name = "txtTemplateGroup"
        Me.txtTemplateGroup.NewObjectCloseAfterSave = True
        Me.txtTemplateGroup.NewObjectCreateEnable = False
        Me.txtTemplateGroup.Objects = Nothing
        Me.txtTemplateGroup.ParentControl = Nothing
        Me.txtTemplateGroup.SelectedObject = Nothing
        Me.txtTemplateGroup.SelectedRow = Nothing
        Me.txtTemplateGroup.SelectEnable = True
        Me.txtTemplateGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.DataSource
        Me.txtTemplateGroup.ShowButtonAdd = False
        Me.txtTemplateGroup.ShowButtonClear = True
        Me.txtTemplateGroup.ShowButtonSelect = True
        Me.txtTemplateGroup.ShowCheckBox = False
        Me.txtTemplateGroup.ShowFullPath = False
        Me.txtTemplateGroup.ShowLabel = True
        Me.txtTemplateGroup.Size = New System.Drawing.Size(672, 20)
        Me.txtTemplateGroup.SQLCommandParameters = Nothing
        Me.txtTemplateGroup.SQLCommandText = Nothing
        Me.txtTemplateGroup.TabIndex = 1
        Me.txtTemplateGroup.TextBoxLeftMargin = 100
        '
        'txtMainTemplate
        '
        Me.txtMainTemplate.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Kodas
        Me.txtMainTemplate.AllowNull = True
        Me.txtMainTemplate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMainTemplate.AutoComplete = False
        Me.txtMainTemplate.AutoCompleteProcedure = ""
        Me.txtMainTemplate.BCObjectUIO = Nothing
        Me.txtMainTemplate.BindingObjectID = Nothing
        Me.txtMainTemplate.BindingObjectIDDefault = Nothing
        Me.txtMainTemplate.BindingObjectOID = ""
        Me.txtMainTemplate.ColumnName = "ParentId"
        Me.txtMainTemplate.ControlToAdjusting = Nothing
        Me.txtMainTemplate.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtMainTemplate.HierarchyStartOIDR = Nothing
        Me.txtMainTemplate.IsValid = True
        Me.txtMainTemplate.LabelText = "Operacijų šablonas"
        Me.txtMainTemplate.Location = New System.Drawing.Point(2, 6)
        Me.txtMainTemplate.MultiObject = False
        Me.txtMainTemplate.Name = "txtMainTemplate"
        Me.txtMainTemplate.NewObjectCloseAfterSave = True
        Me.txtMainTemplate.NewObjectCreateEnable = False
        Me.txtMainTemplate.Objects = Nothing
        Me.txtMainTemplate.ParentControl = Nothing
        Me.txtMainTemplate.SelectedObject = Nothing
        Me.txtMainTemplate.SelectedRow = Nothing
        Me.txtMainTemplate.SelectEnable = True
        Me.txtMainTemplate.SelectType = BCViews.txtSelect.enumTxtSelectType.DataSource
        Me.txtMainTemplate.ShowButtonAdd = False
        Me.txtMainTemplate.ShowButtonClear = True
        Me.txtMainTemplate.ShowButtonSelect = True
        Me.txtMainTemplate.ShowCheckBox = False
        Me.txtMainTemplate.ShowFullPath = False
        Me.txtMainTemplate.ShowLabel = True
        Me.txtMainTemplate.Size = New System.Drawing.Size(672, 20)
        Me.txtMainTemplate.SQLCommandParameters = Nothing
        Me.txtMainTemplate.SQLCommandText = Nothing
        Me.txtMainTemplate.TabIndex = 0
        Me.txtMainTemplate.TextBoxLeftMargin = 100
        '
        'AutoNumber
        '
        Me.AutoNumber.Controls.Add(Me.BCAutoNumber)
        Me.AutoNumber.Location = New System.Drawing.Point(4, 22)
        Me.AutoNumber.Name = "AutoNumber"
        Me.AutoNumber.Padding = New System.Windows.Forms.Padding(3)
        Me.AutoNumber.Size = New System.Drawing.Size(678, 262)
        Me.AutoNumber.TabIndex = 1
        Me.AutoNumber.Text = "Autonumeris"
        Me.AutoNumber.UseVisualStyleBackColor = True
        '
        'tbpTemplate
        '
        Me.tbpTemplate.Controls.Add(Me.txtSTemplatesGroup)
        Me.tbpTemplate.Controls.Add(Me.txtSDocumentsGroup)
        Me.tbpTemplate.Controls.Add(Me.txtSTemplate)
        Me.tbpTemplate.Location = New System.Drawing.Point(4, 22)
        Me.tbpTemplate.Name = "tbpTemplate"
        Me.tbpTemplate.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpTemplate.Size = New System.Drawing.Size(678, 262)
        Me.tbpTemplate.TabIndex = 2
        Me.tbpTemplate.Text = "Spausdintiniai dokumentai"
        Me.tbpTemplate.UseVisualStyleBackColor = True
        '
        'txtSTemplatesGroup
        '
        Me.txtSTemplatesGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Kodas
        Me.txtSTemplatesGroup.AllowNull = True
        Me.txtSTemplatesGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSTemplatesGroup.AutoComplete = False
        Me.txtSTemplatesGroup.AutoCompleteProcedure = ""
        Me.txtSTemplatesGroup.BCObjectUIO = Nothing
        Me.txtSTemplatesGroup.BindingObjectID = Nothing
        Me.txtSTemplatesGroup.BindingObjectIDDefault = Nothing
        Me.txtSTemplatesGroup.BindingObjectOID = ""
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
        Me.txtSTemplatesGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.DataSource
        Me.txtSTemplatesGroup.ShowButtonAdd = False
        Me.txtSTemplatesGroup.ShowButtonClear = True
        Me.txtSTemplatesGroup.ShowButtonSelect = True
        Me.txtSTemplatesGroup.ShowCheckBox = False
        Me.txtSTemplatesGroup.ShowFullPath = True
        Me.txtSTemplatesGroup.ShowLabel = True
        Me.txtSTemplatesGroup.Size = New System.Drawing.Size(666, 20)
        Me.txtSTemplatesGroup.SQLCommandParameters = Nothing
        Me.txtSTemplatesGroup.SQLCommandText = Nothing
        Me.txtSTemplatesGroup.TabIndex = 7
        Me.txtSTemplatesGroup.TextBoxLeftMargin = 140
        '
        'txtSDocumentsGroup
        '
        Me.txtSDocumentsGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Kodas
        Me.txtSDocumentsGroup.AllowNull = True
        Me.txtSDocumentsGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSDocumentsGroup.AutoComplete = False
        Me.txtSDocumentsGroup.AutoCompleteProcedure = ""
        Me.txtSDocumentsGroup.BCObjectUIO = Nothing
        Me.txtSDocumentsGroup.BindingObjectID = Nothing
        Me.txtSDocumentsGroup.BindingObjectIDDefault = Nothing
        Me.txtSDocumentsGroup.BindingObjectOID = ""
        Me.txtSDocumentsGroup.ColumnName = "ParentId"
        Me.txtSDocumentsGroup.ControlToAdjusting = Nothing
        Me.txtSDocumentsGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSDocumentsGroup.HierarchyStartOIDR = Nothing
        Me.txtSDocumentsGroup.IsValid = True
        Me.txtSDocumentsGroup.LabelText = "Saugomų dokumentų grupė"
        Me.txtSDocumentsGroup.Location = New System.Drawing.Point(6, 58)
        Me.txtSDocumentsGroup.MultiObject = False
        Me.txtSDocumentsGroup.Name = "txtSDocumentsGroup"
        Me.txtSDocumentsGroup.NewObjectCloseAfterSave = True
        Me.txtSDocumentsGroup.NewObjectCreateEnable = False
        Me.txtSDocumentsGroup.Objects = Nothing
        Me.txtSDocumentsGroup.ParentControl = Nothing
        Me.txtSDocumentsGroup.SelectedObject = Nothing
        Me.txtSDocumentsGroup.SelectedRow = Nothing
        Me.txtSDocumentsGroup.SelectEnable = True
        Me.txtSDocumentsGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.DataSource
        Me.txtSDocumentsGroup.ShowButtonAdd = False
        Me.txtSDocumentsGroup.ShowButtonClear = True
        Me.txtSDocumentsGroup.ShowButtonSelect = True
        Me.txtSDocumentsGroup.ShowCheckBox = False
        Me.txtSDocumentsGroup.ShowFullPath = True
        Me.txtSDocumentsGroup.ShowLabel = True
        Me.txtSDocumentsGroup.Size = New System.Drawing.Size(666, 20)
        Me.txtSDocumentsGroup.SQLCommandParameters = Nothing
        Me.txtSDocumentsGroup.SQLCommandText = Nothing
        Me.txtSDocumentsGroup.TabIndex = 7
        Me.txtSDocumentsGroup.TextBoxLeftMargin = 140
        '
        'txtSTemplate
        '
        Me.txtSTemplate.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Kodas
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
        Me.txtSTemplate.SelectType = BCViews.txtSelect.enumTxtSelectType.DataSource
        Me.txtSTemplate.ShowButtonAdd = False
        Me.txtSTemplate.ShowButtonClear = True
        Me.txtSTemplate.ShowButtonSelect = True
        Me.txtSTemplate.ShowCheckBox = False
        Me.txtSTemplate.ShowFullPath = True
        Me.txtSTemplate.ShowLabel = True
        Me.txtSTemplate.Size = New System.Drawing.Size(666, 20)
        Me.txtSTemplate.SQLCommandParameters = Nothing
        Me.txtSTemplate.SQLCommandText = Nothing
        Me.txtSTemplate.TabIndex = 7
        Me.txtSTemplate.TextBoxLeftMargin = 140
        '
        'txtSerija
        '
        Me.txtSerija.BackColor = System.Drawing.SystemColors.Window
        Me.txtSerija.InputFormat = ""
        Me.txtSerija.IsCanBeEmpty = True
        Me.txtSerija.IsValid = True
        Me.txtSerija.Location = New System.Drawing.Point(124, 78)
        Me.txtSerija.Name = "txtSerija"
        Me.txtSerija.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSerija.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtSerija.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSerija.Size = New System.Drawing.Size(100, 20)
        Me.txtSerija.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.AllChar
        Me.txtSerija.StringInputValidationCustomPattern = ""
        Me.txtSerija.TabIndex = 19
        Me.txtSerija.WaterMark = ""
        '
        'frmBRGroup
        '
        Me.Controls.Add(Me.txtSerija)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.chkSerija)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbFormTypes)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtParent)
        Me.Name = "frmBRGroup"
        Me.Size = New System.Drawing.Size(692, 428)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.txtParent, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.cmbFormTypes, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.chkSerija, 0)
        Me.Controls.SetChildIndex(Me.TabControl1, 0)
        Me.Controls.SetChildIndex(Me.txtSerija, 0)
        Me.TabControl1.ResumeLayout(False)
        Me.Templates.ResumeLayout(False)
        Me.mnuTemplates.ResumeLayout(False)
        Me.AutoNumber.ResumeLayout(False)
        Me.tbpTemplate.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BCAutoNumber As BCViews.BCAutoNumber
    Friend WithEvents txtParent As BCViews.txtSelect
    Friend WithEvents txtName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents cmbFormTypes As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkSerija As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Templates As System.Windows.Forms.TabPage
    Friend WithEvents AutoNumber As System.Windows.Forms.TabPage
    Friend WithEvents txtTemplateGroup As BCViews.txtSelect
    Friend WithEvents txtMainTemplate As BCViews.txtSelect
    Friend WithEvents txtSerija As BCBaseViews.BCTextBox
    Friend WithEvents trwTemplates As System.Windows.Forms.TreeView
    Friend WithEvents mnuTemplates As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuMakeMainTemplate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbpTemplate As System.Windows.Forms.TabPage
    Friend WithEvents txtSTemplatesGroup As BCViews.txtSelect
    Friend WithEvents txtSDocumentsGroup As BCViews.txtSelect
    Friend WithEvents txtSTemplate As BCViews.txtSelect

End Class
