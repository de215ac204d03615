<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocumentGroup
    Inherits BCViews.BCBaseUC

    'UserControl1 overrides dispose to clean up the component list.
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
        Me.txtParent = New BCViews.txtSelect
        Me.BcGrid = New BCViews.BCGrid
        Me.gbParameters = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.cmbVATRegister = New System.Windows.Forms.ComboBox
        Me.cmbGoodsRestoring = New System.Windows.Forms.ComboBox
        Me.lblVatRegistr = New System.Windows.Forms.Label
        Me.lblReturn = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.cmbCycle = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtExample = New BCBaseViews.BCTextBox(Me.components)
        Me.cmbGroupBy = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.clbAutoNumber = New BCViews.BCListBoxUPDown
        Me.chbUserPrefInSN = New System.Windows.Forms.CheckBox
        Me.dtpDateFrom = New BCBaseViews.BCDateTimePicker
        Me.txtMinimal = New BCBaseViews.BCTextBox(Me.components)
        Me.txtPrefix = New BCBaseViews.BCTextBox(Me.components)
        Me.txtANTemplate = New BCBaseViews.BCTextBox(Me.components)
        Me.Label8 = New System.Windows.Forms.Label
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.trwTemplates = New System.Windows.Forms.TreeView
        Me.chbRoundSum = New System.Windows.Forms.CheckBox
        Me.gbParameters.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(3, 583)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(90, 583)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(605, 0)
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(583, 0)
        '
        'txtParent
        '
        Me.txtParent.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.None
        Me.txtParent.AllowNull = True
        Me.txtParent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtParent.AutoComplete = False
        Me.txtParent.AutoCompleteProcedure = ""
        Me.txtParent.BCObjectUIO = Nothing
        Me.txtParent.ColumnName = "ParentId"
        Me.txtParent.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtParent.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtParent.LabelText = "Aukštesnio lygio grupė"
        Me.txtParent.Location = New System.Drawing.Point(4, 2)
        Me.txtParent.MultiObject = False
        Me.txtParent.Name = "txtParent"
        Me.txtParent.NewObjectCloseAfterSave = True
        Me.txtParent.NewObjectCreateEnable = False
        Me.txtParent.Objects = Nothing
        Me.txtParent.ParentControl = Nothing
        Me.txtParent.SelectEnable = True
        Me.txtParent.SelectType = BCViews.txtSelect.enumTxtSelectType.None
        Me.txtParent.ShowButtonAdd = False
        Me.txtParent.ShowButtonClear = True
        Me.txtParent.ShowButtonSelect = True
        Me.txtParent.ShowCheckBox = False
        Me.txtParent.ShowFullPath = False
        Me.txtParent.ShowLabel = True
        Me.txtParent.Size = New System.Drawing.Size(573, 20)
        Me.txtParent.SQLCommandParameters = Nothing
        Me.txtParent.SQLCommandText = Nothing
        Me.txtParent.TabIndex = 5
        Me.txtParent.TextBoxLeftMargin = 0
        '
        'BcGrid
        '
        Me.BcGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcGrid.AutoScroll = True
        Me.BcGrid.BackColor = System.Drawing.Color.AliceBlue
        Me.BcGrid.BCObjectUIO = Nothing
        Me.BcGrid.CaptionWidth = 220
        Me.BcGrid.LeftMargin = 3
        Me.BcGrid.Location = New System.Drawing.Point(0, 24)
        Me.BcGrid.Name = "BcGrid"
        Me.BcGrid.Size = New System.Drawing.Size(623, 286)
        Me.BcGrid.TabIndex = 7
        '
        'gbParameters
        '
        Me.gbParameters.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbParameters.Controls.Add(Me.TableLayoutPanel1)
        Me.gbParameters.Location = New System.Drawing.Point(0, 330)
        Me.gbParameters.Name = "gbParameters"
        Me.gbParameters.Size = New System.Drawing.Size(623, 253)
        Me.gbParameters.TabIndex = 8
        Me.gbParameters.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 95.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 48.73898!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 137.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 51.26102!))
        Me.TableLayoutPanel1.Controls.Add(Me.cmbVATRegister, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbGoodsRestoring, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblVatRegistr, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblReturn, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(2, 10)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(617, 239)
        Me.TableLayoutPanel1.TabIndex = 8
        '
        'cmbVATRegister
        '
        Me.cmbVATRegister.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbVATRegister.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVATRegister.FormattingEnabled = True
        Me.cmbVATRegister.Items.AddRange(New Object() {"Ne", "Gaunamų PVM sąskaitų faktūrų registras", "Išrašomų PVM sąskaitų faktūrų registras"})
        Me.cmbVATRegister.Location = New System.Drawing.Point(422, 4)
        Me.cmbVATRegister.Name = "cmbVATRegister"
        Me.cmbVATRegister.Size = New System.Drawing.Size(192, 21)
        Me.cmbVATRegister.TabIndex = 5
        '
        'cmbGoodsRestoring
        '
        Me.cmbGoodsRestoring.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbGoodsRestoring.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGoodsRestoring.FormattingEnabled = True
        Me.cmbGoodsRestoring.Location = New System.Drawing.Point(98, 4)
        Me.cmbGoodsRestoring.Name = "cmbGoodsRestoring"
        Me.cmbGoodsRestoring.Size = New System.Drawing.Size(181, 21)
        Me.cmbGoodsRestoring.TabIndex = 3
        '
        'lblVatRegistr
        '
        Me.lblVatRegistr.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblVatRegistr.AutoSize = True
        Me.lblVatRegistr.Location = New System.Drawing.Point(307, 8)
        Me.lblVatRegistr.Name = "lblVatRegistr"
        Me.lblVatRegistr.Size = New System.Drawing.Size(109, 13)
        Me.lblVatRegistr.TabIndex = 4
        Me.lblVatRegistr.Text = "PVM sąsk. f. registras"
        '
        'lblReturn
        '
        Me.lblReturn.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblReturn.AutoSize = True
        Me.lblReturn.Location = New System.Drawing.Point(3, 8)
        Me.lblReturn.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblReturn.Name = "lblReturn"
        Me.lblReturn.Size = New System.Drawing.Size(86, 13)
        Me.lblReturn.TabIndex = 3
        Me.lblReturn.Text = "Prekių grąžinimai"
        '
        'TabControl1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.TabControl1, 4)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 33)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(611, 203)
        Me.TabControl1.TabIndex = 6
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(603, 177)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Auto-numeris"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 86.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 51.88445!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 48.11555!))
        Me.TableLayoutPanel2.Controls.Add(Me.cmbCycle, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtExample, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbGroupBy, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.clbAutoNumber, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.chbUserPrefInSN, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.dtpDateFrom, 3, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.txtMinimal, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtPrefix, 3, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtANTemplate, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 2, 5)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(2, 2)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 7
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(595, 170)
        Me.TableLayoutPanel2.TabIndex = 4
        '
        'cmbCycle
        '
        Me.cmbCycle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCycle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCycle.FormattingEnabled = True
        Me.cmbCycle.Items.AddRange(New Object() {"Diena", "Mėnuo", "Ketvirtis", "Metai"})
        Me.cmbCycle.Location = New System.Drawing.Point(425, 3)
        Me.cmbCycle.Name = "cmbCycle"
        Me.cmbCycle.Size = New System.Drawing.Size(167, 21)
        Me.cmbCycle.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Pavyzdys"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(275, 31)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(130, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Auto-numeris formuojamas"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Maketas"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(275, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Kartojimosi ciklas"
        '
        'txtExample
        '
        Me.txtExample.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExample.InputFormat = ""
        Me.txtExample.Location = New System.Drawing.Point(89, 3)
        Me.txtExample.Name = "txtExample"
        Me.txtExample.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtExample.ReadOnly = True
        Me.txtExample.Size = New System.Drawing.Size(180, 20)
        Me.txtExample.TabIndex = 0
        '
        'cmbGroupBy
        '
        Me.cmbGroupBy.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbGroupBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGroupBy.FormattingEnabled = True
        Me.cmbGroupBy.Items.AddRange(New Object() {"Pagal bendrą skaitliuką", "Pagal dokumentų grupę", "Pagal vartotoją", "Pagal grupę ir vartotoją", "Pagal dokumentų tipą", "Pagal dokumentų tipą ir vartotoją"})
        Me.cmbGroupBy.Location = New System.Drawing.Point(425, 28)
        Me.cmbGroupBy.Name = "cmbGroupBy"
        Me.cmbGroupBy.Size = New System.Drawing.Size(167, 21)
        Me.cmbGroupBy.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(275, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Minimalus numeris"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(275, 81)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Prefiksas"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(275, 106)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(144, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Numerio šablonas (sk. kiekis)"
        '
        'clbAutoNumber
        '
        Me.clbAutoNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.clbAutoNumber.Items = Nothing
        Me.clbAutoNumber.Location = New System.Drawing.Point(89, 28)
        Me.clbAutoNumber.Name = "clbAutoNumber"
        Me.TableLayoutPanel2.SetRowSpan(Me.clbAutoNumber, 4)
        Me.clbAutoNumber.Size = New System.Drawing.Size(180, 94)
        Me.clbAutoNumber.TabIndex = 8
        '
        'chbUserPrefInSN
        '
        Me.chbUserPrefInSN.AutoSize = True
        Me.chbUserPrefInSN.Location = New System.Drawing.Point(89, 128)
        Me.chbUserPrefInSN.Name = "chbUserPrefInSN"
        Me.chbUserPrefInSN.Size = New System.Drawing.Size(178, 17)
        Me.chbUserPrefInSN.TabIndex = 9
        Me.chbUserPrefInSN.Text = "Naudoti darbuotojo kodą serijoje"
        Me.chbUserPrefInSN.UseVisualStyleBackColor = True
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateFrom.Location = New System.Drawing.Point(425, 128)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.ShowCheckBox = True
        Me.dtpDateFrom.Size = New System.Drawing.Size(116, 20)
        Me.dtpDateFrom.TabIndex = 11
        '
        'txtMinimal
        '
        Me.txtMinimal.InputFormat = ""
        Me.txtMinimal.Location = New System.Drawing.Point(425, 53)
        Me.txtMinimal.Name = "txtMinimal"
        Me.txtMinimal.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMinimal.Size = New System.Drawing.Size(116, 20)
        Me.txtMinimal.TabIndex = 12
        Me.txtMinimal.Text = "0"
        Me.txtMinimal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPrefix
        '
        Me.txtPrefix.InputFormat = ""
        Me.txtPrefix.Location = New System.Drawing.Point(425, 78)
        Me.txtPrefix.MaxLength = 10
        Me.txtPrefix.Name = "txtPrefix"
        Me.txtPrefix.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPrefix.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrefix.Size = New System.Drawing.Size(116, 20)
        Me.txtPrefix.TabIndex = 12
        '
        'txtANTemplate
        '
        Me.txtANTemplate.InputFormat = ""
        Me.txtANTemplate.Location = New System.Drawing.Point(425, 103)
        Me.txtANTemplate.Name = "txtANTemplate"
        Me.txtANTemplate.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtANTemplate.Size = New System.Drawing.Size(116, 20)
        Me.txtANTemplate.TabIndex = 12
        Me.txtANTemplate.Text = "00000"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(275, 131)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(71, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Pradžios data"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.trwTemplates)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(603, 177)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Operacijų šablonai"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'trwTemplates
        '
        Me.trwTemplates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trwTemplates.FullRowSelect = True
        Me.trwTemplates.Location = New System.Drawing.Point(3, 3)
        Me.trwTemplates.Name = "trwTemplates"
        Me.trwTemplates.Size = New System.Drawing.Size(597, 171)
        Me.trwTemplates.TabIndex = 0
        '
        'chbRoundSum
        '
        Me.chbRoundSum.AutoSize = True
        Me.chbRoundSum.Location = New System.Drawing.Point(1, 315)
        Me.chbRoundSum.Name = "chbRoundSum"
        Me.chbRoundSum.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chbRoundSum.Size = New System.Drawing.Size(132, 17)
        Me.chbRoundSum.TabIndex = 9
        Me.chbRoundSum.Text = "Apvalinti sumą iki 1 lito"
        Me.chbRoundSum.UseVisualStyleBackColor = True
        '
        'frmDocumentGroup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.chbRoundSum)
        Me.Controls.Add(Me.gbParameters)
        Me.Controls.Add(Me.BcGrid)
        Me.Controls.Add(Me.txtParent)
        Me.Name = "frmDocumentGroup"
        Me.Size = New System.Drawing.Size(628, 609)
        Me.Controls.SetChildIndex(Me.txtParent, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.BcGrid, 0)
        Me.Controls.SetChildIndex(Me.gbParameters, 0)
        Me.Controls.SetChildIndex(Me.chbRoundSum, 0)
        Me.gbParameters.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtParent As BCViews.txtSelect
    Friend WithEvents BcGrid As BCViews.BCGrid
    Friend WithEvents gbParameters As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmbVATRegister As System.Windows.Forms.ComboBox
    Friend WithEvents cmbGoodsRestoring As System.Windows.Forms.ComboBox
    Friend WithEvents lblVatRegistr As System.Windows.Forms.Label
    Friend WithEvents lblReturn As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents trwTemplates As System.Windows.Forms.TreeView
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmbCycle As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtExample As BCBaseViews.BCTextBox
    Friend WithEvents cmbGroupBy As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents clbAutoNumber As BCViews.BCListBoxUPDown
    Friend WithEvents chbUserPrefInSN As System.Windows.Forms.CheckBox
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtMinimal As BCBaseViews.BCTextBox
    Friend WithEvents txtPrefix As BCBaseViews.BCTextBox
    Friend WithEvents txtANTemplate As BCBaseViews.BCTextBox
    Friend WithEvents chbRoundSum As System.Windows.Forms.CheckBox

End Class
