<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ContactTaskTypeView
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
        Me.components = New System.ComponentModel.Container
        Me.txtSProject = New BCViews.txtSelect
        Me.txtName = New BCBaseViews.BCTextBoxWithLabel
        Me.txtCode = New BCBaseViews.BCTextBoxWithLabel
        Me.lvwStates = New BCBaseViews.BCListView(Me.components)
        Me.mnuStates = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuStateAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuStateEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuStateDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.BcLineWithLabel1 = New BCBaseViews.BCLineWithLabel
        Me.mnuStates.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtSProject
        '
        Me.txtSProject.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.AdjustingLabelTextBox
        Me.txtSProject.AllowNull = False
        Me.txtSProject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSProject.AutoComplete = False
        Me.txtSProject.AutoCompleteProcedure = ""
        Me.txtSProject.BCObjectUIO = Nothing
        Me.txtSProject.BindingObjectID = Nothing
        Me.txtSProject.BindingObjectIDDefault = Nothing
        Me.txtSProject.BindingObjectOID = ""
        Me.txtSProject.ColumnName = "ParentId"
        Me.txtSProject.ControlToAdjusting = Nothing
        Me.txtSProject.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSProject.HierarchyStartOIDR = Nothing
        Me.txtSProject.IsValid = True
        Me.txtSProject.LabelText = "Projektas"
        Me.txtSProject.Location = New System.Drawing.Point(3, 81)
        Me.txtSProject.MultiObject = False
        Me.txtSProject.Name = "txtSProject"
        Me.txtSProject.NewObjectCloseAfterSave = True
        Me.txtSProject.NewObjectCreateEnable = False
        Me.txtSProject.Objects = Nothing
        Me.txtSProject.ParentControl = Nothing
        Me.txtSProject.SelectedObject = Nothing
        Me.txtSProject.SelectedRow = Nothing
        Me.txtSProject.SelectEnable = False
        Me.txtSProject.SelectType = BCViews.txtSelect.enumTxtSelectType.ttstObjectUIO
        Me.txtSProject.ShowButtonAdd = False
        Me.txtSProject.ShowButtonClear = True
        Me.txtSProject.ShowButtonSelect = True
        Me.txtSProject.ShowCheckBox = False
        Me.txtSProject.ShowFullPath = False
        Me.txtSProject.ShowLabel = True
        Me.txtSProject.Size = New System.Drawing.Size(489, 20)
        Me.txtSProject.SQLCommandParameters = Nothing
        Me.txtSProject.SQLCommandText = Nothing
        Me.txtSProject.TabIndex = 15
        Me.txtSProject.TextBoxLeftMargin = 100
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.DefaultValue = ""
        Me.txtName.InputFormat = ""
        Me.txtName.InputType = BCBaseViews.BCTextBox.enumInputType.itINT
        Me.txtName.IsCanBeEmpty = True
        Me.txtName.LabelText = "Pavadinimas"
        Me.txtName.LeftMarginTextBox = 100
        Me.txtName.Location = New System.Drawing.Point(3, 29)
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = System.Decimal.Zero
        Me.txtName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtName.RangeMin = System.Decimal.Zero
        Me.txtName.ReadOnlyTextBox = False
        Me.txtName.Size = New System.Drawing.Size(489, 20)
        Me.txtName.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.sivNONE
        Me.txtName.StringInputValidationCustomPattern = ""
        Me.txtName.TabIndex = 13
        Me.txtName.TextMaxLength = 255
        Me.txtName.WithDecimals = True
        Me.txtName.WithNegative = False
        '
        'txtCode
        '
        Me.txtCode.DefaultValue = ""
        Me.txtCode.InputFormat = ""
        Me.txtCode.InputType = BCBaseViews.BCTextBox.enumInputType.itINT
        Me.txtCode.IsCanBeEmpty = True
        Me.txtCode.LabelText = "Kodas"
        Me.txtCode.LeftMarginTextBox = 100
        Me.txtCode.Location = New System.Drawing.Point(3, 55)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.NumericValue = System.Decimal.Zero
        Me.txtCode.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtCode.RangeMin = System.Decimal.Zero
        Me.txtCode.ReadOnlyTextBox = False
        Me.txtCode.Size = New System.Drawing.Size(200, 20)
        Me.txtCode.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.sivNONE
        Me.txtCode.StringInputValidationCustomPattern = ""
        Me.txtCode.TabIndex = 14
        Me.txtCode.TextMaxLength = 50
        Me.txtCode.WithDecimals = True
        Me.txtCode.WithNegative = False
        '
        'lvwStates
        '
        Me.lvwStates.AllowDrop = True
        Me.lvwStates.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwStates.BackgroundText = ""
        Me.lvwStates.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwStates.BackgroundTextX = 5
        Me.lvwStates.BackgroundTextY = 50
        Me.lvwStates.BCObjectUIO = Nothing
        Me.lvwStates.ContextMenuStrip = Me.mnuStates
        Me.lvwStates.DependentRowContextMenuStrip = Nothing
        Me.lvwStates.DependentRowForingKey = Nothing
        Me.lvwStates.DependentTableName = Nothing
        Me.lvwStates.FullRowSelect = True
        Me.lvwStates.GridLines = True
        Me.lvwStates.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwStates.HideSelection = False
        Me.lvwStates.Location = New System.Drawing.Point(3, 135)
        Me.lvwStates.Name = "lvwStates"
        Me.lvwStates.RowKey = Nothing
        Me.lvwStates.Size = New System.Drawing.Size(489, 189)
        Me.lvwStates.TabIndex = 16
        Me.lvwStates.UseCompatibleStateImageBehavior = False
        Me.lvwStates.View = System.Windows.Forms.View.Details
        '
        'mnuStates
        '
        Me.mnuStates.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuStateAdd, Me.mnuStateEdit, Me.ToolStripSeparator1, Me.mnuStateDelete})
        Me.mnuStates.Name = "mnuStates"
        Me.mnuStates.Size = New System.Drawing.Size(129, 76)
        '
        'mnuStateAdd
        '
        Me.mnuStateAdd.Name = "mnuStateAdd"
        Me.mnuStateAdd.Size = New System.Drawing.Size(128, 22)
        Me.mnuStateAdd.Text = "Pridėti"
        '
        'mnuStateEdit
        '
        Me.mnuStateEdit.Name = "mnuStateEdit"
        Me.mnuStateEdit.Size = New System.Drawing.Size(128, 22)
        Me.mnuStateEdit.Text = "Redaguoti"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(125, 6)
        '
        'mnuStateDelete
        '
        Me.mnuStateDelete.Name = "mnuStateDelete"
        Me.mnuStateDelete.Size = New System.Drawing.Size(128, 22)
        Me.mnuStateDelete.Text = "Panaikinti"
        '
        'BcLineWithLabel1
        '
        Me.BcLineWithLabel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel1.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.laLEFT
        Me.BcLineWithLabel1.LabelMargin = 5
        Me.BcLineWithLabel1.LabelText = "Būklės"
        Me.BcLineWithLabel1.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel1.LineMargin = 3
        Me.BcLineWithLabel1.Location = New System.Drawing.Point(3, 114)
        Me.BcLineWithLabel1.Name = "BcLineWithLabel1"
        Me.BcLineWithLabel1.Size = New System.Drawing.Size(489, 13)
        Me.BcLineWithLabel1.TabIndex = 17
        '
        'ContactTaskTypeView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.BcLineWithLabel1)
        Me.Controls.Add(Me.lvwStates)
        Me.Controls.Add(Me.txtSProject)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtCode)
        Me.Name = "ContactTaskTypeView"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.txtCode, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.txtSProject, 0)
        Me.Controls.SetChildIndex(Me.lvwStates, 0)
        Me.Controls.SetChildIndex(Me.BcLineWithLabel1, 0)
        Me.mnuStates.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtSProject As BCViews.txtSelect
    Friend WithEvents txtName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtCode As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents lvwStates As BCBaseViews.BCListView
    Friend WithEvents BcLineWithLabel1 As BCBaseViews.BCLineWithLabel
    Friend WithEvents mnuStates As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuStateAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuStateEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuStateDelete As System.Windows.Forms.ToolStripMenuItem
End Class
