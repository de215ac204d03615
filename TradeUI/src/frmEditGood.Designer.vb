<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditGood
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
        Me.grpGood = New System.Windows.Forms.GroupBox
        Me.btnCode = New BCViews.BCButton
        Me.txtComment = New BCBaseViews.BCTextBox(Me.components)
        Me.txtCode = New BCBaseViews.BCTextBox(Me.components)
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSGood = New BCViews.txtSelect
        Me.grbLocation = New System.Windows.Forms.GroupBox
        Me.grbPrice = New System.Windows.Forms.GroupBox
        Me.chkWithVat = New System.Windows.Forms.CheckBox
        Me.btnMeasure = New BCViews.BCButton
        Me.txtMeasure = New BCBaseViews.BCTextBox(Me.components)
        Me.btnPrice = New BCViews.BCButton
        Me.txtPrice = New BCBaseViews.BCTextBox(Me.components)
        Me.txtAmount = New BCBaseViews.BCTextBox(Me.components)
        Me.lblPrice = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.GpbSum = New System.Windows.Forms.GroupBox
        Me.txtSumWithVAT = New BCBaseViews.BCTextBox(Me.components)
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtSumVAT = New BCBaseViews.BCTextBox(Me.components)
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtSum = New BCBaseViews.BCTextBox(Me.components)
        Me.Label11 = New System.Windows.Forms.Label
        Me.chkVatFlag = New System.Windows.Forms.CheckBox
        Me.btnDiscount = New BCViews.BCButton
        Me.txtVATFactor = New BCBaseViews.BCTextBox(Me.components)
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtDiscount = New BCBaseViews.BCTextBox(Me.components)
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtSumWithOutDiscount = New BCBaseViews.BCTextBox(Me.components)
        Me.Label4 = New System.Windows.Forms.Label
        Me.mnuCodeSearch = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuMeasure = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDiscounts = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPrice = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.grpGood.SuspendLayout()
        Me.grbPrice.SuspendLayout()
        Me.GpbSum.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(495, 251)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(583, 251)
        '
        'grpGood
        '
        Me.grpGood.Controls.Add(Me.btnCode)
        Me.grpGood.Controls.Add(Me.txtComment)
        Me.grpGood.Controls.Add(Me.txtCode)
        Me.grpGood.Controls.Add(Me.Label3)
        Me.grpGood.Controls.Add(Me.Label2)
        Me.grpGood.Controls.Add(Me.Label1)
        Me.grpGood.Controls.Add(Me.txtSGood)
        Me.grpGood.Location = New System.Drawing.Point(4, 3)
        Me.grpGood.Name = "grpGood"
        Me.grpGood.Size = New System.Drawing.Size(340, 84)
        Me.grpGood.TabIndex = 4
        Me.grpGood.TabStop = False
        Me.grpGood.Text = "Prekė"
        '
        'btnCode
        '
        Me.btnCode.BCButtonAppearance = CType(7, BCViews.BCButton.BCButtonStyle)
        Me.btnCode.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnCode.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnCode.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnCode.Location = New System.Drawing.Point(315, 34)
        Me.btnCode.Name = "btnCode"
        Me.btnCode.PenWidth = 2.0!
        Me.btnCode.Size = New System.Drawing.Size(21, 20)
        Me.btnCode.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnCode.TabIndex = 2
        Me.btnCode.UseVisualStyleBackColor = True
        '
        'txtComment
        '
        Me.txtComment.InputFormat = ""
        Me.txtComment.Location = New System.Drawing.Point(73, 56)
        Me.txtComment.MaxLength = 254
        Me.txtComment.Name = "txtComment"
        Me.txtComment.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtComment.Size = New System.Drawing.Size(239, 20)
        Me.txtComment.TabIndex = 3
        '
        'txtCode
        '
        Me.txtCode.InputFormat = ""
        Me.txtCode.Location = New System.Drawing.Point(73, 34)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCode.Size = New System.Drawing.Size(239, 20)
        Me.txtCode.TabIndex = 1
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
        Me.txtSGood.Adjusting = CType(3, BCViews.BCSelect.enumBCSelectAdjusting)
        Me.txtSGood.AllowNull = False
        Me.txtSGood.AutoComplete = False
        Me.txtSGood.AutoCompleteProcedure = ""
        Me.txtSGood.BCObjectUIO = Nothing
        Me.txtSGood.ColumnName = "ParentId"
        Me.txtSGood.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSGood.LabelText = ""
        Me.txtSGood.Location = New System.Drawing.Point(73, 12)
        Me.txtSGood.MultiObject = False
        Me.txtSGood.Name = "txtSGood"
        Me.txtSGood.NewObjectCloseAfterSave = True
        Me.txtSGood.NewObjectCreateEnable = False
        Me.txtSGood.Objects = Nothing
        Me.txtSGood.ParentControl = Me
        Me.txtSGood.SelectEnable = True
        Me.txtSGood.SelectType = CType(0, BCViews.txtSelect.enumTxtSelectType)
        Me.txtSGood.ShowButtonAdd = False
        Me.txtSGood.ShowButtonClear = False
        Me.txtSGood.ShowButtonSelect = True
        Me.txtSGood.ShowCheckBox = False
        Me.txtSGood.ShowFullPath = False
        Me.txtSGood.ShowLabel = False
        Me.txtSGood.Size = New System.Drawing.Size(263, 20)
        Me.txtSGood.SQLCommandParameters = Nothing
        Me.txtSGood.SQLCommandText = Nothing
        Me.txtSGood.TabIndex = 0
        Me.txtSGood.TextBoxLeftMargin = 0
        '
        'grbLocation
        '
        Me.grbLocation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grbLocation.Location = New System.Drawing.Point(348, 3)
        Me.grbLocation.Name = "grbLocation"
        Me.grbLocation.Size = New System.Drawing.Size(320, 84)
        Me.grbLocation.TabIndex = 5
        Me.grbLocation.TabStop = False
        '
        'grbPrice
        '
        Me.grbPrice.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grbPrice.Controls.Add(Me.chkWithVat)
        Me.grbPrice.Controls.Add(Me.btnMeasure)
        Me.grbPrice.Controls.Add(Me.txtMeasure)
        Me.grbPrice.Controls.Add(Me.btnPrice)
        Me.grbPrice.Controls.Add(Me.txtPrice)
        Me.grbPrice.Controls.Add(Me.txtAmount)
        Me.grbPrice.Controls.Add(Me.lblPrice)
        Me.grbPrice.Controls.Add(Me.Label7)
        Me.grbPrice.Controls.Add(Me.Label8)
        Me.grbPrice.Location = New System.Drawing.Point(4, 92)
        Me.grbPrice.Name = "grbPrice"
        Me.grbPrice.Size = New System.Drawing.Size(340, 149)
        Me.grbPrice.TabIndex = 6
        Me.grbPrice.TabStop = False
        Me.grbPrice.Text = "Kaina"
        '
        'chkWithVat
        '
        Me.chkWithVat.AutoSize = True
        Me.chkWithVat.Location = New System.Drawing.Point(74, 80)
        Me.chkWithVat.Name = "chkWithVat"
        Me.chkWithVat.Size = New System.Drawing.Size(93, 17)
        Me.chkWithVat.TabIndex = 8
        Me.chkWithVat.Text = "Kaina su PVM"
        Me.chkWithVat.UseVisualStyleBackColor = True
        '
        'btnMeasure
        '
        Me.btnMeasure.BCButtonAppearance = CType(7, BCViews.BCButton.BCButtonStyle)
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
        Me.txtMeasure.InputFormat = ""
        Me.txtMeasure.Location = New System.Drawing.Point(73, 12)
        Me.txtMeasure.Name = "txtMeasure"
        Me.txtMeasure.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMeasure.ReadOnly = True
        Me.txtMeasure.Size = New System.Drawing.Size(239, 20)
        Me.txtMeasure.TabIndex = 7
        Me.txtMeasure.TabStop = False
        '
        'btnPrice
        '
        Me.btnPrice.BCButtonAppearance = CType(7, BCViews.BCButton.BCButtonStyle)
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
        Me.txtPrice.DefaultValue = "0"
        Me.txtPrice.InputFormat = "{0:#0.00####}"
        Me.txtPrice.InputType = BCBaseViews.BCTextBox.enumInputType.BCNumericType
        Me.txtPrice.Location = New System.Drawing.Point(73, 56)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.NumericValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtPrice.Size = New System.Drawing.Size(239, 20)
        Me.txtPrice.TabIndex = 6
        Me.txtPrice.Text = "0,00"
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAmount
        '
        Me.txtAmount.DefaultValue = "0"
        Me.txtAmount.InputFormat = ""
        Me.txtAmount.InputType = BCBaseViews.BCTextBox.enumInputType.BCNumericType
        Me.txtAmount.Location = New System.Drawing.Point(73, 34)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtAmount.Size = New System.Drawing.Size(239, 20)
        Me.txtAmount.TabIndex = 5
        Me.txtAmount.Text = "1"
        Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.Location = New System.Drawing.Point(3, 60)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(34, 13)
        Me.lblPrice.TabIndex = 3
        Me.lblPrice.Text = "Kaina"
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
        'GpbSum
        '
        Me.GpbSum.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GpbSum.Controls.Add(Me.txtSumWithVAT)
        Me.GpbSum.Controls.Add(Me.Label13)
        Me.GpbSum.Controls.Add(Me.txtSumVAT)
        Me.GpbSum.Controls.Add(Me.Label12)
        Me.GpbSum.Controls.Add(Me.txtSum)
        Me.GpbSum.Controls.Add(Me.Label11)
        Me.GpbSum.Controls.Add(Me.chkVatFlag)
        Me.GpbSum.Controls.Add(Me.btnDiscount)
        Me.GpbSum.Controls.Add(Me.txtVATFactor)
        Me.GpbSum.Controls.Add(Me.Label10)
        Me.GpbSum.Controls.Add(Me.txtDiscount)
        Me.GpbSum.Controls.Add(Me.Label9)
        Me.GpbSum.Controls.Add(Me.txtSumWithOutDiscount)
        Me.GpbSum.Controls.Add(Me.Label4)
        Me.GpbSum.Location = New System.Drawing.Point(348, 92)
        Me.GpbSum.Name = "GpbSum"
        Me.GpbSum.Size = New System.Drawing.Size(320, 149)
        Me.GpbSum.TabIndex = 7
        Me.GpbSum.TabStop = False
        Me.GpbSum.Text = "Suma"
        '
        'txtSumWithVAT
        '
        Me.txtSumWithVAT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSumWithVAT.InputFormat = "{0:#0.00}"
        Me.txtSumWithVAT.InputType = BCBaseViews.BCTextBox.enumInputType.BCNumericType
        Me.txtSumWithVAT.Location = New System.Drawing.Point(104, 121)
        Me.txtSumWithVAT.Name = "txtSumWithVAT"
        Me.txtSumWithVAT.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSumWithVAT.ReadOnly = True
        Me.txtSumWithVAT.Size = New System.Drawing.Size(190, 20)
        Me.txtSumWithVAT.TabIndex = 16
        Me.txtSumWithVAT.TabStop = False
        Me.txtSumWithVAT.Text = "0,00"
        Me.txtSumWithVAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.txtSumVAT.InputFormat = "{0:#0.00###}"
        Me.txtSumVAT.InputType = BCBaseViews.BCTextBox.enumInputType.BCNumericType
        Me.txtSumVAT.Location = New System.Drawing.Point(104, 99)
        Me.txtSumVAT.Name = "txtSumVAT"
        Me.txtSumVAT.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSumVAT.ReadOnly = True
        Me.txtSumVAT.Size = New System.Drawing.Size(190, 20)
        Me.txtSumVAT.TabIndex = 14
        Me.txtSumVAT.TabStop = False
        Me.txtSumVAT.Text = "0,00"
        Me.txtSumVAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.txtSum.InputFormat = "{0:#0.00}"
        Me.txtSum.InputType = BCBaseViews.BCTextBox.enumInputType.BCNumericType
        Me.txtSum.Location = New System.Drawing.Point(104, 55)
        Me.txtSum.Name = "txtSum"
        Me.txtSum.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSum.ReadOnly = True
        Me.txtSum.Size = New System.Drawing.Size(190, 20)
        Me.txtSum.TabIndex = 12
        Me.txtSum.TabStop = False
        Me.txtSum.Text = "0,00"
        Me.txtSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.chkVatFlag.Enabled = False
        Me.chkVatFlag.Location = New System.Drawing.Point(82, 82)
        Me.chkVatFlag.Name = "chkVatFlag"
        Me.chkVatFlag.Size = New System.Drawing.Size(15, 14)
        Me.chkVatFlag.TabIndex = 11
        Me.chkVatFlag.UseVisualStyleBackColor = True
        '
        'btnDiscount
        '
        Me.btnDiscount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDiscount.BCButtonAppearance = CType(7, BCViews.BCButton.BCButtonStyle)
        Me.btnDiscount.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnDiscount.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnDiscount.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnDiscount.Location = New System.Drawing.Point(296, 34)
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
        Me.txtVATFactor.DefaultValue = "0"
        Me.txtVATFactor.InputFormat = "{0:#0}"
        Me.txtVATFactor.InputType = BCBaseViews.BCTextBox.enumInputType.BCNumericType
        Me.txtVATFactor.Location = New System.Drawing.Point(104, 77)
        Me.txtVATFactor.Name = "txtVATFactor"
        Me.txtVATFactor.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtVATFactor.Size = New System.Drawing.Size(190, 20)
        Me.txtVATFactor.TabIndex = 8
        Me.txtVATFactor.TabStop = False
        Me.txtVATFactor.Text = "0"
        Me.txtVATFactor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.txtDiscount.DefaultValue = "0"
        Me.txtDiscount.InputFormat = "{0:#0.##}"
        Me.txtDiscount.InputType = BCBaseViews.BCTextBox.enumInputType.BCNumericType
        Me.txtDiscount.Location = New System.Drawing.Point(104, 33)
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDiscount.Size = New System.Drawing.Size(190, 20)
        Me.txtDiscount.TabIndex = 10
        Me.txtDiscount.Text = "0"
        Me.txtDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.txtSumWithOutDiscount.InputFormat = "{0:#0.00}"
        Me.txtSumWithOutDiscount.InputType = BCBaseViews.BCTextBox.enumInputType.BCNumericType
        Me.txtSumWithOutDiscount.Location = New System.Drawing.Point(104, 11)
        Me.txtSumWithOutDiscount.Name = "txtSumWithOutDiscount"
        Me.txtSumWithOutDiscount.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSumWithOutDiscount.ReadOnly = True
        Me.txtSumWithOutDiscount.Size = New System.Drawing.Size(190, 20)
        Me.txtSumWithOutDiscount.TabIndex = 4
        Me.txtSumWithOutDiscount.TabStop = False
        Me.txtSumWithOutDiscount.Text = "0,00"
        Me.txtSumWithOutDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        'mnuDiscounts
        '
        Me.mnuDiscounts.Name = "mnuDiscounts"
        Me.mnuDiscounts.Size = New System.Drawing.Size(61, 4)
        '
        'mnuPrice
        '
        Me.mnuPrice.Name = "mnuPrice"
        Me.mnuPrice.Size = New System.Drawing.Size(61, 4)
        '
        'frmEditGood
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(675, 278)
        Me.Controls.Add(Me.GpbSum)
        Me.Controls.Add(Me.grbPrice)
        Me.Controls.Add(Me.grbLocation)
        Me.Controls.Add(Me.grpGood)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.Name = "frmEditGood"
        Me.Controls.SetChildIndex(Me.grpGood, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.grbLocation, 0)
        Me.Controls.SetChildIndex(Me.grbPrice, 0)
        Me.Controls.SetChildIndex(Me.GpbSum, 0)
        Me.grpGood.ResumeLayout(False)
        Me.grpGood.PerformLayout()
        Me.grbPrice.ResumeLayout(False)
        Me.grbPrice.PerformLayout()
        Me.GpbSum.ResumeLayout(False)
        Me.GpbSum.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpGood As System.Windows.Forms.GroupBox
    Friend WithEvents txtComment As BCBaseViews.BCTextBox
    Friend WithEvents txtCode As BCBaseViews.BCTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCode As BCViews.BCButton
    Friend WithEvents btnPrice As BCViews.BCButton
    Friend WithEvents txtPrice As BCBaseViews.BCTextBox
    Friend WithEvents txtAmount As BCBaseViews.BCTextBox
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtVATFactor As BCBaseViews.BCTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtDiscount As BCBaseViews.BCTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtSumWithOutDiscount As BCBaseViews.BCTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnDiscount As BCViews.BCButton
    Friend WithEvents txtSumVAT As BCBaseViews.BCTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtSum As BCBaseViews.BCTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkVatFlag As System.Windows.Forms.CheckBox
    Friend WithEvents txtSumWithVAT As BCBaseViews.BCTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnMeasure As BCViews.BCButton
    Friend WithEvents txtMeasure As BCBaseViews.BCTextBox
    Protected WithEvents txtSGood As BCViews.txtSelect
    Protected WithEvents grbLocation As System.Windows.Forms.GroupBox
    Friend WithEvents mnuCodeSearch As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuMeasure As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDiscounts As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents chkWithVat As System.Windows.Forms.CheckBox
    Friend WithEvents mnuPrice As System.Windows.Forms.ContextMenuStrip
    Protected Friend WithEvents grbPrice As System.Windows.Forms.GroupBox
    Protected Friend WithEvents GpbSum As System.Windows.Forms.GroupBox

End Class
