<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBROperGeneral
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
        Me.components = New System.ComponentModel.Container()
        Me.txtBRGroup = New BCViews.txtSelect()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnComment = New BCViews.BCButton()
        Me.txtComment = New BCBaseViews.BCTextBoxWithLabel()
        Me.dtpDate = New BCViews.BCDate()
        Me.txtNumber = New BCBaseViews.BCTextBoxWithLabel()
        Me.dtpPayDate = New BCBaseViews.BCDateTimePicker()
        Me.lblPayDate = New System.Windows.Forms.Label()
        Me.Panel = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rdbBalance = New System.Windows.Forms.RadioButton()
        Me.rdbRelatedBR = New System.Windows.Forms.RadioButton()
        Me.lvwBRRecord = New BCBaseViews.BCListView(Me.components)
        Me.mnuBR = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRecordViaTemplate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChangeTemplate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecordWithoutTemplate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuShowRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRecordCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuProtocol = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDeleteSelectedRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeleteAllRecords = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDebtsCover = New System.Windows.Forms.ToolStripMenuItem()
        Me.lvwBRRelated = New BCBaseViews.BCListView(Me.components)
        Me.ttBRErroe = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSerija = New BCBaseViews.BCTextBox(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.Panel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.mnuBR.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(773, 0)
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(751, 0)
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(3, 502)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(90, 502)
        '
        'txtBRGroup
        '
        Me.txtBRGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.YWithoutLabel
        Me.txtBRGroup.AllowNull = True
        Me.txtBRGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBRGroup.AutoComplete = False
        Me.txtBRGroup.AutoCompleteProcedure = ""
        Me.txtBRGroup.BCObjectUIO = Nothing
        Me.txtBRGroup.BindingObjectID = Nothing
        Me.txtBRGroup.BindingObjectIDDefault = Nothing
        Me.txtBRGroup.BindingObjectOID = ""
        Me.txtBRGroup.ColumnName = ""
        Me.txtBRGroup.ControlToAdjusting = Nothing
        Me.txtBRGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtBRGroup.HierarchyStartOIDR = Nothing
        Me.txtBRGroup.IsValid = False
        Me.txtBRGroup.LabelText = "Grupė"
        Me.txtBRGroup.Location = New System.Drawing.Point(4, 2)
        Me.txtBRGroup.MultiObject = False
        Me.txtBRGroup.Name = "txtBRGroup"
        Me.txtBRGroup.NewObjectCloseAfterSave = True
        Me.txtBRGroup.NewObjectCreateEnable = False
        Me.txtBRGroup.Objects = Nothing
        Me.txtBRGroup.ParentControl = Nothing
        Me.txtBRGroup.SelectedObject = Nothing
        Me.txtBRGroup.SelectedRow = Nothing
        Me.txtBRGroup.SelectEnable = True
        Me.txtBRGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.IdAutoIncrement
        Me.txtBRGroup.ShowButtonAdd = False
        Me.txtBRGroup.ShowButtonClear = False
        Me.txtBRGroup.ShowButtonSelect = True
        Me.txtBRGroup.ShowCheckBox = False
        Me.txtBRGroup.ShowFullPath = True
        Me.txtBRGroup.ShowLabel = True
        Me.txtBRGroup.Size = New System.Drawing.Size(741, 20)
        Me.txtBRGroup.SQLCommandParameters = Nothing
        Me.txtBRGroup.SQLCommandText = Nothing
        Me.txtBRGroup.TabIndex = 5
        Me.txtBRGroup.TextBoxLeftMargin = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtSerija)
        Me.GroupBox1.Controls.Add(Me.btnComment)
        Me.GroupBox1.Controls.Add(Me.txtComment)
        Me.GroupBox1.Controls.Add(Me.dtpDate)
        Me.GroupBox1.Controls.Add(Me.txtNumber)
        Me.GroupBox1.Controls.Add(Me.dtpPayDate)
        Me.GroupBox1.Controls.Add(Me.lblPayDate)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 24)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(787, 72)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        '
        'btnComment
        '
        Me.btnComment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnComment.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.CircleDown
        Me.btnComment.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnComment.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnComment.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnComment.Location = New System.Drawing.Point(759, 40)
        Me.btnComment.Name = "btnComment"
        Me.btnComment.PenWidth = 2.0!
        Me.btnComment.Size = New System.Drawing.Size(23, 22)
        Me.btnComment.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnComment.TabIndex = 3
        Me.btnComment.UseVisualStyleBackColor = True
        '
        'txtComment
        '
        Me.txtComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComment.DefaultValue = ""
        Me.txtComment.InputFormat = ""
        Me.txtComment.InputType = BCBaseViews.BCTextBox.enumInputType.StringInput
        Me.txtComment.IsCanBeEmpty = True
        Me.txtComment.LabelText = "Komentaras"
        Me.txtComment.LeftMarginTextBox = 68
        Me.txtComment.Location = New System.Drawing.Point(6, 41)
        Me.txtComment.Name = "txtComment"
        Me.txtComment.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtComment.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtComment.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtComment.ReadOnlyTextBox = False
        Me.txtComment.Size = New System.Drawing.Size(752, 20)
        Me.txtComment.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtComment.StringInputValidationCustomPattern = ""
        Me.txtComment.TabIndex = 2
        Me.txtComment.TextMaxLength = 32767
        Me.txtComment.WithDecimals = True
        Me.txtComment.WithNegative = False
        '
        'dtpDate
        '
        Me.dtpDate.BindingDateValue = Nothing
        Me.dtpDate.Checked = True
        Me.dtpDate.ConnectedBCDateType = BCViews.enumConnectedBCDateType.None
        Me.dtpDate.ConnectedDTP = Nothing
        Me.dtpDate.CustomFormat = Nothing
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.LabelText = "Data"
        Me.dtpDate.LabelTextType = BCViews.enumLabelTextType.NormalText
        Me.dtpDate.LeftMarginDTP = 35
        Me.dtpDate.Location = New System.Drawing.Point(299, 17)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(126, 20)
        Me.dtpDate.TabIndex = 1
        Me.dtpDate.Value = New Date(2012, 5, 2, 11, 49, 7, 228)
        '
        'txtNumber
        '
        Me.txtNumber.DefaultValue = ""
        Me.txtNumber.InputFormat = ""
        Me.txtNumber.InputType = BCBaseViews.BCTextBox.enumInputType.StringInput
        Me.txtNumber.IsCanBeEmpty = False
        Me.txtNumber.LabelText = ""
        Me.txtNumber.LeftMarginTextBox = 0
        Me.txtNumber.Location = New System.Drawing.Point(144, 17)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNumber.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtNumber.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNumber.ReadOnlyTextBox = False
        Me.txtNumber.Size = New System.Drawing.Size(147, 20)
        Me.txtNumber.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtNumber.StringInputValidationCustomPattern = ""
        Me.txtNumber.TabIndex = 0
        Me.txtNumber.TextMaxLength = 32767
        Me.txtNumber.WithDecimals = True
        Me.txtNumber.WithNegative = False
        '
        'dtpPayDate
        '
        Me.dtpPayDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpPayDate.Location = New System.Drawing.Point(501, 17)
        Me.dtpPayDate.Name = "dtpPayDate"
        Me.dtpPayDate.ShowCheckBox = True
        Me.dtpPayDate.Size = New System.Drawing.Size(106, 20)
        Me.dtpPayDate.TabIndex = 8
        Me.dtpPayDate.Visible = False
        '
        'lblPayDate
        '
        Me.lblPayDate.AutoSize = True
        Me.lblPayDate.Location = New System.Drawing.Point(435, 20)
        Me.lblPayDate.Name = "lblPayDate"
        Me.lblPayDate.Size = New System.Drawing.Size(64, 13)
        Me.lblPayDate.TabIndex = 9
        Me.lblPayDate.Text = "Apmokėti iki"
        Me.lblPayDate.Visible = False
        '
        'Panel
        '
        Me.Panel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel.ColumnCount = 1
        Me.Panel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Panel.Controls.Add(Me.Panel1, 0, 1)
        Me.Panel.Controls.Add(Me.lvwBRRecord, 0, 0)
        Me.Panel.Controls.Add(Me.lvwBRRelated, 0, 2)
        Me.Panel.Location = New System.Drawing.Point(2, 102)
        Me.Panel.Name = "Panel"
        Me.Panel.RowCount = 3
        Me.Panel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Panel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.Panel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Panel.Size = New System.Drawing.Size(791, 396)
        Me.Panel.TabIndex = 7
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rdbBalance)
        Me.Panel1.Controls.Add(Me.rdbRelatedBR)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 185)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(785, 26)
        Me.Panel1.TabIndex = 0
        '
        'rdbBalance
        '
        Me.rdbBalance.AutoSize = True
        Me.rdbBalance.Location = New System.Drawing.Point(184, 4)
        Me.rdbBalance.Name = "rdbBalance"
        Me.rdbBalance.Size = New System.Drawing.Size(120, 17)
        Me.rdbBalance.TabIndex = 1
        Me.rdbBalance.Text = "Operacijos balansas"
        Me.rdbBalance.UseVisualStyleBackColor = True
        '
        'rdbRelatedBR
        '
        Me.rdbRelatedBR.AutoSize = True
        Me.rdbRelatedBR.Checked = True
        Me.rdbRelatedBR.Location = New System.Drawing.Point(22, 4)
        Me.rdbRelatedBR.Name = "rdbRelatedBR"
        Me.rdbRelatedBR.Size = New System.Drawing.Size(147, 17)
        Me.rdbRelatedBR.TabIndex = 0
        Me.rdbRelatedBR.TabStop = True
        Me.rdbRelatedBR.Text = "Nuorodos iš kitų operacijų"
        Me.rdbRelatedBR.UseVisualStyleBackColor = True
        '
        'lvwBRRecord
        '
        Me.lvwBRRecord.AllowDrop = True
        Me.lvwBRRecord.BackgroundText = ""
        Me.lvwBRRecord.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwBRRecord.BackgroundTextX = 5
        Me.lvwBRRecord.BackgroundTextY = 50
        Me.lvwBRRecord.BCObjectUIO = Nothing
        Me.lvwBRRecord.ContextMenuStrip = Me.mnuBR
        Me.lvwBRRecord.DependentRowContextMenuStrip = Nothing
        Me.lvwBRRecord.DependentRowForingKey = Nothing
        Me.lvwBRRecord.DependentTableName = Nothing
        Me.lvwBRRecord.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwBRRecord.FullRowSelect = True
        Me.lvwBRRecord.GridLines = True
        Me.lvwBRRecord.HideSelection = False
        Me.lvwBRRecord.Location = New System.Drawing.Point(3, 3)
        Me.lvwBRRecord.Name = "lvwBRRecord"
        Me.lvwBRRecord.RowKey = Nothing
        Me.lvwBRRecord.ShowItemToolTips = True
        Me.lvwBRRecord.Size = New System.Drawing.Size(785, 176)
        Me.lvwBRRecord.TabIndex = 1
        Me.lvwBRRecord.UseCompatibleStateImageBehavior = False
        Me.lvwBRRecord.View = System.Windows.Forms.View.Details
        '
        'mnuBR
        '
        Me.mnuBR.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRecordViaTemplate, Me.mnuChangeTemplate, Me.mnuRecordWithoutTemplate, Me.ToolStripMenuItem1, Me.mnuShowRecord, Me.ToolStripMenuItem2, Me.mnuRecordCopy, Me.ToolStripMenuItem3, Me.mnuProtocol, Me.ToolStripMenuItem4, Me.mnuDeleteSelectedRecord, Me.mnuDeleteAllRecords, Me.ToolStripSeparator1, Me.mnuDebtsCover})
        Me.mnuBR.Name = "mnuBR"
        Me.mnuBR.Size = New System.Drawing.Size(252, 232)
        '
        'mnuRecordViaTemplate
        '
        Me.mnuRecordViaTemplate.Name = "mnuRecordViaTemplate"
        Me.mnuRecordViaTemplate.Size = New System.Drawing.Size(251, 22)
        Me.mnuRecordViaTemplate.Text = "Pridėti įrašus pagal šabloną"
        '
        'mnuChangeTemplate
        '
        Me.mnuChangeTemplate.Name = "mnuChangeTemplate"
        Me.mnuChangeTemplate.Size = New System.Drawing.Size(251, 22)
        Me.mnuChangeTemplate.Text = "Pakeisti šabloną"
        '
        'mnuRecordWithoutTemplate
        '
        Me.mnuRecordWithoutTemplate.Name = "mnuRecordWithoutTemplate"
        Me.mnuRecordWithoutTemplate.Size = New System.Drawing.Size(251, 22)
        Me.mnuRecordWithoutTemplate.Text = "Pridėti įrašą be šablono"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(248, 6)
        '
        'mnuShowRecord
        '
        Me.mnuShowRecord.Name = "mnuShowRecord"
        Me.mnuShowRecord.Size = New System.Drawing.Size(251, 22)
        Me.mnuShowRecord.Text = "Įrašo kortelė"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(248, 6)
        '
        'mnuRecordCopy
        '
        Me.mnuRecordCopy.Name = "mnuRecordCopy"
        Me.mnuRecordCopy.Size = New System.Drawing.Size(251, 22)
        Me.mnuRecordCopy.Text = "Įrašo kopijavimas"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(248, 6)
        '
        'mnuProtocol
        '
        Me.mnuProtocol.Name = "mnuProtocol"
        Me.mnuProtocol.Size = New System.Drawing.Size(251, 22)
        Me.mnuProtocol.Text = "Protokolas"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(248, 6)
        '
        'mnuDeleteSelectedRecord
        '
        Me.mnuDeleteSelectedRecord.Name = "mnuDeleteSelectedRecord"
        Me.mnuDeleteSelectedRecord.Size = New System.Drawing.Size(251, 22)
        Me.mnuDeleteSelectedRecord.Text = "Panaikinti pažymėtus įrašus"
        '
        'mnuDeleteAllRecords
        '
        Me.mnuDeleteAllRecords.Name = "mnuDeleteAllRecords"
        Me.mnuDeleteAllRecords.Size = New System.Drawing.Size(251, 22)
        Me.mnuDeleteAllRecords.Text = "Panaikinti visus įrašus"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(248, 6)
        '
        'mnuDebtsCover
        '
        Me.mnuDebtsCover.Name = "mnuDebtsCover"
        Me.mnuDebtsCover.Size = New System.Drawing.Size(251, 22)
        Me.mnuDebtsCover.Text = "Skolų dengimas po konvertavimo"
        '
        'lvwBRRelated
        '
        Me.lvwBRRelated.AllowDrop = True
        Me.lvwBRRelated.BackgroundText = ""
        Me.lvwBRRelated.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwBRRelated.BackgroundTextX = 5
        Me.lvwBRRelated.BackgroundTextY = 50
        Me.lvwBRRelated.BCObjectUIO = Nothing
        Me.lvwBRRelated.DependentRowContextMenuStrip = Nothing
        Me.lvwBRRelated.DependentRowForingKey = Nothing
        Me.lvwBRRelated.DependentTableName = Nothing
        Me.lvwBRRelated.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwBRRelated.EnableMenuToDeskTop = True
        Me.lvwBRRelated.FullRowSelect = True
        Me.lvwBRRelated.GridLines = True
        Me.lvwBRRelated.HideSelection = False
        Me.lvwBRRelated.Location = New System.Drawing.Point(3, 217)
        Me.lvwBRRelated.Name = "lvwBRRelated"
        Me.lvwBRRelated.RowKey = Nothing
        Me.lvwBRRelated.Size = New System.Drawing.Size(785, 176)
        Me.lvwBRRelated.TabIndex = 2
        Me.lvwBRRelated.UseCompatibleStateImageBehavior = False
        Me.lvwBRRelated.UseInternalImageList = False
        Me.lvwBRRelated.View = System.Windows.Forms.View.Details
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(707, 502)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(86, 25)
        Me.btnPrint.TabIndex = 10
        Me.btnPrint.Text = "Spausdinti"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Serija, Nr."
        '
        'txtSerija
        '
        Me.txtSerija.BackColor = System.Drawing.SystemColors.Window
        Me.txtSerija.InputFormat = ""
        Me.txtSerija.IsCanBeEmpty = True
        Me.txtSerija.IsValid = True
        Me.txtSerija.Location = New System.Drawing.Point(74, 17)
        Me.txtSerija.Name = "txtSerija"
        Me.txtSerija.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSerija.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtSerija.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSerija.Size = New System.Drawing.Size(68, 20)
        Me.txtSerija.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtSerija.StringInputValidationCustomPattern = ""
        Me.txtSerija.TabIndex = 10
        Me.txtSerija.WaterMark = ""
        '
        'frmBROperGeneral
        '
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.txtBRGroup)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel)
        Me.Name = "frmBROperGeneral"
        Me.Size = New System.Drawing.Size(796, 527)
        Me.Controls.SetChildIndex(Me.Panel, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.txtBRGroup, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.btnPrint, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.mnuBR.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtBRGroup As BCViews.txtSelect
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNumber As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents btnComment As BCViews.BCButton
    Friend WithEvents txtComment As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents dtpDate As BCViews.BCDate
    Friend WithEvents Panel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rdbBalance As System.Windows.Forms.RadioButton
    Friend WithEvents rdbRelatedBR As System.Windows.Forms.RadioButton
    Friend WithEvents lvwBRRecord As BCBaseViews.BCListView
    Friend WithEvents lvwBRRelated As BCBaseViews.BCListView
    Friend WithEvents dtpPayDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblPayDate As System.Windows.Forms.Label
    Friend WithEvents mnuBR As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuRecordViaTemplate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChangeTemplate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecordWithoutTemplate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuShowRecord As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRecordCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuProtocol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDeleteSelectedRecord As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteAllRecords As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ttBRErroe As System.Windows.Forms.ToolTip
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDebtsCover As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSerija As BCBaseViews.BCTextBox

End Class
