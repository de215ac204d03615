<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucBRCommonDetails
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucBRCommonDetails))
        Me.cmbAccountD = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.gbDebet = New System.Windows.Forms.GroupBox()
        Me.pnlAddrD = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDebitAddressees = New System.Windows.Forms.Label()
        Me.lvwAddrD = New BCBaseViews.BCListView(Me.components)
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.mnuAddressees = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.pnlCurD = New System.Windows.Forms.Panel()
        Me.cmbCurD = New System.Windows.Forms.ComboBox()
        Me.txtRateCurD = New BCBaseViews.BCTextBox(Me.components)
        Me.txtSumCurD = New BCBaseViews.BCTextBox(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblRateD = New System.Windows.Forms.Label()
        Me.gbCredit = New System.Windows.Forms.GroupBox()
        Me.pnlAddrC = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCreditAddressees = New System.Windows.Forms.Label()
        Me.lvwAddrC = New BCBaseViews.BCListView(Me.components)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.pnlCurC = New System.Windows.Forms.Panel()
        Me.cmbCurC = New System.Windows.Forms.ComboBox()
        Me.txtRateCurC = New BCBaseViews.BCTextBox(Me.components)
        Me.txtSumCurC = New BCBaseViews.BCTextBox(Me.components)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblRateC = New System.Windows.Forms.Label()
        Me.cmbAccountC = New System.Windows.Forms.ComboBox()
        Me.ErrDebit = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ErrCredit = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.errDebitAddressees = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.errCreditAddressees = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TableLayoutPanel2.SuspendLayout()
        Me.gbDebet.SuspendLayout()
        Me.pnlAddrD.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlCurD.SuspendLayout()
        Me.gbCredit.SuspendLayout()
        Me.pnlAddrC.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.pnlCurC.SuspendLayout()
        CType(Me.ErrDebit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrCredit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.errDebitAddressees, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.errCreditAddressees, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbAccountD
        '
        Me.cmbAccountD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAccountD.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbAccountD.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbAccountD.FormattingEnabled = True
        Me.cmbAccountD.Location = New System.Drawing.Point(4, 13)
        Me.cmbAccountD.MaxDropDownItems = 15
        Me.cmbAccountD.Name = "cmbAccountD"
        Me.cmbAccountD.Size = New System.Drawing.Size(339, 21)
        Me.cmbAccountD.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.gbDebet, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.gbCredit, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(709, 324)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'gbDebet
        '
        Me.gbDebet.Controls.Add(Me.pnlAddrD)
        Me.gbDebet.Controls.Add(Me.pnlCurD)
        Me.gbDebet.Controls.Add(Me.cmbAccountD)
        Me.gbDebet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbDebet.Location = New System.Drawing.Point(3, 3)
        Me.gbDebet.Name = "gbDebet"
        Me.gbDebet.Size = New System.Drawing.Size(348, 318)
        Me.gbDebet.TabIndex = 0
        Me.gbDebet.TabStop = False
        Me.gbDebet.Text = "Debetas"
        '
        'pnlAddrD
        '
        Me.pnlAddrD.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlAddrD.Controls.Add(Me.TableLayoutPanel1)
        Me.pnlAddrD.Controls.Add(Me.lvwAddrD)
        Me.pnlAddrD.Location = New System.Drawing.Point(4, 72)
        Me.pnlAddrD.Name = "pnlAddrD"
        Me.pnlAddrD.Size = New System.Drawing.Size(339, 241)
        Me.pnlAddrD.TabIndex = 4
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblDebitAddressees, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(333, 22)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'lblDebitAddressees
        '
        Me.lblDebitAddressees.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblDebitAddressees.AutoSize = True
        Me.lblDebitAddressees.Location = New System.Drawing.Point(127, 4)
        Me.lblDebitAddressees.Name = "lblDebitAddressees"
        Me.lblDebitAddressees.Size = New System.Drawing.Size(79, 13)
        Me.lblDebitAddressees.TabIndex = 6
        Me.lblDebitAddressees.Text = "Būtini adresatai"
        Me.lblDebitAddressees.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lvwAddrD
        '
        Me.lvwAddrD.AllowDrop = True
        Me.lvwAddrD.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwAddrD.BackgroundText = ""
        Me.lvwAddrD.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwAddrD.BackgroundTextX = 5
        Me.lvwAddrD.BackgroundTextY = 50
        Me.lvwAddrD.BCObjectUIO = Nothing
        Me.lvwAddrD.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvwAddrD.ContextMenuStrip = Me.mnuAddressees
        Me.lvwAddrD.DependentRowContextMenuStrip = Nothing
        Me.lvwAddrD.DependentRowForingKey = Nothing
        Me.lvwAddrD.DependentTableName = Nothing
        Me.lvwAddrD.EnablePrinting = False
        Me.lvwAddrD.EnableSaveColumnWidth = False
        Me.lvwAddrD.FullRowSelect = True
        Me.lvwAddrD.GridLines = True
        Me.lvwAddrD.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwAddrD.Location = New System.Drawing.Point(0, 30)
        Me.lvwAddrD.Name = "lvwAddrD"
        Me.lvwAddrD.PreserveItemCheckAfterDoubleClick = True
        Me.lvwAddrD.RowKey = Nothing
        Me.lvwAddrD.ShowItemToolTips = True
        Me.lvwAddrD.Size = New System.Drawing.Size(339, 211)
        Me.lvwAddrD.TabIndex = 0
        Me.lvwAddrD.UseCompatibleStateImageBehavior = False
        Me.lvwAddrD.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Width = 115
        '
        'mnuAddressees
        '
        Me.mnuAddressees.Name = "ContextMenuStrip1"
        Me.mnuAddressees.Size = New System.Drawing.Size(61, 4)
        '
        'pnlCurD
        '
        Me.pnlCurD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCurD.Controls.Add(Me.cmbCurD)
        Me.pnlCurD.Controls.Add(Me.txtRateCurD)
        Me.pnlCurD.Controls.Add(Me.txtSumCurD)
        Me.pnlCurD.Controls.Add(Me.Label2)
        Me.pnlCurD.Controls.Add(Me.lblRateD)
        Me.pnlCurD.Location = New System.Drawing.Point(4, 36)
        Me.pnlCurD.Name = "pnlCurD"
        Me.pnlCurD.Size = New System.Drawing.Size(339, 32)
        Me.pnlCurD.TabIndex = 3
        '
        'cmbCurD
        '
        Me.cmbCurD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCurD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCurD.FormattingEnabled = True
        Me.cmbCurD.Location = New System.Drawing.Point(146, 4)
        Me.cmbCurD.Name = "cmbCurD"
        Me.cmbCurD.Size = New System.Drawing.Size(55, 21)
        Me.cmbCurD.TabIndex = 1
        '
        'txtRateCurD
        '
        Me.txtRateCurD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRateCurD.BackColor = System.Drawing.SystemColors.Window
        Me.txtRateCurD.DefaultValue = "0"
        Me.txtRateCurD.InputFormat = "{0:#0.0000##}"
        Me.txtRateCurD.InputType = BCBaseViews.BCTextBox.enumInputType.DecimalType
        Me.txtRateCurD.IsCanBeEmpty = True
        Me.txtRateCurD.IsValid = True
        Me.txtRateCurD.Location = New System.Drawing.Point(243, 4)
        Me.txtRateCurD.Name = "txtRateCurD"
        Me.txtRateCurD.NumericValue = New Decimal(New Integer() {0, 0, 0, 262144})
        Me.txtRateCurD.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtRateCurD.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtRateCurD.Size = New System.Drawing.Size(92, 20)
        Me.txtRateCurD.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NonEmptyString
        Me.txtRateCurD.StringInputValidationCustomPattern = ""
        Me.txtRateCurD.TabIndex = 2
        Me.txtRateCurD.Text = "0,0000"
        Me.txtRateCurD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRateCurD.WaterMark = ""
        '
        'txtSumCurD
        '
        Me.txtSumCurD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSumCurD.BackColor = System.Drawing.SystemColors.Window
        Me.txtSumCurD.DefaultValue = "0"
        Me.txtSumCurD.InputFormat = "{0:#0.00}"
        Me.txtSumCurD.InputType = BCBaseViews.BCTextBox.enumInputType.DecimalType
        Me.txtSumCurD.IsCanBeEmpty = False
        Me.txtSumCurD.IsValid = True
        Me.txtSumCurD.Location = New System.Drawing.Point(76, 4)
        Me.txtSumCurD.Name = "txtSumCurD"
        Me.txtSumCurD.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSumCurD.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtSumCurD.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSumCurD.Size = New System.Drawing.Size(69, 20)
        Me.txtSumCurD.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NonEmptyString
        Me.txtSumCurD.StringInputValidationCustomPattern = ""
        Me.txtSumCurD.TabIndex = 0
        Me.txtSumCurD.Text = "0"
        Me.txtSumCurD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSumCurD.WaterMark = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Suma valiuta"
        '
        'lblRateD
        '
        Me.lblRateD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRateD.AutoSize = True
        Me.lblRateD.Location = New System.Drawing.Point(204, 8)
        Me.lblRateD.Name = "lblRateD"
        Me.lblRateD.Size = New System.Drawing.Size(39, 13)
        Me.lblRateD.TabIndex = 0
        Me.lblRateD.Text = "Kursas"
        '
        'gbCredit
        '
        Me.gbCredit.Controls.Add(Me.pnlAddrC)
        Me.gbCredit.Controls.Add(Me.pnlCurC)
        Me.gbCredit.Controls.Add(Me.cmbAccountC)
        Me.gbCredit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbCredit.Location = New System.Drawing.Point(357, 3)
        Me.gbCredit.Name = "gbCredit"
        Me.gbCredit.Size = New System.Drawing.Size(349, 318)
        Me.gbCredit.TabIndex = 1
        Me.gbCredit.TabStop = False
        Me.gbCredit.Text = "Kreditas"
        '
        'pnlAddrC
        '
        Me.pnlAddrC.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlAddrC.Controls.Add(Me.TableLayoutPanel3)
        Me.pnlAddrC.Controls.Add(Me.lvwAddrC)
        Me.pnlAddrC.Location = New System.Drawing.Point(4, 72)
        Me.pnlAddrC.Name = "pnlAddrC"
        Me.pnlAddrC.Size = New System.Drawing.Size(342, 241)
        Me.pnlAddrC.TabIndex = 4
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.lblCreditAddressees, 0, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(336, 23)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'lblCreditAddressees
        '
        Me.lblCreditAddressees.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblCreditAddressees.AutoSize = True
        Me.lblCreditAddressees.Location = New System.Drawing.Point(128, 5)
        Me.lblCreditAddressees.Name = "lblCreditAddressees"
        Me.lblCreditAddressees.Size = New System.Drawing.Size(79, 13)
        Me.lblCreditAddressees.TabIndex = 4
        Me.lblCreditAddressees.Text = "Būtini adresatai"
        Me.lblCreditAddressees.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lvwAddrC
        '
        Me.lvwAddrC.AllowDrop = True
        Me.lvwAddrC.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwAddrC.BackgroundText = ""
        Me.lvwAddrC.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwAddrC.BackgroundTextX = 5
        Me.lvwAddrC.BackgroundTextY = 50
        Me.lvwAddrC.BCObjectUIO = Nothing
        Me.lvwAddrC.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lvwAddrC.ContextMenuStrip = Me.mnuAddressees
        Me.lvwAddrC.DependentRowContextMenuStrip = Nothing
        Me.lvwAddrC.DependentRowForingKey = Nothing
        Me.lvwAddrC.DependentTableName = Nothing
        Me.lvwAddrC.EnablePrinting = False
        Me.lvwAddrC.EnableSaveColumnWidth = False
        Me.lvwAddrC.FullRowSelect = True
        Me.lvwAddrC.GridLines = True
        Me.lvwAddrC.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwAddrC.Location = New System.Drawing.Point(0, 30)
        Me.lvwAddrC.Name = "lvwAddrC"
        Me.lvwAddrC.PreserveItemCheckAfterDoubleClick = True
        Me.lvwAddrC.RowKey = Nothing
        Me.lvwAddrC.ShowItemToolTips = True
        Me.lvwAddrC.Size = New System.Drawing.Size(342, 211)
        Me.lvwAddrC.TabIndex = 0
        Me.lvwAddrC.UseCompatibleStateImageBehavior = False
        Me.lvwAddrC.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Width = 150
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Width = 115
        '
        'pnlCurC
        '
        Me.pnlCurC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCurC.Controls.Add(Me.cmbCurC)
        Me.pnlCurC.Controls.Add(Me.txtRateCurC)
        Me.pnlCurC.Controls.Add(Me.txtSumCurC)
        Me.pnlCurC.Controls.Add(Me.Label6)
        Me.pnlCurC.Controls.Add(Me.lblRateC)
        Me.pnlCurC.Location = New System.Drawing.Point(5, 36)
        Me.pnlCurC.Name = "pnlCurC"
        Me.pnlCurC.Size = New System.Drawing.Size(340, 32)
        Me.pnlCurC.TabIndex = 3
        '
        'cmbCurC
        '
        Me.cmbCurC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCurC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCurC.FormattingEnabled = True
        Me.cmbCurC.Location = New System.Drawing.Point(147, 4)
        Me.cmbCurC.Name = "cmbCurC"
        Me.cmbCurC.Size = New System.Drawing.Size(55, 21)
        Me.cmbCurC.TabIndex = 1
        '
        'txtRateCurC
        '
        Me.txtRateCurC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRateCurC.BackColor = System.Drawing.SystemColors.Window
        Me.txtRateCurC.DefaultValue = "0"
        Me.txtRateCurC.InputFormat = "{0:#0.0000##}"
        Me.txtRateCurC.InputType = BCBaseViews.BCTextBox.enumInputType.DecimalType
        Me.txtRateCurC.IsCanBeEmpty = True
        Me.txtRateCurC.IsValid = True
        Me.txtRateCurC.Location = New System.Drawing.Point(244, 4)
        Me.txtRateCurC.Name = "txtRateCurC"
        Me.txtRateCurC.NumericValue = New Decimal(New Integer() {0, 0, 0, 262144})
        Me.txtRateCurC.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtRateCurC.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtRateCurC.Size = New System.Drawing.Size(92, 20)
        Me.txtRateCurC.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NonEmptyString
        Me.txtRateCurC.StringInputValidationCustomPattern = ""
        Me.txtRateCurC.TabIndex = 2
        Me.txtRateCurC.Text = "0,0000"
        Me.txtRateCurC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRateCurC.WaterMark = ""
        '
        'txtSumCurC
        '
        Me.txtSumCurC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSumCurC.BackColor = System.Drawing.SystemColors.Window
        Me.txtSumCurC.DefaultValue = "0"
        Me.txtSumCurC.InputFormat = "{0:#0.00}"
        Me.txtSumCurC.InputType = BCBaseViews.BCTextBox.enumInputType.DecimalType
        Me.txtSumCurC.IsCanBeEmpty = False
        Me.txtSumCurC.IsValid = True
        Me.txtSumCurC.Location = New System.Drawing.Point(76, 4)
        Me.txtSumCurC.Name = "txtSumCurC"
        Me.txtSumCurC.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSumCurC.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtSumCurC.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSumCurC.Size = New System.Drawing.Size(69, 20)
        Me.txtSumCurC.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NonEmptyString
        Me.txtSumCurC.StringInputValidationCustomPattern = ""
        Me.txtSumCurC.TabIndex = 0
        Me.txtSumCurC.Text = "0"
        Me.txtSumCurC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSumCurC.WaterMark = ""
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Suma valiuta"
        '
        'lblRateC
        '
        Me.lblRateC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRateC.AutoSize = True
        Me.lblRateC.Location = New System.Drawing.Point(205, 8)
        Me.lblRateC.Name = "lblRateC"
        Me.lblRateC.Size = New System.Drawing.Size(39, 13)
        Me.lblRateC.TabIndex = 0
        Me.lblRateC.Text = "Kursas"
        '
        'cmbAccountC
        '
        Me.cmbAccountC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAccountC.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbAccountC.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbAccountC.FormattingEnabled = True
        Me.cmbAccountC.Location = New System.Drawing.Point(4, 13)
        Me.cmbAccountC.MaxDropDownItems = 15
        Me.cmbAccountC.Name = "cmbAccountC"
        Me.cmbAccountC.Size = New System.Drawing.Size(340, 21)
        Me.cmbAccountC.TabIndex = 0
        '
        'ErrDebit
        '
        Me.ErrDebit.ContainerControl = Me
        '
        'ErrCredit
        '
        Me.ErrCredit.ContainerControl = Me
        '
        'errDebitAddressees
        '
        Me.errDebitAddressees.ContainerControl = Me
        Me.errDebitAddressees.Icon = CType(resources.GetObject("errDebitAddressees.Icon"), System.Drawing.Icon)
        '
        'errCreditAddressees
        '
        Me.errCreditAddressees.ContainerControl = Me
        Me.errCreditAddressees.Icon = CType(resources.GetObject("errCreditAddressees.Icon"), System.Drawing.Icon)
        '
        'ucBRCommonDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Name = "ucBRCommonDetails"
        Me.Size = New System.Drawing.Size(709, 324)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.gbDebet.ResumeLayout(False)
        Me.pnlAddrD.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.pnlCurD.ResumeLayout(False)
        Me.pnlCurD.PerformLayout()
        Me.gbCredit.ResumeLayout(False)
        Me.pnlAddrC.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.pnlCurC.ResumeLayout(False)
        Me.pnlCurC.PerformLayout()
        CType(Me.ErrDebit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrCredit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.errDebitAddressees, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.errCreditAddressees, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmbAccountD As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmbAccountC As System.Windows.Forms.ComboBox
    Friend WithEvents pnlCurD As System.Windows.Forms.Panel
    Friend WithEvents pnlAddrC As System.Windows.Forms.Panel
    Friend WithEvents cmbCurD As System.Windows.Forms.ComboBox
    Friend WithEvents txtSumCurD As BCBaseViews.BCTextBox
    Friend WithEvents lblRateD As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRateCurD As BCBaseViews.BCTextBox
    Friend WithEvents pnlCurC As System.Windows.Forms.Panel
    Friend WithEvents cmbCurC As System.Windows.Forms.ComboBox
    Friend WithEvents txtRateCurC As BCBaseViews.BCTextBox
    Friend WithEvents txtSumCurC As BCBaseViews.BCTextBox
    Friend WithEvents lblRateC As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuAddressees As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ErrDebit As System.Windows.Forms.ErrorProvider
    Friend WithEvents ErrCredit As System.Windows.Forms.ErrorProvider
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblDebitAddressees As System.Windows.Forms.Label
    Friend WithEvents errDebitAddressees As System.Windows.Forms.ErrorProvider
    Friend WithEvents errCreditAddressees As System.Windows.Forms.ErrorProvider
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblCreditAddressees As System.Windows.Forms.Label
    Protected Friend WithEvents lvwAddrC As BCBaseViews.BCListView
    Protected Friend WithEvents gbDebet As System.Windows.Forms.GroupBox
    Protected Friend WithEvents gbCredit As System.Windows.Forms.GroupBox
    Protected Friend WithEvents lvwAddrD As BCBaseViews.BCListView
    Protected Friend WithEvents pnlAddrD As System.Windows.Forms.Panel

End Class
