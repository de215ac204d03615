Partial Class frmBuildingObjects
    Inherits BCViews.BCBaseUCSimple

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Me.lvwMovement = New BCBaseViews.BCListView(Me.components)
    Me.ColumnHeader22 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader21 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader23 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader24 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader25 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader26 = New System.Windows.Forms.ColumnHeader
    Me.mnuMoveMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.mnuGoodToDeskTop = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuShowPurchase = New System.Windows.Forms.ToolStripMenuItem
    Me.btnMoveFill = New System.Windows.Forms.Button
    Me.txtSObject = New BCViews.txtSelect
    Me.grbSelect = New System.Windows.Forms.GroupBox
    Me.txtSGoods = New BCViews.txtSelect
    Me.dtpDateSelect = New System.Windows.Forms.DateTimePicker
    Me.lblDat = New System.Windows.Forms.Label
    Me.Tabs = New System.Windows.Forms.TabControl
    Me.TabPage7 = New System.Windows.Forms.TabPage
    Me.btnRestPrint = New System.Windows.Forms.Button
    Me.btnRestFill = New System.Windows.Forms.Button
    Me.lvwRest = New BCBaseViews.BCListView(Me.components)
    Me.ColumnHeader56 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader57 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader58 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader59 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader60 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader61 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader62 = New System.Windows.Forms.ColumnHeader
    Me.GroupBox2 = New System.Windows.Forms.GroupBox
    Me.txtSRestGoods = New BCViews.txtSelect
    Me.DTPRest = New System.Windows.Forms.DateTimePicker
    Me.txtSRestObject = New BCViews.txtSelect
    Me.Label43 = New System.Windows.Forms.Label
    Me.TabPage1 = New System.Windows.Forms.TabPage
    Me.btnMovePrint = New System.Windows.Forms.Button
    Me.TabPage3 = New System.Windows.Forms.TabPage
    Me.btnReject = New System.Windows.Forms.Button
    Me.btnSave = New System.Windows.Forms.Button
    Me.GroupBox4 = New System.Windows.Forms.GroupBox
    Me.btnAdd = New BCViews.BCButton
    Me.BCTextBox2 = New BCBaseViews.BCTextBox(Me.components)
    Me.Label5 = New System.Windows.Forms.Label
    Me.txtAmount = New BCBaseViews.BCTextBox(Me.components)
    Me.Label7 = New System.Windows.Forms.Label
    Me.btnMeasure = New System.Windows.Forms.Button
    Me.txtMeasure = New BCBaseViews.BCTextBox(Me.components)
    Me.Label4 = New System.Windows.Forms.Label
    Me.txtSReceiveGood = New BCViews.txtSelect
    Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
    Me.Label9 = New System.Windows.Forms.Label
    Me.Label10 = New System.Windows.Forms.Label
    Me.Label11 = New System.Windows.Forms.Label
    Me.Label12 = New System.Windows.Forms.Label
    Me.lblSumWithoutDiscount = New System.Windows.Forms.Label
    Me.lblSum = New System.Windows.Forms.Label
    Me.lblTotal = New System.Windows.Forms.Label
    Me.Label8 = New System.Windows.Forms.Label
    Me.txtDiscountPercent = New BCBaseViews.BCTextBox(Me.components)
    Me.txtVAT = New BCBaseViews.BCTextBox(Me.components)
    Me.GroupBox3 = New System.Windows.Forms.GroupBox
    Me.TxtSelect5 = New BCViews.txtSelect
    Me.TxtSelect6 = New BCViews.txtSelect
    Me.Label17 = New System.Windows.Forms.Label
    Me.txtNumber = New BCBaseViews.BCTextBox(Me.components)
    Me.Label3 = New System.Windows.Forms.Label
    Me.txtSerija = New BCBaseViews.BCTextBox(Me.components)
    Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker
    Me.BcListView2 = New BCBaseViews.BCListView(Me.components)
    Me.ColumnHeader15 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader16 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader17 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader20 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader18 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader19 = New System.Windows.Forms.ColumnHeader
    Me.TabPage2 = New System.Windows.Forms.TabPage
    Me.Button2 = New System.Windows.Forms.Button
    Me.Label22 = New System.Windows.Forms.Label
    Me.Label23 = New System.Windows.Forms.Label
    Me.lvwMaterialUse = New BCBaseViews.BCListView(Me.components)
    Me.ColumnHeader27 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader28 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader29 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader30 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader31 = New System.Windows.Forms.ColumnHeader
    Me.GroupBox5 = New System.Windows.Forms.GroupBox
    Me.BcButton1 = New BCViews.BCButton
    Me.BCTextBox3 = New BCBaseViews.BCTextBox(Me.components)
    Me.Label19 = New System.Windows.Forms.Label
    Me.BCTextBox4 = New BCBaseViews.BCTextBox(Me.components)
    Me.Label20 = New System.Windows.Forms.Label
    Me.Button1 = New System.Windows.Forms.Button
    Me.BCTextBox5 = New BCBaseViews.BCTextBox(Me.components)
    Me.Label21 = New System.Windows.Forms.Label
    Me.TxtSelect2 = New BCViews.txtSelect
    Me.BCTextBox6 = New BCBaseViews.BCTextBox(Me.components)
    Me.GroupBox1 = New System.Windows.Forms.GroupBox
    Me.TxtSelect1 = New BCViews.txtSelect
    Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker
    Me.Label18 = New System.Windows.Forms.Label
    Me.TabPage6 = New System.Windows.Forms.TabPage
    Me.Button8 = New System.Windows.Forms.Button
    Me.Button7 = New System.Windows.Forms.Button
    Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
    Me.Label35 = New System.Windows.Forms.Label
    Me.Label36 = New System.Windows.Forms.Label
    Me.Label37 = New System.Windows.Forms.Label
    Me.Label38 = New System.Windows.Forms.Label
    Me.Label39 = New System.Windows.Forms.Label
    Me.Label40 = New System.Windows.Forms.Label
    Me.Label41 = New System.Windows.Forms.Label
    Me.Label42 = New System.Windows.Forms.Label
    Me.BCTextBox21 = New BCBaseViews.BCTextBox(Me.components)
    Me.BCTextBox22 = New BCBaseViews.BCTextBox(Me.components)
    Me.BcListView3 = New BCBaseViews.BCListView(Me.components)
    Me.ColumnHeader37 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader38 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader39 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader40 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader41 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader42 = New System.Windows.Forms.ColumnHeader
    Me.GroupBox9 = New System.Windows.Forms.GroupBox
    Me.BcButton3 = New BCViews.BCButton
    Me.BCTextBox17 = New BCBaseViews.BCTextBox(Me.components)
    Me.Label32 = New System.Windows.Forms.Label
    Me.BCTextBox18 = New BCBaseViews.BCTextBox(Me.components)
    Me.Label33 = New System.Windows.Forms.Label
    Me.Button6 = New System.Windows.Forms.Button
    Me.BCTextBox19 = New BCBaseViews.BCTextBox(Me.components)
    Me.Label34 = New System.Windows.Forms.Label
    Me.TxtSelect11 = New BCViews.txtSelect
    Me.BCTextBox20 = New BCBaseViews.BCTextBox(Me.components)
    Me.GroupBox8 = New System.Windows.Forms.GroupBox
    Me.TxtSelect9 = New BCViews.txtSelect
    Me.TxtSelect10 = New BCViews.txtSelect
    Me.Label30 = New System.Windows.Forms.Label
    Me.BCTextBox13 = New BCBaseViews.BCTextBox(Me.components)
    Me.Label31 = New System.Windows.Forms.Label
    Me.BCTextBox14 = New BCBaseViews.BCTextBox(Me.components)
    Me.DateTimePicker5 = New System.Windows.Forms.DateTimePicker
    Me.TabPage4 = New System.Windows.Forms.TabPage
    Me.Button5 = New System.Windows.Forms.Button
    Me.Button4 = New System.Windows.Forms.Button
    Me.Label28 = New System.Windows.Forms.Label
    Me.Label29 = New System.Windows.Forms.Label
    Me.BcListView1 = New BCBaseViews.BCListView(Me.components)
    Me.ColumnHeader32 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader33 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader34 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader35 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader36 = New System.Windows.Forms.ColumnHeader
    Me.mnuWriteOff = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
    Me.GroupBox7 = New System.Windows.Forms.GroupBox
    Me.BcButton2 = New BCViews.BCButton
    Me.BCTextBox9 = New BCBaseViews.BCTextBox(Me.components)
    Me.Label25 = New System.Windows.Forms.Label
    Me.BCTextBox10 = New BCBaseViews.BCTextBox(Me.components)
    Me.Label26 = New System.Windows.Forms.Label
    Me.Button3 = New System.Windows.Forms.Button
    Me.BCTextBox11 = New BCBaseViews.BCTextBox(Me.components)
    Me.Label27 = New System.Windows.Forms.Label
    Me.TxtSelect8 = New BCViews.txtSelect
    Me.BCTextBox12 = New BCBaseViews.BCTextBox(Me.components)
    Me.GroupBox6 = New System.Windows.Forms.GroupBox
    Me.Label2 = New System.Windows.Forms.Label
    Me.BCTextBox7 = New BCBaseViews.BCTextBox(Me.components)
    Me.Label24 = New System.Windows.Forms.Label
    Me.BCTextBox8 = New BCBaseViews.BCTextBox(Me.components)
    Me.DateTimePicker4 = New System.Windows.Forms.DateTimePicker
    Me.TxtSelect7 = New BCViews.txtSelect
    Me.TabPage5 = New System.Windows.Forms.TabPage
    Me.txtSUsedLocation = New BCViews.txtSelect
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnWrite = New System.Windows.Forms.Button
    Me.txtSWriteOff = New BCViews.txtSelect
    Me.txtSTransfer = New BCViews.txtSelect
    Me.txtSReceive = New BCViews.txtSelect
    Me.txtSLocation = New BCViews.txtSelect
    Me.Label13 = New System.Windows.Forms.Label
    Me.Label16 = New System.Windows.Forms.Label
    Me.Label15 = New System.Windows.Forms.Label
    Me.Label14 = New System.Windows.Forms.Label
    Me.Label6 = New System.Windows.Forms.Label
    Me.TxtSelect3 = New BCViews.txtSelect
    Me.txtParent = New BCBaseViews.BCTextBox(Me.components)
    Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
    Me.TxtSelect4 = New BCViews.txtSelect
    Me.Label1 = New System.Windows.Forms.Label
    Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader
    Me.mnuHeaders = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.BCTextBox1 = New BCBaseViews.BCTextBox(Me.components)
    Me.Label44 = New System.Windows.Forms.Label
    Me.BCTextBox15 = New BCBaseViews.BCTextBox(Me.components)
    Me.mnuMoveMain.SuspendLayout()
    Me.grbSelect.SuspendLayout()
    Me.Tabs.SuspendLayout()
    Me.TabPage7.SuspendLayout()
    Me.GroupBox2.SuspendLayout()
    Me.TabPage1.SuspendLayout()
    Me.TabPage3.SuspendLayout()
    Me.GroupBox4.SuspendLayout()
    Me.TableLayoutPanel1.SuspendLayout()
    Me.GroupBox3.SuspendLayout()
    Me.TabPage2.SuspendLayout()
    Me.GroupBox5.SuspendLayout()
    Me.TxtSelect2.SuspendLayout()
    Me.GroupBox1.SuspendLayout()
    Me.TabPage6.SuspendLayout()
    Me.TableLayoutPanel2.SuspendLayout()
    Me.GroupBox9.SuspendLayout()
    Me.TxtSelect11.SuspendLayout()
    Me.GroupBox8.SuspendLayout()
    Me.TabPage4.SuspendLayout()
    Me.mnuWriteOff.SuspendLayout()
    Me.GroupBox7.SuspendLayout()
    Me.TxtSelect8.SuspendLayout()
    Me.GroupBox6.SuspendLayout()
    Me.TabPage5.SuspendLayout()
    Me.TxtSelect3.SuspendLayout()
    Me.SuspendLayout()
    '
    'btnClose
    '
    Me.btnClose.Location = New System.Drawing.Point(919, 0)
    '
    'lvwMovement
    '
    Me.lvwMovement.AllowDrop = True
    Me.lvwMovement.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.lvwMovement.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader22, Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader21, Me.ColumnHeader7, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader23, Me.ColumnHeader24, Me.ColumnHeader25, Me.ColumnHeader26})
    Me.lvwMovement.ContextMenuStrip = Me.mnuMoveMain
    Me.lvwMovement.FullRowSelect = True
    Me.lvwMovement.GridLines = True
    Me.lvwMovement.Location = New System.Drawing.Point(4, 97)
    Me.lvwMovement.Name = "lvwMovement"
    Me.lvwMovement.Size = New System.Drawing.Size(919, 280)
    Me.lvwMovement.TabIndex = 5
    Me.lvwMovement.UseCompatibleStateImageBehavior = False
    Me.lvwMovement.View = System.Windows.Forms.View.Details
    '
    'ColumnHeader22
    '
    Me.ColumnHeader22.Tag = "BRDestination"
    Me.ColumnHeader22.Text = "Objektas"
    Me.ColumnHeader22.Width = 101
    '
    'ColumnHeader1
    '
    Me.ColumnHeader1.Tag = "Good"
    Me.ColumnHeader1.Text = "Pavadinimas"
    Me.ColumnHeader1.Width = 200
    '
    'ColumnHeader2
    '
    Me.ColumnHeader2.Tag = "Date"
    Me.ColumnHeader2.Text = "Gavimo data"
    Me.ColumnHeader2.Width = 80
    '
    'ColumnHeader3
    '
    Me.ColumnHeader3.Tag = "BaseMeasure"
    Me.ColumnHeader3.Text = "M.vnt."
    '
    'ColumnHeader7
    '
    Me.ColumnHeader7.Tag = "Received"
    Me.ColumnHeader7.Text = "Gautas kiekis"
    Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.ColumnHeader7.Width = 87
    '
    'ColumnHeader4
    '
    Me.ColumnHeader4.Tag = "Used"
    Me.ColumnHeader4.Text = "Sunaudotas kiekis"
    Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.ColumnHeader4.Width = 93
    '
    'ColumnHeader5
    '
    Me.ColumnHeader5.Tag = "WriteOff"
    Me.ColumnHeader5.Text = "Nurašytas kiekis"
    Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.ColumnHeader5.Width = 84
    '
    'ColumnHeader21
    '
    Me.ColumnHeader21.Tag = "Price"
    Me.ColumnHeader21.Text = "Kaina"
    Me.ColumnHeader21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'ColumnHeader6
    '
    Me.ColumnHeader6.Tag = "Rest"
    Me.ColumnHeader6.Text = "Nenurašytas likutis"
    Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.ColumnHeader6.Width = 80
    '
    'ColumnHeader23
    '
    Me.ColumnHeader23.Tag = "RestSum"
    Me.ColumnHeader23.Text = "Suma"
    Me.ColumnHeader23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'ColumnHeader24
    '
    Me.ColumnHeader24.Tag = "PurchaseSum"
    Me.ColumnHeader24.Text = "G.Suma"
    Me.ColumnHeader24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'ColumnHeader25
    '
    Me.ColumnHeader25.Tag = "TransferSum"
    Me.ColumnHeader25.Text = "S.Suma"
    Me.ColumnHeader25.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'ColumnHeader26
    '
    Me.ColumnHeader26.Tag = "WriteOffSum"
    Me.ColumnHeader26.Text = "N.Suma"
    Me.ColumnHeader26.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'mnuMoveMain
    '
    Me.mnuMoveMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGoodToDeskTop, Me.mnuShowPurchase})
    Me.mnuMoveMain.Name = "mnuRestMain"
    Me.mnuMoveMain.Size = New System.Drawing.Size(227, 48)
    '
    'mnuGoodToDeskTop
    '
    Me.mnuGoodToDeskTop.Name = "mnuGoodToDeskTop"
    Me.mnuGoodToDeskTop.Size = New System.Drawing.Size(226, 22)
    Me.mnuGoodToDeskTop.Text = "Parodyti išteklių kortelę"
    '
    'mnuShowPurchase
    '
    Me.mnuShowPurchase.Name = "mnuShowPurchase"
    Me.mnuShowPurchase.Size = New System.Drawing.Size(226, 22)
    Me.mnuShowPurchase.Text = "Parodyti pirkimo dokumentą"
    '
    'btnMoveFill
    '
    Me.btnMoveFill.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.btnMoveFill.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.btnMoveFill.Location = New System.Drawing.Point(4, 383)
    Me.btnMoveFill.Name = "btnMoveFill"
    Me.btnMoveFill.Size = New System.Drawing.Size(86, 25)
    Me.btnMoveFill.TabIndex = 15
    Me.btnMoveFill.Text = "Užpildyti"
    Me.btnMoveFill.UseVisualStyleBackColor = True
    '
    'txtSObject
    '
    Me.txtSObject.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.SelectAsCondition
    Me.txtSObject.AllowNull = True
    Me.txtSObject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtSObject.AutoComplete = False
    Me.txtSObject.BCObjectUIO = Nothing
    Me.txtSObject.NewObjectCreateEnable = False
    Me.txtSObject.LabelText = "Objektas"
    Me.txtSObject.Location = New System.Drawing.Point(4, 40)
    Me.txtSObject.MultiObject = False
    Me.txtSObject.Name = "txtSObject"
    Me.txtSObject.Objects = Nothing
    Me.txtSObject.ParentControl = Nothing
    Me.txtSObject.SelectEnable = True
    Me.txtSObject.SelectType = BCViews.txtSelect.enumTxtSelectType.All
    Me.txtSObject.ShowCheckBox = False
    Me.txtSObject.ShowFullPath = True
    Me.txtSObject.ShowLabel = True
    Me.txtSObject.Size = New System.Drawing.Size(906, 20)
    Me.txtSObject.SQLCommandParameters = Nothing
    Me.txtSObject.SQLCommandText = Nothing
    Me.txtSObject.TabIndex = 16
    Me.txtSObject.TextBoxLeftMargin = 55
    '
    'grbSelect
    '
    Me.grbSelect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.grbSelect.Controls.Add(Me.txtSGoods)
    Me.grbSelect.Controls.Add(Me.dtpDateSelect)
    Me.grbSelect.Controls.Add(Me.txtSObject)
    Me.grbSelect.Controls.Add(Me.lblDat)
    Me.grbSelect.Location = New System.Drawing.Point(4, 6)
    Me.grbSelect.Name = "grbSelect"
    Me.grbSelect.Size = New System.Drawing.Size(918, 88)
    Me.grbSelect.TabIndex = 17
    Me.grbSelect.TabStop = False
    Me.grbSelect.Text = "Atranka"
    '
    'txtSGoods
    '
    Me.txtSGoods.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.SelectAsCondition
    Me.txtSGoods.AllowNull = True
    Me.txtSGoods.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtSGoods.AutoComplete = False
    Me.txtSGoods.BCObjectUIO = Nothing
    Me.txtSGoods.NewObjectCreateEnable = False
    Me.txtSGoods.LabelText = "Ištekliai"
    Me.txtSGoods.Location = New System.Drawing.Point(4, 64)
    Me.txtSGoods.MultiObject = False
    Me.txtSGoods.Name = "txtSGoods"
    Me.txtSGoods.Objects = Nothing
    Me.txtSGoods.ParentControl = Nothing
    Me.txtSGoods.SelectEnable = True
    Me.txtSGoods.SelectType = BCViews.txtSelect.enumTxtSelectType.All
    Me.txtSGoods.ShowCheckBox = False
    Me.txtSGoods.ShowFullPath = False
    Me.txtSGoods.ShowLabel = True
    Me.txtSGoods.Size = New System.Drawing.Size(906, 20)
    Me.txtSGoods.SQLCommandParameters = Nothing
    Me.txtSGoods.SQLCommandText = Nothing
    Me.txtSGoods.TabIndex = 55
    Me.txtSGoods.TextBoxLeftMargin = 55
    '
    'dtpDateSelect
    '
    Me.dtpDateSelect.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.dtpDateSelect.Location = New System.Drawing.Point(60, 16)
    Me.dtpDateSelect.Name = "dtpDateSelect"
    Me.dtpDateSelect.Size = New System.Drawing.Size(96, 20)
    Me.dtpDateSelect.TabIndex = 47
    '
    'lblDat
    '
    Me.lblDat.AutoSize = True
    Me.lblDat.Location = New System.Drawing.Point(4, 20)
    Me.lblDat.Name = "lblDat"
    Me.lblDat.Size = New System.Drawing.Size(30, 13)
    Me.lblDat.TabIndex = 0
    Me.lblDat.Text = "Data"
    '
    'Tabs
    '
    Me.Tabs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Tabs.Controls.Add(Me.TabPage7)
    Me.Tabs.Controls.Add(Me.TabPage1)
    Me.Tabs.Controls.Add(Me.TabPage3)
    Me.Tabs.Controls.Add(Me.TabPage2)
    Me.Tabs.Controls.Add(Me.TabPage6)
    Me.Tabs.Controls.Add(Me.TabPage4)
    Me.Tabs.Controls.Add(Me.TabPage5)
    Me.Tabs.Location = New System.Drawing.Point(0, 24)
    Me.Tabs.Name = "Tabs"
    Me.Tabs.SelectedIndex = 0
    Me.Tabs.Size = New System.Drawing.Size(936, 441)
    Me.Tabs.TabIndex = 17
    '
    'TabPage7
    '
    Me.TabPage7.Controls.Add(Me.btnRestPrint)
    Me.TabPage7.Controls.Add(Me.btnRestFill)
    Me.TabPage7.Controls.Add(Me.lvwRest)
    Me.TabPage7.Controls.Add(Me.GroupBox2)
    Me.TabPage7.Location = New System.Drawing.Point(4, 22)
    Me.TabPage7.Name = "TabPage7"
    Me.TabPage7.Size = New System.Drawing.Size(928, 415)
    Me.TabPage7.TabIndex = 6
    Me.TabPage7.Text = "Likučiai"
    Me.TabPage7.UseVisualStyleBackColor = True
    '
    'btnRestPrint
    '
    Me.btnRestPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnRestPrint.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.btnRestPrint.Location = New System.Drawing.Point(836, 383)
    Me.btnRestPrint.Name = "btnRestPrint"
    Me.btnRestPrint.Size = New System.Drawing.Size(86, 25)
    Me.btnRestPrint.TabIndex = 21
    Me.btnRestPrint.Text = "Spausdinti"
    Me.btnRestPrint.UseVisualStyleBackColor = True
    '
    'btnRestFill
    '
    Me.btnRestFill.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.btnRestFill.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.btnRestFill.Location = New System.Drawing.Point(4, 383)
    Me.btnRestFill.Name = "btnRestFill"
    Me.btnRestFill.Size = New System.Drawing.Size(86, 25)
    Me.btnRestFill.TabIndex = 20
    Me.btnRestFill.Text = "Užpildyti"
    Me.btnRestFill.UseVisualStyleBackColor = True
    '
    'lvwRest
    '
    Me.lvwRest.AllowDrop = True
    Me.lvwRest.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.lvwRest.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader56, Me.ColumnHeader57, Me.ColumnHeader58, Me.ColumnHeader61, Me.ColumnHeader59, Me.ColumnHeader60, Me.ColumnHeader62})
    Me.lvwRest.FullRowSelect = True
    Me.lvwRest.GridLines = True
    Me.lvwRest.Location = New System.Drawing.Point(4, 97)
    Me.lvwRest.Name = "lvwRest"
    Me.lvwRest.Size = New System.Drawing.Size(919, 280)
    Me.lvwRest.TabIndex = 19
    Me.lvwRest.UseCompatibleStateImageBehavior = False
    Me.lvwRest.View = System.Windows.Forms.View.Details
    '
    'ColumnHeader56
    '
    Me.ColumnHeader56.Text = "Objektas"
    Me.ColumnHeader56.Width = 100
    '
    'ColumnHeader57
    '
    Me.ColumnHeader57.Text = "Pavadinimas"
    Me.ColumnHeader57.Width = 140
    '
    'ColumnHeader58
    '
    Me.ColumnHeader58.Text = "M.vnt"
    '
    'ColumnHeader59
    '
    Me.ColumnHeader59.Text = "Esamas likutis"
    Me.ColumnHeader59.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.ColumnHeader59.Width = 90
    '
    'ColumnHeader60
    '
    Me.ColumnHeader60.Text = "Sunaudotas kiekis"
    Me.ColumnHeader60.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.ColumnHeader60.Width = 105
    '
    'ColumnHeader61
    '
    Me.ColumnHeader61.Text = "Kaina"
    Me.ColumnHeader61.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.ColumnHeader61.Width = 90
    '
    'ColumnHeader62
    '
    Me.ColumnHeader62.Text = "Suma"
    Me.ColumnHeader62.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.ColumnHeader62.Width = 90
    '
    'GroupBox2
    '
    Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.GroupBox2.Controls.Add(Me.txtSRestGoods)
    Me.GroupBox2.Controls.Add(Me.DTPRest)
    Me.GroupBox2.Controls.Add(Me.txtSRestObject)
    Me.GroupBox2.Controls.Add(Me.Label43)
    Me.GroupBox2.Location = New System.Drawing.Point(4, 6)
    Me.GroupBox2.Name = "GroupBox2"
    Me.GroupBox2.Size = New System.Drawing.Size(918, 88)
    Me.GroupBox2.TabIndex = 18
    Me.GroupBox2.TabStop = False
    Me.GroupBox2.Text = "Atranka"
    '
    'txtSRestGoods
    '
    Me.txtSRestGoods.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.SelectAsCondition
    Me.txtSRestGoods.AllowNull = True
    Me.txtSRestGoods.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtSRestGoods.AutoComplete = False
    Me.txtSRestGoods.BCObjectUIO = Nothing
    Me.txtSRestGoods.NewObjectCreateEnable = False
    Me.txtSRestGoods.LabelText = "Ištekliai"
    Me.txtSRestGoods.Location = New System.Drawing.Point(4, 64)
    Me.txtSRestGoods.MultiObject = False
    Me.txtSRestGoods.Name = "txtSRestGoods"
    Me.txtSRestGoods.Objects = Nothing
    Me.txtSRestGoods.ParentControl = Nothing
    Me.txtSRestGoods.SelectEnable = True
    Me.txtSRestGoods.SelectType = BCViews.txtSelect.enumTxtSelectType.All
    Me.txtSRestGoods.ShowCheckBox = False
    Me.txtSRestGoods.ShowFullPath = False
    Me.txtSRestGoods.ShowLabel = True
    Me.txtSRestGoods.Size = New System.Drawing.Size(906, 20)
    Me.txtSRestGoods.SQLCommandParameters = Nothing
    Me.txtSRestGoods.SQLCommandText = Nothing
    Me.txtSRestGoods.TabIndex = 55
    Me.txtSRestGoods.TextBoxLeftMargin = 55
    '
    'DTPRest
    '
    Me.DTPRest.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.DTPRest.Location = New System.Drawing.Point(60, 16)
    Me.DTPRest.Name = "DTPRest"
    Me.DTPRest.Size = New System.Drawing.Size(96, 20)
    Me.DTPRest.TabIndex = 47
    '
    'txtSRestObject
    '
    Me.txtSRestObject.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.SelectAsCondition
    Me.txtSRestObject.AllowNull = True
    Me.txtSRestObject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtSRestObject.AutoComplete = False
    Me.txtSRestObject.BCObjectUIO = Nothing
    Me.txtSRestObject.NewObjectCreateEnable = False
    Me.txtSRestObject.LabelText = "Objektas"
    Me.txtSRestObject.Location = New System.Drawing.Point(4, 40)
    Me.txtSRestObject.MultiObject = False
    Me.txtSRestObject.Name = "txtSRestObject"
    Me.txtSRestObject.Objects = Nothing
    Me.txtSRestObject.ParentControl = Nothing
    Me.txtSRestObject.SelectEnable = True
    Me.txtSRestObject.SelectType = BCViews.txtSelect.enumTxtSelectType.All
    Me.txtSRestObject.ShowCheckBox = False
    Me.txtSRestObject.ShowFullPath = True
    Me.txtSRestObject.ShowLabel = True
    Me.txtSRestObject.Size = New System.Drawing.Size(906, 20)
    Me.txtSRestObject.SQLCommandParameters = Nothing
    Me.txtSRestObject.SQLCommandText = Nothing
    Me.txtSRestObject.TabIndex = 16
    Me.txtSRestObject.TextBoxLeftMargin = 55
    '
    'Label43
    '
    Me.Label43.AutoSize = True
    Me.Label43.Location = New System.Drawing.Point(4, 20)
    Me.Label43.Name = "Label43"
    Me.Label43.Size = New System.Drawing.Size(30, 13)
    Me.Label43.TabIndex = 0
    Me.Label43.Text = "Data"
    '
    'TabPage1
    '
    Me.TabPage1.Controls.Add(Me.btnMovePrint)
    Me.TabPage1.Controls.Add(Me.grbSelect)
    Me.TabPage1.Controls.Add(Me.btnMoveFill)
    Me.TabPage1.Controls.Add(Me.lvwMovement)
    Me.TabPage1.Location = New System.Drawing.Point(4, 22)
    Me.TabPage1.Name = "TabPage1"
    Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPage1.Size = New System.Drawing.Size(928, 415)
    Me.TabPage1.TabIndex = 0
    Me.TabPage1.Text = "Judėjimas"
    Me.TabPage1.UseVisualStyleBackColor = True
    '
    'btnMovePrint
    '
    Me.btnMovePrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnMovePrint.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.btnMovePrint.Location = New System.Drawing.Point(836, 384)
    Me.btnMovePrint.Name = "btnMovePrint"
    Me.btnMovePrint.Size = New System.Drawing.Size(86, 25)
    Me.btnMovePrint.TabIndex = 20
    Me.btnMovePrint.Text = "Spausdinti"
    Me.btnMovePrint.UseVisualStyleBackColor = True
    '
    'TabPage3
    '
    Me.TabPage3.Controls.Add(Me.btnReject)
    Me.TabPage3.Controls.Add(Me.btnSave)
    Me.TabPage3.Controls.Add(Me.GroupBox4)
    Me.TabPage3.Controls.Add(Me.TableLayoutPanel1)
    Me.TabPage3.Controls.Add(Me.GroupBox3)
    Me.TabPage3.Controls.Add(Me.BcListView2)
    Me.TabPage3.Location = New System.Drawing.Point(4, 22)
    Me.TabPage3.Name = "TabPage3"
    Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPage3.Size = New System.Drawing.Size(928, 415)
    Me.TabPage3.TabIndex = 2
    Me.TabPage3.Text = "Pajamavimas"
    Me.TabPage3.UseVisualStyleBackColor = True
    '
    'btnReject
    '
    Me.btnReject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.btnReject.Enabled = False
    Me.btnReject.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.btnReject.Location = New System.Drawing.Point(91, 383)
    Me.btnReject.Name = "btnReject"
    Me.btnReject.Size = New System.Drawing.Size(86, 25)
    Me.btnReject.TabIndex = 25
    Me.btnReject.Text = "Atšaukti"
    Me.btnReject.UseVisualStyleBackColor = True
    '
    'btnSave
    '
    Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.btnSave.Enabled = False
    Me.btnSave.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.btnSave.Location = New System.Drawing.Point(4, 383)
    Me.btnSave.Name = "btnSave"
    Me.btnSave.Size = New System.Drawing.Size(86, 25)
    Me.btnSave.TabIndex = 24
    Me.btnSave.Text = "Įrašyti"
    Me.btnSave.UseVisualStyleBackColor = True
    '
    'GroupBox4
    '
    Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.GroupBox4.Controls.Add(Me.btnAdd)
    Me.GroupBox4.Controls.Add(Me.BCTextBox2)
    Me.GroupBox4.Controls.Add(Me.Label5)
    Me.GroupBox4.Controls.Add(Me.txtAmount)
    Me.GroupBox4.Controls.Add(Me.Label7)
    Me.GroupBox4.Controls.Add(Me.btnMeasure)
    Me.GroupBox4.Controls.Add(Me.txtMeasure)
    Me.GroupBox4.Controls.Add(Me.Label4)
    Me.GroupBox4.Controls.Add(Me.txtSReceiveGood)
    Me.GroupBox4.Location = New System.Drawing.Point(4, 94)
    Me.GroupBox4.Name = "GroupBox4"
    Me.GroupBox4.Size = New System.Drawing.Size(918, 41)
    Me.GroupBox4.TabIndex = 23
    Me.GroupBox4.TabStop = False
    '
    'btnAdd
    '
    Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnAdd.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.Add
    Me.btnAdd.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
    Me.btnAdd.BCDrawingColor = System.Drawing.Color.Black
    Me.btnAdd.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.btnAdd.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
    Me.btnAdd.Location = New System.Drawing.Point(892, 12)
    Me.btnAdd.Margin = New System.Windows.Forms.Padding(0)
    Me.btnAdd.Name = "btnAdd"
    Me.btnAdd.PenWidth = 2.0!
    Me.btnAdd.Size = New System.Drawing.Size(21, 20)
    Me.btnAdd.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
    Me.btnAdd.TabIndex = 13
    Me.btnAdd.TabStop = False
    Me.btnAdd.UseVisualStyleBackColor = True
    '
    'BCTextBox2
    '
    Me.BCTextBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.BCTextBox2.DefaultValue = ""
    Me.BCTextBox2.InputFormat = ""
    Me.BCTextBox2.InputType = BCBaseViews.BCTextBox.enumInputType.Digital
    Me.BCTextBox2.Location = New System.Drawing.Point(825, 12)
    Me.BCTextBox2.Name = "BcTextBox2"
    Me.BCTextBox2.Size = New System.Drawing.Size(40, 20)
    Me.BCTextBox2.TabIndex = 12
    Me.BCTextBox2.Text = "1"
    Me.BCTextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.BCTextBox2.WithDecimals = True
    Me.BCTextBox2.WithNegative = False
    '
    'Label5
    '
    Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label5.AutoSize = True
    Me.Label5.Location = New System.Drawing.Point(788, 16)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(34, 13)
    Me.Label5.TabIndex = 11
    Me.Label5.Text = "Kaina"
    '
    'txtAmount
    '
    Me.txtAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtAmount.DefaultValue = ""
    Me.txtAmount.InputFormat = ""
    Me.txtAmount.InputType = BCBaseViews.BCTextBox.enumInputType.Digital
    Me.txtAmount.Location = New System.Drawing.Point(742, 12)
    Me.txtAmount.Name = "txtAmount"
    Me.txtAmount.Size = New System.Drawing.Size(40, 20)
    Me.txtAmount.TabIndex = 12
    Me.txtAmount.Text = "1"
    Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.txtAmount.WithDecimals = True
    Me.txtAmount.WithNegative = False
    '
    'Label7
    '
    Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label7.AutoSize = True
    Me.Label7.Location = New System.Drawing.Point(704, 16)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(35, 13)
    Me.Label7.TabIndex = 11
    Me.Label7.Text = "Kiekis"
    '
    'btnMeasure
    '
    Me.btnMeasure.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnMeasure.Location = New System.Drawing.Point(677, 12)
    Me.btnMeasure.Name = "btnMeasure"
    Me.btnMeasure.Size = New System.Drawing.Size(21, 20)
    Me.btnMeasure.TabIndex = 9
    Me.btnMeasure.TabStop = False
    Me.btnMeasure.Text = ".."
    Me.btnMeasure.UseVisualStyleBackColor = True
    '
    'txtMeasure
    '
    Me.txtMeasure.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtMeasure.DefaultValue = ""
    Me.txtMeasure.InputFormat = ""
    Me.txtMeasure.InputType = BCBaseViews.BCTextBox.enumInputType.NoDigital
    Me.txtMeasure.Location = New System.Drawing.Point(623, 12)
    Me.txtMeasure.Name = "txtMeasure"
    Me.txtMeasure.ReadOnly = True
    Me.txtMeasure.Size = New System.Drawing.Size(52, 20)
    Me.txtMeasure.TabIndex = 10
    Me.txtMeasure.TabStop = False
    Me.txtMeasure.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.txtMeasure.WithDecimals = True
    Me.txtMeasure.WithNegative = False
    '
    'Label4
    '
    Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(586, 16)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(37, 13)
    Me.Label4.TabIndex = 8
    Me.Label4.Text = "M.vnt."
    '
    'txtSReceiveGood
    '
    Me.txtSReceiveGood.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Add
    Me.txtSReceiveGood.AllowNull = False
    Me.txtSReceiveGood.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtSReceiveGood.AutoComplete = False
    Me.txtSReceiveGood.BCObjectUIO = Nothing
    Me.txtSReceiveGood.NewObjectCreateEnable = False
    Me.txtSReceiveGood.LabelText = ""
    Me.txtSReceiveGood.Location = New System.Drawing.Point(4, 12)
    Me.txtSReceiveGood.MultiObject = False
    Me.txtSReceiveGood.Name = "txtSReceiveGood"
    Me.txtSReceiveGood.Objects = Nothing
    Me.txtSReceiveGood.ParentControl = Nothing
    Me.txtSReceiveGood.SelectEnable = True
    Me.txtSReceiveGood.SelectType = BCViews.txtSelect.enumTxtSelectType.All
    Me.txtSReceiveGood.ShowCheckBox = False
    Me.txtSReceiveGood.ShowFullPath = False
    Me.txtSReceiveGood.ShowLabel = False
    Me.txtSReceiveGood.Size = New System.Drawing.Size(560, 20)
    Me.txtSReceiveGood.SQLCommandParameters = Nothing
    Me.txtSReceiveGood.SQLCommandText = Nothing
    Me.txtSReceiveGood.TabIndex = 2
    Me.txtSReceiveGood.TextBoxLeftMargin = 0
    '
    'TableLayoutPanel1
    '
    Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TableLayoutPanel1.ColumnCount = 6
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
    Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 1)
    Me.TableLayoutPanel1.Controls.Add(Me.Label10, 2, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.Label11, 2, 1)
    Me.TableLayoutPanel1.Controls.Add(Me.Label12, 4, 1)
    Me.TableLayoutPanel1.Controls.Add(Me.lblSumWithoutDiscount, 1, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.lblSum, 1, 1)
    Me.TableLayoutPanel1.Controls.Add(Me.lblTotal, 5, 1)
    Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.txtDiscountPercent, 3, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.txtVAT, 3, 1)
    Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 329)
    Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
    Me.TableLayoutPanel1.RowCount = 2
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
    Me.TableLayoutPanel1.Size = New System.Drawing.Size(840, 48)
    Me.TableLayoutPanel1.TabIndex = 22
    '
    'Label9
    '
    Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.Label9.AutoSize = True
    Me.Label9.Location = New System.Drawing.Point(73, 30)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New System.Drawing.Size(34, 13)
    Me.Label9.TabIndex = 23
    Me.Label9.Text = "Suma"
    '
    'Label10
    '
    Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.Label10.AutoSize = True
    Me.Label10.Location = New System.Drawing.Point(357, 5)
    Me.Label10.Name = "Label10"
    Me.Label10.Size = New System.Drawing.Size(60, 13)
    Me.Label10.TabIndex = 24
    Me.Label10.Text = "Nuolaida %"
    '
    'Label11
    '
    Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.Label11.AutoSize = True
    Me.Label11.Location = New System.Drawing.Point(387, 30)
    Me.Label11.Name = "Label11"
    Me.Label11.Size = New System.Drawing.Size(30, 13)
    Me.Label11.TabIndex = 25
    Me.Label11.Text = "PVM"
    '
    'Label12
    '
    Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.Label12.AutoSize = True
    Me.Label12.Location = New System.Drawing.Point(710, 30)
    Me.Label12.Name = "Label12"
    Me.Label12.Size = New System.Drawing.Size(27, 13)
    Me.Label12.TabIndex = 26
    Me.Label12.Text = "Viso"
    '
    'lblSumWithoutDiscount
    '
    Me.lblSumWithoutDiscount.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.lblSumWithoutDiscount.AutoSize = True
    Me.lblSumWithoutDiscount.Location = New System.Drawing.Point(113, 5)
    Me.lblSumWithoutDiscount.Name = "lblSumWithoutDiscount"
    Me.lblSumWithoutDiscount.Size = New System.Drawing.Size(28, 13)
    Me.lblSumWithoutDiscount.TabIndex = 27
    Me.lblSumWithoutDiscount.Text = "0,00"
    '
    'lblSum
    '
    Me.lblSum.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.lblSum.AutoSize = True
    Me.lblSum.Location = New System.Drawing.Point(113, 30)
    Me.lblSum.Name = "lblSum"
    Me.lblSum.Size = New System.Drawing.Size(28, 13)
    Me.lblSum.TabIndex = 28
    Me.lblSum.Text = "0,00"
    '
    'lblTotal
    '
    Me.lblTotal.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.lblTotal.AutoSize = True
    Me.lblTotal.Location = New System.Drawing.Point(743, 30)
    Me.lblTotal.Name = "lblTotal"
    Me.lblTotal.Size = New System.Drawing.Size(28, 13)
    Me.lblTotal.TabIndex = 31
    Me.lblTotal.Text = "0,00"
    '
    'Label8
    '
    Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.Label8.AutoSize = True
    Me.Label8.Location = New System.Drawing.Point(10, 5)
    Me.Label8.Name = "Label8"
    Me.Label8.Size = New System.Drawing.Size(97, 13)
    Me.Label8.TabIndex = 22
    Me.Label8.Text = "Suma be nuolaidos"
    '
    'txtDiscountPercent
    '
    Me.txtDiscountPercent.DefaultValue = ""
    Me.txtDiscountPercent.Dock = System.Windows.Forms.DockStyle.Left
    Me.txtDiscountPercent.InputFormat = ""
    Me.txtDiscountPercent.InputType = BCBaseViews.BCTextBox.enumInputType.NoDigital
    Me.txtDiscountPercent.Location = New System.Drawing.Point(423, 3)
    Me.txtDiscountPercent.Name = "txtDiscountPercent"
    Me.txtDiscountPercent.ReadOnly = True
    Me.txtDiscountPercent.Size = New System.Drawing.Size(141, 20)
    Me.txtDiscountPercent.TabIndex = 29
    Me.txtDiscountPercent.Text = "0,00"
    Me.txtDiscountPercent.WithDecimals = True
    Me.txtDiscountPercent.WithNegative = False
    '
    'txtVAT
    '
    Me.txtVAT.DefaultValue = ""
    Me.txtVAT.InputFormat = ""
    Me.txtVAT.InputType = BCBaseViews.BCTextBox.enumInputType.NoDigital
    Me.txtVAT.Location = New System.Drawing.Point(423, 26)
    Me.txtVAT.Name = "txtVAT"
    Me.txtVAT.ReadOnly = True
    Me.txtVAT.Size = New System.Drawing.Size(140, 20)
    Me.txtVAT.TabIndex = 32
    Me.txtVAT.Text = "0,00"
    Me.txtVAT.WithDecimals = True
    Me.txtVAT.WithNegative = False
    '
    'GroupBox3
    '
    Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.GroupBox3.Controls.Add(Me.TxtSelect5)
    Me.GroupBox3.Controls.Add(Me.TxtSelect6)
    Me.GroupBox3.Controls.Add(Me.Label17)
    Me.GroupBox3.Controls.Add(Me.txtNumber)
    Me.GroupBox3.Controls.Add(Me.Label3)
    Me.GroupBox3.Controls.Add(Me.txtSerija)
    Me.GroupBox3.Controls.Add(Me.DateTimePicker2)
    Me.GroupBox3.Location = New System.Drawing.Point(4, 6)
    Me.GroupBox3.Name = "GroupBox3"
    Me.GroupBox3.Size = New System.Drawing.Size(918, 88)
    Me.GroupBox3.TabIndex = 19
    Me.GroupBox3.TabStop = False
    '
    'TxtSelect5
    '
    Me.TxtSelect5.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.SelectAsCondition
    Me.TxtSelect5.AllowNull = True
    Me.TxtSelect5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TxtSelect5.AutoComplete = False
    Me.TxtSelect5.BCObjectUIO = Nothing
    Me.TxtSelect5.NewObjectCreateEnable = False
    Me.TxtSelect5.LabelText = "Tiekėjas"
    Me.TxtSelect5.Location = New System.Drawing.Point(4, 64)
    Me.TxtSelect5.MultiObject = False
    Me.TxtSelect5.Name = "TxtSelect5"
    Me.TxtSelect5.Objects = Nothing
    Me.TxtSelect5.ParentControl = Nothing
    Me.TxtSelect5.SelectEnable = True
    Me.TxtSelect5.SelectType = BCViews.txtSelect.enumTxtSelectType.All
    Me.TxtSelect5.ShowCheckBox = False
    Me.TxtSelect5.ShowFullPath = False
    Me.TxtSelect5.ShowLabel = True
    Me.TxtSelect5.Size = New System.Drawing.Size(906, 20)
    Me.TxtSelect5.SQLCommandParameters = Nothing
    Me.TxtSelect5.SQLCommandText = Nothing
    Me.TxtSelect5.TabIndex = 61
    Me.TxtSelect5.TextBoxLeftMargin = 56
    '
    'TxtSelect6
    '
    Me.TxtSelect6.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.SelectAsCondition
    Me.TxtSelect6.AllowNull = True
    Me.TxtSelect6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TxtSelect6.AutoComplete = False
    Me.TxtSelect6.BCObjectUIO = Nothing
    Me.TxtSelect6.NewObjectCreateEnable = False
    Me.TxtSelect6.LabelText = "Objektas"
    Me.TxtSelect6.Location = New System.Drawing.Point(4, 40)
    Me.TxtSelect6.MultiObject = False
    Me.TxtSelect6.Name = "TxtSelect6"
    Me.TxtSelect6.Objects = Nothing
    Me.TxtSelect6.ParentControl = Nothing
    Me.TxtSelect6.SelectEnable = True
    Me.TxtSelect6.SelectType = BCViews.txtSelect.enumTxtSelectType.All
    Me.TxtSelect6.ShowCheckBox = False
    Me.TxtSelect6.ShowFullPath = False
    Me.TxtSelect6.ShowLabel = True
    Me.TxtSelect6.Size = New System.Drawing.Size(906, 20)
    Me.TxtSelect6.SQLCommandParameters = Nothing
    Me.TxtSelect6.SQLCommandText = Nothing
    Me.TxtSelect6.TabIndex = 60
    Me.TxtSelect6.TextBoxLeftMargin = 56
    '
    'Label17
    '
    Me.Label17.AutoSize = True
    Me.Label17.Location = New System.Drawing.Point(397, 19)
    Me.Label17.Name = "Label17"
    Me.Label17.Size = New System.Drawing.Size(30, 13)
    Me.Label17.TabIndex = 59
    Me.Label17.Text = "Data"
    '
    'txtNumber
    '
    Me.txtNumber.DefaultValue = ""
    Me.txtNumber.InputFormat = ""
    Me.txtNumber.InputType = BCBaseViews.BCTextBox.enumInputType.NoDigital
    Me.txtNumber.Location = New System.Drawing.Point(107, 16)
    Me.txtNumber.Name = "txtNumber"
    Me.txtNumber.Size = New System.Drawing.Size(274, 20)
    Me.txtNumber.TabIndex = 58
    Me.txtNumber.WithDecimals = True
    Me.txtNumber.WithNegative = False
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(4, 19)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(53, 13)
    Me.Label3.TabIndex = 56
    Me.Label3.Text = "Serija, Nr."
    '
    'txtSerija
    '
    Me.txtSerija.DefaultValue = ""
    Me.txtSerija.InputFormat = ""
    Me.txtSerija.InputType = BCBaseViews.BCTextBox.enumInputType.NoDigital
    Me.txtSerija.Location = New System.Drawing.Point(60, 16)
    Me.txtSerija.Name = "txtSerija"
    Me.txtSerija.Size = New System.Drawing.Size(46, 20)
    Me.txtSerija.TabIndex = 57
    Me.txtSerija.WithDecimals = True
    Me.txtSerija.WithNegative = False
    '
    'DateTimePicker2
    '
    Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.DateTimePicker2.Location = New System.Drawing.Point(433, 17)
    Me.DateTimePicker2.Name = "DateTimePicker2"
    Me.DateTimePicker2.Size = New System.Drawing.Size(96, 20)
    Me.DateTimePicker2.TabIndex = 47
    '
    'BcListView2
    '
    Me.BcListView2.AllowDrop = True
    Me.BcListView2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.BcListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader17, Me.ColumnHeader20, Me.ColumnHeader18, Me.ColumnHeader19})
    Me.BcListView2.FullRowSelect = True
    Me.BcListView2.GridLines = True
    Me.BcListView2.Location = New System.Drawing.Point(4, 141)
    Me.BcListView2.Name = "BcListView2"
    Me.BcListView2.Size = New System.Drawing.Size(918, 182)
    Me.BcListView2.TabIndex = 18
    Me.BcListView2.UseCompatibleStateImageBehavior = False
    Me.BcListView2.View = System.Windows.Forms.View.Details
    '
    'ColumnHeader15
    '
    Me.ColumnHeader15.Text = "Pavadinimas"
    Me.ColumnHeader15.Width = 254
    '
    'ColumnHeader16
    '
    Me.ColumnHeader16.Text = "Data"
    Me.ColumnHeader16.Width = 100
    '
    'ColumnHeader17
    '
    Me.ColumnHeader17.Text = "M.vnt."
    Me.ColumnHeader17.Width = 85
    '
    'ColumnHeader20
    '
    Me.ColumnHeader20.Text = "PVM"
    Me.ColumnHeader20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.ColumnHeader20.Width = 84
    '
    'ColumnHeader18
    '
    Me.ColumnHeader18.Text = "Kiekis"
    Me.ColumnHeader18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.ColumnHeader18.Width = 87
    '
    'ColumnHeader19
    '
    Me.ColumnHeader19.Text = "Kaina"
    Me.ColumnHeader19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.ColumnHeader19.Width = 93
    '
    'TabPage2
    '
    Me.TabPage2.Controls.Add(Me.Button2)
    Me.TabPage2.Controls.Add(Me.Label22)
    Me.TabPage2.Controls.Add(Me.Label23)
    Me.TabPage2.Controls.Add(Me.lvwMaterialUse)
    Me.TabPage2.Controls.Add(Me.GroupBox5)
    Me.TabPage2.Controls.Add(Me.GroupBox1)
    Me.TabPage2.Location = New System.Drawing.Point(4, 22)
    Me.TabPage2.Name = "TabPage2"
    Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPage2.Size = New System.Drawing.Size(928, 415)
    Me.TabPage2.TabIndex = 1
    Me.TabPage2.Text = "Medžiagų sunaudojimas"
    Me.TabPage2.UseVisualStyleBackColor = True
    '
    'Button2
    '
    Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.Button2.Enabled = False
    Me.Button2.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.Button2.Location = New System.Drawing.Point(4, 383)
    Me.Button2.Name = "Button2"
    Me.Button2.Size = New System.Drawing.Size(86, 25)
    Me.Button2.TabIndex = 31
    Me.Button2.Text = "Įrašyti"
    Me.Button2.UseVisualStyleBackColor = True
    '
    'Label22
    '
    Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.Label22.AutoSize = True
    Me.Label22.Location = New System.Drawing.Point(3, 358)
    Me.Label22.Name = "Label22"
    Me.Label22.Size = New System.Drawing.Size(34, 13)
    Me.Label22.TabIndex = 29
    Me.Label22.Text = "Suma"
    '
    'Label23
    '
    Me.Label23.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.Label23.AutoSize = True
    Me.Label23.Location = New System.Drawing.Point(43, 358)
    Me.Label23.Name = "Label23"
    Me.Label23.Size = New System.Drawing.Size(28, 13)
    Me.Label23.TabIndex = 30
    Me.Label23.Text = "0,00"
    '
    'lvwMaterialUse
    '
    Me.lvwMaterialUse.AllowDrop = True
    Me.lvwMaterialUse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.lvwMaterialUse.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader27, Me.ColumnHeader28, Me.ColumnHeader29, Me.ColumnHeader30, Me.ColumnHeader31})
    Me.lvwMaterialUse.GridLines = True
    Me.lvwMaterialUse.Location = New System.Drawing.Point(4, 116)
    Me.lvwMaterialUse.Name = "lvwMaterialUse"
    Me.lvwMaterialUse.Size = New System.Drawing.Size(918, 239)
    Me.lvwMaterialUse.TabIndex = 25
    Me.lvwMaterialUse.UseCompatibleStateImageBehavior = False
    Me.lvwMaterialUse.View = System.Windows.Forms.View.Details
    '
    'ColumnHeader27
    '
    Me.ColumnHeader27.Text = "Pavadinimas"
    Me.ColumnHeader27.Width = 156
    '
    'ColumnHeader28
    '
    Me.ColumnHeader28.Text = "Data"
    Me.ColumnHeader28.Width = 70
    '
    'ColumnHeader29
    '
    Me.ColumnHeader29.Text = "M.vnt"
    Me.ColumnHeader29.Width = 84
    '
    'ColumnHeader30
    '
    Me.ColumnHeader30.Text = "Kiekis"
    Me.ColumnHeader30.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.ColumnHeader30.Width = 73
    '
    'ColumnHeader31
    '
    Me.ColumnHeader31.Text = "Kaina"
    Me.ColumnHeader31.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.ColumnHeader31.Width = 77
    '
    'GroupBox5
    '
    Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.GroupBox5.Controls.Add(Me.BcButton1)
    Me.GroupBox5.Controls.Add(Me.BCTextBox3)
    Me.GroupBox5.Controls.Add(Me.Label19)
    Me.GroupBox5.Controls.Add(Me.BCTextBox4)
    Me.GroupBox5.Controls.Add(Me.Label20)
    Me.GroupBox5.Controls.Add(Me.Button1)
    Me.GroupBox5.Controls.Add(Me.BCTextBox5)
    Me.GroupBox5.Controls.Add(Me.Label21)
    Me.GroupBox5.Controls.Add(Me.TxtSelect2)
    Me.GroupBox5.Location = New System.Drawing.Point(4, 72)
    Me.GroupBox5.Name = "GroupBox5"
    Me.GroupBox5.Size = New System.Drawing.Size(918, 38)
    Me.GroupBox5.TabIndex = 24
    Me.GroupBox5.TabStop = False
    '
    'BcButton1
    '
    Me.BcButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.BcButton1.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.Add
    Me.BcButton1.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
    Me.BcButton1.BCDrawingColor = System.Drawing.Color.Black
    Me.BcButton1.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.BcButton1.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
    Me.BcButton1.Location = New System.Drawing.Point(892, 12)
    Me.BcButton1.Margin = New System.Windows.Forms.Padding(0)
    Me.BcButton1.Name = "BcButton1"
    Me.BcButton1.PenWidth = 2.0!
    Me.BcButton1.Size = New System.Drawing.Size(21, 20)
    Me.BcButton1.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
    Me.BcButton1.TabIndex = 13
    Me.BcButton1.TabStop = False
    Me.BcButton1.UseVisualStyleBackColor = True
    '
    'BCTextBox3
    '
    Me.BCTextBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.BCTextBox3.DefaultValue = ""
    Me.BCTextBox3.InputFormat = ""
    Me.BCTextBox3.InputType = BCBaseViews.BCTextBox.enumInputType.Digital
    Me.BCTextBox3.Location = New System.Drawing.Point(830, 12)
    Me.BCTextBox3.Name = "BcTextBox3"
    Me.BCTextBox3.Size = New System.Drawing.Size(40, 20)
    Me.BCTextBox3.TabIndex = 12
    Me.BCTextBox3.Text = "1"
    Me.BCTextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.BCTextBox3.WithDecimals = True
    Me.BCTextBox3.WithNegative = False
    '
    'Label19
    '
    Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label19.AutoSize = True
    Me.Label19.Location = New System.Drawing.Point(793, 16)
    Me.Label19.Name = "Label19"
    Me.Label19.Size = New System.Drawing.Size(34, 13)
    Me.Label19.TabIndex = 11
    Me.Label19.Text = "Kaina"
    '
    'BCTextBox4
    '
    Me.BCTextBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.BCTextBox4.DefaultValue = ""
    Me.BCTextBox4.InputFormat = ""
    Me.BCTextBox4.InputType = BCBaseViews.BCTextBox.enumInputType.Digital
    Me.BCTextBox4.Location = New System.Drawing.Point(746, 12)
    Me.BCTextBox4.Name = "BcTextBox4"
    Me.BCTextBox4.Size = New System.Drawing.Size(40, 20)
    Me.BCTextBox4.TabIndex = 12
    Me.BCTextBox4.Text = "1"
    Me.BCTextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.BCTextBox4.WithDecimals = True
    Me.BCTextBox4.WithNegative = False
    '
    'Label20
    '
    Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label20.AutoSize = True
    Me.Label20.Location = New System.Drawing.Point(708, 16)
    Me.Label20.Name = "Label20"
    Me.Label20.Size = New System.Drawing.Size(35, 13)
    Me.Label20.TabIndex = 11
    Me.Label20.Text = "Kiekis"
    '
    'Button1
    '
    Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Button1.Location = New System.Drawing.Point(676, 12)
    Me.Button1.Name = "Button1"
    Me.Button1.Size = New System.Drawing.Size(21, 20)
    Me.Button1.TabIndex = 9
    Me.Button1.TabStop = False
    Me.Button1.Text = ".."
    Me.Button1.UseVisualStyleBackColor = True
    '
    'BCTextBox5
    '
    Me.BCTextBox5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.BCTextBox5.DefaultValue = ""
    Me.BCTextBox5.InputFormat = ""
    Me.BCTextBox5.InputType = BCBaseViews.BCTextBox.enumInputType.NoDigital
    Me.BCTextBox5.Location = New System.Drawing.Point(622, 12)
    Me.BCTextBox5.Name = "BcTextBox5"
    Me.BCTextBox5.ReadOnly = True
    Me.BCTextBox5.Size = New System.Drawing.Size(52, 20)
    Me.BCTextBox5.TabIndex = 10
    Me.BCTextBox5.TabStop = False
    Me.BCTextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.BCTextBox5.WithDecimals = True
    Me.BCTextBox5.WithNegative = False
    '
    'Label21
    '
    Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label21.AutoSize = True
    Me.Label21.Location = New System.Drawing.Point(586, 16)
    Me.Label21.Name = "Label21"
    Me.Label21.Size = New System.Drawing.Size(37, 13)
    Me.Label21.TabIndex = 8
    Me.Label21.Text = "M.vnt."
    '
    'TxtSelect2
    '
    Me.TxtSelect2.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Add
    Me.TxtSelect2.AllowNull = False
    Me.TxtSelect2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TxtSelect2.AutoComplete = False
    Me.TxtSelect2.BCObjectUIO = Nothing
    Me.TxtSelect2.Controls.Add(Me.BCTextBox6)
    Me.TxtSelect2.NewObjectCreateEnable = False
    Me.TxtSelect2.LabelText = ""
    Me.TxtSelect2.Location = New System.Drawing.Point(4, 12)
    Me.TxtSelect2.MultiObject = False
    Me.TxtSelect2.Name = "TxtSelect2"
    Me.TxtSelect2.Objects = Nothing
    Me.TxtSelect2.ParentControl = Nothing
    Me.TxtSelect2.SelectEnable = True
    Me.TxtSelect2.SelectType = BCViews.txtSelect.enumTxtSelectType.All
    Me.TxtSelect2.ShowCheckBox = False
    Me.TxtSelect2.ShowFullPath = False
    Me.TxtSelect2.ShowLabel = False
    Me.TxtSelect2.Size = New System.Drawing.Size(560, 20)
    Me.TxtSelect2.SQLCommandParameters = Nothing
    Me.TxtSelect2.SQLCommandText = Nothing
    Me.TxtSelect2.TabIndex = 2
    Me.TxtSelect2.TextBoxLeftMargin = 0
    '
    'BCTextBox6
    '
    Me.BCTextBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.BCTextBox6.DefaultValue = ""
    Me.BCTextBox6.InputFormat = ""
    Me.BCTextBox6.InputType = BCBaseViews.BCTextBox.enumInputType.NoDigital
    Me.BCTextBox6.Location = New System.Drawing.Point(0, 0)
    Me.BCTextBox6.Margin = New System.Windows.Forms.Padding(0)
    Me.BCTextBox6.Name = "BcTextBox6"
    Me.BCTextBox6.ReadOnly = True
    Me.BCTextBox6.Size = New System.Drawing.Size(457, 20)
    Me.BCTextBox6.TabIndex = 0
    Me.BCTextBox6.WithDecimals = True
    Me.BCTextBox6.WithNegative = False
    '
    'GroupBox1
    '
    Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.GroupBox1.Controls.Add(Me.BCTextBox1)
    Me.GroupBox1.Controls.Add(Me.Label44)
    Me.GroupBox1.Controls.Add(Me.BCTextBox15)
    Me.GroupBox1.Controls.Add(Me.TxtSelect1)
    Me.GroupBox1.Controls.Add(Me.DateTimePicker3)
    Me.GroupBox1.Controls.Add(Me.Label18)
    Me.GroupBox1.Location = New System.Drawing.Point(4, 6)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(918, 65)
    Me.GroupBox1.TabIndex = 0
    Me.GroupBox1.TabStop = False
    '
    'TxtSelect1
    '
    Me.TxtSelect1.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.SelectAsCondition
    Me.TxtSelect1.AllowNull = True
    Me.TxtSelect1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TxtSelect1.AutoComplete = False
    Me.TxtSelect1.BCObjectUIO = Nothing
    Me.TxtSelect1.NewObjectCreateEnable = False
    Me.TxtSelect1.LabelText = "Objektas"
    Me.TxtSelect1.Location = New System.Drawing.Point(4, 37)
    Me.TxtSelect1.MultiObject = False
    Me.TxtSelect1.Name = "TxtSelect1"
    Me.TxtSelect1.Objects = Nothing
    Me.TxtSelect1.ParentControl = Nothing
    Me.TxtSelect1.SelectEnable = True
    Me.TxtSelect1.SelectType = BCViews.txtSelect.enumTxtSelectType.All
    Me.TxtSelect1.ShowCheckBox = False
    Me.TxtSelect1.ShowFullPath = False
    Me.TxtSelect1.ShowLabel = True
    Me.TxtSelect1.Size = New System.Drawing.Size(910, 20)
    Me.TxtSelect1.SQLCommandParameters = Nothing
    Me.TxtSelect1.SQLCommandText = Nothing
    Me.TxtSelect1.TabIndex = 2
    Me.TxtSelect1.TextBoxLeftMargin = 56
    '
    'DateTimePicker3
    '
    Me.DateTimePicker3.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.DateTimePicker3.Location = New System.Drawing.Point(433, 13)
    Me.DateTimePicker3.Name = "DateTimePicker3"
    Me.DateTimePicker3.Size = New System.Drawing.Size(94, 20)
    Me.DateTimePicker3.TabIndex = 1
    '
    'Label18
    '
    Me.Label18.AutoSize = True
    Me.Label18.Location = New System.Drawing.Point(397, 16)
    Me.Label18.Name = "Label18"
    Me.Label18.Size = New System.Drawing.Size(30, 13)
    Me.Label18.TabIndex = 0
    Me.Label18.Text = "Data"
    '
    'TabPage6
    '
    Me.TabPage6.Controls.Add(Me.Button8)
    Me.TabPage6.Controls.Add(Me.Button7)
    Me.TabPage6.Controls.Add(Me.TableLayoutPanel2)
    Me.TabPage6.Controls.Add(Me.BcListView3)
    Me.TabPage6.Controls.Add(Me.GroupBox9)
    Me.TabPage6.Controls.Add(Me.GroupBox8)
    Me.TabPage6.Location = New System.Drawing.Point(4, 22)
    Me.TabPage6.Name = "TabPage6"
    Me.TabPage6.Size = New System.Drawing.Size(928, 415)
    Me.TabPage6.TabIndex = 5
    Me.TabPage6.Text = "Kitų išteklių sunaudojimas"
    Me.TabPage6.UseVisualStyleBackColor = True
    '
    'Button8
    '
    Me.Button8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.Button8.Enabled = False
    Me.Button8.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.Button8.Location = New System.Drawing.Point(91, 383)
    Me.Button8.Name = "Button8"
    Me.Button8.Size = New System.Drawing.Size(86, 25)
    Me.Button8.TabIndex = 28
    Me.Button8.Text = "Atšaukti"
    Me.Button8.UseVisualStyleBackColor = True
    '
    'Button7
    '
    Me.Button7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.Button7.Enabled = False
    Me.Button7.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.Button7.Location = New System.Drawing.Point(4, 383)
    Me.Button7.Name = "Button7"
    Me.Button7.Size = New System.Drawing.Size(86, 25)
    Me.Button7.TabIndex = 27
    Me.Button7.Text = "Įrašyti"
    Me.Button7.UseVisualStyleBackColor = True
    '
    'TableLayoutPanel2
    '
    Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TableLayoutPanel2.ColumnCount = 6
    Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
    Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
    Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
    Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 108.0!))
    Me.TableLayoutPanel2.Controls.Add(Me.Label35, 0, 1)
    Me.TableLayoutPanel2.Controls.Add(Me.Label36, 2, 0)
    Me.TableLayoutPanel2.Controls.Add(Me.Label37, 2, 1)
    Me.TableLayoutPanel2.Controls.Add(Me.Label38, 4, 1)
    Me.TableLayoutPanel2.Controls.Add(Me.Label39, 1, 0)
    Me.TableLayoutPanel2.Controls.Add(Me.Label40, 1, 1)
    Me.TableLayoutPanel2.Controls.Add(Me.Label41, 5, 1)
    Me.TableLayoutPanel2.Controls.Add(Me.Label42, 0, 0)
    Me.TableLayoutPanel2.Controls.Add(Me.BCTextBox21, 3, 0)
    Me.TableLayoutPanel2.Controls.Add(Me.BCTextBox22, 3, 1)
    Me.TableLayoutPanel2.Location = New System.Drawing.Point(4, 330)
    Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
    Me.TableLayoutPanel2.RowCount = 2
    Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
    Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
    Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
    Me.TableLayoutPanel2.Size = New System.Drawing.Size(840, 48)
    Me.TableLayoutPanel2.TabIndex = 26
    '
    'Label35
    '
    Me.Label35.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.Label35.AutoSize = True
    Me.Label35.Location = New System.Drawing.Point(73, 30)
    Me.Label35.Name = "Label35"
    Me.Label35.Size = New System.Drawing.Size(34, 13)
    Me.Label35.TabIndex = 23
    Me.Label35.Text = "Suma"
    '
    'Label36
    '
    Me.Label36.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.Label36.AutoSize = True
    Me.Label36.Location = New System.Drawing.Point(353, 5)
    Me.Label36.Name = "Label36"
    Me.Label36.Size = New System.Drawing.Size(60, 13)
    Me.Label36.TabIndex = 24
    Me.Label36.Text = "Nuolaida %"
    '
    'Label37
    '
    Me.Label37.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.Label37.AutoSize = True
    Me.Label37.Location = New System.Drawing.Point(383, 30)
    Me.Label37.Name = "Label37"
    Me.Label37.Size = New System.Drawing.Size(30, 13)
    Me.Label37.TabIndex = 25
    Me.Label37.Text = "PVM"
    '
    'Label38
    '
    Me.Label38.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.Label38.AutoSize = True
    Me.Label38.Location = New System.Drawing.Point(702, 30)
    Me.Label38.Name = "Label38"
    Me.Label38.Size = New System.Drawing.Size(27, 13)
    Me.Label38.TabIndex = 26
    Me.Label38.Text = "Viso"
    '
    'Label39
    '
    Me.Label39.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.Label39.AutoSize = True
    Me.Label39.Location = New System.Drawing.Point(113, 5)
    Me.Label39.Name = "Label39"
    Me.Label39.Size = New System.Drawing.Size(28, 13)
    Me.Label39.TabIndex = 27
    Me.Label39.Text = "0,00"
    '
    'Label40
    '
    Me.Label40.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.Label40.AutoSize = True
    Me.Label40.Location = New System.Drawing.Point(113, 30)
    Me.Label40.Name = "Label40"
    Me.Label40.Size = New System.Drawing.Size(28, 13)
    Me.Label40.TabIndex = 28
    Me.Label40.Text = "0,00"
    '
    'Label41
    '
    Me.Label41.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.Label41.AutoSize = True
    Me.Label41.Location = New System.Drawing.Point(735, 30)
    Me.Label41.Name = "Label41"
    Me.Label41.Size = New System.Drawing.Size(28, 13)
    Me.Label41.TabIndex = 31
    Me.Label41.Text = "0,00"
    '
    'Label42
    '
    Me.Label42.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.Label42.AutoSize = True
    Me.Label42.Location = New System.Drawing.Point(10, 5)
    Me.Label42.Name = "Label42"
    Me.Label42.Size = New System.Drawing.Size(97, 13)
    Me.Label42.TabIndex = 22
    Me.Label42.Text = "Suma be nuolaidos"
    '
    'BCTextBox21
    '
    Me.BCTextBox21.DefaultValue = ""
    Me.BCTextBox21.Dock = System.Windows.Forms.DockStyle.Left
    Me.BCTextBox21.InputFormat = ""
    Me.BCTextBox21.InputType = BCBaseViews.BCTextBox.enumInputType.NoDigital
    Me.BCTextBox21.Location = New System.Drawing.Point(419, 3)
    Me.BCTextBox21.Name = "BcTextBox21"
    Me.BCTextBox21.ReadOnly = True
    Me.BCTextBox21.Size = New System.Drawing.Size(141, 20)
    Me.BCTextBox21.TabIndex = 29
    Me.BCTextBox21.Text = "0,00"
    Me.BCTextBox21.WithDecimals = True
    Me.BCTextBox21.WithNegative = False
    '
    'BCTextBox22
    '
    Me.BCTextBox22.DefaultValue = ""
    Me.BCTextBox22.InputFormat = ""
    Me.BCTextBox22.InputType = BCBaseViews.BCTextBox.enumInputType.NoDigital
    Me.BCTextBox22.Location = New System.Drawing.Point(419, 26)
    Me.BCTextBox22.Name = "BcTextBox22"
    Me.BCTextBox22.ReadOnly = True
    Me.BCTextBox22.Size = New System.Drawing.Size(140, 20)
    Me.BCTextBox22.TabIndex = 32
    Me.BCTextBox22.Text = "0,00"
    Me.BCTextBox22.WithDecimals = True
    Me.BCTextBox22.WithNegative = False
    '
    'BcListView3
    '
    Me.BcListView3.AllowDrop = True
    Me.BcListView3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.BcListView3.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader37, Me.ColumnHeader38, Me.ColumnHeader39, Me.ColumnHeader40, Me.ColumnHeader41, Me.ColumnHeader42})
    Me.BcListView3.FullRowSelect = True
    Me.BcListView3.GridLines = True
    Me.BcListView3.Location = New System.Drawing.Point(4, 141)
    Me.BcListView3.Name = "BcListView3"
    Me.BcListView3.Size = New System.Drawing.Size(918, 183)
    Me.BcListView3.TabIndex = 25
    Me.BcListView3.UseCompatibleStateImageBehavior = False
    Me.BcListView3.View = System.Windows.Forms.View.Details
    '
    'ColumnHeader37
    '
    Me.ColumnHeader37.Text = "Pavadinimas"
    Me.ColumnHeader37.Width = 254
    '
    'ColumnHeader38
    '
    Me.ColumnHeader38.Text = "Data"
    Me.ColumnHeader38.Width = 100
    '
    'ColumnHeader39
    '
    Me.ColumnHeader39.Text = "M.vnt."
    Me.ColumnHeader39.Width = 85
    '
    'ColumnHeader40
    '
    Me.ColumnHeader40.Text = "PVM"
    Me.ColumnHeader40.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.ColumnHeader40.Width = 84
    '
    'ColumnHeader41
    '
    Me.ColumnHeader41.Text = "Kiekis"
    Me.ColumnHeader41.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.ColumnHeader41.Width = 87
    '
    'ColumnHeader42
    '
    Me.ColumnHeader42.Text = "Kaina"
    Me.ColumnHeader42.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.ColumnHeader42.Width = 93
    '
    'GroupBox9
    '
    Me.GroupBox9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.GroupBox9.Controls.Add(Me.BcButton3)
    Me.GroupBox9.Controls.Add(Me.BCTextBox17)
    Me.GroupBox9.Controls.Add(Me.Label32)
    Me.GroupBox9.Controls.Add(Me.BCTextBox18)
    Me.GroupBox9.Controls.Add(Me.Label33)
    Me.GroupBox9.Controls.Add(Me.Button6)
    Me.GroupBox9.Controls.Add(Me.BCTextBox19)
    Me.GroupBox9.Controls.Add(Me.Label34)
    Me.GroupBox9.Controls.Add(Me.TxtSelect11)
    Me.GroupBox9.Location = New System.Drawing.Point(4, 94)
    Me.GroupBox9.Name = "GroupBox9"
    Me.GroupBox9.Size = New System.Drawing.Size(918, 41)
    Me.GroupBox9.TabIndex = 24
    Me.GroupBox9.TabStop = False
    '
    'BcButton3
    '
    Me.BcButton3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.BcButton3.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.Add
    Me.BcButton3.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
    Me.BcButton3.BCDrawingColor = System.Drawing.Color.Black
    Me.BcButton3.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.BcButton3.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
    Me.BcButton3.Location = New System.Drawing.Point(892, 12)
    Me.BcButton3.Margin = New System.Windows.Forms.Padding(0)
    Me.BcButton3.Name = "BcButton3"
    Me.BcButton3.PenWidth = 2.0!
    Me.BcButton3.Size = New System.Drawing.Size(21, 20)
    Me.BcButton3.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
    Me.BcButton3.TabIndex = 13
    Me.BcButton3.TabStop = False
    Me.BcButton3.UseVisualStyleBackColor = True
    '
    'BCTextBox17
    '
    Me.BCTextBox17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.BCTextBox17.DefaultValue = ""
    Me.BCTextBox17.InputFormat = ""
    Me.BCTextBox17.InputType = BCBaseViews.BCTextBox.enumInputType.Digital
    Me.BCTextBox17.Location = New System.Drawing.Point(825, 12)
    Me.BCTextBox17.Name = "BcTextBox17"
    Me.BCTextBox17.Size = New System.Drawing.Size(40, 20)
    Me.BCTextBox17.TabIndex = 12
    Me.BCTextBox17.Text = "1"
    Me.BCTextBox17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.BCTextBox17.WithDecimals = True
    Me.BCTextBox17.WithNegative = False
    '
    'Label32
    '
    Me.Label32.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label32.AutoSize = True
    Me.Label32.Location = New System.Drawing.Point(788, 16)
    Me.Label32.Name = "Label32"
    Me.Label32.Size = New System.Drawing.Size(34, 13)
    Me.Label32.TabIndex = 11
    Me.Label32.Text = "Kaina"
    '
    'BCTextBox18
    '
    Me.BCTextBox18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.BCTextBox18.DefaultValue = ""
    Me.BCTextBox18.InputFormat = ""
    Me.BCTextBox18.InputType = BCBaseViews.BCTextBox.enumInputType.Digital
    Me.BCTextBox18.Location = New System.Drawing.Point(742, 12)
    Me.BCTextBox18.Name = "BcTextBox18"
    Me.BCTextBox18.Size = New System.Drawing.Size(40, 20)
    Me.BCTextBox18.TabIndex = 12
    Me.BCTextBox18.Text = "1"
    Me.BCTextBox18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.BCTextBox18.WithDecimals = True
    Me.BCTextBox18.WithNegative = False
    '
    'Label33
    '
    Me.Label33.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label33.AutoSize = True
    Me.Label33.Location = New System.Drawing.Point(704, 16)
    Me.Label33.Name = "Label33"
    Me.Label33.Size = New System.Drawing.Size(35, 13)
    Me.Label33.TabIndex = 11
    Me.Label33.Text = "Kiekis"
    '
    'Button6
    '
    Me.Button6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Button6.Location = New System.Drawing.Point(677, 12)
    Me.Button6.Name = "Button6"
    Me.Button6.Size = New System.Drawing.Size(21, 20)
    Me.Button6.TabIndex = 9
    Me.Button6.TabStop = False
    Me.Button6.Text = ".."
    Me.Button6.UseVisualStyleBackColor = True
    '
    'BCTextBox19
    '
    Me.BCTextBox19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.BCTextBox19.DefaultValue = ""
    Me.BCTextBox19.InputFormat = ""
    Me.BCTextBox19.InputType = BCBaseViews.BCTextBox.enumInputType.NoDigital
    Me.BCTextBox19.Location = New System.Drawing.Point(623, 12)
    Me.BCTextBox19.Name = "BcTextBox19"
    Me.BCTextBox19.ReadOnly = True
    Me.BCTextBox19.Size = New System.Drawing.Size(52, 20)
    Me.BCTextBox19.TabIndex = 10
    Me.BCTextBox19.TabStop = False
    Me.BCTextBox19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.BCTextBox19.WithDecimals = True
    Me.BCTextBox19.WithNegative = False
    '
    'Label34
    '
    Me.Label34.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label34.AutoSize = True
    Me.Label34.Location = New System.Drawing.Point(586, 16)
    Me.Label34.Name = "Label34"
    Me.Label34.Size = New System.Drawing.Size(37, 13)
    Me.Label34.TabIndex = 8
    Me.Label34.Text = "M.vnt."
    '
    'TxtSelect11
    '
    Me.TxtSelect11.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Add
    Me.TxtSelect11.AllowNull = False
    Me.TxtSelect11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TxtSelect11.AutoComplete = False
    Me.TxtSelect11.BCObjectUIO = Nothing
    Me.TxtSelect11.Controls.Add(Me.BCTextBox20)
    Me.TxtSelect11.NewObjectCreateEnable = False
    Me.TxtSelect11.LabelText = ""
    Me.TxtSelect11.Location = New System.Drawing.Point(4, 12)
    Me.TxtSelect11.MultiObject = False
    Me.TxtSelect11.Name = "TxtSelect11"
    Me.TxtSelect11.Objects = Nothing
    Me.TxtSelect11.ParentControl = Nothing
    Me.TxtSelect11.SelectEnable = True
    Me.TxtSelect11.SelectType = BCViews.txtSelect.enumTxtSelectType.All
    Me.TxtSelect11.ShowCheckBox = False
    Me.TxtSelect11.ShowFullPath = False
    Me.TxtSelect11.ShowLabel = False
    Me.TxtSelect11.Size = New System.Drawing.Size(560, 20)
    Me.TxtSelect11.SQLCommandParameters = Nothing
    Me.TxtSelect11.SQLCommandText = Nothing
    Me.TxtSelect11.TabIndex = 2
    Me.TxtSelect11.TextBoxLeftMargin = 0
    '
    'BCTextBox20
    '
    Me.BCTextBox20.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.BCTextBox20.DefaultValue = ""
    Me.BCTextBox20.InputFormat = ""
    Me.BCTextBox20.InputType = BCBaseViews.BCTextBox.enumInputType.NoDigital
    Me.BCTextBox20.Location = New System.Drawing.Point(0, 0)
    Me.BCTextBox20.Margin = New System.Windows.Forms.Padding(0)
    Me.BCTextBox20.Name = "BcTextBox20"
    Me.BCTextBox20.ReadOnly = True
    Me.BCTextBox20.Size = New System.Drawing.Size(457, 20)
    Me.BCTextBox20.TabIndex = 0
    Me.BCTextBox20.WithDecimals = True
    Me.BCTextBox20.WithNegative = False
    '
    'GroupBox8
    '
    Me.GroupBox8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.GroupBox8.Controls.Add(Me.TxtSelect9)
    Me.GroupBox8.Controls.Add(Me.TxtSelect10)
    Me.GroupBox8.Controls.Add(Me.Label30)
    Me.GroupBox8.Controls.Add(Me.BCTextBox13)
    Me.GroupBox8.Controls.Add(Me.Label31)
    Me.GroupBox8.Controls.Add(Me.BCTextBox14)
    Me.GroupBox8.Controls.Add(Me.DateTimePicker5)
    Me.GroupBox8.Location = New System.Drawing.Point(4, 6)
    Me.GroupBox8.Name = "GroupBox8"
    Me.GroupBox8.Size = New System.Drawing.Size(918, 88)
    Me.GroupBox8.TabIndex = 20
    Me.GroupBox8.TabStop = False
    '
    'TxtSelect9
    '
    Me.TxtSelect9.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.SelectAsCondition
    Me.TxtSelect9.AllowNull = True
    Me.TxtSelect9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TxtSelect9.AutoComplete = False
    Me.TxtSelect9.BCObjectUIO = Nothing
    Me.TxtSelect9.NewObjectCreateEnable = False
    Me.TxtSelect9.LabelText = "Tiekėjas"
    Me.TxtSelect9.Location = New System.Drawing.Point(4, 64)
    Me.TxtSelect9.MultiObject = False
    Me.TxtSelect9.Name = "TxtSelect9"
    Me.TxtSelect9.Objects = Nothing
    Me.TxtSelect9.ParentControl = Nothing
    Me.TxtSelect9.SelectEnable = True
    Me.TxtSelect9.SelectType = BCViews.txtSelect.enumTxtSelectType.All
    Me.TxtSelect9.ShowCheckBox = False
    Me.TxtSelect9.ShowFullPath = False
    Me.TxtSelect9.ShowLabel = True
    Me.TxtSelect9.Size = New System.Drawing.Size(906, 20)
    Me.TxtSelect9.SQLCommandParameters = Nothing
    Me.TxtSelect9.SQLCommandText = Nothing
    Me.TxtSelect9.TabIndex = 60
    Me.TxtSelect9.TextBoxLeftMargin = 56
    '
    'TxtSelect10
    '
    Me.TxtSelect10.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.SelectAsCondition
    Me.TxtSelect10.AllowNull = True
    Me.TxtSelect10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TxtSelect10.AutoComplete = False
    Me.TxtSelect10.BCObjectUIO = Nothing
    Me.TxtSelect10.NewObjectCreateEnable = False
    Me.TxtSelect10.LabelText = "Objektas"
    Me.TxtSelect10.Location = New System.Drawing.Point(4, 40)
    Me.TxtSelect10.MultiObject = False
    Me.TxtSelect10.Name = "TxtSelect10"
    Me.TxtSelect10.Objects = Nothing
    Me.TxtSelect10.ParentControl = Nothing
    Me.TxtSelect10.SelectEnable = True
    Me.TxtSelect10.SelectType = BCViews.txtSelect.enumTxtSelectType.All
    Me.TxtSelect10.ShowCheckBox = False
    Me.TxtSelect10.ShowFullPath = False
    Me.TxtSelect10.ShowLabel = True
    Me.TxtSelect10.Size = New System.Drawing.Size(906, 20)
    Me.TxtSelect10.SQLCommandParameters = Nothing
    Me.TxtSelect10.SQLCommandText = Nothing
    Me.TxtSelect10.TabIndex = 56
    Me.TxtSelect10.TextBoxLeftMargin = 56
    '
    'Label30
    '
    Me.Label30.AutoSize = True
    Me.Label30.Location = New System.Drawing.Point(397, 19)
    Me.Label30.Name = "Label30"
    Me.Label30.Size = New System.Drawing.Size(30, 13)
    Me.Label30.TabIndex = 59
    Me.Label30.Text = "Data"
    '
    'BCTextBox13
    '
    Me.BCTextBox13.DefaultValue = ""
    Me.BCTextBox13.InputFormat = ""
    Me.BCTextBox13.InputType = BCBaseViews.BCTextBox.enumInputType.NoDigital
    Me.BCTextBox13.Location = New System.Drawing.Point(107, 16)
    Me.BCTextBox13.Name = "BcTextBox13"
    Me.BCTextBox13.Size = New System.Drawing.Size(274, 20)
    Me.BCTextBox13.TabIndex = 58
    Me.BCTextBox13.WithDecimals = True
    Me.BCTextBox13.WithNegative = False
    '
    'Label31
    '
    Me.Label31.AutoSize = True
    Me.Label31.Location = New System.Drawing.Point(4, 19)
    Me.Label31.Name = "Label31"
    Me.Label31.Size = New System.Drawing.Size(53, 13)
    Me.Label31.TabIndex = 56
    Me.Label31.Text = "Serija, Nr."
    '
    'BCTextBox14
    '
    Me.BCTextBox14.DefaultValue = ""
    Me.BCTextBox14.InputFormat = ""
    Me.BCTextBox14.InputType = BCBaseViews.BCTextBox.enumInputType.NoDigital
    Me.BCTextBox14.Location = New System.Drawing.Point(60, 16)
    Me.BCTextBox14.Name = "BcTextBox14"
    Me.BCTextBox14.Size = New System.Drawing.Size(46, 20)
    Me.BCTextBox14.TabIndex = 57
    Me.BCTextBox14.WithDecimals = True
    Me.BCTextBox14.WithNegative = False
    '
    'DateTimePicker5
    '
    Me.DateTimePicker5.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.DateTimePicker5.Location = New System.Drawing.Point(433, 17)
    Me.DateTimePicker5.Name = "DateTimePicker5"
    Me.DateTimePicker5.Size = New System.Drawing.Size(96, 20)
    Me.DateTimePicker5.TabIndex = 47
    '
    'TabPage4
    '
    Me.TabPage4.Controls.Add(Me.Button5)
    Me.TabPage4.Controls.Add(Me.Button4)
    Me.TabPage4.Controls.Add(Me.Label28)
    Me.TabPage4.Controls.Add(Me.Label29)
    Me.TabPage4.Controls.Add(Me.BcListView1)
    Me.TabPage4.Controls.Add(Me.GroupBox7)
    Me.TabPage4.Controls.Add(Me.GroupBox6)
    Me.TabPage4.Location = New System.Drawing.Point(4, 22)
    Me.TabPage4.Name = "TabPage4"
    Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPage4.Size = New System.Drawing.Size(928, 415)
    Me.TabPage4.TabIndex = 3
    Me.TabPage4.Text = "Nurašymas"
    Me.TabPage4.UseVisualStyleBackColor = True
    '
    'Button5
    '
    Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Button5.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.Button5.Location = New System.Drawing.Point(836, 383)
    Me.Button5.Name = "Button5"
    Me.Button5.Size = New System.Drawing.Size(86, 25)
    Me.Button5.TabIndex = 35
    Me.Button5.Text = "Spausdinti"
    Me.Button5.UseVisualStyleBackColor = True
    '
    'Button4
    '
    Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.Button4.Enabled = False
    Me.Button4.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.Button4.Location = New System.Drawing.Point(4, 383)
    Me.Button4.Name = "Button4"
    Me.Button4.Size = New System.Drawing.Size(86, 25)
    Me.Button4.TabIndex = 34
    Me.Button4.Text = "Įrašyti"
    Me.Button4.UseVisualStyleBackColor = True
    '
    'Label28
    '
    Me.Label28.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.Label28.AutoSize = True
    Me.Label28.Location = New System.Drawing.Point(2, 358)
    Me.Label28.Name = "Label28"
    Me.Label28.Size = New System.Drawing.Size(34, 13)
    Me.Label28.TabIndex = 32
    Me.Label28.Text = "Suma"
    '
    'Label29
    '
    Me.Label29.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.Label29.AutoSize = True
    Me.Label29.Location = New System.Drawing.Point(42, 358)
    Me.Label29.Name = "Label29"
    Me.Label29.Size = New System.Drawing.Size(28, 13)
    Me.Label29.TabIndex = 33
    Me.Label29.Text = "0,00"
    '
    'BcListView1
    '
    Me.BcListView1.AllowDrop = True
    Me.BcListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.BcListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader32, Me.ColumnHeader33, Me.ColumnHeader34, Me.ColumnHeader35, Me.ColumnHeader36})
    Me.BcListView1.ContextMenuStrip = Me.mnuWriteOff
    Me.BcListView1.GridLines = True
    Me.BcListView1.Location = New System.Drawing.Point(4, 116)
    Me.BcListView1.Name = "BcListView1"
    Me.BcListView1.Size = New System.Drawing.Size(918, 239)
    Me.BcListView1.TabIndex = 31
    Me.BcListView1.UseCompatibleStateImageBehavior = False
    Me.BcListView1.View = System.Windows.Forms.View.Details
    '
    'ColumnHeader32
    '
    Me.ColumnHeader32.Text = "Pavadinimas"
    Me.ColumnHeader32.Width = 156
    '
    'ColumnHeader33
    '
    Me.ColumnHeader33.Text = "Data"
    Me.ColumnHeader33.Width = 70
    '
    'ColumnHeader34
    '
    Me.ColumnHeader34.Text = "M.vnt"
    Me.ColumnHeader34.Width = 84
    '
    'ColumnHeader35
    '
    Me.ColumnHeader35.Text = "Kiekis"
    Me.ColumnHeader35.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.ColumnHeader35.Width = 73
    '
    'ColumnHeader36
    '
    Me.ColumnHeader36.Text = "Kaina"
    Me.ColumnHeader36.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.ColumnHeader36.Width = 77
    '
    'mnuWriteOff
    '
    Me.mnuWriteOff.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
    Me.mnuWriteOff.Name = "mnuWriteOff"
    Me.mnuWriteOff.Size = New System.Drawing.Size(293, 26)
    '
    'ToolStripMenuItem1
    '
    Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
    Me.ToolStripMenuItem1.Size = New System.Drawing.Size(292, 22)
    Me.ToolStripMenuItem1.Text = "Įtraukti visus sunaudotus objekte išteklius"
    '
    'GroupBox7
    '
    Me.GroupBox7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.GroupBox7.Controls.Add(Me.BcButton2)
    Me.GroupBox7.Controls.Add(Me.BCTextBox9)
    Me.GroupBox7.Controls.Add(Me.Label25)
    Me.GroupBox7.Controls.Add(Me.BCTextBox10)
    Me.GroupBox7.Controls.Add(Me.Label26)
    Me.GroupBox7.Controls.Add(Me.Button3)
    Me.GroupBox7.Controls.Add(Me.BCTextBox11)
    Me.GroupBox7.Controls.Add(Me.Label27)
    Me.GroupBox7.Controls.Add(Me.TxtSelect8)
    Me.GroupBox7.Location = New System.Drawing.Point(4, 72)
    Me.GroupBox7.Name = "GroupBox7"
    Me.GroupBox7.Size = New System.Drawing.Size(918, 38)
    Me.GroupBox7.TabIndex = 25
    Me.GroupBox7.TabStop = False
    '
    'BcButton2
    '
    Me.BcButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.BcButton2.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.Add
    Me.BcButton2.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
    Me.BcButton2.BCDrawingColor = System.Drawing.Color.Black
    Me.BcButton2.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.BcButton2.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
    Me.BcButton2.Location = New System.Drawing.Point(892, 12)
    Me.BcButton2.Margin = New System.Windows.Forms.Padding(0)
    Me.BcButton2.Name = "BcButton2"
    Me.BcButton2.PenWidth = 2.0!
    Me.BcButton2.Size = New System.Drawing.Size(21, 20)
    Me.BcButton2.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
    Me.BcButton2.TabIndex = 13
    Me.BcButton2.TabStop = False
    Me.BcButton2.UseVisualStyleBackColor = True
    '
    'BCTextBox9
    '
    Me.BCTextBox9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.BCTextBox9.DefaultValue = ""
    Me.BCTextBox9.InputFormat = ""
    Me.BCTextBox9.InputType = BCBaseViews.BCTextBox.enumInputType.Digital
    Me.BCTextBox9.Location = New System.Drawing.Point(830, 12)
    Me.BCTextBox9.Name = "BcTextBox9"
    Me.BCTextBox9.Size = New System.Drawing.Size(40, 20)
    Me.BCTextBox9.TabIndex = 12
    Me.BCTextBox9.Text = "1"
    Me.BCTextBox9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.BCTextBox9.WithDecimals = True
    Me.BCTextBox9.WithNegative = False
    '
    'Label25
    '
    Me.Label25.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label25.AutoSize = True
    Me.Label25.Location = New System.Drawing.Point(793, 16)
    Me.Label25.Name = "Label25"
    Me.Label25.Size = New System.Drawing.Size(34, 13)
    Me.Label25.TabIndex = 11
    Me.Label25.Text = "Kaina"
    '
    'BCTextBox10
    '
    Me.BCTextBox10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.BCTextBox10.DefaultValue = ""
    Me.BCTextBox10.InputFormat = ""
    Me.BCTextBox10.InputType = BCBaseViews.BCTextBox.enumInputType.Digital
    Me.BCTextBox10.Location = New System.Drawing.Point(746, 12)
    Me.BCTextBox10.Name = "BcTextBox10"
    Me.BCTextBox10.Size = New System.Drawing.Size(40, 20)
    Me.BCTextBox10.TabIndex = 12
    Me.BCTextBox10.Text = "1"
    Me.BCTextBox10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.BCTextBox10.WithDecimals = True
    Me.BCTextBox10.WithNegative = False
    '
    'Label26
    '
    Me.Label26.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label26.AutoSize = True
    Me.Label26.Location = New System.Drawing.Point(708, 16)
    Me.Label26.Name = "Label26"
    Me.Label26.Size = New System.Drawing.Size(35, 13)
    Me.Label26.TabIndex = 11
    Me.Label26.Text = "Kiekis"
    '
    'Button3
    '
    Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Button3.Location = New System.Drawing.Point(676, 12)
    Me.Button3.Name = "Button3"
    Me.Button3.Size = New System.Drawing.Size(21, 20)
    Me.Button3.TabIndex = 9
    Me.Button3.TabStop = False
    Me.Button3.Text = ".."
    Me.Button3.UseVisualStyleBackColor = True
    '
    'BCTextBox11
    '
    Me.BCTextBox11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.BCTextBox11.DefaultValue = ""
    Me.BCTextBox11.InputFormat = ""
    Me.BCTextBox11.InputType = BCBaseViews.BCTextBox.enumInputType.NoDigital
    Me.BCTextBox11.Location = New System.Drawing.Point(622, 12)
    Me.BCTextBox11.Name = "BcTextBox11"
    Me.BCTextBox11.ReadOnly = True
    Me.BCTextBox11.Size = New System.Drawing.Size(52, 20)
    Me.BCTextBox11.TabIndex = 10
    Me.BCTextBox11.TabStop = False
    Me.BCTextBox11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.BCTextBox11.WithDecimals = True
    Me.BCTextBox11.WithNegative = False
    '
    'Label27
    '
    Me.Label27.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label27.AutoSize = True
    Me.Label27.Location = New System.Drawing.Point(586, 16)
    Me.Label27.Name = "Label27"
    Me.Label27.Size = New System.Drawing.Size(37, 13)
    Me.Label27.TabIndex = 8
    Me.Label27.Text = "M.vnt."
    '
    'TxtSelect8
    '
    Me.TxtSelect8.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Add
    Me.TxtSelect8.AllowNull = False
    Me.TxtSelect8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TxtSelect8.AutoComplete = False
    Me.TxtSelect8.BCObjectUIO = Nothing
    Me.TxtSelect8.Controls.Add(Me.BCTextBox12)
    Me.TxtSelect8.NewObjectCreateEnable = False
    Me.TxtSelect8.LabelText = ""
    Me.TxtSelect8.Location = New System.Drawing.Point(4, 12)
    Me.TxtSelect8.MultiObject = False
    Me.TxtSelect8.Name = "TxtSelect8"
    Me.TxtSelect8.Objects = Nothing
    Me.TxtSelect8.ParentControl = Nothing
    Me.TxtSelect8.SelectEnable = True
    Me.TxtSelect8.SelectType = BCViews.txtSelect.enumTxtSelectType.All
    Me.TxtSelect8.ShowCheckBox = False
    Me.TxtSelect8.ShowFullPath = False
    Me.TxtSelect8.ShowLabel = False
    Me.TxtSelect8.Size = New System.Drawing.Size(560, 20)
    Me.TxtSelect8.SQLCommandParameters = Nothing
    Me.TxtSelect8.SQLCommandText = Nothing
    Me.TxtSelect8.TabIndex = 2
    Me.TxtSelect8.TextBoxLeftMargin = 0
    '
    'BCTextBox12
    '
    Me.BCTextBox12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.BCTextBox12.DefaultValue = ""
    Me.BCTextBox12.InputFormat = ""
    Me.BCTextBox12.InputType = BCBaseViews.BCTextBox.enumInputType.NoDigital
    Me.BCTextBox12.Location = New System.Drawing.Point(0, 0)
    Me.BCTextBox12.Margin = New System.Windows.Forms.Padding(0)
    Me.BCTextBox12.Name = "BcTextBox12"
    Me.BCTextBox12.ReadOnly = True
    Me.BCTextBox12.Size = New System.Drawing.Size(457, 20)
    Me.BCTextBox12.TabIndex = 0
    Me.BCTextBox12.WithDecimals = True
    Me.BCTextBox12.WithNegative = False
    '
    'GroupBox6
    '
    Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.GroupBox6.Controls.Add(Me.Label2)
    Me.GroupBox6.Controls.Add(Me.BCTextBox7)
    Me.GroupBox6.Controls.Add(Me.Label24)
    Me.GroupBox6.Controls.Add(Me.BCTextBox8)
    Me.GroupBox6.Controls.Add(Me.DateTimePicker4)
    Me.GroupBox6.Controls.Add(Me.TxtSelect7)
    Me.GroupBox6.Location = New System.Drawing.Point(4, 6)
    Me.GroupBox6.Name = "GroupBox6"
    Me.GroupBox6.Size = New System.Drawing.Size(918, 65)
    Me.GroupBox6.TabIndex = 1
    Me.GroupBox6.TabStop = False
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(392, 16)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(30, 13)
    Me.Label2.TabIndex = 64
    Me.Label2.Text = "Data"
    '
    'BCTextBox7
    '
    Me.BCTextBox7.DefaultValue = ""
    Me.BCTextBox7.InputFormat = ""
    Me.BCTextBox7.InputType = BCBaseViews.BCTextBox.enumInputType.NoDigital
    Me.BCTextBox7.Location = New System.Drawing.Point(107, 13)
    Me.BCTextBox7.Name = "BcTextBox7"
    Me.BCTextBox7.Size = New System.Drawing.Size(274, 20)
    Me.BCTextBox7.TabIndex = 63
    Me.BCTextBox7.WithDecimals = True
    Me.BCTextBox7.WithNegative = False
    '
    'Label24
    '
    Me.Label24.AutoSize = True
    Me.Label24.Location = New System.Drawing.Point(4, 16)
    Me.Label24.Name = "Label24"
    Me.Label24.Size = New System.Drawing.Size(53, 13)
    Me.Label24.TabIndex = 61
    Me.Label24.Text = "Serija, Nr."
    '
    'BCTextBox8
    '
    Me.BCTextBox8.DefaultValue = ""
    Me.BCTextBox8.InputFormat = ""
    Me.BCTextBox8.InputType = BCBaseViews.BCTextBox.enumInputType.NoDigital
    Me.BCTextBox8.Location = New System.Drawing.Point(60, 13)
    Me.BCTextBox8.Name = "BcTextBox8"
    Me.BCTextBox8.Size = New System.Drawing.Size(46, 20)
    Me.BCTextBox8.TabIndex = 62
    Me.BCTextBox8.WithDecimals = True
    Me.BCTextBox8.WithNegative = False
    '
    'DateTimePicker4
    '
    Me.DateTimePicker4.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.DateTimePicker4.Location = New System.Drawing.Point(428, 13)
    Me.DateTimePicker4.Name = "DateTimePicker4"
    Me.DateTimePicker4.Size = New System.Drawing.Size(96, 20)
    Me.DateTimePicker4.TabIndex = 60
    '
    'TxtSelect7
    '
    Me.TxtSelect7.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.SelectAsCondition
    Me.TxtSelect7.AllowNull = True
    Me.TxtSelect7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TxtSelect7.AutoComplete = False
    Me.TxtSelect7.BCObjectUIO = Nothing
    Me.TxtSelect7.NewObjectCreateEnable = False
    Me.TxtSelect7.LabelText = "Objektas"
    Me.TxtSelect7.Location = New System.Drawing.Point(4, 37)
    Me.TxtSelect7.MultiObject = False
    Me.TxtSelect7.Name = "TxtSelect7"
    Me.TxtSelect7.Objects = Nothing
    Me.TxtSelect7.ParentControl = Nothing
    Me.TxtSelect7.SelectEnable = True
    Me.TxtSelect7.SelectType = BCViews.txtSelect.enumTxtSelectType.All
    Me.TxtSelect7.ShowCheckBox = False
    Me.TxtSelect7.ShowFullPath = False
    Me.TxtSelect7.ShowLabel = True
    Me.TxtSelect7.Size = New System.Drawing.Size(910, 20)
    Me.TxtSelect7.SQLCommandParameters = Nothing
    Me.TxtSelect7.SQLCommandText = Nothing
    Me.TxtSelect7.TabIndex = 2
    Me.TxtSelect7.TextBoxLeftMargin = 56
    '
    'TabPage5
    '
    Me.TabPage5.Controls.Add(Me.txtSUsedLocation)
    Me.TabPage5.Controls.Add(Me.btnCancel)
    Me.TabPage5.Controls.Add(Me.btnWrite)
    Me.TabPage5.Controls.Add(Me.txtSWriteOff)
    Me.TabPage5.Controls.Add(Me.txtSTransfer)
    Me.TabPage5.Controls.Add(Me.txtSReceive)
    Me.TabPage5.Controls.Add(Me.txtSLocation)
    Me.TabPage5.Controls.Add(Me.Label13)
    Me.TabPage5.Controls.Add(Me.Label16)
    Me.TabPage5.Controls.Add(Me.Label15)
    Me.TabPage5.Controls.Add(Me.Label14)
    Me.TabPage5.Controls.Add(Me.Label6)
    Me.TabPage5.Location = New System.Drawing.Point(4, 22)
    Me.TabPage5.Name = "TabPage5"
    Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPage5.Size = New System.Drawing.Size(928, 415)
    Me.TabPage5.TabIndex = 4
    Me.TabPage5.Text = "Nustatymai"
    Me.TabPage5.UseVisualStyleBackColor = True
    '
    'txtSUsedLocation
    '
    Me.txtSUsedLocation.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.SelectAsCondition
    Me.txtSUsedLocation.AllowNull = True
    Me.txtSUsedLocation.AutoComplete = False
    Me.txtSUsedLocation.BCObjectUIO = Nothing
    Me.txtSUsedLocation.NewObjectCreateEnable = False
    Me.txtSUsedLocation.LabelText = ""
    Me.txtSUsedLocation.Location = New System.Drawing.Point(140, 44)
    Me.txtSUsedLocation.MultiObject = False
    Me.txtSUsedLocation.Name = "txtSUsedLocation"
    Me.txtSUsedLocation.Objects = Nothing
    Me.txtSUsedLocation.ParentControl = Nothing
    Me.txtSUsedLocation.SelectEnable = True
    Me.txtSUsedLocation.SelectType = BCViews.txtSelect.enumTxtSelectType.All
    Me.txtSUsedLocation.ShowCheckBox = False
    Me.txtSUsedLocation.ShowFullPath = False
    Me.txtSUsedLocation.ShowLabel = True
    Me.txtSUsedLocation.Size = New System.Drawing.Size(323, 20)
    Me.txtSUsedLocation.SQLCommandParameters = Nothing
    Me.txtSUsedLocation.SQLCommandText = Nothing
    Me.txtSUsedLocation.TabIndex = 4
    Me.txtSUsedLocation.TextBoxLeftMargin = 0
    '
    'btnCancel
    '
    Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.btnCancel.Location = New System.Drawing.Point(91, 383)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(86, 25)
    Me.btnCancel.TabIndex = 16
    Me.btnCancel.Text = "Atšaukti"
    Me.btnCancel.UseVisualStyleBackColor = True
    '
    'btnWrite
    '
    Me.btnWrite.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.btnWrite.Location = New System.Drawing.Point(4, 383)
    Me.btnWrite.Name = "btnWrite"
    Me.btnWrite.Size = New System.Drawing.Size(86, 25)
    Me.btnWrite.TabIndex = 15
    Me.btnWrite.Text = "Įrašyti"
    Me.btnWrite.UseVisualStyleBackColor = True
    '
    'txtSWriteOff
    '
    Me.txtSWriteOff.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.SelectAsCondition
    Me.txtSWriteOff.AllowNull = True
    Me.txtSWriteOff.AutoComplete = False
    Me.txtSWriteOff.BCObjectUIO = Nothing
    Me.txtSWriteOff.NewObjectCreateEnable = False
    Me.txtSWriteOff.LabelText = ""
    Me.txtSWriteOff.Location = New System.Drawing.Point(140, 116)
    Me.txtSWriteOff.MultiObject = False
    Me.txtSWriteOff.Name = "txtSWriteOff"
    Me.txtSWriteOff.Objects = Nothing
    Me.txtSWriteOff.ParentControl = Nothing
    Me.txtSWriteOff.SelectEnable = True
    Me.txtSWriteOff.SelectType = BCViews.txtSelect.enumTxtSelectType.All
    Me.txtSWriteOff.ShowCheckBox = False
    Me.txtSWriteOff.ShowFullPath = False
    Me.txtSWriteOff.ShowLabel = True
    Me.txtSWriteOff.Size = New System.Drawing.Size(323, 20)
    Me.txtSWriteOff.SQLCommandParameters = Nothing
    Me.txtSWriteOff.SQLCommandText = Nothing
    Me.txtSWriteOff.TabIndex = 14
    Me.txtSWriteOff.TextBoxLeftMargin = 0
    '
    'txtSTransfer
    '
    Me.txtSTransfer.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.SelectAsCondition
    Me.txtSTransfer.AllowNull = True
    Me.txtSTransfer.AutoComplete = False
    Me.txtSTransfer.BCObjectUIO = Nothing
    Me.txtSTransfer.NewObjectCreateEnable = False
    Me.txtSTransfer.LabelText = ""
    Me.txtSTransfer.Location = New System.Drawing.Point(140, 92)
    Me.txtSTransfer.MultiObject = False
    Me.txtSTransfer.Name = "txtSTransfer"
    Me.txtSTransfer.Objects = Nothing
    Me.txtSTransfer.ParentControl = Nothing
    Me.txtSTransfer.SelectEnable = True
    Me.txtSTransfer.SelectType = BCViews.txtSelect.enumTxtSelectType.All
    Me.txtSTransfer.ShowCheckBox = False
    Me.txtSTransfer.ShowFullPath = False
    Me.txtSTransfer.ShowLabel = True
    Me.txtSTransfer.Size = New System.Drawing.Size(323, 20)
    Me.txtSTransfer.SQLCommandParameters = Nothing
    Me.txtSTransfer.SQLCommandText = Nothing
    Me.txtSTransfer.TabIndex = 13
    Me.txtSTransfer.TextBoxLeftMargin = 0
    '
    'txtSReceive
    '
    Me.txtSReceive.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.SelectAsCondition
    Me.txtSReceive.AllowNull = True
    Me.txtSReceive.AutoComplete = False
    Me.txtSReceive.BCObjectUIO = Nothing
    Me.txtSReceive.NewObjectCreateEnable = False
    Me.txtSReceive.LabelText = ""
    Me.txtSReceive.Location = New System.Drawing.Point(140, 68)
    Me.txtSReceive.MultiObject = False
    Me.txtSReceive.Name = "txtSReceive"
    Me.txtSReceive.Objects = Nothing
    Me.txtSReceive.ParentControl = Nothing
    Me.txtSReceive.SelectEnable = True
    Me.txtSReceive.SelectType = BCViews.txtSelect.enumTxtSelectType.All
    Me.txtSReceive.ShowCheckBox = False
    Me.txtSReceive.ShowFullPath = False
    Me.txtSReceive.ShowLabel = True
    Me.txtSReceive.Size = New System.Drawing.Size(323, 20)
    Me.txtSReceive.SQLCommandParameters = Nothing
    Me.txtSReceive.SQLCommandText = Nothing
    Me.txtSReceive.TabIndex = 12
    Me.txtSReceive.TextBoxLeftMargin = 0
    '
    'txtSLocation
    '
    Me.txtSLocation.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.SelectAsCondition
    Me.txtSLocation.AllowNull = True
    Me.txtSLocation.AutoComplete = False
    Me.txtSLocation.BCObjectUIO = Nothing
    Me.txtSLocation.NewObjectCreateEnable = False
    Me.txtSLocation.LabelText = ""
    Me.txtSLocation.Location = New System.Drawing.Point(140, 20)
    Me.txtSLocation.MultiObject = False
    Me.txtSLocation.Name = "txtSLocation"
    Me.txtSLocation.Objects = Nothing
    Me.txtSLocation.ParentControl = Nothing
    Me.txtSLocation.SelectEnable = True
    Me.txtSLocation.SelectType = BCViews.txtSelect.enumTxtSelectType.All
    Me.txtSLocation.ShowCheckBox = False
    Me.txtSLocation.ShowFullPath = False
    Me.txtSLocation.ShowLabel = True
    Me.txtSLocation.Size = New System.Drawing.Size(323, 20)
    Me.txtSLocation.SQLCommandParameters = Nothing
    Me.txtSLocation.SQLCommandText = Nothing
    Me.txtSLocation.TabIndex = 4
    Me.txtSLocation.TextBoxLeftMargin = 0
    '
    'Label13
    '
    Me.Label13.AutoSize = True
    Me.Label13.Location = New System.Drawing.Point(3, 48)
    Me.Label13.Name = "Label13"
    Me.Label13.Size = New System.Drawing.Size(135, 13)
    Me.Label13.TabIndex = 8
    Me.Label13.Text = "Sunaudotų išteklių sandėlis"
    '
    'Label16
    '
    Me.Label16.AutoSize = True
    Me.Label16.Location = New System.Drawing.Point(4, 121)
    Me.Label16.Name = "Label16"
    Me.Label16.Size = New System.Drawing.Size(76, 13)
    Me.Label16.TabIndex = 8
    Me.Label16.Text = "Nurašymo byla"
    '
    'Label15
    '
    Me.Label15.AutoSize = True
    Me.Label15.Location = New System.Drawing.Point(3, 97)
    Me.Label15.Name = "Label15"
    Me.Label15.Size = New System.Drawing.Size(79, 13)
    Me.Label15.TabIndex = 8
    Me.Label15.Text = "Perdavimo byla"
    '
    'Label14
    '
    Me.Label14.AutoSize = True
    Me.Label14.Location = New System.Drawing.Point(3, 73)
    Me.Label14.Name = "Label14"
    Me.Label14.Size = New System.Drawing.Size(86, 13)
    Me.Label14.TabIndex = 8
    Me.Label14.Text = "Pajamavimo byla"
    '
    'Label6
    '
    Me.Label6.AutoSize = True
    Me.Label6.Location = New System.Drawing.Point(4, 22)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(94, 13)
    Me.Label6.TabIndex = 8
    Me.Label6.Text = "Medžiagų sandėlis"
    '
    'TxtSelect3
    '
    Me.TxtSelect3.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.SelectAsCondition
    Me.TxtSelect3.AllowNull = True
    Me.TxtSelect3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TxtSelect3.AutoComplete = False
    Me.TxtSelect3.BCObjectUIO = Nothing
    Me.TxtSelect3.Controls.Add(Me.txtParent)
    Me.TxtSelect3.NewObjectCreateEnable = False
    Me.TxtSelect3.LabelText = "Ištekliai"
    Me.TxtSelect3.Location = New System.Drawing.Point(4, 64)
    Me.TxtSelect3.MultiObject = False
    Me.TxtSelect3.Name = "TxtSelect3"
    Me.TxtSelect3.Objects = Nothing
    Me.TxtSelect3.ParentControl = Nothing
    Me.TxtSelect3.SelectEnable = True
    Me.TxtSelect3.SelectType = BCViews.txtSelect.enumTxtSelectType.All
    Me.TxtSelect3.ShowCheckBox = False
    Me.TxtSelect3.ShowFullPath = False
    Me.TxtSelect3.ShowLabel = True
    Me.TxtSelect3.Size = New System.Drawing.Size(671, 20)
    Me.TxtSelect3.SQLCommandParameters = Nothing
    Me.TxtSelect3.SQLCommandText = Nothing
    Me.TxtSelect3.TabIndex = 55
    Me.TxtSelect3.TextBoxLeftMargin = 55
    '
    'txtParent
    '
    Me.txtParent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtParent.DefaultValue = ""
    Me.txtParent.InputFormat = ""
    Me.txtParent.InputType = BCBaseViews.BCTextBox.enumInputType.NoDigital
    Me.txtParent.Location = New System.Drawing.Point(55, 0)
    Me.txtParent.Margin = New System.Windows.Forms.Padding(0)
    Me.txtParent.Name = "txtParent"
    Me.txtParent.ReadOnly = True
    Me.txtParent.Size = New System.Drawing.Size(920, 20)
    Me.txtParent.TabIndex = 0
    Me.txtParent.WithDecimals = True
    Me.txtParent.WithNegative = False
    '
    'DateTimePicker1
    '
    Me.DateTimePicker1.Enabled = False
    Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.DateTimePicker1.Location = New System.Drawing.Point(60, 16)
    Me.DateTimePicker1.Name = "DateTimePicker1"
    Me.DateTimePicker1.Size = New System.Drawing.Size(96, 20)
    Me.DateTimePicker1.TabIndex = 47
    '
    'TxtSelect4
    '
    Me.TxtSelect4.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.SelectAsCondition
    Me.TxtSelect4.AllowNull = True
    Me.TxtSelect4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TxtSelect4.AutoComplete = False
    Me.TxtSelect4.BCObjectUIO = Nothing
    Me.TxtSelect4.NewObjectCreateEnable = False
    Me.TxtSelect4.LabelText = "Objektas"
    Me.TxtSelect4.Location = New System.Drawing.Point(4, 40)
    Me.TxtSelect4.MultiObject = False
    Me.TxtSelect4.Name = "TxtSelect4"
    Me.TxtSelect4.Objects = Nothing
    Me.TxtSelect4.ParentControl = Nothing
    Me.TxtSelect4.SelectEnable = True
    Me.TxtSelect4.SelectType = BCViews.txtSelect.enumTxtSelectType.All
    Me.TxtSelect4.ShowCheckBox = False
    Me.TxtSelect4.ShowFullPath = False
    Me.TxtSelect4.ShowLabel = True
    Me.TxtSelect4.Size = New System.Drawing.Size(671, 20)
    Me.TxtSelect4.SQLCommandParameters = Nothing
    Me.TxtSelect4.SQLCommandText = Nothing
    Me.TxtSelect4.TabIndex = 16
    Me.TxtSelect4.TextBoxLeftMargin = 55
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(4, 20)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(30, 13)
    Me.Label1.TabIndex = 0
    Me.Label1.Text = "Data"
    '
    'ColumnHeader8
    '
    Me.ColumnHeader8.Text = "Pavadinimas"
    Me.ColumnHeader8.Width = 254
    '
    'ColumnHeader9
    '
    Me.ColumnHeader9.Text = "Data"
    Me.ColumnHeader9.Width = 100
    '
    'ColumnHeader10
    '
    Me.ColumnHeader10.Text = "M.vnt."
    Me.ColumnHeader10.Width = 85
    '
    'ColumnHeader11
    '
    Me.ColumnHeader11.Text = "Gauta"
    Me.ColumnHeader11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.ColumnHeader11.Width = 87
    '
    'ColumnHeader12
    '
    Me.ColumnHeader12.Text = "Sunaudota"
    Me.ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.ColumnHeader12.Width = 93
    '
    'ColumnHeader13
    '
    Me.ColumnHeader13.Text = "Nurašyta"
    Me.ColumnHeader13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.ColumnHeader13.Width = 84
    '
    'ColumnHeader14
    '
    Me.ColumnHeader14.Text = "Likutis"
    Me.ColumnHeader14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.ColumnHeader14.Width = 80
    '
    'mnuHeaders
    '
    Me.mnuHeaders.Name = "mnuHeaders"
    Me.mnuHeaders.Size = New System.Drawing.Size(61, 4)
    '
    'BCTextBox1
    '
    Me.BCTextBox1.DefaultValue = ""
    Me.BCTextBox1.InputFormat = ""
    Me.BCTextBox1.InputType = BCBaseViews.BCTextBox.enumInputType.NoDigital
    Me.BCTextBox1.Location = New System.Drawing.Point(107, 14)
    Me.BCTextBox1.Name = "BcTextBox1"
    Me.BCTextBox1.Size = New System.Drawing.Size(274, 20)
    Me.BCTextBox1.TabIndex = 61
    Me.BCTextBox1.WithDecimals = True
    Me.BCTextBox1.WithNegative = False
    '
    'Label44
    '
    Me.Label44.AutoSize = True
    Me.Label44.Location = New System.Drawing.Point(4, 17)
    Me.Label44.Name = "Label44"
    Me.Label44.Size = New System.Drawing.Size(53, 13)
    Me.Label44.TabIndex = 59
    Me.Label44.Text = "Serija, Nr."
    '
    'BCTextBox15
    '
    Me.BCTextBox15.DefaultValue = ""
    Me.BCTextBox15.InputFormat = ""
    Me.BCTextBox15.InputType = BCBaseViews.BCTextBox.enumInputType.NoDigital
    Me.BCTextBox15.Location = New System.Drawing.Point(60, 14)
    Me.BCTextBox15.Name = "BcTextBox15"
    Me.BCTextBox15.Size = New System.Drawing.Size(46, 20)
    Me.BCTextBox15.TabIndex = 60
    Me.BCTextBox15.WithDecimals = True
    Me.BCTextBox15.WithNegative = False
    '
    'frmBuildingObjects
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.Controls.Add(Me.Tabs)
    Me.Name = "frmBuildingObjects"
    Me.Size = New System.Drawing.Size(941, 472)
    Me.Controls.SetChildIndex(Me.Tabs, 0)
    Me.Controls.SetChildIndex(Me.btnClose, 0)
    Me.mnuMoveMain.ResumeLayout(False)
    Me.grbSelect.ResumeLayout(False)
    Me.grbSelect.PerformLayout()
    Me.Tabs.ResumeLayout(False)
    Me.TabPage7.ResumeLayout(False)
    Me.GroupBox2.ResumeLayout(False)
    Me.GroupBox2.PerformLayout()
    Me.TabPage1.ResumeLayout(False)
    Me.TabPage3.ResumeLayout(False)
    Me.GroupBox4.ResumeLayout(False)
    Me.GroupBox4.PerformLayout()
    Me.TableLayoutPanel1.ResumeLayout(False)
    Me.TableLayoutPanel1.PerformLayout()
    Me.GroupBox3.ResumeLayout(False)
    Me.GroupBox3.PerformLayout()
    Me.TabPage2.ResumeLayout(False)
    Me.TabPage2.PerformLayout()
    Me.GroupBox5.ResumeLayout(False)
    Me.GroupBox5.PerformLayout()
    Me.TxtSelect2.ResumeLayout(False)
    Me.TxtSelect2.PerformLayout()
    Me.GroupBox1.ResumeLayout(False)
    Me.GroupBox1.PerformLayout()
    Me.TabPage6.ResumeLayout(False)
    Me.TableLayoutPanel2.ResumeLayout(False)
    Me.TableLayoutPanel2.PerformLayout()
    Me.GroupBox9.ResumeLayout(False)
    Me.GroupBox9.PerformLayout()
    Me.TxtSelect11.ResumeLayout(False)
    Me.TxtSelect11.PerformLayout()
    Me.GroupBox8.ResumeLayout(False)
    Me.GroupBox8.PerformLayout()
    Me.TabPage4.ResumeLayout(False)
    Me.TabPage4.PerformLayout()
    Me.mnuWriteOff.ResumeLayout(False)
    Me.GroupBox7.ResumeLayout(False)
    Me.GroupBox7.PerformLayout()
    Me.TxtSelect8.ResumeLayout(False)
    Me.TxtSelect8.PerformLayout()
    Me.GroupBox6.ResumeLayout(False)
    Me.GroupBox6.PerformLayout()
    Me.TabPage5.ResumeLayout(False)
    Me.TabPage5.PerformLayout()
    Me.TxtSelect3.ResumeLayout(False)
    Me.TxtSelect3.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
    Private components As System.ComponentModel.IContainer
    Friend WithEvents mnuGoodToDeskTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShowPurchase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents btnRestFill As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader56 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader57 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader58 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader59 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader60 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader61 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader62 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents BCTextBox2 As BCBaseViews.BCTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtAmount As BCBaseViews.BCTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnMeasure As System.Windows.Forms.Button
    Friend WithEvents txtMeasure As BCBaseViews.BCTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSReceiveGood As BCViews.txtSelect
    Friend WithEvents TxtSelect5 As BCViews.txtSelect
    Friend WithEvents TxtSelect6 As BCViews.txtSelect
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents lvwMaterialUse As BCBaseViews.BCListView
    Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader30 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader31 As System.Windows.Forms.ColumnHeader
    Friend WithEvents BCTextBox3 As BCBaseViews.BCTextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents BCTextBox4 As BCBaseViews.BCTextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents BCTextBox5 As BCBaseViews.BCTextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TxtSelect2 As BCViews.txtSelect
    Friend WithEvents BCTextBox6 As BCBaseViews.BCTextBox
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents BCTextBox21 As BCBaseViews.BCTextBox
    Friend WithEvents BCTextBox22 As BCBaseViews.BCTextBox
    Friend WithEvents BcListView3 As BCBaseViews.BCListView
    Friend WithEvents ColumnHeader37 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader38 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader39 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader40 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader41 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader42 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents BcButton3 As BCViews.BCButton
    Friend WithEvents BCTextBox17 As BCBaseViews.BCTextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents BCTextBox18 As BCBaseViews.BCTextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents BCTextBox19 As BCBaseViews.BCTextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents TxtSelect11 As BCViews.txtSelect
    Friend WithEvents BCTextBox20 As BCBaseViews.BCTextBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtSelect9 As BCViews.txtSelect
    Friend WithEvents TxtSelect10 As BCViews.txtSelect
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents BCTextBox13 As BCBaseViews.BCTextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents BCTextBox14 As BCBaseViews.BCTextBox
    Friend WithEvents DateTimePicker5 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents BcListView1 As BCBaseViews.BCListView
    Friend WithEvents ColumnHeader32 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader33 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader34 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader35 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader36 As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuWriteOff As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents BcButton2 As BCViews.BCButton
    Friend WithEvents BCTextBox9 As BCBaseViews.BCTextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents BCTextBox10 As BCBaseViews.BCTextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents BCTextBox11 As BCBaseViews.BCTextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TxtSelect8 As BCViews.txtSelect
    Friend WithEvents BCTextBox12 As BCBaseViews.BCTextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BCTextBox7 As BCBaseViews.BCTextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents BCTextBox8 As BCBaseViews.BCTextBox
    Friend WithEvents DateTimePicker4 As System.Windows.Forms.DateTimePicker
    Friend WithEvents TxtSelect7 As BCViews.txtSelect
    Friend WithEvents BCTextBox1 As BCBaseViews.BCTextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents BCTextBox15 As BCBaseViews.BCTextBox
End Class
