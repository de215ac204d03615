<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BRTemplateView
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
        Me.components = New System.ComponentModel.Container()
        Me.txtName = New BCBaseViews.BCTextBoxWithLabel()
        Me.txtComment = New BCBaseViews.BCTextBoxWithLabel()
        Me.lvwRows = New BCBaseViews.BCListView(Me.components)
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.mnuTemplate = CType(New System.Windows.Forms.ContextMenuStrip(Me.components), System.Windows.Forms.ContextMenuStrip)
        Me.mnuAdd = CType(New System.Windows.Forms.ToolStripMenuItem(), System.Windows.Forms.ToolStripMenuItem)
        Me.mnuDelete = CType(New System.Windows.Forms.ToolStripMenuItem(), System.Windows.Forms.ToolStripMenuItem)
        Me.gbBRDetails = New System.Windows.Forms.GroupBox()
        Me.txtFactor = New BCBaseViews.BCTextBoxWithLabel()
        Me.BRDetails = New BookkeepUI.ucBRTemplateDetails()
        Me.txtSGroup = New BCViews.txtSelect()
        Me.mnuTemplate.SuspendLayout()
        Me.gbBRDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(792, 0)
        Me.btnClose.TabIndex = 7
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(770, 0)
        Me.btnNew.TabIndex = 6
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(3, 454)
        Me.btnSave.TabIndex = 4
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(90, 454)
        Me.btnCancel.TabIndex = 5
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.DefaultValue = ""
        Me.txtName.InputFormat = ""
        Me.txtName.InputType = BCBaseViews.BCTextBox.enumInputType.String
        Me.txtName.IsCanBeEmpty = False
        Me.txtName.LabelText = "Pavadinimas"
        Me.txtName.LeftMarginTextBox = 75
        Me.txtName.Location = New System.Drawing.Point(6, 36)
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.ReadOnlyTextBox = False
        Me.txtName.Size = New System.Drawing.Size(804, 20)
        Me.txtName.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtName.StringInputValidationCustomPattern = ""
        Me.txtName.TabIndex = 0
        Me.txtName.TextMaxLength = 500
        Me.txtName.WithDecimals = True
        Me.txtName.WithNegative = False
        '
        'txtComment
        '
        Me.txtComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComment.DefaultValue = ""
        Me.txtComment.InputFormat = ""
        Me.txtComment.InputType = BCBaseViews.BCTextBox.enumInputType.String
        Me.txtComment.IsCanBeEmpty = True
        Me.txtComment.LabelText = "Komentaras"
        Me.txtComment.LeftMarginTextBox = 75
        Me.txtComment.Location = New System.Drawing.Point(6, 60)
        Me.txtComment.Name = "txtComment"
        Me.txtComment.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtComment.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtComment.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtComment.ReadOnlyTextBox = False
        Me.txtComment.Size = New System.Drawing.Size(804, 20)
        Me.txtComment.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtComment.StringInputValidationCustomPattern = ""
        Me.txtComment.TabIndex = 1
        Me.txtComment.TextMaxLength = 32767
        Me.txtComment.WithDecimals = True
        Me.txtComment.WithNegative = False
        '
        'lvwRows
        '
        Me.lvwRows.AllowDrop = True
        Me.lvwRows.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwRows.BackgroundText = ""
        Me.lvwRows.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwRows.BackgroundTextX = 5
        Me.lvwRows.BackgroundTextY = 50
        Me.lvwRows.BCObjectUIO = Nothing
        Me.lvwRows.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvwRows.ContextMenuStrip = Me.mnuTemplate
        Me.lvwRows.DependentRowContextMenuStrip = Nothing
        Me.lvwRows.DependentRowForingKey = Nothing
        Me.lvwRows.DependentTableName = Nothing
        Me.lvwRows.FullRowSelect = True
        Me.lvwRows.GridLines = True
        Me.lvwRows.HideSelection = False
        Me.lvwRows.Location = New System.Drawing.Point(80, 84)
        Me.lvwRows.Name = "lvwRows"
        Me.lvwRows.RowKey = Nothing
        Me.lvwRows.Size = New System.Drawing.Size(728, 127)
        Me.lvwRows.TabIndex = 2
        Me.lvwRows.UseCompatibleStateImageBehavior = False
        Me.lvwRows.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Debeto b/s"
        Me.ColumnHeader1.Width = 260
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Kredito b/s"
        Me.ColumnHeader2.Width = 260
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Koeficientas"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 120
        '
        'mnuTemplate
        '
        Me.mnuTemplate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdd, Me.mnuDelete})
        Me.mnuTemplate.Name = "mnuTemplate"
        Me.mnuTemplate.Size = New System.Drawing.Size(127, 48)
        '
        'mnuAdd
        '
        Me.mnuAdd.Name = "mnuAdd"
        Me.mnuAdd.Size = New System.Drawing.Size(126, 22)
        Me.mnuAdd.Text = "Pridėti"
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(126, 22)
        Me.mnuDelete.Text = "Panaikinti"
        '
        'gbBRDetails
        '
        Me.gbBRDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbBRDetails.Controls.Add(Me.txtFactor)
        Me.gbBRDetails.Controls.Add(Me.BRDetails)
        Me.gbBRDetails.Location = New System.Drawing.Point(80, 217)
        Me.gbBRDetails.Name = "gbBRDetails"
        Me.gbBRDetails.Size = New System.Drawing.Size(728, 223)
        Me.gbBRDetails.TabIndex = 3
        Me.gbBRDetails.TabStop = False
        Me.gbBRDetails.Text = "Pažymėto buhalterinio įrašo šablonas"
        '
        'txtFactor
        '
        Me.txtFactor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFactor.DefaultValue = "1"
        Me.txtFactor.InputFormat = "{0:#0.00#}"
        Me.txtFactor.InputType = BCBaseViews.BCTextBox.enumInputType.Currency
        Me.txtFactor.IsCanBeEmpty = True
        Me.txtFactor.LabelText = "Sumos pakeitimo koeficientas"
        Me.txtFactor.LeftMarginTextBox = 0
        Me.txtFactor.Location = New System.Drawing.Point(509, 196)
        Me.txtFactor.Name = "txtFactor"
        Me.txtFactor.NumericValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtFactor.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtFactor.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtFactor.ReadOnlyTextBox = False
        Me.txtFactor.Size = New System.Drawing.Size(216, 20)
        Me.txtFactor.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtFactor.StringInputValidationCustomPattern = ""
        Me.txtFactor.TabIndex = 0
        Me.txtFactor.TextMaxLength = 32767
        Me.txtFactor.WithDecimals = True
        Me.txtFactor.WithNegative = False
        '
        'BRDetails
        '
        Me.BRDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BRDetails.BCObjectUIO = Nothing
        Me.BRDetails.BRDetailType = BookkeepUI.enumBRDetailType.enumBRTemplate
        Me.BRDetails.Location = New System.Drawing.Point(3, 12)
        Me.BRDetails.Name = "BRDetails"
        Me.BRDetails.Row = Nothing
        Me.BRDetails.Size = New System.Drawing.Size(722, 180)
        Me.BRDetails.TabIndex = 0
        Me.BRDetails.UseUnknownAccountInCredit = False
        Me.BRDetails.UseUnknownAccountInDebt = False
        '
        'txtSGroup
        '
        Me.txtSGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.[Group]
        Me.txtSGroup.AllowNull = False
        Me.txtSGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSGroup.AutoComplete = False
        Me.txtSGroup.AutoCompleteProcedure = ""
        Me.txtSGroup.BCObjectUIO = Nothing
        Me.txtSGroup.BindingObjectID = Nothing
        Me.txtSGroup.BindingObjectIDDefault = Nothing
        Me.txtSGroup.BindingObjectOID = ""
        Me.txtSGroup.ColumnName = "ParentId"
        Me.txtSGroup.ControlToAdjusting = Nothing
        Me.txtSGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSGroup.HierarchyShow = True
        Me.txtSGroup.HierarchyStartOIDR = Nothing
        Me.txtSGroup.IsValid = False
        Me.txtSGroup.LabelText = "Grupė"
        Me.txtSGroup.Location = New System.Drawing.Point(6, 3)
        Me.txtSGroup.MultiObject = False
        Me.txtSGroup.Name = "txtSGroup"
        Me.txtSGroup.NewObjectCloseAfterSave = True
        Me.txtSGroup.NewObjectCreateEnable = False
        Me.txtSGroup.Objects = Nothing
        Me.txtSGroup.ParentControl = Nothing
        Me.txtSGroup.SelectedObject = Nothing
        Me.txtSGroup.SelectedRow = Nothing
        Me.txtSGroup.SelectEnable = True
        Me.txtSGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.SelectGroup
        Me.txtSGroup.ShowButtonAdd = False
        Me.txtSGroup.ShowButtonClear = True
        Me.txtSGroup.ShowButtonSelect = True
        Me.txtSGroup.ShowCheckBox = False
        Me.txtSGroup.ShowFullPath = False
        Me.txtSGroup.ShowLabel = True
        Me.txtSGroup.Size = New System.Drawing.Size(758, 20)
        Me.txtSGroup.SQLCommandParameters = Nothing
        Me.txtSGroup.SQLCommandText = Nothing
        Me.txtSGroup.TabIndex = 10
        Me.txtSGroup.TextBoxLeftMargin = 75
        '
        'BRTemplateView
        '
        Me.Controls.Add(Me.txtSGroup)
        Me.Controls.Add(Me.gbBRDetails)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtComment)
        Me.Controls.Add(Me.lvwRows)
        Me.Name = "BRTemplateView"
        Me.Size = New System.Drawing.Size(815, 480)
        Me.Controls.SetChildIndex(Me.lvwRows, 0)
        Me.Controls.SetChildIndex(Me.txtComment, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.gbBRDetails, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.txtSGroup, 0)
        Me.mnuTemplate.ResumeLayout(False)
        Me.gbBRDetails.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtComment As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents lvwRows As BCBaseViews.BCListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents gbBRDetails As System.Windows.Forms.GroupBox
    Friend WithEvents BRDetails As ucBRTemplateDetails
    Friend WithEvents txtFactor As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents mnuTemplate As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtSGroup As BCViews.txtSelect
End Class
