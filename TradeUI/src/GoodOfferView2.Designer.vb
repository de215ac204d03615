<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GoodOfferView2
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
        Me.components = New System.ComponentModel.Container()
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.grpGood = New System.Windows.Forms.GroupBox()
        Me.btnCode = New BCViews.BCButton()
        Me.txtComment = New BCBaseViews.BCTextBox(Me.components)
        Me.txtCode = New BCBaseViews.BCTextBox(Me.components)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSGood = New BCViews.txtSelect()
        Me.txtParent = New BCBaseViews.BCTextBox(Me.components)
        Me.plnLocation = New System.Windows.Forms.Panel()
        Me.grbLocation = New System.Windows.Forms.GroupBox()
        Me.gpbSum = New System.Windows.Forms.GroupBox()
        Me.txtSumWithVAT = New BCBaseViews.BCTextBox(Me.components)
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtSumVAT = New BCBaseViews.BCTextBox(Me.components)
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtSum = New BCBaseViews.BCTextBox(Me.components)
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkVatFlag = New System.Windows.Forms.CheckBox()
        Me.btnDiscount = New BCViews.BCButton()
        Me.txtVATFactor = New BCBaseViews.BCTextBox(Me.components)
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtDiscount = New BCBaseViews.BCTextBox(Me.components)
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtSumWithOutDiscount = New BCBaseViews.BCTextBox(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.grbPrice = New System.Windows.Forms.GroupBox()
        Me.chkWithVat = New System.Windows.Forms.CheckBox()
        Me.btnMeasure = New BCViews.BCButton()
        Me.txtMeasure = New BCBaseViews.BCTextBox(Me.components)
        Me.btnPrice = New BCViews.BCButton()
        Me.txtPrice = New BCBaseViews.BCTextBox(Me.components)
        Me.txtAmount = New BCBaseViews.BCTextBox(Me.components)
        Me.lblCaptionPrice = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.mnuCodeSearch = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuMeasure = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPrice = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDiscounts = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tlpMain.SuspendLayout()
        Me.grpGood.SuspendLayout()
        Me.txtSGood.SuspendLayout()
        Me.plnLocation.SuspendLayout()
        Me.gpbSum.SuspendLayout()
        Me.grbPrice.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(518, 254)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(605, 254)
        '
        'tlpMain
        '
        Me.tlpMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpMain.ColumnCount = 2
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpMain.Controls.Add(Me.grpGood, 0, 0)
        Me.tlpMain.Controls.Add(Me.plnLocation, 1, 0)
        Me.tlpMain.Controls.Add(Me.gpbSum, 1, 1)
        Me.tlpMain.Controls.Add(Me.grbPrice, 0, 1)
        Me.tlpMain.Location = New System.Drawing.Point(2, 2)
        Me.tlpMain.Name = "tlpMain"
        Me.tlpMain.RowCount = 2
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.Size = New System.Drawing.Size(689, 243)
        Me.tlpMain.TabIndex = 101
        '
        'grpGood
        '
        Me.grpGood.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpGood.Controls.Add(Me.btnCode)
        Me.grpGood.Controls.Add(Me.txtComment)
        Me.grpGood.Controls.Add(Me.txtCode)
        Me.grpGood.Controls.Add(Me.Label3)
        Me.grpGood.Controls.Add(Me.Label2)
        Me.grpGood.Controls.Add(Me.Label1)
        Me.grpGood.Controls.Add(Me.txtSGood)
        Me.grpGood.Location = New System.Drawing.Point(3, 3)
        Me.grpGood.Name = "grpGood"
        Me.grpGood.Size = New System.Drawing.Size(338, 83)
        Me.grpGood.TabIndex = 7
        Me.grpGood.TabStop = False
        Me.grpGood.Text = "Prekė"
        '
        'btnCode
        '
        Me.btnCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCode.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.[Default]
        Me.btnCode.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnCode.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnCode.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnCode.Location = New System.Drawing.Point(313, 34)
        Me.btnCode.Name = "btnCode"
        Me.btnCode.PenWidth = 2.0!
        Me.btnCode.Size = New System.Drawing.Size(21, 20)
        Me.btnCode.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnCode.TabIndex = 2
        Me.btnCode.UseVisualStyleBackColor = True
        '
        'txtComment
        '
        Me.txtComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComment.BackColor = System.Drawing.SystemColors.Window
        Me.txtComment.InputFormat = ""
        Me.txtComment.IsCanBeEmpty = True
        Me.txtComment.IsValid = True
        Me.txtComment.Location = New System.Drawing.Point(73, 56)
        Me.txtComment.MaxLength = 254
        Me.txtComment.Name = "txtComment"
        Me.txtComment.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtComment.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtComment.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtComment.Size = New System.Drawing.Size(237, 20)
        Me.txtComment.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtComment.StringInputValidationCustomPattern = ""
        Me.txtComment.TabIndex = 3
        Me.txtComment.WaterMark = ""
        '
        'txtCode
        '
        Me.txtCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtCode.InputFormat = ""
        Me.txtCode.IsCanBeEmpty = True
        Me.txtCode.IsValid = True
        Me.txtCode.Location = New System.Drawing.Point(73, 34)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCode.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtCode.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCode.Size = New System.Drawing.Size(237, 20)
        Me.txtCode.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtCode.StringInputValidationCustomPattern = ""
        Me.txtCode.TabIndex = 1
        Me.txtCode.WaterMark = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Komentaras"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Kodas"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Pavadinimas"
        '
        'txtSGood
        '
        Me.txtSGood.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.AutoSize
        Me.txtSGood.AllowNull = False
        Me.txtSGood.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSGood.AutoComplete = False
        Me.txtSGood.AutoCompleteProcedure = ""
        Me.txtSGood.BCObjectUIO = Nothing
        Me.txtSGood.BindingObjectID = Nothing
        Me.txtSGood.BindingObjectIDDefault = Nothing
        Me.txtSGood.BindingObjectOID = ""
        Me.txtSGood.BindingObjectOIDR = Nothing
        Me.txtSGood.BindingObjectOIDRDefault = Nothing
        Me.txtSGood.ColumnName = "ParentId"
        Me.txtSGood.Controls.Add(Me.txtParent)
        Me.txtSGood.ControlToAdjusting = Nothing
        Me.txtSGood.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSGood.HierarchyShow = True
        Me.txtSGood.HierarchyStartOIDR = Nothing
        Me.txtSGood.IsValid = False
        Me.txtSGood.LabelText = ""
        Me.txtSGood.Location = New System.Drawing.Point(73, 12)
        Me.txtSGood.MultiObject = False
        Me.txtSGood.Name = "txtSGood"
        Me.txtSGood.NewObjectCloseAfterSave = True
        Me.txtSGood.NewObjectCreateEnable = False
        Me.txtSGood.Objects = Nothing
        Me.txtSGood.ParentControl = Nothing
        Me.txtSGood.SelectedObject = Nothing
        Me.txtSGood.SelectedRow = Nothing
        Me.txtSGood.SelectEnable = True
        Me.txtSGood.SelectType = BCViews.txtSelect.enumTxtSelectType.SelectText
        Me.txtSGood.ShowButtonAdd = False
        Me.txtSGood.ShowButtonClear = False
        Me.txtSGood.ShowButtonSelect = True
        Me.txtSGood.ShowCheckBox = False
        Me.txtSGood.ShowFullPath = False
        Me.txtSGood.ShowLabel = False
        Me.txtSGood.Size = New System.Drawing.Size(261, 20)
        Me.txtSGood.SQLCommandParameters = Nothing
        Me.txtSGood.SQLCommandText = Nothing
        Me.txtSGood.TabIndex = 0
        Me.txtSGood.TextBoxLeftMargin = 0
        '
        'txtParent
        '
        Me.txtParent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtParent.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtParent.InputFormat = ""
        Me.txtParent.IsCanBeEmpty = False
        Me.txtParent.IsValid = False
        Me.txtParent.Location = New System.Drawing.Point(0, 0)
        Me.txtParent.Margin = New System.Windows.Forms.Padding(0)
        Me.txtParent.Name = "txtParent"
        Me.txtParent.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtParent.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.txtParent.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtParent.ReadOnly = True
        Me.txtParent.Size = New System.Drawing.Size(178, 20)
        Me.txtParent.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtParent.StringInputValidationCustomPattern = ""
        Me.txtParent.TabIndex = 3
        Me.txtParent.WaterMark = ""
        '
        'plnLocation
        '
        Me.plnLocation.Controls.Add(Me.grbLocation)
        Me.plnLocation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.plnLocation.Location = New System.Drawing.Point(347, 3)
        Me.plnLocation.Name = "plnLocation"
        Me.plnLocation.Size = New System.Drawing.Size(339, 84)
        Me.plnLocation.TabIndex = 0
        '
        'grbLocation
        '
        Me.grbLocation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbLocation.Location = New System.Drawing.Point(0, 0)
        Me.grbLocation.Name = "grbLocation"
        Me.grbLocation.Padding = New System.Windows.Forms.Padding(0)
        Me.grbLocation.Size = New System.Drawing.Size(339, 84)
        Me.grbLocation.TabIndex = 6
        Me.grbLocation.TabStop = False
        '
        'gpbSum
        '
        Me.gpbSum.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpbSum.Controls.Add(Me.txtSumWithVAT)
        Me.gpbSum.Controls.Add(Me.Label13)
        Me.gpbSum.Controls.Add(Me.txtSumVAT)
        Me.gpbSum.Controls.Add(Me.Label12)
        Me.gpbSum.Controls.Add(Me.txtSum)
        Me.gpbSum.Controls.Add(Me.Label11)
        Me.gpbSum.Controls.Add(Me.chkVatFlag)
        Me.gpbSum.Controls.Add(Me.btnDiscount)
        Me.gpbSum.Controls.Add(Me.txtVATFactor)
        Me.gpbSum.Controls.Add(Me.Label10)
        Me.gpbSum.Controls.Add(Me.txtDiscount)
        Me.gpbSum.Controls.Add(Me.Label9)
        Me.gpbSum.Controls.Add(Me.txtSumWithOutDiscount)
        Me.gpbSum.Controls.Add(Me.Label4)
        Me.gpbSum.Location = New System.Drawing.Point(347, 93)
        Me.gpbSum.Name = "gpbSum"
        Me.gpbSum.Size = New System.Drawing.Size(339, 147)
        Me.gpbSum.TabIndex = 9
        Me.gpbSum.TabStop = False
        Me.gpbSum.Text = "Suma"
        '
        'txtSumWithVAT
        '
        Me.txtSumWithVAT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSumWithVAT.BackColor = System.Drawing.SystemColors.Control
        Me.txtSumWithVAT.InputFormat = "{0:#0.00}"
        Me.txtSumWithVAT.InputType = BCBaseViews.BCTextBox.enumInputType.DecimalInput
        Me.txtSumWithVAT.IsCanBeEmpty = True
        Me.txtSumWithVAT.IsValid = True
        Me.txtSumWithVAT.Location = New System.Drawing.Point(104, 121)
        Me.txtSumWithVAT.Name = "txtSumWithVAT"
        Me.txtSumWithVAT.NumericValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtSumWithVAT.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtSumWithVAT.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSumWithVAT.ReadOnly = True
        Me.txtSumWithVAT.Size = New System.Drawing.Size(209, 20)
        Me.txtSumWithVAT.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtSumWithVAT.StringInputValidationCustomPattern = ""
        Me.txtSumWithVAT.TabIndex = 16
        Me.txtSumWithVAT.TabStop = False
        Me.txtSumWithVAT.Text = "0,00"
        Me.txtSumWithVAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSumWithVAT.WaterMark = ""
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(4, 125)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(74, 13)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "Suma su PVM"
        '
        'txtSumVAT
        '
        Me.txtSumVAT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSumVAT.BackColor = System.Drawing.SystemColors.Control
        Me.txtSumVAT.InputFormat = "{0:#0.00###}"
        Me.txtSumVAT.InputType = BCBaseViews.BCTextBox.enumInputType.DecimalInput
        Me.txtSumVAT.IsCanBeEmpty = True
        Me.txtSumVAT.IsValid = True
        Me.txtSumVAT.Location = New System.Drawing.Point(104, 99)
        Me.txtSumVAT.Name = "txtSumVAT"
        Me.txtSumVAT.NumericValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtSumVAT.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtSumVAT.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSumVAT.ReadOnly = True
        Me.txtSumVAT.Size = New System.Drawing.Size(209, 20)
        Me.txtSumVAT.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtSumVAT.StringInputValidationCustomPattern = ""
        Me.txtSumVAT.TabIndex = 14
        Me.txtSumVAT.TabStop = False
        Me.txtSumVAT.Text = "0,00"
        Me.txtSumVAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSumVAT.WaterMark = ""
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(4, 103)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(58, 13)
        Me.Label12.TabIndex = 13
        Me.Label12.Text = "PVM suma"
        '
        'txtSum
        '
        Me.txtSum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSum.BackColor = System.Drawing.SystemColors.Control
        Me.txtSum.InputFormat = "{0:#0.00}"
        Me.txtSum.InputType = BCBaseViews.BCTextBox.enumInputType.DecimalInput
        Me.txtSum.IsCanBeEmpty = True
        Me.txtSum.IsValid = True
        Me.txtSum.Location = New System.Drawing.Point(104, 55)
        Me.txtSum.Name = "txtSum"
        Me.txtSum.NumericValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtSum.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtSum.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSum.ReadOnly = True
        Me.txtSum.Size = New System.Drawing.Size(209, 20)
        Me.txtSum.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtSum.StringInputValidationCustomPattern = ""
        Me.txtSum.TabIndex = 12
        Me.txtSum.TabStop = False
        Me.txtSum.Text = "0,00"
        Me.txtSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSum.WaterMark = ""
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(4, 59)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(34, 13)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "Suma"
        '
        'chkVatFlag
        '
        Me.chkVatFlag.AutoSize = True
        Me.chkVatFlag.Location = New System.Drawing.Point(82, 82)
        Me.chkVatFlag.Name = "chkVatFlag"
        Me.chkVatFlag.Size = New System.Drawing.Size(15, 14)
        Me.chkVatFlag.TabIndex = 11
        Me.chkVatFlag.UseVisualStyleBackColor = True
        '
        'btnDiscount
        '
        Me.btnDiscount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDiscount.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.[Default]
        Me.btnDiscount.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnDiscount.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnDiscount.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnDiscount.Location = New System.Drawing.Point(315, 34)
        Me.btnDiscount.Name = "btnDiscount"
        Me.btnDiscount.PenWidth = 2.0!
        Me.btnDiscount.Size = New System.Drawing.Size(21, 20)
        Me.btnDiscount.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnDiscount.TabIndex = 9
        Me.btnDiscount.TabStop = False
        Me.btnDiscount.UseVisualStyleBackColor = True
        '
        'txtVATFactor
        '
        Me.txtVATFactor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVATFactor.BackColor = System.Drawing.SystemColors.Window
        Me.txtVATFactor.DefaultValue = "0"
        Me.txtVATFactor.InputFormat = "#0"
        Me.txtVATFactor.InputType = BCBaseViews.BCTextBox.enumInputType.DecimalInput
        Me.txtVATFactor.IsCanBeEmpty = False
        Me.txtVATFactor.IsValid = True
        Me.txtVATFactor.Location = New System.Drawing.Point(104, 77)
        Me.txtVATFactor.Name = "txtVATFactor"
        Me.txtVATFactor.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtVATFactor.RangeMax = New Decimal(New Integer() {25, 0, 0, 0})
        Me.txtVATFactor.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtVATFactor.Size = New System.Drawing.Size(209, 20)
        Me.txtVATFactor.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtVATFactor.StringInputValidationCustomPattern = ""
        Me.txtVATFactor.TabIndex = 8
        Me.txtVATFactor.TabStop = False
        Me.txtVATFactor.Text = "0"
        Me.txtVATFactor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtVATFactor.WaterMark = ""
        Me.txtVATFactor.WithDecimals = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(4, 81)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 13)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "PVM %"
        '
        'txtDiscount
        '
        Me.txtDiscount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDiscount.BackColor = System.Drawing.SystemColors.Window
        Me.txtDiscount.DefaultValue = "0"
        Me.txtDiscount.InputFormat = "#0.##"
        Me.txtDiscount.InputType = BCBaseViews.BCTextBox.enumInputType.DecimalInput
        Me.txtDiscount.IsCanBeEmpty = True
        Me.txtDiscount.IsValid = True
        Me.txtDiscount.Location = New System.Drawing.Point(104, 33)
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDiscount.RangeMax = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtDiscount.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDiscount.Size = New System.Drawing.Size(209, 20)
        Me.txtDiscount.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtDiscount.StringInputValidationCustomPattern = ""
        Me.txtDiscount.TabIndex = 10
        Me.txtDiscount.Text = "0"
        Me.txtDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDiscount.WaterMark = ""
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(4, 37)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(57, 13)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Nuolaida%"
        '
        'txtSumWithOutDiscount
        '
        Me.txtSumWithOutDiscount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSumWithOutDiscount.BackColor = System.Drawing.SystemColors.Control
        Me.txtSumWithOutDiscount.InputFormat = "{0:#0.00}"
        Me.txtSumWithOutDiscount.InputType = BCBaseViews.BCTextBox.enumInputType.DecimalInput
        Me.txtSumWithOutDiscount.IsCanBeEmpty = True
        Me.txtSumWithOutDiscount.IsValid = True
        Me.txtSumWithOutDiscount.Location = New System.Drawing.Point(104, 11)
        Me.txtSumWithOutDiscount.Name = "txtSumWithOutDiscount"
        Me.txtSumWithOutDiscount.NumericValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtSumWithOutDiscount.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtSumWithOutDiscount.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSumWithOutDiscount.ReadOnly = True
        Me.txtSumWithOutDiscount.Size = New System.Drawing.Size(209, 20)
        Me.txtSumWithOutDiscount.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtSumWithOutDiscount.StringInputValidationCustomPattern = ""
        Me.txtSumWithOutDiscount.TabIndex = 4
        Me.txtSumWithOutDiscount.TabStop = False
        Me.txtSumWithOutDiscount.Text = "0,00"
        Me.txtSumWithOutDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSumWithOutDiscount.WaterMark = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(97, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Suma be nuolaidos"
        '
        'grbPrice
        '
        Me.grbPrice.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grbPrice.Controls.Add(Me.chkWithVat)
        Me.grbPrice.Controls.Add(Me.btnMeasure)
        Me.grbPrice.Controls.Add(Me.txtMeasure)
        Me.grbPrice.Controls.Add(Me.btnPrice)
        Me.grbPrice.Controls.Add(Me.txtPrice)
        Me.grbPrice.Controls.Add(Me.txtAmount)
        Me.grbPrice.Controls.Add(Me.lblCaptionPrice)
        Me.grbPrice.Controls.Add(Me.Label7)
        Me.grbPrice.Controls.Add(Me.Label8)
        Me.grbPrice.Location = New System.Drawing.Point(3, 93)
        Me.grbPrice.Name = "grbPrice"
        Me.grbPrice.Size = New System.Drawing.Size(338, 147)
        Me.grbPrice.TabIndex = 8
        Me.grbPrice.TabStop = False
        Me.grbPrice.Text = "Kaina"
        '
        'chkWithVat
        '
        Me.chkWithVat.AutoSize = True
        Me.chkWithVat.Location = New System.Drawing.Point(135, 80)
        Me.chkWithVat.Name = "chkWithVat"
        Me.chkWithVat.Size = New System.Drawing.Size(93, 17)
        Me.chkWithVat.TabIndex = 8
        Me.chkWithVat.Text = "Kaina su PVM"
        Me.chkWithVat.UseVisualStyleBackColor = True
        '
        'btnMeasure
        '
        Me.btnMeasure.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMeasure.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.[Default]
        Me.btnMeasure.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnMeasure.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnMeasure.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnMeasure.Location = New System.Drawing.Point(315, 12)
        Me.btnMeasure.Name = "btnMeasure"
        Me.btnMeasure.PenWidth = 2.0!
        Me.btnMeasure.Size = New System.Drawing.Size(21, 20)
        Me.btnMeasure.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnMeasure.TabIndex = 4
        Me.btnMeasure.TabStop = False
        Me.btnMeasure.UseVisualStyleBackColor = True
        '
        'txtMeasure
        '
        Me.txtMeasure.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMeasure.BackColor = System.Drawing.SystemColors.Control
        Me.txtMeasure.InputFormat = ""
        Me.txtMeasure.IsCanBeEmpty = True
        Me.txtMeasure.IsValid = True
        Me.txtMeasure.Location = New System.Drawing.Point(135, 12)
        Me.txtMeasure.Name = "txtMeasure"
        Me.txtMeasure.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMeasure.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtMeasure.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMeasure.ReadOnly = True
        Me.txtMeasure.Size = New System.Drawing.Size(177, 20)
        Me.txtMeasure.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtMeasure.StringInputValidationCustomPattern = ""
        Me.txtMeasure.TabIndex = 7
        Me.txtMeasure.TabStop = False
        Me.txtMeasure.WaterMark = ""
        '
        'btnPrice
        '
        Me.btnPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrice.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.[Default]
        Me.btnPrice.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnPrice.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnPrice.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnPrice.Location = New System.Drawing.Point(315, 56)
        Me.btnPrice.Name = "btnPrice"
        Me.btnPrice.PenWidth = 2.0!
        Me.btnPrice.Size = New System.Drawing.Size(21, 20)
        Me.btnPrice.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnPrice.TabIndex = 6
        Me.btnPrice.TabStop = False
        Me.btnPrice.UseVisualStyleBackColor = True
        '
        'txtPrice
        '
        Me.txtPrice.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPrice.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrice.DefaultValue = "0"
        Me.txtPrice.InputFormat = "#0.00####"
        Me.txtPrice.InputType = BCBaseViews.BCTextBox.enumInputType.DecimalInput
        Me.txtPrice.IsCanBeEmpty = True
        Me.txtPrice.IsValid = True
        Me.txtPrice.Location = New System.Drawing.Point(135, 56)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.NumericValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtPrice.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtPrice.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPrice.Size = New System.Drawing.Size(177, 20)
        Me.txtPrice.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtPrice.StringInputValidationCustomPattern = ""
        Me.txtPrice.TabIndex = 6
        Me.txtPrice.Text = "0,00"
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPrice.WaterMark = ""
        '
        'txtAmount
        '
        Me.txtAmount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAmount.BackColor = System.Drawing.SystemColors.Window
        Me.txtAmount.DefaultValue = "0"
        Me.txtAmount.InputFormat = "#0"
        Me.txtAmount.InputType = BCBaseViews.BCTextBox.enumInputType.DecimalInput
        Me.txtAmount.IsCanBeEmpty = True
        Me.txtAmount.IsValid = True
        Me.txtAmount.Location = New System.Drawing.Point(135, 34)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.NumericValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtAmount.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtAmount.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtAmount.Size = New System.Drawing.Size(177, 20)
        Me.txtAmount.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtAmount.StringInputValidationCustomPattern = ""
        Me.txtAmount.TabIndex = 5
        Me.txtAmount.Text = "1"
        Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmount.WaterMark = ""
        '
        'lblCaptionPrice
        '
        Me.lblCaptionPrice.AutoSize = True
        Me.lblCaptionPrice.Location = New System.Drawing.Point(3, 60)
        Me.lblCaptionPrice.Name = "lblCaptionPrice"
        Me.lblCaptionPrice.Size = New System.Drawing.Size(34, 13)
        Me.lblCaptionPrice.TabIndex = 3
        Me.lblCaptionPrice.Text = "Kaina"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 38)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(35, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Kiekis"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Vienetas"
        '
        'mnuCodeSearch
        '
        Me.mnuCodeSearch.Name = "mnuCodeSearch"
        Me.mnuCodeSearch.Size = New System.Drawing.Size(61, 4)
        '
        'mnuMeasure
        '
        Me.mnuMeasure.Name = "mnuMeasure"
        Me.mnuMeasure.Size = New System.Drawing.Size(61, 4)
        '
        'mnuPrice
        '
        Me.mnuPrice.Name = "mnuPrice"
        Me.mnuPrice.Size = New System.Drawing.Size(61, 4)
        '
        'mnuDiscounts
        '
        Me.mnuDiscounts.Name = "mnuDiscounts"
        Me.mnuDiscounts.Size = New System.Drawing.Size(61, 4)
        '
        'GoodOfferView2
        '
        Me.ClientSize = New System.Drawing.Size(693, 281)
        Me.Controls.Add(Me.tlpMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.Name = "GoodOfferView2"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.tlpMain, 0)
        Me.tlpMain.ResumeLayout(False)
        Me.grpGood.ResumeLayout(False)
        Me.grpGood.PerformLayout()
        Me.txtSGood.ResumeLayout(False)
        Me.txtSGood.PerformLayout()
        Me.plnLocation.ResumeLayout(False)
        Me.gpbSum.ResumeLayout(False)
        Me.gpbSum.PerformLayout()
        Me.grbPrice.ResumeLayout(False)
        Me.grbPrice.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents grbLocation As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Protected WithEvents txtSGood As BCViews.txtSelect
    Friend WithEvents txtParent As BCBaseViews.BCTextBox
    Friend WithEvents lblCaptionPrice As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents mnuCodeSearch As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuMeasure As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPrice As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDiscounts As System.Windows.Forms.ContextMenuStrip
    Protected WithEvents grpGood As System.Windows.Forms.GroupBox
    Protected WithEvents btnCode As BCViews.BCButton
    Protected WithEvents txtComment As BCBaseViews.BCTextBox
    Protected WithEvents txtCode As BCBaseViews.BCTextBox
    Protected WithEvents grbPrice As System.Windows.Forms.GroupBox
    Protected WithEvents chkWithVat As System.Windows.Forms.CheckBox
    Protected WithEvents btnMeasure As BCViews.BCButton
    Protected WithEvents txtMeasure As BCBaseViews.BCTextBox
    Protected WithEvents btnPrice As BCViews.BCButton
    Protected WithEvents txtPrice As BCBaseViews.BCTextBox
    Protected WithEvents txtAmount As BCBaseViews.BCTextBox
    Protected WithEvents gpbSum As System.Windows.Forms.GroupBox
    Protected WithEvents txtSumWithVAT As BCBaseViews.BCTextBox
    Protected WithEvents txtSumVAT As BCBaseViews.BCTextBox
    Protected WithEvents txtSum As BCBaseViews.BCTextBox
    Protected WithEvents chkVatFlag As System.Windows.Forms.CheckBox
    Protected WithEvents btnDiscount As BCViews.BCButton
    Protected WithEvents txtVATFactor As BCBaseViews.BCTextBox
    Protected WithEvents txtDiscount As BCBaseViews.BCTextBox
    Protected WithEvents txtSumWithOutDiscount As BCBaseViews.BCTextBox
    Protected WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Protected WithEvents plnLocation As System.Windows.Forms.Panel
End Class
