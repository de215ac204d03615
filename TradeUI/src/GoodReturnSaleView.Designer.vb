<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GoodReturnSaleView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GoodReturnSaleView))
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
        Me.grbPrice = New System.Windows.Forms.GroupBox
        Me.btnMeasure = New BCViews.BCButton
        Me.txtMeasure = New BCBaseViews.BCTextBox(Me.components)
        Me.Label8 = New System.Windows.Forms.Label
        Me.chkSalePriceWithVat = New System.Windows.Forms.CheckBox
        Me.btnExportPrice = New BCViews.BCButton
        Me.txtGoodPrice = New BCBaseViews.BCTextBox(Me.components)
        Me.txtSalePrice = New BCBaseViews.BCTextBox(Me.components)
        Me.txtAdditional = New BCBaseViews.BCTextBox(Me.components)
        Me.txtPrice = New BCBaseViews.BCTextBox(Me.components)
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtAmount = New BCBaseViews.BCTextBox(Me.components)
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblPrice = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.grbLocation = New System.Windows.Forms.GroupBox
        Me.txtRest = New BCBaseViews.BCTextBox(Me.components)
        Me.lblRest = New System.Windows.Forms.Label
        Me.txtSLocation = New BCViews.txtSelect
        Me.grpGood = New System.Windows.Forms.GroupBox
        Me.btnCode = New BCViews.BCButton
        Me.txtComment = New BCBaseViews.BCTextBox(Me.components)
        Me.txtCode = New BCBaseViews.BCTextBox(Me.components)
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSGood = New BCViews.txtSelect
        Me.mnuMeasure = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCodeSearch = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tbcExtendentData = New System.Windows.Forms.TabControl
        Me.tbpAdditionalInfo = New System.Windows.Forms.TabPage
        Me.txtSProducer = New BCViews.txtSelect
        Me.txtSertificate = New BCBaseViews.BCTextBoxWithLabel
        Me.bcDateTO = New BCViews.BCDate
        Me.Expander = New System.Windows.Forms.Integration.ElementHost
        Me.WpfExpander = New BCWPFControls.WPFExpander
        Me.GpbSum.SuspendLayout()
        Me.grbPrice.SuspendLayout()
        Me.grbLocation.SuspendLayout()
        Me.grpGood.SuspendLayout()
        Me.tbcExtendentData.SuspendLayout()
        Me.tbpAdditionalInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        '
        'GpbSum
        '
        resources.ApplyResources(Me.GpbSum, "GpbSum")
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
        Me.GpbSum.Name = "GpbSum"
        Me.GpbSum.TabStop = False
        '
        'txtSumWithVAT
        '
        resources.ApplyResources(Me.txtSumWithVAT, "txtSumWithVAT")
        Me.txtSumWithVAT.InputFormat = "{0:#0.00}"
        Me.txtSumWithVAT.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        Me.txtSumWithVAT.Name = "txtSumWithVAT"
        Me.txtSumWithVAT.NumericValue = CType(0, Decimal)
        Me.txtSumWithVAT.ReadOnly = True
        Me.txtSumWithVAT.TabStop = False
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'txtSumVAT
        '
        resources.ApplyResources(Me.txtSumVAT, "txtSumVAT")
        Me.txtSumVAT.InputFormat = "{0:#0.00###}"
        Me.txtSumVAT.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        Me.txtSumVAT.Name = "txtSumVAT"
        Me.txtSumVAT.NumericValue = CType(0, Decimal)
        Me.txtSumVAT.ReadOnly = True
        Me.txtSumVAT.TabStop = False
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'txtSum
        '
        resources.ApplyResources(Me.txtSum, "txtSum")
        Me.txtSum.InputFormat = "{0:#0.00}"
        Me.txtSum.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        Me.txtSum.Name = "txtSum"
        Me.txtSum.NumericValue = CType(0, Decimal)
        Me.txtSum.ReadOnly = True
        Me.txtSum.TabStop = False
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'chkVatFlag
        '
        resources.ApplyResources(Me.chkVatFlag, "chkVatFlag")
        Me.chkVatFlag.Name = "chkVatFlag"
        Me.chkVatFlag.UseVisualStyleBackColor = True
        '
        'btnDiscount
        '
        resources.ApplyResources(Me.btnDiscount, "btnDiscount")
        Me.btnDiscount.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.BCPercent
        Me.btnDiscount.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnDiscount.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnDiscount.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnDiscount.Name = "btnDiscount"
        Me.btnDiscount.PenWidth = 2.0!
        Me.btnDiscount.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnDiscount.TabStop = False
        Me.btnDiscount.UseVisualStyleBackColor = True
        '
        'txtVATFactor
        '
        resources.ApplyResources(Me.txtVATFactor, "txtVATFactor")
        Me.txtVATFactor.InputFormat = "{0:#0.00###}"
        Me.txtVATFactor.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        Me.txtVATFactor.Name = "txtVATFactor"
        Me.txtVATFactor.NumericValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtVATFactor.TabStop = False
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'txtDiscount
        '
        resources.ApplyResources(Me.txtDiscount, "txtDiscount")
        Me.txtDiscount.InputFormat = "{0:##}"
        Me.txtDiscount.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.NumericValue = CType(0, Decimal)
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'txtSumWithOutDiscount
        '
        resources.ApplyResources(Me.txtSumWithOutDiscount, "txtSumWithOutDiscount")
        Me.txtSumWithOutDiscount.InputFormat = "{0:#0.00}"
        Me.txtSumWithOutDiscount.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        Me.txtSumWithOutDiscount.Name = "txtSumWithOutDiscount"
        Me.txtSumWithOutDiscount.NumericValue = CType(0, Decimal)
        Me.txtSumWithOutDiscount.ReadOnly = True
        Me.txtSumWithOutDiscount.TabStop = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'grbPrice
        '
        Me.grbPrice.Controls.Add(Me.btnMeasure)
        Me.grbPrice.Controls.Add(Me.txtMeasure)
        Me.grbPrice.Controls.Add(Me.Label8)
        Me.grbPrice.Controls.Add(Me.chkSalePriceWithVat)
        Me.grbPrice.Controls.Add(Me.btnExportPrice)
        Me.grbPrice.Controls.Add(Me.txtGoodPrice)
        Me.grbPrice.Controls.Add(Me.txtSalePrice)
        Me.grbPrice.Controls.Add(Me.txtAdditional)
        Me.grbPrice.Controls.Add(Me.txtPrice)
        Me.grbPrice.Controls.Add(Me.Label16)
        Me.grbPrice.Controls.Add(Me.txtAmount)
        Me.grbPrice.Controls.Add(Me.Label15)
        Me.grbPrice.Controls.Add(Me.Label14)
        Me.grbPrice.Controls.Add(Me.lblPrice)
        Me.grbPrice.Controls.Add(Me.Label7)
        resources.ApplyResources(Me.grbPrice, "grbPrice")
        Me.grbPrice.Name = "grbPrice"
        Me.grbPrice.TabStop = False
        '
        'btnMeasure
        '
        Me.btnMeasure.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.BCPercent
        Me.btnMeasure.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnMeasure.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnMeasure.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        resources.ApplyResources(Me.btnMeasure, "btnMeasure")
        Me.btnMeasure.Name = "btnMeasure"
        Me.btnMeasure.PenWidth = 2.0!
        Me.btnMeasure.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnMeasure.UseVisualStyleBackColor = True
        '
        'txtMeasure
        '
        Me.txtMeasure.InputFormat = ""
        resources.ApplyResources(Me.txtMeasure, "txtMeasure")
        Me.txtMeasure.Name = "txtMeasure"
        Me.txtMeasure.NumericValue = CType(0, Decimal)
        Me.txtMeasure.ReadOnly = True
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'chkSalePriceWithVat
        '
        resources.ApplyResources(Me.chkSalePriceWithVat, "chkSalePriceWithVat")
        Me.chkSalePriceWithVat.Name = "chkSalePriceWithVat"
        Me.chkSalePriceWithVat.UseVisualStyleBackColor = True
        '
        'btnExportPrice
        '
        Me.btnExportPrice.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.BCTotal
        Me.btnExportPrice.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnExportPrice.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnExportPrice.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        resources.ApplyResources(Me.btnExportPrice, "btnExportPrice")
        Me.btnExportPrice.Name = "btnExportPrice"
        Me.btnExportPrice.PenWidth = 2.0!
        Me.btnExportPrice.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        Me.btnExportPrice.UseVisualStyleBackColor = True
        '
        'txtGoodPrice
        '
        Me.txtGoodPrice.InputFormat = "{0:#0.00####}"
        Me.txtGoodPrice.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        resources.ApplyResources(Me.txtGoodPrice, "txtGoodPrice")
        Me.txtGoodPrice.Name = "txtGoodPrice"
        Me.txtGoodPrice.NumericValue = CType(0, Decimal)
        Me.txtGoodPrice.ReadOnly = True
        '
        'txtSalePrice
        '
        resources.ApplyResources(Me.txtSalePrice, "txtSalePrice")
        Me.txtSalePrice.InputFormat = "{0:#0.00}"
        Me.txtSalePrice.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        Me.txtSalePrice.Name = "txtSalePrice"
        Me.txtSalePrice.NumericValue = CType(0, Decimal)
        '
        'txtAdditional
        '
        Me.txtAdditional.InputFormat = ""
        Me.txtAdditional.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        resources.ApplyResources(Me.txtAdditional, "txtAdditional")
        Me.txtAdditional.Name = "txtAdditional"
        Me.txtAdditional.NumericValue = CType(0, Decimal)
        '
        'txtPrice
        '
        resources.ApplyResources(Me.txtPrice, "txtPrice")
        Me.txtPrice.InputFormat = "{0:#0.00####}"
        Me.txtPrice.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.NumericValue = CType(0, Decimal)
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'txtAmount
        '
        resources.ApplyResources(Me.txtAmount, "txtAmount")
        Me.txtAmount.InputFormat = ""
        Me.txtAmount.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.NumericValue = CType(0, Decimal)
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'lblPrice
        '
        resources.ApplyResources(Me.lblPrice, "lblPrice")
        Me.lblPrice.Name = "lblPrice"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'grbLocation
        '
        resources.ApplyResources(Me.grbLocation, "grbLocation")
        Me.grbLocation.Controls.Add(Me.txtRest)
        Me.grbLocation.Controls.Add(Me.lblRest)
        Me.grbLocation.Controls.Add(Me.txtSLocation)
        Me.grbLocation.Name = "grbLocation"
        Me.grbLocation.TabStop = False
        '
        'txtRest
        '
        resources.ApplyResources(Me.txtRest, "txtRest")
        Me.txtRest.InputFormat = ""
        Me.txtRest.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        Me.txtRest.Name = "txtRest"
        Me.txtRest.NumericValue = CType(0, Decimal)
        Me.txtRest.ReadOnly = True
        Me.txtRest.TabStop = False
        '
        'lblRest
        '
        resources.ApplyResources(Me.lblRest, "lblRest")
        Me.lblRest.Name = "lblRest"
        '
        'txtSLocation
        '
        Me.txtSLocation.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.DropDownRight
        Me.txtSLocation.AllowNull = False
        resources.ApplyResources(Me.txtSLocation, "txtSLocation")
        Me.txtSLocation.AutoComplete = False
        Me.txtSLocation.AutoCompleteProcedure = ""
        Me.txtSLocation.BCObjectUIO = Nothing
        Me.txtSLocation.ColumnName = "ParentId"
        Me.txtSLocation.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSLocation.MultiObject = False
        Me.txtSLocation.Name = "txtSLocation"
        Me.txtSLocation.NewObjectCloseAfterSave = True
        Me.txtSLocation.NewObjectCreateEnable = False
        Me.txtSLocation.Objects = Nothing
        Me.txtSLocation.ParentControl = Nothing
        Me.txtSLocation.SelectEnable = True
        Me.txtSLocation.SelectType = BCViews.txtSelect.enumTxtSelectType.TreeView
        Me.txtSLocation.ShowButtonAdd = False
        Me.txtSLocation.ShowButtonClear = False
        Me.txtSLocation.ShowButtonSelect = True
        Me.txtSLocation.ShowCheckBox = False
        Me.txtSLocation.ShowFullPath = False
        Me.txtSLocation.ShowLabel = True
        Me.txtSLocation.SQLCommandParameters = Nothing
        Me.txtSLocation.SQLCommandText = Nothing
        Me.txtSLocation.TabStop = False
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
        resources.ApplyResources(Me.grpGood, "grpGood")
        Me.grpGood.Name = "grpGood"
        Me.grpGood.TabStop = False
        '
        'btnCode
        '
        Me.btnCode.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.BCPercent
        Me.btnCode.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnCode.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnCode.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        resources.ApplyResources(Me.btnCode, "btnCode")
        Me.btnCode.Name = "btnCode"
        Me.btnCode.PenWidth = 2.0!
        Me.btnCode.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnCode.UseVisualStyleBackColor = True
        '
        'txtComment
        '
        Me.txtComment.InputFormat = ""
        resources.ApplyResources(Me.txtComment, "txtComment")
        Me.txtComment.Name = "txtComment"
        Me.txtComment.NumericValue = CType(0, Decimal)
        '
        'txtCode
        '
        Me.txtCode.InputFormat = ""
        resources.ApplyResources(Me.txtCode, "txtCode")
        Me.txtCode.Name = "txtCode"
        Me.txtCode.NumericValue = CType(0, Decimal)
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtSGood
        '
        Me.txtSGood.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.DropDown
        Me.txtSGood.AllowNull = False
        Me.txtSGood.AutoComplete = False
        Me.txtSGood.AutoCompleteProcedure = ""
        Me.txtSGood.BCObjectUIO = Nothing
        Me.txtSGood.ColumnName = "ParentId"
        Me.txtSGood.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        resources.ApplyResources(Me.txtSGood, "txtSGood")
        Me.txtSGood.MultiObject = False
        Me.txtSGood.Name = "txtSGood"
        Me.txtSGood.NewObjectCloseAfterSave = True
        Me.txtSGood.NewObjectCreateEnable = False
        Me.txtSGood.Objects = Nothing
        Me.txtSGood.ParentControl = Me
        Me.txtSGood.SelectEnable = True
        Me.txtSGood.SelectType = BCViews.txtSelect.enumTxtSelectType.TreeView
        Me.txtSGood.ShowButtonAdd = False
        Me.txtSGood.ShowButtonClear = False
        Me.txtSGood.ShowButtonSelect = True
        Me.txtSGood.ShowCheckBox = False
        Me.txtSGood.ShowFullPath = False
        Me.txtSGood.ShowLabel = False
        Me.txtSGood.SQLCommandParameters = Nothing
        Me.txtSGood.SQLCommandText = Nothing
        '
        'mnuMeasure
        '
        Me.mnuMeasure.Name = "mnuMeasure"
        resources.ApplyResources(Me.mnuMeasure, "mnuMeasure")
        '
        'mnuCodeSearch
        '
        Me.mnuCodeSearch.Name = "mnuCodeSearch"
        resources.ApplyResources(Me.mnuCodeSearch, "mnuCodeSearch")
        '
        'tbcExtendentData
        '
        resources.ApplyResources(Me.tbcExtendentData, "tbcExtendentData")
        Me.tbcExtendentData.Controls.Add(Me.tbpAdditionalInfo)
        Me.tbcExtendentData.Name = "tbcExtendentData"
        Me.tbcExtendentData.SelectedIndex = 0
        '
        'tbpAdditionalInfo
        '
        Me.tbpAdditionalInfo.Controls.Add(Me.txtSProducer)
        Me.tbpAdditionalInfo.Controls.Add(Me.txtSertificate)
        Me.tbpAdditionalInfo.Controls.Add(Me.bcDateTO)
        resources.ApplyResources(Me.tbpAdditionalInfo, "tbpAdditionalInfo")
        Me.tbpAdditionalInfo.Name = "tbpAdditionalInfo"
        Me.tbpAdditionalInfo.UseVisualStyleBackColor = True
        '
        'txtSProducer
        '
        Me.txtSProducer.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.DropDownRight
        Me.txtSProducer.AllowNull = True
        resources.ApplyResources(Me.txtSProducer, "txtSProducer")
        Me.txtSProducer.AutoComplete = False
        Me.txtSProducer.AutoCompleteProcedure = ""
        Me.txtSProducer.BCObjectUIO = Nothing
        Me.txtSProducer.ColumnName = "ParentId"
        Me.txtSProducer.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSProducer.MultiObject = False
        Me.txtSProducer.Name = "txtSProducer"
        Me.txtSProducer.NewObjectCloseAfterSave = True
        Me.txtSProducer.NewObjectCreateEnable = False
        Me.txtSProducer.Objects = Nothing
        Me.txtSProducer.ParentControl = Nothing
        Me.txtSProducer.SelectEnable = True
        Me.txtSProducer.SelectType = BCViews.txtSelect.enumTxtSelectType.TreeView
        Me.txtSProducer.ShowButtonAdd = False
        Me.txtSProducer.ShowButtonClear = True
        Me.txtSProducer.ShowButtonSelect = True
        Me.txtSProducer.ShowCheckBox = False
        Me.txtSProducer.ShowFullPath = False
        Me.txtSProducer.ShowLabel = True
        Me.txtSProducer.SQLCommandParameters = Nothing
        Me.txtSProducer.SQLCommandText = Nothing
        '
        'txtSertificate
        '
        resources.ApplyResources(Me.txtSertificate, "txtSertificate")
        Me.txtSertificate.DefaultValue = ""
        Me.txtSertificate.InputFormat = ""
        Me.txtSertificate.InputType = BCBaseViews.BCTextBox.enumInputType.Text
        Me.txtSertificate.Name = "txtSertificate"
        Me.txtSertificate.NumericValue = CType(0, Decimal)
        Me.txtSertificate.ReadOnlyTextBox = False
        Me.txtSertificate.TextMaxLength = 32767
        Me.txtSertificate.WithDecimals = True
        Me.txtSertificate.WithNegative = False
        '
        'bcDateTO
        '
        Me.bcDateTO.ConnectedBCDateType = BCViews.enumConnectedBCDateType.BCDateAfter
        Me.bcDateTO.ConnectedDTP = Nothing
        Me.bcDateTO.DateDayType = BCViews.enumDateDayType.Work
        resources.ApplyResources(Me.bcDateTO, "bcDateTO")
        Me.bcDateTO.LabelTextType = BCViews.enumLabelTextType.LabelDefaultText
        Me.bcDateTO.Name = "bcDateTO"
        Me.bcDateTO.ShowCheckBox = True
        '
        'Expander
        '
        resources.ApplyResources(Me.Expander, "Expander")
        Me.Expander.Name = "Expander"
        Me.Expander.Child = Me.WpfExpander
        '
        'GoodReturnSaleView
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.Expander)
        Me.Controls.Add(Me.tbcExtendentData)
        Me.Controls.Add(Me.GpbSum)
        Me.Controls.Add(Me.grbPrice)
        Me.Controls.Add(Me.grbLocation)
        Me.Controls.Add(Me.grpGood)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.Name = "frmEditGoodPurchase"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.grpGood, 0)
        Me.Controls.SetChildIndex(Me.grbLocation, 0)
        Me.Controls.SetChildIndex(Me.grbPrice, 0)
        Me.Controls.SetChildIndex(Me.GpbSum, 0)
        Me.Controls.SetChildIndex(Me.tbcExtendentData, 0)
        Me.Controls.SetChildIndex(Me.Expander, 0)
        Me.GpbSum.ResumeLayout(False)
        Me.GpbSum.PerformLayout()
        Me.grbPrice.ResumeLayout(False)
        Me.grbPrice.PerformLayout()
        Me.grbLocation.ResumeLayout(False)
        Me.grbLocation.PerformLayout()
        Me.grpGood.ResumeLayout(False)
        Me.grpGood.PerformLayout()
        Me.tbcExtendentData.ResumeLayout(False)
        Me.tbpAdditionalInfo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GpbSum As System.Windows.Forms.GroupBox
    Friend WithEvents txtSumWithVAT As BCBaseViews.BCTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtSumVAT As BCBaseViews.BCTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtSum As BCBaseViews.BCTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkVatFlag As System.Windows.Forms.CheckBox
    Friend WithEvents btnDiscount As BCViews.BCButton
    Friend WithEvents txtVATFactor As BCBaseViews.BCTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtDiscount As BCBaseViews.BCTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtSumWithOutDiscount As BCBaseViews.BCTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents grbPrice As System.Windows.Forms.GroupBox
    Friend WithEvents txtPrice As BCBaseViews.BCTextBox
    Friend WithEvents txtAmount As BCBaseViews.BCTextBox
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Protected WithEvents grbLocation As System.Windows.Forms.GroupBox
    Friend WithEvents grpGood As System.Windows.Forms.GroupBox
    Friend WithEvents txtComment As BCBaseViews.BCTextBox
    Friend WithEvents txtCode As BCBaseViews.BCTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Protected WithEvents txtSGood As BCViews.txtSelect
    Friend WithEvents txtRest As BCBaseViews.BCTextBox
    Friend WithEvents lblRest As System.Windows.Forms.Label
    Friend WithEvents txtSLocation As BCViews.txtSelect
    Friend WithEvents txtSalePrice As BCBaseViews.BCTextBox
    Friend WithEvents txtAdditional As BCBaseViews.BCTextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtGoodPrice As BCBaseViews.BCTextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents btnExportPrice As BCViews.BCButton
    Friend WithEvents chkSalePriceWithVat As System.Windows.Forms.CheckBox
    Friend WithEvents btnCode As BCViews.BCButton
    Friend WithEvents btnMeasure As BCViews.BCButton
    Friend WithEvents txtMeasure As BCBaseViews.BCTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents mnuMeasure As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCodeSearch As System.Windows.Forms.ContextMenuStrip
    Friend WpfExpander As BCWPFControls.WPFExpander
    Friend WithEvents tbcExtendentData As System.Windows.Forms.TabControl
    Friend WithEvents tbpAdditionalInfo As System.Windows.Forms.TabPage
    Friend WithEvents txtSProducer As BCViews.txtSelect
    Friend WithEvents txtSertificate As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents bcDateTO As BCViews.BCDate
    Friend WithEvents Expander As System.Windows.Forms.Integration.ElementHost
End Class
