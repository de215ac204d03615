<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AdditionalDestinationView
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
        Me.txtGroup = New BCViews.txtSelect
        Me.txtName = New BCBaseViews.BCTextBoxWithLabel
        Me.txtCode = New BCBaseViews.BCTextBoxWithLabel
        Me.gbTemplate = New System.Windows.Forms.GroupBox
        Me.lvwTemplates = New BCBaseViews.BCListView(Me.components)
        Me.mnuMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAddNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.gbTemplate.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtGroup
        '
        Me.txtGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.TextBoxRight
        Me.txtGroup.AllowNull = True
        Me.txtGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGroup.AutoComplete = False
        Me.txtGroup.AutoCompleteProcedure = ""
        Me.txtGroup.BCObjectUIO = Nothing
        Me.txtGroup.BindingObjectID = Nothing
        Me.txtGroup.BindingObjectIDDefault = Nothing
        Me.txtGroup.BindingObjectOID = ""
        Me.txtGroup.ColumnName = "ParentId"
        Me.txtGroup.ControlToAdjusting = Nothing
        Me.txtGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtGroup.HierarchyStartOIDR = Nothing
        Me.txtGroup.IsValid = True
        Me.txtGroup.LabelText = "Grupė"
        Me.txtGroup.Location = New System.Drawing.Point(3, 3)
        Me.txtGroup.MultiObject = False
        Me.txtGroup.Name = "txtGroup"
        Me.txtGroup.NewObjectCloseAfterSave = True
        Me.txtGroup.NewObjectCreateEnable = False
        Me.txtGroup.Objects = Nothing
        Me.txtGroup.ParentControl = Nothing
        Me.txtGroup.SelectedRow = Nothing
        Me.txtGroup.SelectEnable = True
        Me.txtGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.TreeView
        Me.txtGroup.ShowButtonAdd = False
        Me.txtGroup.ShowButtonClear = True
        Me.txtGroup.ShowButtonSelect = True
        Me.txtGroup.ShowCheckBox = False
        Me.txtGroup.ShowFullPath = False
        Me.txtGroup.ShowLabel = True
        Me.txtGroup.Size = New System.Drawing.Size(418, 20)
        Me.txtGroup.SQLCommandParameters = Nothing
        Me.txtGroup.SQLCommandText = Nothing
        Me.txtGroup.TabIndex = 11
        Me.txtGroup.TextBoxLeftMargin = 100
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
        Me.txtName.LeftMarginTextBox = 100
        Me.txtName.Location = New System.Drawing.Point(3, 25)
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.ReadOnlyTextBox = False
        Me.txtName.Size = New System.Drawing.Size(489, 20)
        Me.txtName.TabIndex = 12
        Me.txtName.TextMaxLength = 200
        Me.txtName.WithDecimals = True
        Me.txtName.WithNegative = False
        '
        'txtCode
        '
        Me.txtCode.DefaultValue = ""
        Me.txtCode.InputFormat = ""
        Me.txtCode.InputType = BCBaseViews.BCTextBox.enumInputType.Text
        Me.txtCode.IsCanBeEmpty = True
        Me.txtCode.LabelText = "Kodas"
        Me.txtCode.LeftMarginTextBox = 100
        Me.txtCode.Location = New System.Drawing.Point(3, 47)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCode.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtCode.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCode.ReadOnlyTextBox = False
        Me.txtCode.Size = New System.Drawing.Size(200, 20)
        Me.txtCode.TabIndex = 13
        Me.txtCode.TextMaxLength = 255
        Me.txtCode.WithDecimals = True
        Me.txtCode.WithNegative = False
        '
        'gbTemplate
        '
        Me.gbTemplate.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbTemplate.Controls.Add(Me.lvwTemplates)
        Me.gbTemplate.Location = New System.Drawing.Point(4, 73)
        Me.gbTemplate.Name = "gbTemplate"
        Me.gbTemplate.Size = New System.Drawing.Size(487, 251)
        Me.gbTemplate.TabIndex = 21
        Me.gbTemplate.TabStop = False
        Me.gbTemplate.Text = "Šablonai"
        '
        'lvwTemplates
        '
        Me.lvwTemplates.AllowDrop = True
        Me.lvwTemplates.BackgroundText = ""
        Me.lvwTemplates.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwTemplates.BackgroundTextX = 5
        Me.lvwTemplates.BackgroundTextY = 50
        Me.lvwTemplates.BCObjectUIO = Nothing
        Me.lvwTemplates.ContextMenuStrip = Me.mnuMain
        Me.lvwTemplates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwTemplates.EnableColumnAutoResize = True
        Me.lvwTemplates.FullRowSelect = True
        Me.lvwTemplates.GridLines = True
        Me.lvwTemplates.HideSelection = False
        Me.lvwTemplates.Location = New System.Drawing.Point(3, 16)
        Me.lvwTemplates.Name = "lvwTemplates"
        Me.lvwTemplates.Size = New System.Drawing.Size(481, 232)
        Me.lvwTemplates.TabIndex = 0
        Me.lvwTemplates.UseCompatibleStateImageBehavior = False
        Me.lvwTemplates.View = System.Windows.Forms.View.Details
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAddNew, Me.mnuEdit, Me.mnuDelete})
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(129, 70)
        '
        'mnuAddNew
        '
        Me.mnuAddNew.Name = "mnuAddNew"
        Me.mnuAddNew.Size = New System.Drawing.Size(128, 22)
        Me.mnuAddNew.Text = "Pridėti"
        Me.mnuAddNew.Visible = False
        '
        'mnuEdit
        '
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(128, 22)
        Me.mnuEdit.Text = "Redaguoti"
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(128, 22)
        Me.mnuDelete.Text = "Panaikinti"
        Me.mnuDelete.Visible = False
        '
        'AdditionalDestinationView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.gbTemplate)
        Me.Controls.Add(Me.txtGroup)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtCode)
        Me.Name = "AdditionalDestinationView"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.txtCode, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.txtGroup, 0)
        Me.Controls.SetChildIndex(Me.gbTemplate, 0)
        Me.gbTemplate.ResumeLayout(False)
        Me.mnuMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtGroup As BCViews.txtSelect
    Friend WithEvents txtName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtCode As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents gbTemplate As System.Windows.Forms.GroupBox
    Friend WithEvents lvwTemplates As BCBaseViews.BCListView
    Friend WithEvents mnuMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAddNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
End Class
