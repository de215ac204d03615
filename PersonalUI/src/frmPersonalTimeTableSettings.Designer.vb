<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalTimeTableSettings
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
        Me.BcLineWithLabel1 = New BCBaseViews.BCLineWithLabel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TxtSelect2 = New BCViews.txtSelect
        Me.txtDirectorName = New BCBaseViews.BCTextBoxWithLabel
        Me.txtDirectorTitle = New BCBaseViews.BCTextBoxWithLabel
        Me.TxtSelect1 = New BCViews.txtSelect
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.TxtSelect3 = New BCViews.txtSelect
        Me.txtUserName = New BCBaseViews.BCTextBoxWithLabel
        Me.BcTextBox = New BCBaseViews.BCTextBox(Me.components)
        Me.txtUserTitle = New BCBaseViews.BCTextBoxWithLabel
        Me.TxtSelect4 = New BCViews.txtSelect
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.TxtSelect5 = New BCViews.txtSelect
        Me.txtName1 = New BCBaseViews.BCTextBoxWithLabel
        Me.txtTitle1 = New BCBaseViews.BCTextBoxWithLabel
        Me.BcTextBox1 = New BCBaseViews.BCTextBox(Me.components)
        Me.TxtSelect6 = New BCViews.txtSelect
        Me.BcTextBox2 = New BCBaseViews.BCTextBox(Me.components)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.TxtSelect7 = New BCViews.txtSelect
        Me.BcTextBox3 = New BCBaseViews.BCTextBox(Me.components)
        Me.txtName2 = New BCBaseViews.BCTextBoxWithLabel
        Me.BcTextBox4 = New BCBaseViews.BCTextBox(Me.components)
        Me.txtTitle2 = New BCBaseViews.BCTextBoxWithLabel
        Me.BcTextBox5 = New BCBaseViews.BCTextBox(Me.components)
        Me.TxtSelect8 = New BCViews.txtSelect
        Me.BcTextBox6 = New BCBaseViews.BCTextBox(Me.components)
        Me.BcLineWithLabel2 = New BCBaseViews.BCLineWithLabel
        Me.chkThreeLines = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.txtUserName.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.txtTitle1.SuspendLayout()
        Me.TxtSelect6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TxtSelect7.SuspendLayout()
        Me.txtName2.SuspendLayout()
        Me.txtTitle2.SuspendLayout()
        Me.TxtSelect8.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnNew
        '
        Me.btnNew.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(3, 418)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(90, 418)
        '
        'BcLineWithLabel1
        '
        Me.BcLineWithLabel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.BcLineWithLabel1.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel1.LabelMargin = 5
        Me.BcLineWithLabel1.LabelText = "Darbo laiko apskaitos žiniaraščio pasirašančių asmenų duomenys"
        Me.BcLineWithLabel1.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel1.LineMargin = 3
        Me.BcLineWithLabel1.Location = New System.Drawing.Point(5, 68)
        Me.BcLineWithLabel1.Name = "BcLineWithLabel1"
        Me.BcLineWithLabel1.Size = New System.Drawing.Size(487, 13)
        Me.BcLineWithLabel1.TabIndex = 5
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.TxtSelect2)
        Me.GroupBox1.Controls.Add(Me.txtDirectorName)
        Me.GroupBox1.Controls.Add(Me.txtDirectorTitle)
        Me.GroupBox1.Controls.Add(Me.TxtSelect1)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 87)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(488, 76)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Žiniaraštį tvirtinantis asmuo 1 (Darbdavys arba jo įgaliotas asmuo)"
        '
        'TxtSelect2
        '
        Me.TxtSelect2.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.VisibleInParenControl
        Me.TxtSelect2.AllowNull = True
        Me.TxtSelect2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSelect2.AutoComplete = False
        Me.TxtSelect2.AutoCompleteProcedure = ""
        Me.TxtSelect2.BCObjectUIO = Nothing
        Me.TxtSelect2.BindingObjectID = Nothing
        Me.TxtSelect2.BindingObjectIDDefault = Nothing
        Me.TxtSelect2.BindingObjectOID = ""
        Me.TxtSelect2.ColumnName = "ParentId"
        Me.TxtSelect2.ControlToAdjusting = Nothing
        Me.TxtSelect2.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.TxtSelect2.HierarchyStartOIDR = Nothing
        Me.TxtSelect2.IsValid = False
        Me.TxtSelect2.LabelText = ""
        Me.TxtSelect2.Location = New System.Drawing.Point(458, 44)
        Me.TxtSelect2.MultiObject = False
        Me.TxtSelect2.Name = "TxtSelect2"
        Me.TxtSelect2.NewObjectCloseAfterSave = True
        Me.TxtSelect2.NewObjectCreateEnable = False
        Me.TxtSelect2.Objects = Nothing
        Me.TxtSelect2.ParentControl = Nothing
        Me.TxtSelect2.SelectedObject = Nothing
        Me.TxtSelect2.SelectedRow = Nothing
        Me.TxtSelect2.SelectEnable = True
        Me.TxtSelect2.SelectType = BCViews.txtSelect.enumTxtSelectType.EQ_ObjectID
        Me.TxtSelect2.ShowButtonAdd = False
        Me.TxtSelect2.ShowButtonClear = False
        Me.TxtSelect2.ShowButtonSelect = True
        Me.TxtSelect2.ShowCheckBox = False
        Me.TxtSelect2.ShowFullPath = False
        Me.TxtSelect2.ShowLabel = True
        Me.TxtSelect2.Size = New System.Drawing.Size(24, 20)
        Me.TxtSelect2.SQLCommandParameters = Nothing
        Me.TxtSelect2.SQLCommandText = Nothing
        Me.TxtSelect2.TabIndex = 3
        Me.TxtSelect2.TextBoxLeftMargin = 0
        Me.TxtSelect2.Visible = False
        '
        'txtDirectorName
        '
        Me.txtDirectorName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDirectorName.DefaultValue = ""
        Me.txtDirectorName.InputFormat = ""
        Me.txtDirectorName.InputType = BCBaseViews.BCTextBox.enumInputType.TextBox
        Me.txtDirectorName.IsCanBeEmpty = True
        Me.txtDirectorName.LabelText = "Vardas, pavardė:"
        Me.txtDirectorName.LeftMarginTextBox = 120
        Me.txtDirectorName.Location = New System.Drawing.Point(7, 44)
        Me.txtDirectorName.Name = "txtDirectorName"
        Me.txtDirectorName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDirectorName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtDirectorName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDirectorName.ReadOnlyTextBox = False
        Me.txtDirectorName.Size = New System.Drawing.Size(452, 20)
        Me.txtDirectorName.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtDirectorName.StringInputValidationCustomPattern = ""
        Me.txtDirectorName.TabIndex = 1
        Me.txtDirectorName.TextMaxLength = 32767
        Me.txtDirectorName.WithDecimals = True
        Me.txtDirectorName.WithNegative = False
        '
        'txtDirectorTitle
        '
        Me.txtDirectorTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDirectorTitle.DefaultValue = ""
        Me.txtDirectorTitle.InputFormat = ""
        Me.txtDirectorTitle.InputType = BCBaseViews.BCTextBox.enumInputType.TextBox
        Me.txtDirectorTitle.IsCanBeEmpty = True
        Me.txtDirectorTitle.LabelText = "Pareigų pavadinimas:"
        Me.txtDirectorTitle.LeftMarginTextBox = 120
        Me.txtDirectorTitle.Location = New System.Drawing.Point(7, 20)
        Me.txtDirectorTitle.Name = "txtDirectorTitle"
        Me.txtDirectorTitle.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDirectorTitle.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtDirectorTitle.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDirectorTitle.ReadOnlyTextBox = False
        Me.txtDirectorTitle.Size = New System.Drawing.Size(452, 20)
        Me.txtDirectorTitle.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtDirectorTitle.StringInputValidationCustomPattern = ""
        Me.txtDirectorTitle.TabIndex = 0
        Me.txtDirectorTitle.TextMaxLength = 32767
        Me.txtDirectorTitle.WithDecimals = True
        Me.txtDirectorTitle.WithNegative = False
        '
        'TxtSelect1
        '
        Me.TxtSelect1.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.VisibleInParenControl
        Me.TxtSelect1.AllowNull = True
        Me.TxtSelect1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSelect1.AutoComplete = False
        Me.TxtSelect1.AutoCompleteProcedure = ""
        Me.TxtSelect1.BCObjectUIO = Nothing
        Me.TxtSelect1.BindingObjectID = Nothing
        Me.TxtSelect1.BindingObjectIDDefault = Nothing
        Me.TxtSelect1.BindingObjectOID = ""
        Me.TxtSelect1.ColumnName = "ParentId"
        Me.TxtSelect1.ControlToAdjusting = Nothing
        Me.TxtSelect1.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.TxtSelect1.HierarchyStartOIDR = Nothing
        Me.TxtSelect1.IsValid = False
        Me.TxtSelect1.LabelText = ""
        Me.TxtSelect1.Location = New System.Drawing.Point(458, 19)
        Me.TxtSelect1.MultiObject = False
        Me.TxtSelect1.Name = "TxtSelect1"
        Me.TxtSelect1.NewObjectCloseAfterSave = True
        Me.TxtSelect1.NewObjectCreateEnable = False
        Me.TxtSelect1.Objects = Nothing
        Me.TxtSelect1.ParentControl = Nothing
        Me.TxtSelect1.SelectedObject = Nothing
        Me.TxtSelect1.SelectedRow = Nothing
        Me.TxtSelect1.SelectEnable = True
        Me.TxtSelect1.SelectType = BCViews.txtSelect.enumTxtSelectType.EQ_ObjectID
        Me.TxtSelect1.ShowButtonAdd = False
        Me.TxtSelect1.ShowButtonClear = False
        Me.TxtSelect1.ShowButtonSelect = True
        Me.TxtSelect1.ShowCheckBox = False
        Me.TxtSelect1.ShowFullPath = False
        Me.TxtSelect1.ShowLabel = True
        Me.TxtSelect1.Size = New System.Drawing.Size(24, 20)
        Me.TxtSelect1.SQLCommandParameters = Nothing
        Me.TxtSelect1.SQLCommandText = Nothing
        Me.TxtSelect1.TabIndex = 2
        Me.TxtSelect1.TextBoxLeftMargin = 0
        Me.TxtSelect1.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.TxtSelect3)
        Me.GroupBox2.Controls.Add(Me.txtUserName)
        Me.GroupBox2.Controls.Add(Me.txtUserTitle)
        Me.GroupBox2.Controls.Add(Me.TxtSelect4)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 169)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(488, 76)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Žiniaraštį tvirtinantis asmuo 2 (Darbdavys arba jo įgaliotas asmuo)"
        '
        'TxtSelect3
        '
        Me.TxtSelect3.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.VisibleInParenControl
        Me.TxtSelect3.AllowNull = True
        Me.TxtSelect3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSelect3.AutoComplete = False
        Me.TxtSelect3.AutoCompleteProcedure = ""
        Me.TxtSelect3.BCObjectUIO = Nothing
        Me.TxtSelect3.BindingObjectID = Nothing
        Me.TxtSelect3.BindingObjectIDDefault = Nothing
        Me.TxtSelect3.BindingObjectOID = ""
        Me.TxtSelect3.ColumnName = "ParentId"
        Me.TxtSelect3.ControlToAdjusting = Nothing
        Me.TxtSelect3.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.TxtSelect3.HierarchyStartOIDR = Nothing
        Me.TxtSelect3.IsValid = False
        Me.TxtSelect3.LabelText = ""
        Me.TxtSelect3.Location = New System.Drawing.Point(458, 44)
        Me.TxtSelect3.MultiObject = False
        Me.TxtSelect3.Name = "TxtSelect3"
        Me.TxtSelect3.NewObjectCloseAfterSave = True
        Me.TxtSelect3.NewObjectCreateEnable = False
        Me.TxtSelect3.Objects = Nothing
        Me.TxtSelect3.ParentControl = Nothing
        Me.TxtSelect3.SelectedObject = Nothing
        Me.TxtSelect3.SelectedRow = Nothing
        Me.TxtSelect3.SelectEnable = True
        Me.TxtSelect3.SelectType = BCViews.txtSelect.enumTxtSelectType.EQ_ObjectID
        Me.TxtSelect3.ShowButtonAdd = False
        Me.TxtSelect3.ShowButtonClear = False
        Me.TxtSelect3.ShowButtonSelect = True
        Me.TxtSelect3.ShowCheckBox = False
        Me.TxtSelect3.ShowFullPath = False
        Me.TxtSelect3.ShowLabel = True
        Me.TxtSelect3.Size = New System.Drawing.Size(24, 20)
        Me.TxtSelect3.SQLCommandParameters = Nothing
        Me.TxtSelect3.SQLCommandText = Nothing
        Me.TxtSelect3.TabIndex = 3
        Me.TxtSelect3.TextBoxLeftMargin = 0
        Me.TxtSelect3.Visible = False
        '
        'txtUserName
        '
        Me.txtUserName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUserName.Controls.Add(Me.BcTextBox)
        Me.txtUserName.DefaultValue = ""
        Me.txtUserName.InputFormat = ""
        Me.txtUserName.InputType = BCBaseViews.BCTextBox.enumInputType.TextBox
        Me.txtUserName.IsCanBeEmpty = True
        Me.txtUserName.LabelText = "Vardas, pavardė:"
        Me.txtUserName.LeftMarginTextBox = 120
        Me.txtUserName.Location = New System.Drawing.Point(7, 44)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUserName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtUserName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUserName.ReadOnlyTextBox = False
        Me.txtUserName.Size = New System.Drawing.Size(452, 20)
        Me.txtUserName.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtUserName.StringInputValidationCustomPattern = ""
        Me.txtUserName.TabIndex = 1
        Me.txtUserName.TextMaxLength = 32767
        Me.txtUserName.WithDecimals = True
        Me.txtUserName.WithNegative = False
        '
        'BcTextBox
        '
        Me.BcTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.BcTextBox.InputFormat = ""
        Me.BcTextBox.IsCanBeEmpty = True
        Me.BcTextBox.IsValid = True
        Me.BcTextBox.Location = New System.Drawing.Point(120, 0)
        Me.BcTextBox.Name = "BcTextBox"
        Me.BcTextBox.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BcTextBox.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.BcTextBox.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BcTextBox.Size = New System.Drawing.Size(331, 20)
        Me.BcTextBox.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.BcTextBox.StringInputValidationCustomPattern = ""
        Me.BcTextBox.TabIndex = 0
        Me.BcTextBox.WaterMark = ""
        '
        'txtUserTitle
        '
        Me.txtUserTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUserTitle.DefaultValue = ""
        Me.txtUserTitle.InputFormat = ""
        Me.txtUserTitle.InputType = BCBaseViews.BCTextBox.enumInputType.TextBox
        Me.txtUserTitle.IsCanBeEmpty = True
        Me.txtUserTitle.LabelText = "Pareigų pavadinimas:"
        Me.txtUserTitle.LeftMarginTextBox = 120
        Me.txtUserTitle.Location = New System.Drawing.Point(7, 20)
        Me.txtUserTitle.Name = "txtUserTitle"
        Me.txtUserTitle.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUserTitle.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtUserTitle.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUserTitle.ReadOnlyTextBox = False
        Me.txtUserTitle.Size = New System.Drawing.Size(452, 20)
        Me.txtUserTitle.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtUserTitle.StringInputValidationCustomPattern = ""
        Me.txtUserTitle.TabIndex = 0
        Me.txtUserTitle.TextMaxLength = 32767
        Me.txtUserTitle.WithDecimals = True
        Me.txtUserTitle.WithNegative = False
        '
        'TxtSelect4
        '
        Me.TxtSelect4.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.VisibleInParenControl
        Me.TxtSelect4.AllowNull = True
        Me.TxtSelect4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSelect4.AutoComplete = False
        Me.TxtSelect4.AutoCompleteProcedure = ""
        Me.TxtSelect4.BCObjectUIO = Nothing
        Me.TxtSelect4.BindingObjectID = Nothing
        Me.TxtSelect4.BindingObjectIDDefault = Nothing
        Me.TxtSelect4.BindingObjectOID = ""
        Me.TxtSelect4.ColumnName = "ParentId"
        Me.TxtSelect4.ControlToAdjusting = Nothing
        Me.TxtSelect4.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.TxtSelect4.HierarchyStartOIDR = Nothing
        Me.TxtSelect4.IsValid = False
        Me.TxtSelect4.LabelText = ""
        Me.TxtSelect4.Location = New System.Drawing.Point(458, 19)
        Me.TxtSelect4.MultiObject = False
        Me.TxtSelect4.Name = "TxtSelect4"
        Me.TxtSelect4.NewObjectCloseAfterSave = True
        Me.TxtSelect4.NewObjectCreateEnable = False
        Me.TxtSelect4.Objects = Nothing
        Me.TxtSelect4.ParentControl = Nothing
        Me.TxtSelect4.SelectedObject = Nothing
        Me.TxtSelect4.SelectedRow = Nothing
        Me.TxtSelect4.SelectEnable = True
        Me.TxtSelect4.SelectType = BCViews.txtSelect.enumTxtSelectType.EQ_ObjectID
        Me.TxtSelect4.ShowButtonAdd = False
        Me.TxtSelect4.ShowButtonClear = False
        Me.TxtSelect4.ShowButtonSelect = True
        Me.TxtSelect4.ShowCheckBox = False
        Me.TxtSelect4.ShowFullPath = False
        Me.TxtSelect4.ShowLabel = True
        Me.TxtSelect4.Size = New System.Drawing.Size(24, 20)
        Me.TxtSelect4.SQLCommandParameters = Nothing
        Me.TxtSelect4.SQLCommandText = Nothing
        Me.TxtSelect4.TabIndex = 2
        Me.TxtSelect4.TextBoxLeftMargin = 0
        Me.TxtSelect4.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.TxtSelect5)
        Me.GroupBox3.Controls.Add(Me.txtName1)
        Me.GroupBox3.Controls.Add(Me.txtTitle1)
        Me.GroupBox3.Controls.Add(Me.TxtSelect6)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 251)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(488, 76)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Žiniaraštį tvirtinantis asmuo 3 (Darbdavys arba jo įgaliotas asmuo)"
        '
        'TxtSelect5
        '
        Me.TxtSelect5.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.VisibleInParenControl
        Me.TxtSelect5.AllowNull = True
        Me.TxtSelect5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSelect5.AutoComplete = False
        Me.TxtSelect5.AutoCompleteProcedure = ""
        Me.TxtSelect5.BCObjectUIO = Nothing
        Me.TxtSelect5.BindingObjectID = Nothing
        Me.TxtSelect5.BindingObjectIDDefault = Nothing
        Me.TxtSelect5.BindingObjectOID = ""
        Me.TxtSelect5.ColumnName = "ParentId"
        Me.TxtSelect5.ControlToAdjusting = Nothing
        Me.TxtSelect5.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.TxtSelect5.HierarchyStartOIDR = Nothing
        Me.TxtSelect5.IsValid = False
        Me.TxtSelect5.LabelText = ""
        Me.TxtSelect5.Location = New System.Drawing.Point(458, 44)
        Me.TxtSelect5.MultiObject = False
        Me.TxtSelect5.Name = "TxtSelect5"
        Me.TxtSelect5.NewObjectCloseAfterSave = True
        Me.TxtSelect5.NewObjectCreateEnable = False
        Me.TxtSelect5.Objects = Nothing
        Me.TxtSelect5.ParentControl = Nothing
        Me.TxtSelect5.SelectedObject = Nothing
        Me.TxtSelect5.SelectedRow = Nothing
        Me.TxtSelect5.SelectEnable = True
        Me.TxtSelect5.SelectType = BCViews.txtSelect.enumTxtSelectType.EQ_ObjectID
        Me.TxtSelect5.ShowButtonAdd = False
        Me.TxtSelect5.ShowButtonClear = False
        Me.TxtSelect5.ShowButtonSelect = True
        Me.TxtSelect5.ShowCheckBox = False
        Me.TxtSelect5.ShowFullPath = False
        Me.TxtSelect5.ShowLabel = True
        Me.TxtSelect5.Size = New System.Drawing.Size(24, 20)
        Me.TxtSelect5.SQLCommandParameters = Nothing
        Me.TxtSelect5.SQLCommandText = Nothing
        Me.TxtSelect5.TabIndex = 3
        Me.TxtSelect5.TextBoxLeftMargin = 0
        Me.TxtSelect5.Visible = False
        '
        'txtName1
        '
        Me.txtName1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName1.DefaultValue = ""
        Me.txtName1.InputFormat = ""
        Me.txtName1.InputType = BCBaseViews.BCTextBox.enumInputType.TextBox
        Me.txtName1.IsCanBeEmpty = True
        Me.txtName1.LabelText = "Vardas, pavardė:"
        Me.txtName1.LeftMarginTextBox = 120
        Me.txtName1.Location = New System.Drawing.Point(7, 44)
        Me.txtName1.Name = "txtName1"
        Me.txtName1.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName1.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtName1.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName1.ReadOnlyTextBox = False
        Me.txtName1.Size = New System.Drawing.Size(452, 20)
        Me.txtName1.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtName1.StringInputValidationCustomPattern = ""
        Me.txtName1.TabIndex = 1
        Me.txtName1.TextMaxLength = 32767
        Me.txtName1.WithDecimals = True
        Me.txtName1.WithNegative = False
        '
        'txtTitle1
        '
        Me.txtTitle1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle1.Controls.Add(Me.BcTextBox1)
        Me.txtTitle1.DefaultValue = ""
        Me.txtTitle1.InputFormat = ""
        Me.txtTitle1.InputType = BCBaseViews.BCTextBox.enumInputType.TextBox
        Me.txtTitle1.IsCanBeEmpty = True
        Me.txtTitle1.LabelText = "Pareigų pavadinimas:"
        Me.txtTitle1.LeftMarginTextBox = 120
        Me.txtTitle1.Location = New System.Drawing.Point(7, 20)
        Me.txtTitle1.Name = "txtTitle1"
        Me.txtTitle1.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTitle1.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtTitle1.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTitle1.ReadOnlyTextBox = False
        Me.txtTitle1.Size = New System.Drawing.Size(452, 20)
        Me.txtTitle1.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtTitle1.StringInputValidationCustomPattern = ""
        Me.txtTitle1.TabIndex = 0
        Me.txtTitle1.TextMaxLength = 32767
        Me.txtTitle1.WithDecimals = True
        Me.txtTitle1.WithNegative = False
        '
        'BcTextBox1
        '
        Me.BcTextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.BcTextBox1.InputFormat = ""
        Me.BcTextBox1.IsCanBeEmpty = True
        Me.BcTextBox1.IsValid = True
        Me.BcTextBox1.Location = New System.Drawing.Point(120, 0)
        Me.BcTextBox1.Name = "BcTextBox1"
        Me.BcTextBox1.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BcTextBox1.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.BcTextBox1.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BcTextBox1.Size = New System.Drawing.Size(331, 20)
        Me.BcTextBox1.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.BcTextBox1.StringInputValidationCustomPattern = ""
        Me.BcTextBox1.TabIndex = 0
        Me.BcTextBox1.WaterMark = ""
        '
        'TxtSelect6
        '
        Me.TxtSelect6.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.VisibleInParenControl
        Me.TxtSelect6.AllowNull = True
        Me.TxtSelect6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSelect6.AutoComplete = False
        Me.TxtSelect6.AutoCompleteProcedure = ""
        Me.TxtSelect6.BCObjectUIO = Nothing
        Me.TxtSelect6.BindingObjectID = Nothing
        Me.TxtSelect6.BindingObjectIDDefault = Nothing
        Me.TxtSelect6.BindingObjectOID = ""
        Me.TxtSelect6.ColumnName = "ParentId"
        Me.TxtSelect6.Controls.Add(Me.BcTextBox2)
        Me.TxtSelect6.ControlToAdjusting = Nothing
        Me.TxtSelect6.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.TxtSelect6.HierarchyStartOIDR = Nothing
        Me.TxtSelect6.IsValid = False
        Me.TxtSelect6.LabelText = ""
        Me.TxtSelect6.Location = New System.Drawing.Point(458, 19)
        Me.TxtSelect6.MultiObject = False
        Me.TxtSelect6.Name = "TxtSelect6"
        Me.TxtSelect6.NewObjectCloseAfterSave = True
        Me.TxtSelect6.NewObjectCreateEnable = False
        Me.TxtSelect6.Objects = Nothing
        Me.TxtSelect6.ParentControl = Nothing
        Me.TxtSelect6.SelectedObject = Nothing
        Me.TxtSelect6.SelectedRow = Nothing
        Me.TxtSelect6.SelectEnable = True
        Me.TxtSelect6.SelectType = BCViews.txtSelect.enumTxtSelectType.EQ_ObjectID
        Me.TxtSelect6.ShowButtonAdd = False
        Me.TxtSelect6.ShowButtonClear = False
        Me.TxtSelect6.ShowButtonSelect = True
        Me.TxtSelect6.ShowCheckBox = False
        Me.TxtSelect6.ShowFullPath = False
        Me.TxtSelect6.ShowLabel = True
        Me.TxtSelect6.Size = New System.Drawing.Size(24, 20)
        Me.TxtSelect6.SQLCommandParameters = Nothing
        Me.TxtSelect6.SQLCommandText = Nothing
        Me.TxtSelect6.TabIndex = 2
        Me.TxtSelect6.TextBoxLeftMargin = 0
        Me.TxtSelect6.Visible = False
        '
        'BcTextBox2
        '
        Me.BcTextBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcTextBox2.BackColor = System.Drawing.SystemColors.Control
        Me.BcTextBox2.InputFormat = ""
        Me.BcTextBox2.IsCanBeEmpty = True
        Me.BcTextBox2.IsValid = True
        Me.BcTextBox2.Location = New System.Drawing.Point(2, 0)
        Me.BcTextBox2.Margin = New System.Windows.Forms.Padding(0)
        Me.BcTextBox2.Name = "BcTextBox2"
        Me.BcTextBox2.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BcTextBox2.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.BcTextBox2.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BcTextBox2.ReadOnly = True
        Me.BcTextBox2.Size = New System.Drawing.Size(0, 20)
        Me.BcTextBox2.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.BcTextBox2.StringInputValidationCustomPattern = ""
        Me.BcTextBox2.TabIndex = 0
        Me.BcTextBox2.TabStop = False
        Me.BcTextBox2.WaterMark = ""
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.TxtSelect7)
        Me.GroupBox4.Controls.Add(Me.txtName2)
        Me.GroupBox4.Controls.Add(Me.txtTitle2)
        Me.GroupBox4.Controls.Add(Me.TxtSelect8)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 333)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(488, 76)
        Me.GroupBox4.TabIndex = 9
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Žiniaraštį tvirtinantis asmuo 4 (Darbdavys arba jo įgaliotas asmuo)"
        '
        'TxtSelect7
        '
        Me.TxtSelect7.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.VisibleInParenControl
        Me.TxtSelect7.AllowNull = True
        Me.TxtSelect7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSelect7.AutoComplete = False
        Me.TxtSelect7.AutoCompleteProcedure = ""
        Me.TxtSelect7.BCObjectUIO = Nothing
        Me.TxtSelect7.BindingObjectID = Nothing
        Me.TxtSelect7.BindingObjectIDDefault = Nothing
        Me.TxtSelect7.BindingObjectOID = ""
        Me.TxtSelect7.ColumnName = "ParentId"
        Me.TxtSelect7.Controls.Add(Me.BcTextBox3)
        Me.TxtSelect7.ControlToAdjusting = Nothing
        Me.TxtSelect7.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.TxtSelect7.HierarchyStartOIDR = Nothing
        Me.TxtSelect7.IsValid = False
        Me.TxtSelect7.LabelText = ""
        Me.TxtSelect7.Location = New System.Drawing.Point(458, 44)
        Me.TxtSelect7.MultiObject = False
        Me.TxtSelect7.Name = "TxtSelect7"
        Me.TxtSelect7.NewObjectCloseAfterSave = True
        Me.TxtSelect7.NewObjectCreateEnable = False
        Me.TxtSelect7.Objects = Nothing
        Me.TxtSelect7.ParentControl = Nothing
        Me.TxtSelect7.SelectedObject = Nothing
        Me.TxtSelect7.SelectedRow = Nothing
        Me.TxtSelect7.SelectEnable = True
        Me.TxtSelect7.SelectType = BCViews.txtSelect.enumTxtSelectType.EQ_ObjectID
        Me.TxtSelect7.ShowButtonAdd = False
        Me.TxtSelect7.ShowButtonClear = False
        Me.TxtSelect7.ShowButtonSelect = True
        Me.TxtSelect7.ShowCheckBox = False
        Me.TxtSelect7.ShowFullPath = False
        Me.TxtSelect7.ShowLabel = True
        Me.TxtSelect7.Size = New System.Drawing.Size(24, 20)
        Me.TxtSelect7.SQLCommandParameters = Nothing
        Me.TxtSelect7.SQLCommandText = Nothing
        Me.TxtSelect7.TabIndex = 3
        Me.TxtSelect7.TextBoxLeftMargin = 0
        Me.TxtSelect7.Visible = False
        '
        'BcTextBox3
        '
        Me.BcTextBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcTextBox3.BackColor = System.Drawing.SystemColors.Control
        Me.BcTextBox3.InputFormat = ""
        Me.BcTextBox3.IsCanBeEmpty = True
        Me.BcTextBox3.IsValid = True
        Me.BcTextBox3.Location = New System.Drawing.Point(2, 0)
        Me.BcTextBox3.Margin = New System.Windows.Forms.Padding(0)
        Me.BcTextBox3.Name = "BcTextBox3"
        Me.BcTextBox3.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BcTextBox3.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.BcTextBox3.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BcTextBox3.ReadOnly = True
        Me.BcTextBox3.Size = New System.Drawing.Size(0, 20)
        Me.BcTextBox3.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.BcTextBox3.StringInputValidationCustomPattern = ""
        Me.BcTextBox3.TabIndex = 0
        Me.BcTextBox3.WaterMark = ""
        '
        'txtName2
        '
        Me.txtName2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName2.Controls.Add(Me.BcTextBox4)
        Me.txtName2.DefaultValue = ""
        Me.txtName2.InputFormat = ""
        Me.txtName2.InputType = BCBaseViews.BCTextBox.enumInputType.TextBox
        Me.txtName2.IsCanBeEmpty = True
        Me.txtName2.LabelText = "Vardas, pavardė:"
        Me.txtName2.LeftMarginTextBox = 120
        Me.txtName2.Location = New System.Drawing.Point(7, 44)
        Me.txtName2.Name = "txtName2"
        Me.txtName2.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName2.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtName2.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName2.ReadOnlyTextBox = False
        Me.txtName2.Size = New System.Drawing.Size(452, 20)
        Me.txtName2.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtName2.StringInputValidationCustomPattern = ""
        Me.txtName2.TabIndex = 1
        Me.txtName2.TextMaxLength = 32767
        Me.txtName2.WithDecimals = True
        Me.txtName2.WithNegative = False
        '
        'BcTextBox4
        '
        Me.BcTextBox4.BackColor = System.Drawing.SystemColors.Window
        Me.BcTextBox4.InputFormat = ""
        Me.BcTextBox4.IsCanBeEmpty = True
        Me.BcTextBox4.IsValid = True
        Me.BcTextBox4.Location = New System.Drawing.Point(120, 0)
        Me.BcTextBox4.Name = "BcTextBox4"
        Me.BcTextBox4.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BcTextBox4.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.BcTextBox4.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BcTextBox4.Size = New System.Drawing.Size(331, 20)
        Me.BcTextBox4.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.BcTextBox4.StringInputValidationCustomPattern = ""
        Me.BcTextBox4.TabIndex = 0
        Me.BcTextBox4.WaterMark = ""
        '
        'txtTitle2
        '
        Me.txtTitle2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle2.Controls.Add(Me.BcTextBox5)
        Me.txtTitle2.DefaultValue = ""
        Me.txtTitle2.InputFormat = ""
        Me.txtTitle2.InputType = BCBaseViews.BCTextBox.enumInputType.TextBox
        Me.txtTitle2.IsCanBeEmpty = True
        Me.txtTitle2.LabelText = "Pareigų pavadinimas:"
        Me.txtTitle2.LeftMarginTextBox = 120
        Me.txtTitle2.Location = New System.Drawing.Point(7, 20)
        Me.txtTitle2.Name = "txtTitle2"
        Me.txtTitle2.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTitle2.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtTitle2.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTitle2.ReadOnlyTextBox = False
        Me.txtTitle2.Size = New System.Drawing.Size(452, 20)
        Me.txtTitle2.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtTitle2.StringInputValidationCustomPattern = ""
        Me.txtTitle2.TabIndex = 0
        Me.txtTitle2.TextMaxLength = 32767
        Me.txtTitle2.WithDecimals = True
        Me.txtTitle2.WithNegative = False
        '
        'BcTextBox5
        '
        Me.BcTextBox5.BackColor = System.Drawing.SystemColors.Window
        Me.BcTextBox5.InputFormat = ""
        Me.BcTextBox5.IsCanBeEmpty = True
        Me.BcTextBox5.IsValid = True
        Me.BcTextBox5.Location = New System.Drawing.Point(120, 0)
        Me.BcTextBox5.Name = "BcTextBox5"
        Me.BcTextBox5.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BcTextBox5.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.BcTextBox5.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BcTextBox5.Size = New System.Drawing.Size(331, 20)
        Me.BcTextBox5.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.BcTextBox5.StringInputValidationCustomPattern = ""
        Me.BcTextBox5.TabIndex = 0
        Me.BcTextBox5.WaterMark = ""
        '
        'TxtSelect8
        '
        Me.TxtSelect8.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.VisibleInParenControl
        Me.TxtSelect8.AllowNull = True
        Me.TxtSelect8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSelect8.AutoComplete = False
        Me.TxtSelect8.AutoCompleteProcedure = ""
        Me.TxtSelect8.BCObjectUIO = Nothing
        Me.TxtSelect8.BindingObjectID = Nothing
        Me.TxtSelect8.BindingObjectIDDefault = Nothing
        Me.TxtSelect8.BindingObjectOID = ""
        Me.TxtSelect8.ColumnName = "ParentId"
        Me.TxtSelect8.Controls.Add(Me.BcTextBox6)
        Me.TxtSelect8.ControlToAdjusting = Nothing
        Me.TxtSelect8.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.TxtSelect8.HierarchyStartOIDR = Nothing
        Me.TxtSelect8.IsValid = False
        Me.TxtSelect8.LabelText = ""
        Me.TxtSelect8.Location = New System.Drawing.Point(458, 19)
        Me.TxtSelect8.MultiObject = False
        Me.TxtSelect8.Name = "TxtSelect8"
        Me.TxtSelect8.NewObjectCloseAfterSave = True
        Me.TxtSelect8.NewObjectCreateEnable = False
        Me.TxtSelect8.Objects = Nothing
        Me.TxtSelect8.ParentControl = Nothing
        Me.TxtSelect8.SelectedObject = Nothing
        Me.TxtSelect8.SelectedRow = Nothing
        Me.TxtSelect8.SelectEnable = True
        Me.TxtSelect8.SelectType = BCViews.txtSelect.enumTxtSelectType.EQ_ObjectID
        Me.TxtSelect8.ShowButtonAdd = False
        Me.TxtSelect8.ShowButtonClear = False
        Me.TxtSelect8.ShowButtonSelect = True
        Me.TxtSelect8.ShowCheckBox = False
        Me.TxtSelect8.ShowFullPath = False
        Me.TxtSelect8.ShowLabel = True
        Me.TxtSelect8.Size = New System.Drawing.Size(24, 20)
        Me.TxtSelect8.SQLCommandParameters = Nothing
        Me.TxtSelect8.SQLCommandText = Nothing
        Me.TxtSelect8.TabIndex = 2
        Me.TxtSelect8.TextBoxLeftMargin = 0
        Me.TxtSelect8.Visible = False
        '
        'BcTextBox6
        '
        Me.BcTextBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcTextBox6.BackColor = System.Drawing.SystemColors.Control
        Me.BcTextBox6.InputFormat = ""
        Me.BcTextBox6.IsCanBeEmpty = True
        Me.BcTextBox6.IsValid = True
        Me.BcTextBox6.Location = New System.Drawing.Point(2, 0)
        Me.BcTextBox6.Margin = New System.Windows.Forms.Padding(0)
        Me.BcTextBox6.Name = "BcTextBox6"
        Me.BcTextBox6.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BcTextBox6.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.BcTextBox6.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BcTextBox6.ReadOnly = True
        Me.BcTextBox6.Size = New System.Drawing.Size(0, 20)
        Me.BcTextBox6.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.BcTextBox6.StringInputValidationCustomPattern = ""
        Me.BcTextBox6.TabIndex = 0
        Me.BcTextBox6.TabStop = False
        Me.BcTextBox6.WaterMark = ""
        '
        'BcLineWithLabel2
        '
        Me.BcLineWithLabel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.BcLineWithLabel2.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel2.LabelMargin = 5
        Me.BcLineWithLabel2.LabelText = "Bendri nustatymai"
        Me.BcLineWithLabel2.LineColor = System.Drawing.Color.DarkGray
        Me.BcLineWithLabel2.LineMargin = 3
        Me.BcLineWithLabel2.Location = New System.Drawing.Point(5, 24)
        Me.BcLineWithLabel2.Name = "BcLineWithLabel2"
        Me.BcLineWithLabel2.Size = New System.Drawing.Size(487, 13)
        Me.BcLineWithLabel2.TabIndex = 10
        '
        'chkThreeLines
        '
        Me.chkThreeLines.AutoSize = True
        Me.chkThreeLines.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkThreeLines.Location = New System.Drawing.Point(10, 43)
        Me.chkThreeLines.Name = "chkThreeLines"
        Me.chkThreeLines.Size = New System.Drawing.Size(187, 17)
        Me.chkThreeLines.TabIndex = 12
        Me.chkThreeLines.Text = "Spausdinti visas žiniaraščio eilutes"
        Me.chkThreeLines.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(208, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(192, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "( kiekvienam darbuotojui po tris eilutes )"
        '
        'frmPersonalTimeTableSettings
        '
        Me.Controls.Add(Me.chkThreeLines)
        Me.Controls.Add(Me.BcLineWithLabel2)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.BcLineWithLabel1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmPersonalTimeTableSettings"
        Me.Size = New System.Drawing.Size(495, 444)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.BcLineWithLabel1, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.GroupBox3, 0)
        Me.Controls.SetChildIndex(Me.GroupBox4, 0)
        Me.Controls.SetChildIndex(Me.BcLineWithLabel2, 0)
        Me.Controls.SetChildIndex(Me.chkThreeLines, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.txtUserName.ResumeLayout(False)
        Me.txtUserName.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.txtTitle1.ResumeLayout(False)
        Me.txtTitle1.PerformLayout()
        Me.TxtSelect6.ResumeLayout(False)
        Me.TxtSelect6.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.TxtSelect7.ResumeLayout(False)
        Me.TxtSelect7.PerformLayout()
        Me.txtName2.ResumeLayout(False)
        Me.txtName2.PerformLayout()
        Me.txtTitle2.ResumeLayout(False)
        Me.txtTitle2.PerformLayout()
        Me.TxtSelect8.ResumeLayout(False)
        Me.TxtSelect8.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BcLineWithLabel1 As BCBaseViews.BCLineWithLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDirectorName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtDirectorTitle As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents TxtSelect2 As BCViews.txtSelect
    Friend WithEvents TxtSelect1 As BCViews.txtSelect
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtSelect3 As BCViews.txtSelect
    Friend WithEvents txtUserName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents BcTextBox As BCBaseViews.BCTextBox
    Friend WithEvents txtUserTitle As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents TxtSelect4 As BCViews.txtSelect
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtSelect5 As BCViews.txtSelect
    Friend WithEvents txtName1 As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtTitle1 As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents BcTextBox1 As BCBaseViews.BCTextBox
    Friend WithEvents TxtSelect6 As BCViews.txtSelect
    Friend WithEvents BcTextBox2 As BCBaseViews.BCTextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtSelect7 As BCViews.txtSelect
    Friend WithEvents BcTextBox3 As BCBaseViews.BCTextBox
    Friend WithEvents txtName2 As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents BcTextBox4 As BCBaseViews.BCTextBox
    Friend WithEvents txtTitle2 As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents BcTextBox5 As BCBaseViews.BCTextBox
    Friend WithEvents TxtSelect8 As BCViews.txtSelect
    Friend WithEvents BcTextBox6 As BCBaseViews.BCTextBox
    Friend WithEvents BcLineWithLabel2 As BCBaseViews.BCLineWithLabel
    Friend WithEvents chkThreeLines As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
