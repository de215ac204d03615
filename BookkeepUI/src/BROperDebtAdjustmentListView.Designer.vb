<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BROperDebtAdjustmentListView
    Inherits BCViews.BCBaseUCSimple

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
        Me.components = New System.ComponentModel.Container()
        Me.txtSGroup = New BCViews.txtSelect()
        Me.dtpDate = New BCViews.BCDate()
        Me.lvwDebts = New BCBaseViews.BCListView(Me.components)
        Me.mnuMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAdjustmentCreate = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.rbPerson = New System.Windows.Forms.RadioButton()
        Me.rbFirms = New System.Windows.Forms.RadioButton()
        Me.tcMain = New System.Windows.Forms.TabControl()
        Me.tpDebts = New System.Windows.Forms.TabPage()
        Me.tpSettings = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lvwDebtAccounts = New BCBaseViews.BCListView(Me.components)
        Me.lblDebt = New BCBaseViews.BCLineWithLabel()
        Me.lblOurDebt = New BCBaseViews.BCLineWithLabel()
        Me.lvwOwnDebtAccounts = New BCBaseViews.BCListView(Me.components)
        Me.btnCreate = New System.Windows.Forms.Button()
        Me.txtSClientGroup = New BCViews.txtSelect()
        Me.BcElapsed = New BCBaseViews.BCElapsedTimer()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lblProgressCaption = New System.Windows.Forms.Label()
        Me.mnuMain.SuspendLayout()
        Me.tcMain.SuspendLayout()
        Me.tpDebts.SuspendLayout()
        Me.tpSettings.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(807, 0)
        '
        'txtSGroup
        '
        Me.txtSGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Anchor
        Me.txtSGroup.AllowNull = True
        Me.txtSGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSGroup.AutoComplete = False
        Me.txtSGroup.AutoCompleteProcedure = ""
        Me.txtSGroup.BCObjectUIO = Nothing
        Me.txtSGroup.BindingObjectID = New System.Nullable(Of Integer)
        Me.txtSGroup.BindingObjectIDDefault = New System.Nullable(Of Integer)
        Me.txtSGroup.BindingObjectOID = ""
        Me.txtSGroup.BindingObjectOIDR = Nothing
        Me.txtSGroup.BindingObjectOIDRDefault = Nothing
        Me.txtSGroup.ColumnName = "ParentId"
        Me.txtSGroup.ControlToAdjusting = Nothing
        Me.txtSGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSGroup.HierarchyStartOIDR = Nothing
        Me.txtSGroup.IsValid = True
        Me.txtSGroup.LabelText = "Grupė"
        Me.txtSGroup.Location = New System.Drawing.Point(4, 29)
        Me.txtSGroup.MultiObject = False
        Me.txtSGroup.Name = "txtSGroup"
        Me.txtSGroup.NewObjectCloseAfterSave = True
        Me.txtSGroup.NewObjectCreateEnable = False
        Me.txtSGroup.Objects = Nothing
        Me.txtSGroup.ParentControl = Nothing
        Me.txtSGroup.SelectedObject = Nothing
        Me.txtSGroup.SelectedRow = Nothing
        Me.txtSGroup.SelectEnable = True
        Me.txtSGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.Standart
        Me.txtSGroup.ShowButtonAdd = False
        Me.txtSGroup.ShowButtonClear = True
        Me.txtSGroup.ShowButtonSelect = True
        Me.txtSGroup.ShowCheckBox = False
        Me.txtSGroup.ShowFullPath = False
        Me.txtSGroup.ShowLabel = True
        Me.txtSGroup.Size = New System.Drawing.Size(822, 20)
        Me.txtSGroup.SQLCommandParameters = Nothing
        Me.txtSGroup.SQLCommandText = Nothing
        Me.txtSGroup.TabIndex = 5
        Me.txtSGroup.TextBoxLeftMargin = 75
        '
        'dtpDate
        '
        Me.dtpDate.BindingDateValue = Nothing
        Me.dtpDate.Checked = True
        Me.dtpDate.ConnectedBCDateType = BCViews.enumConnectedBCDateType.NormalDTP
        Me.dtpDate.ConnectedDTP = Nothing
        Me.dtpDate.CustomFormat = Nothing
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.LabelText = "Data"
        Me.dtpDate.LabelTextType = BCViews.enumLabelTextType.TextFromText
        Me.dtpDate.LeftMarginDTP = 75
        Me.dtpDate.Location = New System.Drawing.Point(4, 3)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(177, 20)
        Me.dtpDate.TabIndex = 6
        Me.dtpDate.Value = New Date(2015, 5, 7, 11, 13, 54, 612)
        '
        'lvwDebts
        '
        Me.lvwDebts.AllowDrop = True
        Me.lvwDebts.BackgroundText = ""
        Me.lvwDebts.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwDebts.BackgroundTextX = 5
        Me.lvwDebts.BackgroundTextY = 50
        Me.lvwDebts.BCObjectUIO = Nothing
        Me.lvwDebts.ContextMenuStrip = Me.mnuMain
        Me.lvwDebts.DependentRowContextMenuStrip = Nothing
        Me.lvwDebts.DependentRowForingKey = Nothing
        Me.lvwDebts.DependentTableName = Nothing
        Me.lvwDebts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwDebts.EnableLineAutoNumeration = True
        Me.lvwDebts.EnableMenuToDeskTop = True
        Me.lvwDebts.FullRowSelect = True
        Me.lvwDebts.GridLines = True
        Me.lvwDebts.Header = "Skolų žiniaraštis"
        Me.lvwDebts.HideSelection = False
        Me.lvwDebts.Location = New System.Drawing.Point(3, 3)
        Me.lvwDebts.Name = "lvwDebts"
        Me.lvwDebts.RowKey = Nothing
        Me.lvwDebts.Size = New System.Drawing.Size(808, 310)
        Me.lvwDebts.TabIndex = 7
        Me.lvwDebts.UseCompatibleStateImageBehavior = False
        Me.lvwDebts.UseInternalImageList = False
        Me.lvwDebts.View = System.Windows.Forms.View.Details
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdjustmentCreate})
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(200, 26)
        '
        'mnuAdjustmentCreate
        '
        Me.mnuAdjustmentCreate.Name = "mnuAdjustmentCreate"
        Me.mnuAdjustmentCreate.Size = New System.Drawing.Size(199, 22)
        Me.mnuAdjustmentCreate.Text = "Sukurti suderinimo aktą"
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(589, 452)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(86, 25)
        Me.btnPrint.TabIndex = 17
        Me.btnPrint.Text = "Spausdinti"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.Location = New System.Drawing.Point(4, 452)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(86, 25)
        Me.btnRefresh.TabIndex = 16
        Me.btnRefresh.Text = "Užpildyti"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'rbPerson
        '
        Me.rbPerson.AutoSize = True
        Me.rbPerson.Location = New System.Drawing.Point(167, 55)
        Me.rbPerson.Name = "rbPerson"
        Me.rbPerson.Size = New System.Drawing.Size(100, 17)
        Me.rbPerson.TabIndex = 19
        Me.rbPerson.Text = "Fiziniai asmenys"
        Me.rbPerson.UseVisualStyleBackColor = True
        '
        'rbFirms
        '
        Me.rbFirms.AutoSize = True
        Me.rbFirms.Checked = True
        Me.rbFirms.Location = New System.Drawing.Point(82, 55)
        Me.rbFirms.Name = "rbFirms"
        Me.rbFirms.Size = New System.Drawing.Size(59, 17)
        Me.rbFirms.TabIndex = 18
        Me.rbFirms.TabStop = True
        Me.rbFirms.Text = "Įmonės"
        Me.rbFirms.UseVisualStyleBackColor = True
        '
        'tcMain
        '
        Me.tcMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcMain.Controls.Add(Me.tpDebts)
        Me.tcMain.Controls.Add(Me.tpSettings)
        Me.tcMain.Location = New System.Drawing.Point(4, 104)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SelectedIndex = 0
        Me.tcMain.Size = New System.Drawing.Size(822, 342)
        Me.tcMain.TabIndex = 20
        '
        'tpDebts
        '
        Me.tpDebts.Controls.Add(Me.lvwDebts)
        Me.tpDebts.Location = New System.Drawing.Point(4, 22)
        Me.tpDebts.Name = "tpDebts"
        Me.tpDebts.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDebts.Size = New System.Drawing.Size(814, 316)
        Me.tpDebts.TabIndex = 0
        Me.tpDebts.Text = "Skolos"
        Me.tpDebts.UseVisualStyleBackColor = True
        '
        'tpSettings
        '
        Me.tpSettings.Controls.Add(Me.TableLayoutPanel1)
        Me.tpSettings.Location = New System.Drawing.Point(4, 22)
        Me.tpSettings.Name = "tpSettings"
        Me.tpSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSettings.Size = New System.Drawing.Size(814, 316)
        Me.tpSettings.TabIndex = 1
        Me.tpSettings.Text = "B/sąskaitų nustatymai"
        Me.tpSettings.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lvwDebtAccounts, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDebt, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblOurDebt, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lvwOwnDebtAccounts, 0, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(808, 310)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'lvwDebtAccounts
        '
        Me.lvwDebtAccounts.AllowDrop = True
        Me.lvwDebtAccounts.BackgroundText = ""
        Me.lvwDebtAccounts.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwDebtAccounts.BackgroundTextX = 5
        Me.lvwDebtAccounts.BackgroundTextY = 50
        Me.lvwDebtAccounts.BCObjectUIO = Nothing
        Me.lvwDebtAccounts.CheckBoxes = True
        Me.lvwDebtAccounts.DependentRowContextMenuStrip = Nothing
        Me.lvwDebtAccounts.DependentRowForingKey = Nothing
        Me.lvwDebtAccounts.DependentTableName = Nothing
        Me.lvwDebtAccounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwDebtAccounts.EnableColumnAutoResize = True
        Me.lvwDebtAccounts.FullRowSelect = True
        Me.lvwDebtAccounts.GridLines = True
        Me.lvwDebtAccounts.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwDebtAccounts.HideSelection = False
        Me.lvwDebtAccounts.Location = New System.Drawing.Point(3, 23)
        Me.lvwDebtAccounts.Name = "lvwDebtAccounts"
        Me.lvwDebtAccounts.RowKey = Nothing
        Me.lvwDebtAccounts.Size = New System.Drawing.Size(802, 129)
        Me.lvwDebtAccounts.TabIndex = 0
        Me.lvwDebtAccounts.UseCompatibleStateImageBehavior = False
        Me.lvwDebtAccounts.View = System.Windows.Forms.View.Details
        '
        'lblDebt
        '
        Me.lblDebt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDebt.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Center
        Me.lblDebt.LabelMargin = 5
        Me.lblDebt.LabelText = "Skolos mūsų įmonei"
        Me.lblDebt.LineColor = System.Drawing.Color.DarkGray
        Me.lblDebt.LineMargin = 3
        Me.lblDebt.Location = New System.Drawing.Point(3, 3)
        Me.lblDebt.Name = "lblDebt"
        Me.lblDebt.Size = New System.Drawing.Size(802, 13)
        Me.lblDebt.TabIndex = 1
        '
        'lblOurDebt
        '
        Me.lblOurDebt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOurDebt.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Center
        Me.lblOurDebt.LabelMargin = 5
        Me.lblOurDebt.LabelText = "Mūsų įmonės skolos"
        Me.lblOurDebt.LineColor = System.Drawing.Color.DarkGray
        Me.lblOurDebt.LineMargin = 3
        Me.lblOurDebt.Location = New System.Drawing.Point(3, 158)
        Me.lblOurDebt.Name = "lblOurDebt"
        Me.lblOurDebt.Size = New System.Drawing.Size(802, 13)
        Me.lblOurDebt.TabIndex = 2
        '
        'lvwOwnDebtAccounts
        '
        Me.lvwOwnDebtAccounts.AllowDrop = True
        Me.lvwOwnDebtAccounts.BackgroundText = ""
        Me.lvwOwnDebtAccounts.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwOwnDebtAccounts.BackgroundTextX = 5
        Me.lvwOwnDebtAccounts.BackgroundTextY = 50
        Me.lvwOwnDebtAccounts.BCObjectUIO = Nothing
        Me.lvwOwnDebtAccounts.CheckBoxes = True
        Me.lvwOwnDebtAccounts.DependentRowContextMenuStrip = Nothing
        Me.lvwOwnDebtAccounts.DependentRowForingKey = Nothing
        Me.lvwOwnDebtAccounts.DependentTableName = Nothing
        Me.lvwOwnDebtAccounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwOwnDebtAccounts.EnableColumnAutoResize = True
        Me.lvwOwnDebtAccounts.FullRowSelect = True
        Me.lvwOwnDebtAccounts.GridLines = True
        Me.lvwOwnDebtAccounts.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwOwnDebtAccounts.HideSelection = False
        Me.lvwOwnDebtAccounts.Location = New System.Drawing.Point(3, 178)
        Me.lvwOwnDebtAccounts.Name = "lvwOwnDebtAccounts"
        Me.lvwOwnDebtAccounts.RowKey = Nothing
        Me.lvwOwnDebtAccounts.Size = New System.Drawing.Size(802, 129)
        Me.lvwOwnDebtAccounts.TabIndex = 3
        Me.lvwOwnDebtAccounts.UseCompatibleStateImageBehavior = False
        Me.lvwOwnDebtAccounts.View = System.Windows.Forms.View.Details
        '
        'btnCreate
        '
        Me.btnCreate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCreate.Enabled = False
        Me.btnCreate.Location = New System.Drawing.Point(679, 452)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(145, 25)
        Me.btnCreate.TabIndex = 17
        Me.btnCreate.Text = "Sukurti suderinimo aktus"
        Me.btnCreate.UseVisualStyleBackColor = True
        '
        'txtSClientGroup
        '
        Me.txtSClientGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Anchor
        Me.txtSClientGroup.AllowNull = True
        Me.txtSClientGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSClientGroup.AutoComplete = False
        Me.txtSClientGroup.AutoCompleteProcedure = ""
        Me.txtSClientGroup.BCObjectUIO = Nothing
        Me.txtSClientGroup.BindingObjectID = New System.Nullable(Of Integer)
        Me.txtSClientGroup.BindingObjectIDDefault = New System.Nullable(Of Integer)
        Me.txtSClientGroup.BindingObjectOID = ""
        Me.txtSClientGroup.BindingObjectOIDR = Nothing
        Me.txtSClientGroup.BindingObjectOIDRDefault = Nothing
        Me.txtSClientGroup.ColumnName = "ParentId"
        Me.txtSClientGroup.ControlToAdjusting = Nothing
        Me.txtSClientGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSClientGroup.HierarchyStartOIDR = Nothing
        Me.txtSClientGroup.IsValid = True
        Me.txtSClientGroup.LabelText = "Klientų grupė"
        Me.txtSClientGroup.Location = New System.Drawing.Point(4, 76)
        Me.txtSClientGroup.MultiObject = False
        Me.txtSClientGroup.Name = "txtSClientGroup"
        Me.txtSClientGroup.NewObjectCloseAfterSave = True
        Me.txtSClientGroup.NewObjectCreateEnable = False
        Me.txtSClientGroup.Objects = Nothing
        Me.txtSClientGroup.ParentControl = Nothing
        Me.txtSClientGroup.SelectedObject = Nothing
        Me.txtSClientGroup.SelectedRow = Nothing
        Me.txtSClientGroup.SelectEnable = True
        Me.txtSClientGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.Standart
        Me.txtSClientGroup.ShowButtonAdd = False
        Me.txtSClientGroup.ShowButtonClear = True
        Me.txtSClientGroup.ShowButtonSelect = True
        Me.txtSClientGroup.ShowCheckBox = False
        Me.txtSClientGroup.ShowFullPath = False
        Me.txtSClientGroup.ShowLabel = True
        Me.txtSClientGroup.Size = New System.Drawing.Size(822, 20)
        Me.txtSClientGroup.SQLCommandParameters = Nothing
        Me.txtSClientGroup.SQLCommandText = Nothing
        Me.txtSClientGroup.TabIndex = 21
        Me.txtSClientGroup.TextBoxLeftMargin = 75
        '
        'BcElapsed
        '
        Me.BcElapsed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BcElapsed.ElapsedTime = 0
        Me.BcElapsed.EmptyInRunTime = True
        Me.BcElapsed.IsActive = False
        Me.BcElapsed.LabelText = "Pildymosi trukmė "
        Me.BcElapsed.Location = New System.Drawing.Point(188, 458)
        Me.BcElapsed.Margin = New System.Windows.Forms.Padding(0)
        Me.BcElapsed.Name = "BcElapsed"
        Me.BcElapsed.Size = New System.Drawing.Size(165, 16)
        Me.BcElapsed.TabIndex = 22
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Enabled = False
        Me.btnCancel.Location = New System.Drawing.Point(94, 452)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(86, 25)
        Me.btnCancel.TabIndex = 16
        Me.btnCancel.Text = "Nutraukti"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'ProgressBar
        '
        Me.ProgressBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar.Location = New System.Drawing.Point(356, 462)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(217, 15)
        Me.ProgressBar.TabIndex = 23
        Me.ProgressBar.Visible = False
        '
        'lblProgressCaption
        '
        Me.lblProgressCaption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProgressCaption.Location = New System.Drawing.Point(337, 448)
        Me.lblProgressCaption.Margin = New System.Windows.Forms.Padding(0)
        Me.lblProgressCaption.Name = "lblProgressCaption"
        Me.lblProgressCaption.Size = New System.Drawing.Size(236, 13)
        Me.lblProgressCaption.TabIndex = 25
        '
        'BROperDebtAdjustmentListView
        '
        Me.Controls.Add(Me.txtSClientGroup)
        Me.Controls.Add(Me.tcMain)
        Me.Controls.Add(Me.rbFirms)
        Me.Controls.Add(Me.btnCreate)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.txtSGroup)
        Me.Controls.Add(Me.lblProgressCaption)
        Me.Controls.Add(Me.BcElapsed)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.rbPerson)
        Me.Name = "BROperDebtAdjustmentListView"
        Me.Size = New System.Drawing.Size(829, 480)
        Me.Controls.SetChildIndex(Me.rbPerson, 0)
        Me.Controls.SetChildIndex(Me.ProgressBar, 0)
        Me.Controls.SetChildIndex(Me.BcElapsed, 0)
        Me.Controls.SetChildIndex(Me.lblProgressCaption, 0)
        Me.Controls.SetChildIndex(Me.txtSGroup, 0)
        Me.Controls.SetChildIndex(Me.dtpDate, 0)
        Me.Controls.SetChildIndex(Me.btnRefresh, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnPrint, 0)
        Me.Controls.SetChildIndex(Me.btnCreate, 0)
        Me.Controls.SetChildIndex(Me.rbFirms, 0)
        Me.Controls.SetChildIndex(Me.tcMain, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.txtSClientGroup, 0)
        Me.mnuMain.ResumeLayout(False)
        Me.tcMain.ResumeLayout(False)
        Me.tpDebts.ResumeLayout(False)
        Me.tpSettings.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSGroup As BCViews.txtSelect
    Friend WithEvents dtpDate As BCViews.BCDate
    Friend WithEvents lvwDebts As BCBaseViews.BCListView
    Protected WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents rbPerson As System.Windows.Forms.RadioButton
    Friend WithEvents rbFirms As System.Windows.Forms.RadioButton
    Friend WithEvents tcMain As System.Windows.Forms.TabControl
    Friend WithEvents tpDebts As System.Windows.Forms.TabPage
    Friend WithEvents tpSettings As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lvwDebtAccounts As BCBaseViews.BCListView
    Friend WithEvents lblDebt As BCBaseViews.BCLineWithLabel
    Friend WithEvents lblOurDebt As BCBaseViews.BCLineWithLabel
    Friend WithEvents lvwOwnDebtAccounts As BCBaseViews.BCListView
    Protected WithEvents btnCreate As System.Windows.Forms.Button
    Friend WithEvents txtSClientGroup As BCViews.txtSelect
    Friend WithEvents BcElapsed As BCBaseViews.BCElapsedTimer
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents mnuMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAdjustmentCreate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblProgressCaption As System.Windows.Forms.Label

End Class
