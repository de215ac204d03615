<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocumentOrderView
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
        Me.txtGroup = New BCViews.txtSelect
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSerija = New BCBaseViews.BCTextBox(Me.components)
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbCurrency = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtRate = New BCBaseViews.BCTextBox(Me.components)
        Me.txtNumber = New BCBaseViews.BCTextBox(Me.components)
        Me.txtAddressee = New BCViews.txtSelect
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtInfo = New BCBaseViews.BCTextBox(Me.components)
        Me.lvwGoods = New BCBaseViews.BCListView(Me.components)
        Me.Code = New System.Windows.Forms.ColumnHeader
        Me.GName = New System.Windows.Forms.ColumnHeader
        Me.Measure = New System.Windows.Forms.ColumnHeader
        Me.Amount = New System.Windows.Forms.ColumnHeader
        Me.Price = New System.Windows.Forms.ColumnHeader
        Me.Discount = New System.Windows.Forms.ColumnHeader
        Me.Sum = New System.Windows.Forms.ColumnHeader
        Me.VAT = New System.Windows.Forms.ColumnHeader
        Me.mnuGoods = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuGoodEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGoodAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGoodRemove = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuGoodToDesktop = New System.Windows.Forms.ToolStripMenuItem
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.lblCaptionSuma = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblCaptionVAT = New System.Windows.Forms.Label
        Me.lblCaptionTotal = New System.Windows.Forms.Label
        Me.lblSumWithoutDiscount = New System.Windows.Forms.Label
        Me.lblSum = New System.Windows.Forms.Label
        Me.lblTotal = New System.Windows.Forms.Label
        Me.lblCaptionSumWithoutDiscount = New System.Windows.Forms.Label
        Me.txtDiscountPercent = New BCBaseViews.BCTextBox(Me.components)
        Me.txtVAT = New BCBaseViews.BCTextBox(Me.components)
        Me.dtpPayDate = New BCBaseViews.BCDateTimePicker
        Me.lblPayTo = New System.Windows.Forms.Label
        Me.btnPrint = New System.Windows.Forms.Button
        Me.lblDebt = New System.Windows.Forms.Label
        Me.mnuDocuments = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuShowInCurrency = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuBROperation = New System.Windows.Forms.ToolStripMenuItem
        Me.DocumentProperties = New TradeUI.ucDocumentProperties
        Me.mnuGoods.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.mnuDocuments.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(677, 0)
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(655, 0)
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(3, 450)
        Me.btnSave.TabIndex = 5
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(90, 450)
        Me.btnCancel.TabIndex = 6
        '
        'txtGroup
        '
        Me.txtGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Увеличивать_Ширину
        Me.txtGroup.AllowNull = False
        Me.txtGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGroup.AutoComplete = False
        Me.txtGroup.AutoCompleteProcedure = ""
        Me.txtGroup.BCObjectUIO = Nothing
        Me.txtGroup.BindingObjectID = Nothing
        Me.txtGroup.BindingObjectIDDefault = Nothing
        Me.txtGroup.BindingObjectOID = ""
        Me.txtGroup.BindingObjectOIDR = Nothing
        Me.txtGroup.BindingObjectOIDRDefault = Nothing
        Me.txtGroup.ColumnName = "ParentId"
        Me.txtGroup.ControlToAdjusting = Nothing
        Me.txtGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtGroup.HierarchyStartOIDR = Nothing
        Me.txtGroup.IsValid = False
        Me.txtGroup.LabelText = ""
        Me.txtGroup.Location = New System.Drawing.Point(90, 2)
        Me.txtGroup.Margin = New System.Windows.Forms.Padding(0)
        Me.txtGroup.MultiObject = False
        Me.txtGroup.Name = "txtGroup"
        Me.txtGroup.NewObjectCloseAfterSave = True
        Me.txtGroup.NewObjectCreateEnable = False
        Me.txtGroup.Objects = Nothing
        Me.txtGroup.ParentControl = Nothing
        Me.txtGroup.SelectedObject = Nothing
        Me.txtGroup.SelectedRow = Nothing
        Me.txtGroup.SelectEnable = True
        Me.txtGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.Objektas
        Me.txtGroup.ShowButtonAdd = False
        Me.txtGroup.ShowButtonClear = False
        Me.txtGroup.ShowButtonSelect = True
        Me.txtGroup.ShowCheckBox = False
        Me.txtGroup.ShowFullPath = False
        Me.txtGroup.ShowLabel = False
        Me.txtGroup.Size = New System.Drawing.Size(558, 20)
        Me.txtGroup.SQLCommandParameters = Nothing
        Me.txtGroup.SQLCommandText = Nothing
        Me.txtGroup.TabIndex = 5
        Me.txtGroup.TextBoxLeftMargin = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(0, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Serija, Nr."
        '
        'txtSerija
        '
        Me.txtSerija.BackColor = System.Drawing.SystemColors.Window
        Me.txtSerija.InputFormat = ""
        Me.txtSerija.IsCanBeEmpty = True
        Me.txtSerija.IsValid = True
        Me.txtSerija.Location = New System.Drawing.Point(90, 24)
        Me.txtSerija.Name = "txtSerija"
        Me.txtSerija.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSerija.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtSerija.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSerija.Size = New System.Drawing.Size(46, 20)
        Me.txtSerija.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.Visos_raides
        Me.txtSerija.StringInputValidationCustomPattern = ""
        Me.txtSerija.TabIndex = 0
        Me.txtSerija.WaterMark = ""
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(322, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Data"
        '
        'dtpDate
        '
        Me.dtpDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpDate.CustomFormat = ""
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.Location = New System.Drawing.Point(355, 24)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(94, 20)
        Me.dtpDate.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(458, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Valiuta"
        '
        'cmbCurrency
        '
        Me.cmbCurrency.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCurrency.Enabled = False
        Me.cmbCurrency.FormattingEnabled = True
        Me.cmbCurrency.Location = New System.Drawing.Point(500, 23)
        Me.cmbCurrency.Name = "cmbCurrency"
        Me.cmbCurrency.Size = New System.Drawing.Size(59, 21)
        Me.cmbCurrency.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(567, 27)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Kursas"
        '
        'txtRate
        '
        Me.txtRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRate.BackColor = System.Drawing.SystemColors.Window
        Me.txtRate.InputFormat = "#0.##########"
        Me.txtRate.InputType = BCBaseViews.BCTextBox.enumInputType.Currency
        Me.txtRate.IsCanBeEmpty = True
        Me.txtRate.IsValid = True
        Me.txtRate.Location = New System.Drawing.Point(607, 24)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtRate.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtRate.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtRate.Size = New System.Drawing.Size(88, 20)
        Me.txtRate.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.Visos_raides
        Me.txtRate.StringInputValidationCustomPattern = ""
        Me.txtRate.TabIndex = 10
        Me.txtRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRate.WaterMark = ""
        '
        'txtNumber
        '
        Me.txtNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNumber.InputFormat = ""
        Me.txtNumber.IsCanBeEmpty = False
        Me.txtNumber.IsValid = False
        Me.txtNumber.Location = New System.Drawing.Point(137, 24)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNumber.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtNumber.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNumber.Size = New System.Drawing.Size(182, 20)
        Me.txtNumber.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.Visos_raides
        Me.txtNumber.StringInputValidationCustomPattern = ""
        Me.txtNumber.TabIndex = 1
        Me.txtNumber.WaterMark = ""
        '
        'txtAddressee
        '
        Me.txtAddressee.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Увеличивать_Ширину
        Me.txtAddressee.AllowNull = False
        Me.txtAddressee.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddressee.AutoComplete = True
        Me.txtAddressee.AutoCompleteProcedure = ""
        Me.txtAddressee.BCObjectUIO = Nothing
        Me.txtAddressee.BindingObjectID = Nothing
        Me.txtAddressee.BindingObjectIDDefault = Nothing
        Me.txtAddressee.BindingObjectOID = ""
        Me.txtAddressee.BindingObjectOIDR = Nothing
        Me.txtAddressee.BindingObjectOIDRDefault = Nothing
        Me.txtAddressee.ColumnName = "ParentId"
        Me.txtAddressee.ControlToAdjusting = Nothing
        Me.txtAddressee.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtAddressee.HierarchyStartOIDR = Nothing
        Me.txtAddressee.IsValid = False
        Me.txtAddressee.LabelText = ""
        Me.txtAddressee.Location = New System.Drawing.Point(90, 46)
        Me.txtAddressee.Margin = New System.Windows.Forms.Padding(0)
        Me.txtAddressee.MultiObject = False
        Me.txtAddressee.Name = "txtAddressee"
        Me.txtAddressee.NewObjectCloseAfterSave = True
        Me.txtAddressee.NewObjectCreateEnable = True
        Me.txtAddressee.Objects = Nothing
        Me.txtAddressee.ParentControl = Nothing
        Me.txtAddressee.SelectedObject = Nothing
        Me.txtAddressee.SelectedRow = Nothing
        Me.txtAddressee.SelectEnable = True
        Me.txtAddressee.SelectType = BCViews.txtSelect.enumTxtSelectType.Objektas
        Me.txtAddressee.ShowButtonAdd = True
        Me.txtAddressee.ShowButtonClear = False
        Me.txtAddressee.ShowButtonSelect = True
        Me.txtAddressee.ShowCheckBox = False
        Me.txtAddressee.ShowFullPath = False
        Me.txtAddressee.ShowLabel = False
        Me.txtAddressee.Size = New System.Drawing.Size(605, 20)
        Me.txtAddressee.SQLCommandParameters = Nothing
        Me.txtAddressee.SQLCommandText = Nothing
        Me.txtAddressee.TabIndex = 15
        Me.txtAddressee.TextBoxLeftMargin = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(0, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Grupė"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(-1, 51)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Tiekėjas"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(-1, 87)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 13)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "Informacija"
        '
        'txtInfo
        '
        Me.txtInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInfo.BackColor = System.Drawing.SystemColors.Window
        Me.txtInfo.InputFormat = ""
        Me.txtInfo.IsCanBeEmpty = True
        Me.txtInfo.IsValid = True
        Me.txtInfo.Location = New System.Drawing.Point(90, 86)
        Me.txtInfo.Name = "txtInfo"
        Me.txtInfo.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtInfo.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtInfo.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtInfo.Size = New System.Drawing.Size(605, 20)
        Me.txtInfo.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.Visos_raides
        Me.txtInfo.StringInputValidationCustomPattern = ""
        Me.txtInfo.TabIndex = 3
        Me.txtInfo.WaterMark = ""
        '
        'lvwGoods
        '
        Me.lvwGoods.AllowDrop = True
        Me.lvwGoods.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwGoods.BackgroundText = ""
        Me.lvwGoods.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwGoods.BackgroundTextX = 5
        Me.lvwGoods.BackgroundTextY = 50
        Me.lvwGoods.BCObjectUIO = Nothing
        Me.lvwGoods.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Code, Me.GName, Me.Measure, Me.Amount, Me.Price, Me.Discount, Me.Sum, Me.VAT})
        Me.lvwGoods.ContextMenuStrip = Me.mnuGoods
        Me.lvwGoods.DependentRowContextMenuStrip = Nothing
        Me.lvwGoods.DependentRowForingKey = Nothing
        Me.lvwGoods.DependentTableName = Nothing
        Me.lvwGoods.EnableColumnAutoResize = True
        Me.lvwGoods.FullRowSelect = True
        Me.lvwGoods.GridLines = True
        Me.lvwGoods.HideSelection = False
        Me.lvwGoods.Location = New System.Drawing.Point(2, 137)
        Me.lvwGoods.Name = "lvwGoods"
        Me.lvwGoods.RowKey = Nothing
        Me.lvwGoods.Size = New System.Drawing.Size(694, 265)
        Me.lvwGoods.TabIndex = 4
        Me.lvwGoods.UseCompatibleStateImageBehavior = False
        Me.lvwGoods.View = System.Windows.Forms.View.Details
        '
        'Code
        '
        Me.Code.Text = "Kodas"
        Me.Code.Width = 89
        '
        'GName
        '
        Me.GName.Text = "Pavadinimas"
        Me.GName.Width = 181
        '
        'Measure
        '
        Me.Measure.Text = "Mat.vnt."
        Me.Measure.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Measure.Width = 55
        '
        'Amount
        '
        Me.Amount.Text = "Kiekis"
        Me.Amount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Amount.Width = 82
        '
        'Price
        '
        Me.Price.Text = "Kaina"
        Me.Price.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Price.Width = 88
        '
        'Discount
        '
        Me.Discount.Text = "Nuol.%"
        Me.Discount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Sum
        '
        Me.Sum.Text = "Suma"
        Me.Sum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Sum.Width = 89
        '
        'VAT
        '
        Me.VAT.Text = "PVM %"
        Me.VAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'mnuGoods
        '
        Me.mnuGoods.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGoodEdit, Me.mnuGoodAdd, Me.mnuGoodRemove, Me.ToolStripSeparator1, Me.mnuGoodToDesktop})
        Me.mnuGoods.Name = "mnuGoods"
        Me.mnuGoods.Size = New System.Drawing.Size(129, 98)
        '
        'mnuGoodEdit
        '
        Me.mnuGoodEdit.Name = "mnuGoodEdit"
        Me.mnuGoodEdit.Size = New System.Drawing.Size(128, 22)
        Me.mnuGoodEdit.Text = "&Redaguoti"
        '
        'mnuGoodAdd
        '
        Me.mnuGoodAdd.Name = "mnuGoodAdd"
        Me.mnuGoodAdd.Size = New System.Drawing.Size(128, 22)
        Me.mnuGoodAdd.Text = "&Pridėti"
        '
        'mnuGoodRemove
        '
        Me.mnuGoodRemove.Name = "mnuGoodRemove"
        Me.mnuGoodRemove.Size = New System.Drawing.Size(128, 22)
        Me.mnuGoodRemove.Text = "Pa&naikinti"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(125, 6)
        '
        'mnuGoodToDesktop
        '
        Me.mnuGoodToDesktop.Name = "mnuGoodToDesktop"
        Me.mnuGoodToDesktop.Size = New System.Drawing.Size(128, 22)
        Me.mnuGoodToDesktop.Text = "Parodyti"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblCaptionSuma, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCaptionVAT, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCaptionTotal, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSumWithoutDiscount, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSum, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTotal, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCaptionSumWithoutDiscount, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtDiscountPercent, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtVAT, 3, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(2, 402)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(694, 48)
        Me.TableLayoutPanel1.TabIndex = 21
        '
        'lblCaptionSuma
        '
        Me.lblCaptionSuma.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCaptionSuma.AutoSize = True
        Me.lblCaptionSuma.Location = New System.Drawing.Point(103, 30)
        Me.lblCaptionSuma.Name = "lblCaptionSuma"
        Me.lblCaptionSuma.Size = New System.Drawing.Size(34, 13)
        Me.lblCaptionSuma.TabIndex = 23
        Me.lblCaptionSuma.Text = "Suma"
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(299, 5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 13)
        Me.Label10.TabIndex = 24
        Me.Label10.Text = "Nuolaida %"
        '
        'lblCaptionVAT
        '
        Me.lblCaptionVAT.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCaptionVAT.AutoSize = True
        Me.lblCaptionVAT.Location = New System.Drawing.Point(329, 30)
        Me.lblCaptionVAT.Name = "lblCaptionVAT"
        Me.lblCaptionVAT.Size = New System.Drawing.Size(30, 13)
        Me.lblCaptionVAT.TabIndex = 25
        Me.lblCaptionVAT.Text = "PVM"
        '
        'lblCaptionTotal
        '
        Me.lblCaptionTotal.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCaptionTotal.AutoSize = True
        Me.lblCaptionTotal.Location = New System.Drawing.Point(564, 30)
        Me.lblCaptionTotal.Name = "lblCaptionTotal"
        Me.lblCaptionTotal.Size = New System.Drawing.Size(27, 13)
        Me.lblCaptionTotal.TabIndex = 26
        Me.lblCaptionTotal.Text = "Viso"
        '
        'lblSumWithoutDiscount
        '
        Me.lblSumWithoutDiscount.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSumWithoutDiscount.AutoSize = True
        Me.lblSumWithoutDiscount.Location = New System.Drawing.Point(143, 5)
        Me.lblSumWithoutDiscount.Name = "lblSumWithoutDiscount"
        Me.lblSumWithoutDiscount.Size = New System.Drawing.Size(28, 13)
        Me.lblSumWithoutDiscount.TabIndex = 27
        Me.lblSumWithoutDiscount.Text = "0,00"
        '
        'lblSum
        '
        Me.lblSum.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSum.AutoSize = True
        Me.lblSum.Location = New System.Drawing.Point(143, 30)
        Me.lblSum.Name = "lblSum"
        Me.lblSum.Size = New System.Drawing.Size(28, 13)
        Me.lblSum.TabIndex = 28
        Me.lblSum.Text = "0,00"
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Location = New System.Drawing.Point(597, 30)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(28, 13)
        Me.lblTotal.TabIndex = 31
        Me.lblTotal.Text = "0,00"
        '
        'lblCaptionSumWithoutDiscount
        '
        Me.lblCaptionSumWithoutDiscount.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCaptionSumWithoutDiscount.AutoSize = True
        Me.lblCaptionSumWithoutDiscount.Location = New System.Drawing.Point(40, 5)
        Me.lblCaptionSumWithoutDiscount.Name = "lblCaptionSumWithoutDiscount"
        Me.lblCaptionSumWithoutDiscount.Size = New System.Drawing.Size(97, 13)
        Me.lblCaptionSumWithoutDiscount.TabIndex = 22
        Me.lblCaptionSumWithoutDiscount.Text = "Suma be nuolaidos"
        '
        'txtDiscountPercent
        '
        Me.txtDiscountPercent.BackColor = System.Drawing.SystemColors.Control
        Me.txtDiscountPercent.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtDiscountPercent.InputFormat = "{0:#0.00}"
        Me.txtDiscountPercent.InputType = BCBaseViews.BCTextBox.enumInputType.Currency
        Me.txtDiscountPercent.IsCanBeEmpty = True
        Me.txtDiscountPercent.IsValid = True
        Me.txtDiscountPercent.Location = New System.Drawing.Point(365, 3)
        Me.txtDiscountPercent.Name = "txtDiscountPercent"
        Me.txtDiscountPercent.NumericValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtDiscountPercent.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtDiscountPercent.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDiscountPercent.ReadOnly = True
        Me.txtDiscountPercent.Size = New System.Drawing.Size(126, 20)
        Me.txtDiscountPercent.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.Visos_raides
        Me.txtDiscountPercent.StringInputValidationCustomPattern = ""
        Me.txtDiscountPercent.TabIndex = 29
        Me.txtDiscountPercent.Text = "0,00"
        Me.txtDiscountPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDiscountPercent.WaterMark = ""
        '
        'txtVAT
        '
        Me.txtVAT.AcceptsReturn = True
        Me.txtVAT.BackColor = System.Drawing.SystemColors.Control
        Me.txtVAT.InputFormat = ""
        Me.txtVAT.InputType = BCBaseViews.BCTextBox.enumInputType.Currency
        Me.txtVAT.IsCanBeEmpty = True
        Me.txtVAT.IsValid = True
        Me.txtVAT.Location = New System.Drawing.Point(365, 26)
        Me.txtVAT.Name = "txtVAT"
        Me.txtVAT.NumericValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtVAT.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtVAT.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtVAT.ReadOnly = True
        Me.txtVAT.Size = New System.Drawing.Size(126, 20)
        Me.txtVAT.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.Visos_raides
        Me.txtVAT.StringInputValidationCustomPattern = ""
        Me.txtVAT.TabIndex = 32
        Me.txtVAT.Text = "0,00"
        Me.txtVAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtVAT.WaterMark = ""
        '
        'dtpPayDate
        '
        Me.dtpPayDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpPayDate.CustomFormat = ""
        Me.dtpPayDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpPayDate.Location = New System.Drawing.Point(602, 452)
        Me.dtpPayDate.Name = "dtpPayDate"
        Me.dtpPayDate.ShowCheckBox = True
        Me.dtpPayDate.Size = New System.Drawing.Size(94, 20)
        Me.dtpPayDate.TabIndex = 8
        '
        'lblPayTo
        '
        Me.lblPayTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPayTo.AutoSize = True
        Me.lblPayTo.Location = New System.Drawing.Point(534, 455)
        Me.lblPayTo.Name = "lblPayTo"
        Me.lblPayTo.Size = New System.Drawing.Size(64, 13)
        Me.lblPayTo.TabIndex = 22
        Me.lblPayTo.Text = "Apmokėti iki"
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(440, 450)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(86, 25)
        Me.btnPrint.TabIndex = 7
        Me.btnPrint.Text = "Spausdinti"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'lblDebt
        '
        Me.lblDebt.AutoSize = True
        Me.lblDebt.BackColor = System.Drawing.Color.Transparent
        Me.lblDebt.Location = New System.Drawing.Point(90, 69)
        Me.lblDebt.Name = "lblDebt"
        Me.lblDebt.Size = New System.Drawing.Size(40, 13)
        Me.lblDebt.TabIndex = 25
        Me.lblDebt.Text = "lblDebt"
        '
        'mnuDocuments
        '
        Me.mnuDocuments.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuShowInCurrency, Me.ToolStripMenuItem1, Me.mnuBROperation})
        Me.mnuDocuments.Name = "mnuDocuments"
        Me.mnuDocuments.Size = New System.Drawing.Size(227, 54)
        '
        'mnuShowInCurrency
        '
        Me.mnuShowInCurrency.Name = "mnuShowInCurrency"
        Me.mnuShowInCurrency.Size = New System.Drawing.Size(226, 22)
        Me.mnuShowInCurrency.Text = "Valiutinė dokumento išraiška"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(223, 6)
        '
        'mnuBROperation
        '
        Me.mnuBROperation.Name = "mnuBROperation"
        Me.mnuBROperation.Size = New System.Drawing.Size(226, 22)
        Me.mnuBROperation.Text = "Buhalterinė operacija"
        '
        'DocumentProperties
        '
        Me.DocumentProperties.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DocumentProperties.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.DocumentProperties.CaptionWidth = 80
        Me.DocumentProperties.DocumentUIO = Nothing
        Me.DocumentProperties.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.DocumentProperties.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DocumentProperties.LeftMargin = 0
        Me.DocumentProperties.Location = New System.Drawing.Point(-1, 112)
        Me.DocumentProperties.Margin = New System.Windows.Forms.Padding(0)
        Me.DocumentProperties.Name = "DocumentProperties"
        Me.DocumentProperties.Size = New System.Drawing.Size(696, 20)
        Me.DocumentProperties.TabIndex = 26
        '
        'DocumentOrderView
        '
        Me.ContextMenuStrip = Me.mnuDocuments
        Me.Controls.Add(Me.DocumentProperties)
        Me.Controls.Add(Me.lblDebt)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.dtpPayDate)
        Me.Controls.Add(Me.lblPayTo)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.lvwGoods)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.cmbCurrency)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.txtGroup)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtInfo)
        Me.Controls.Add(Me.txtAddressee)
        Me.Controls.Add(Me.txtRate)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtSerija)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Name = "DocumentOrderView"
        Me.Size = New System.Drawing.Size(700, 476)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.txtSerija, 0)
        Me.Controls.SetChildIndex(Me.Label6, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.txtRate, 0)
        Me.Controls.SetChildIndex(Me.txtAddressee, 0)
        Me.Controls.SetChildIndex(Me.txtInfo, 0)
        Me.Controls.SetChildIndex(Me.Label7, 0)
        Me.Controls.SetChildIndex(Me.txtGroup, 0)
        Me.Controls.SetChildIndex(Me.dtpDate, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.cmbCurrency, 0)
        Me.Controls.SetChildIndex(Me.txtNumber, 0)
        Me.Controls.SetChildIndex(Me.lvwGoods, 0)
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.Controls.SetChildIndex(Me.lblPayTo, 0)
        Me.Controls.SetChildIndex(Me.dtpPayDate, 0)
        Me.Controls.SetChildIndex(Me.btnPrint, 0)
        Me.Controls.SetChildIndex(Me.lblDebt, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.DocumentProperties, 0)
        Me.mnuGoods.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.mnuDocuments.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtGroup As BCViews.txtSelect
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSerija As BCBaseViews.BCTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbCurrency As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtRate As BCBaseViews.BCTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtInfo As BCBaseViews.BCTextBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblCaptionSumWithoutDiscount As System.Windows.Forms.Label
    Friend WithEvents lblCaptionSuma As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblCaptionVAT As System.Windows.Forms.Label
    Friend WithEvents lblCaptionTotal As System.Windows.Forms.Label
    Friend WithEvents lblDebt As System.Windows.Forms.Label
    Friend WithEvents lblSumWithoutDiscount As System.Windows.Forms.Label
    Friend WithEvents lblSum As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents Code As System.Windows.Forms.ColumnHeader
    Friend WithEvents GName As System.Windows.Forms.ColumnHeader
    Friend WithEvents Measure As System.Windows.Forms.ColumnHeader
    Friend WithEvents Amount As System.Windows.Forms.ColumnHeader
    Friend WithEvents Price As System.Windows.Forms.ColumnHeader
    Friend WithEvents Discount As System.Windows.Forms.ColumnHeader
    Friend WithEvents Sum As System.Windows.Forms.ColumnHeader
    Friend WithEvents VAT As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtVAT As BCBaseViews.BCTextBox
    Friend WithEvents txtDiscountPercent As BCBaseViews.BCTextBox
    Friend WithEvents mnuGoods As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuGoodEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGoodAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGoodRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGoodToDesktop As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents btnPrint As System.Windows.Forms.Button
    Protected WithEvents lvwGoods As BCBaseViews.BCListView
    Protected WithEvents lblPayTo As System.Windows.Forms.Label
    Protected WithEvents dtpPayDate As System.Windows.Forms.DateTimePicker
    Protected WithEvents txtAddressee As BCViews.txtSelect
    Friend WithEvents DocumentProperties As TradeUI.ucDocumentProperties
    Protected Friend WithEvents mnuDocuments As System.Windows.Forms.ContextMenuStrip
    Protected Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Protected Friend WithEvents mnuBROperation As System.Windows.Forms.ToolStripMenuItem
    Protected Friend WithEvents mnuShowInCurrency As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents txtNumber As BCBaseViews.BCTextBox
End Class
