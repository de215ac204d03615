<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RepairStatusView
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
        Me.txtName = New BCBaseViews.BCTextBoxWithLabel
        Me.txtSort = New BCBaseViews.BCTextBoxWithLabel
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbSettings = New System.Windows.Forms.ComboBox
        Me.gbPriceList = New System.Windows.Forms.GroupBox
        Me.lvwPriceList = New BCBaseViews.BCListView(Me.components)
        Me.mnuMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.txtSService = New BCViews.txtSelect
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblGoodCurrencyCode = New System.Windows.Forms.Label
        Me.gbPriceList.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.DefaultValue = ""
        Me.txtName.InputFormat = ""
        Me.txtName.InputType = BCBaseViews.BCTextBox.enumInputType.Text
        Me.txtName.IsCanBeEmpty = False
        Me.txtName.LabelText = "Pavadinimas"
        Me.txtName.LeftMarginTextBox = 80
        Me.txtName.Location = New System.Drawing.Point(3, 25)
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.ReadOnlyTextBox = False
        Me.txtName.Size = New System.Drawing.Size(489, 20)
        Me.txtName.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.Text
        Me.txtName.StringInputValidationCustomPattern = ""
        Me.txtName.TabIndex = 5
        Me.txtName.TextMaxLength = 32767
        Me.txtName.WithDecimals = True
        Me.txtName.WithNegative = False
        '
        'txtSort
        '
        Me.txtSort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSort.DefaultValue = ""
        Me.txtSort.InputFormat = ""
        Me.txtSort.InputType = BCBaseViews.BCTextBox.enumInputType.Text
        Me.txtSort.IsCanBeEmpty = True
        Me.txtSort.LabelText = "Rūšiavimas"
        Me.txtSort.LeftMarginTextBox = 80
        Me.txtSort.Location = New System.Drawing.Point(3, 48)
        Me.txtSort.Name = "txtSort"
        Me.txtSort.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSort.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtSort.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSort.ReadOnlyTextBox = False
        Me.txtSort.Size = New System.Drawing.Size(489, 20)
        Me.txtSort.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.Text
        Me.txtSort.StringInputValidationCustomPattern = ""
        Me.txtSort.TabIndex = 6
        Me.txtSort.TextMaxLength = 32767
        Me.txtSort.WithDecimals = True
        Me.txtSort.WithNegative = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 75)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Nustatymai"
        '
        'cmbSettings
        '
        Me.cmbSettings.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSettings.FormattingEnabled = True
        Me.cmbSettings.Items.AddRange(New Object() {"Be nustatymų", "Detalių išsiuntimas", "Detalių keitimas", "Modernizacija", "Produktų išsiuntimas", "Produktų keitimas"})
        Me.cmbSettings.Location = New System.Drawing.Point(83, 71)
        Me.cmbSettings.Name = "cmbSettings"
        Me.cmbSettings.Size = New System.Drawing.Size(221, 21)
        Me.cmbSettings.TabIndex = 8
        '
        'gbPriceList
        '
        Me.gbPriceList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbPriceList.Controls.Add(Me.lvwPriceList)
        Me.gbPriceList.Location = New System.Drawing.Point(4, 143)
        Me.gbPriceList.Name = "gbPriceList"
        Me.gbPriceList.Size = New System.Drawing.Size(489, 181)
        Me.gbPriceList.TabIndex = 9
        Me.gbPriceList.TabStop = False
        Me.gbPriceList.Text = "Kainos"
        '
        'lvwPriceList
        '
        Me.lvwPriceList.AllowDrop = True
        Me.lvwPriceList.BackgroundText = ""
        Me.lvwPriceList.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwPriceList.BackgroundTextX = 5
        Me.lvwPriceList.BackgroundTextY = 50
        Me.lvwPriceList.BCObjectUIO = Nothing
        Me.lvwPriceList.ContextMenuStrip = Me.mnuMain
        Me.lvwPriceList.DependentRowContextMenuStrip = Nothing
        Me.lvwPriceList.DependentRowForingKey = Nothing
        Me.lvwPriceList.DependentTableName = Nothing
        Me.lvwPriceList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwPriceList.FullRowSelect = True
        Me.lvwPriceList.GridLines = True
        Me.lvwPriceList.HideSelection = False
        Me.lvwPriceList.Location = New System.Drawing.Point(3, 16)
        Me.lvwPriceList.Name = "lvwPriceList"
        Me.lvwPriceList.RowKey = Nothing
        Me.lvwPriceList.Size = New System.Drawing.Size(483, 162)
        Me.lvwPriceList.TabIndex = 0
        Me.lvwPriceList.UseCompatibleStateImageBehavior = False
        Me.lvwPriceList.View = System.Windows.Forms.View.Details
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdd, Me.mnuEdit, Me.ToolStripSeparator1, Me.mnuDelete})
        Me.mnuMain.Name = "mnuStates"
        Me.mnuMain.Size = New System.Drawing.Size(129, 76)
        '
        'mnuAdd
        '
        Me.mnuAdd.Name = "mnuAdd"
        Me.mnuAdd.Size = New System.Drawing.Size(128, 22)
        Me.mnuAdd.Text = "Pridėti"
        '
        'mnuEdit
        '
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(128, 22)
        Me.mnuEdit.Text = "Redaguoti"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(125, 6)
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(128, 22)
        Me.mnuDelete.Text = "Panaikinti"
        '
        'txtSService
        '
        Me.txtSService.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.bcLeft
        Me.txtSService.AllowNull = False
        Me.txtSService.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSService.AutoComplete = False
        Me.txtSService.AutoCompleteProcedure = ""
        Me.txtSService.BCObjectUIO = Nothing
        Me.txtSService.BindingObjectID = Nothing
        Me.txtSService.BindingObjectIDDefault = Nothing
        Me.txtSService.BindingObjectOID = ""
        Me.txtSService.ColumnName = "ParentId"
        Me.txtSService.ControlToAdjusting = Nothing
        Me.txtSService.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSService.HierarchyStartOIDR = Nothing
        Me.txtSService.IsValid = False
        Me.txtSService.LabelText = "Paslauga"
        Me.txtSService.Location = New System.Drawing.Point(3, 95)
        Me.txtSService.MultiObject = False
        Me.txtSService.Name = "txtSService"
        Me.txtSService.NewObjectCloseAfterSave = True
        Me.txtSService.NewObjectCreateEnable = False
        Me.txtSService.Objects = Nothing
        Me.txtSService.ParentControl = Nothing
        Me.txtSService.SelectedObject = Nothing
        Me.txtSService.SelectedRow = Nothing
        Me.txtSService.SelectEnable = True
        Me.txtSService.SelectType = BCViews.txtSelect.enumTxtSelectType.NotSet
        Me.txtSService.ShowButtonAdd = False
        Me.txtSService.ShowButtonClear = False
        Me.txtSService.ShowButtonSelect = True
        Me.txtSService.ShowCheckBox = False
        Me.txtSService.ShowFullPath = False
        Me.txtSService.ShowLabel = True
        Me.txtSService.Size = New System.Drawing.Size(489, 20)
        Me.txtSService.SQLCommandParameters = Nothing
        Me.txtSService.SQLCommandText = Nothing
        Me.txtSService.TabIndex = 10
        Me.txtSService.TextBoxLeftMargin = 80
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Valiuta"
        '
        'lblGoodCurrencyCode
        '
        Me.lblGoodCurrencyCode.AutoSize = True
        Me.lblGoodCurrencyCode.Location = New System.Drawing.Point(80, 120)
        Me.lblGoodCurrencyCode.Name = "lblGoodCurrencyCode"
        Me.lblGoodCurrencyCode.Size = New System.Drawing.Size(26, 13)
        Me.lblGoodCurrencyCode.TabIndex = 12
        Me.lblGoodCurrencyCode.Text = "LTL"
        '
        'RepairStatusView
        '
        Me.Controls.Add(Me.lblGoodCurrencyCode)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtSService)
        Me.Controls.Add(Me.gbPriceList)
        Me.Controls.Add(Me.cmbSettings)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtSort)
        Me.Controls.Add(Me.txtName)
        Me.Name = "RepairStatusView"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.txtSort, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.cmbSettings, 0)
        Me.Controls.SetChildIndex(Me.gbPriceList, 0)
        Me.Controls.SetChildIndex(Me.txtSService, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.lblGoodCurrencyCode, 0)
        Me.gbPriceList.ResumeLayout(False)
        Me.mnuMain.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtSort As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbSettings As System.Windows.Forms.ComboBox
    Friend WithEvents gbPriceList As System.Windows.Forms.GroupBox
    Friend WithEvents lvwPriceList As BCBaseViews.BCListView
    Friend WithEvents txtSService As BCViews.txtSelect
    Friend WithEvents mnuMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblGoodCurrencyCode As System.Windows.Forms.Label
 
End Class
