<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalTitles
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
        Me.TxtParentSelect = New BCViews.txtSelect()
        Me.txtName = New BCBaseViews.BCTextBoxWithLabel()
        Me.lvwDocuments = New BCBaseViews.BCListView(Me.components)
        Me.mnuDocuments = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDocumentShow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDocumentAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDocumentEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDocumentDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.grDocuments = New System.Windows.Forms.GroupBox()
        Me.txtCode = New BCBaseViews.BCTextBoxWithLabel()
        Me.mnuDocuments.SuspendLayout()
        Me.grDocuments.SuspendLayout()
        Me.SuspendLayout()
        '
        'TxtParentSelect
        '
        Me.TxtParentSelect.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Fill
        Me.TxtParentSelect.AllowNull = True
        Me.TxtParentSelect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtParentSelect.AutoComplete = False
        Me.TxtParentSelect.AutoCompleteProcedure = "True"
        Me.TxtParentSelect.BCObjectUIO = Nothing
        Me.TxtParentSelect.BindingObjectID = CType(Nothing, Integer?)
        Me.TxtParentSelect.BindingObjectIDDefault = CType(Nothing, Integer?)
        Me.TxtParentSelect.BindingObjectOID = ""
        Me.TxtParentSelect.ColumnName = "ParentId"
        Me.TxtParentSelect.ControlToAdjusting = Nothing
        Me.TxtParentSelect.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.TxtParentSelect.HierarchyStartOIDR = Nothing
        Me.TxtParentSelect.IsValid = True
        Me.TxtParentSelect.LabelText = "Aukštesnio lygio grupė"
        Me.TxtParentSelect.Location = New System.Drawing.Point(3, 3)
        Me.TxtParentSelect.MultiObject = False
        Me.TxtParentSelect.Name = "TxtParentSelect"
        Me.TxtParentSelect.NewObjectCloseAfterSave = True
        Me.TxtParentSelect.NewObjectCreateEnable = False
        Me.TxtParentSelect.Objects = Nothing
        Me.TxtParentSelect.ParentControl = Nothing
        Me.TxtParentSelect.SelectedRow = Nothing
        Me.TxtParentSelect.SelectEnable = True
        Me.TxtParentSelect.SelectType = BCViews.txtSelect.enumTxtSelectType.All
        Me.TxtParentSelect.ShowButtonAdd = False
        Me.TxtParentSelect.ShowButtonClear = True
        Me.TxtParentSelect.ShowButtonSelect = True
        Me.TxtParentSelect.ShowCheckBox = False
        Me.TxtParentSelect.ShowFullPath = True
        Me.TxtParentSelect.ShowLabel = True
        Me.TxtParentSelect.Size = New System.Drawing.Size(441, 20)
        Me.TxtParentSelect.SQLCommandParameters = Nothing
        Me.TxtParentSelect.SQLCommandText = Nothing
        Me.TxtParentSelect.TabIndex = 12
        Me.TxtParentSelect.TextBoxLeftMargin = 120
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.DefaultValue = ""
        Me.txtName.InputFormat = ""
        Me.txtName.InputType = BCBaseViews.BCTextBox.enumInputType.TextString
        Me.txtName.IsCanBeEmpty = False
        Me.txtName.LabelText = "Pavadinimas"
        Me.txtName.LeftMarginTextBox = 120
        Me.txtName.Location = New System.Drawing.Point(3, 25)
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.ReadOnlyTextBox = False
        Me.txtName.Size = New System.Drawing.Size(397, 20)
        Me.txtName.TabIndex = 13
        Me.txtName.TextMaxLength = 800
        Me.txtName.WithDecimals = True
        Me.txtName.WithNegative = False
        '
        'lvwDocuments
        '
        Me.lvwDocuments.AllowDrop = True
        Me.lvwDocuments.BackgroundText = ""
        Me.lvwDocuments.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwDocuments.BackgroundTextX = 5
        Me.lvwDocuments.BackgroundTextY = 50
        Me.lvwDocuments.BCObjectUIO = Nothing
        Me.lvwDocuments.ContextMenuStrip = Me.mnuDocuments
        Me.lvwDocuments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwDocuments.FullRowSelect = True
        Me.lvwDocuments.GridLines = True
        Me.lvwDocuments.HideSelection = False
        Me.lvwDocuments.Location = New System.Drawing.Point(3, 16)
        Me.lvwDocuments.Name = "lvwDocuments"
        Me.lvwDocuments.Size = New System.Drawing.Size(482, 231)
        Me.lvwDocuments.TabIndex = 14
        Me.lvwDocuments.UseCompatibleStateImageBehavior = False
        Me.lvwDocuments.View = System.Windows.Forms.View.Details
        '
        'mnuDocuments
        '
        Me.mnuDocuments.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDocumentShow, Me.mnuDocumentAdd, Me.mnuDocumentEdit, Me.ToolStripSeparator1, Me.mnuDocumentDelete})
        Me.mnuDocuments.Name = "mnuDocuments"
        Me.mnuDocuments.Size = New System.Drawing.Size(183, 98)
        '
        'mnuDocumentShow
        '
        Me.mnuDocumentShow.Name = "mnuDocumentShow"
        Me.mnuDocumentShow.Size = New System.Drawing.Size(182, 22)
        Me.mnuDocumentShow.Text = "Parodyti dokumentą"
        '
        'mnuDocumentAdd
        '
        Me.mnuDocumentAdd.Name = "mnuDocumentAdd"
        Me.mnuDocumentAdd.Size = New System.Drawing.Size(182, 22)
        Me.mnuDocumentAdd.Text = "Pridėti"
        '
        'mnuDocumentEdit
        '
        Me.mnuDocumentEdit.Name = "mnuDocumentEdit"
        Me.mnuDocumentEdit.Size = New System.Drawing.Size(182, 22)
        Me.mnuDocumentEdit.Text = "Redaguoti"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(179, 6)
        '
        'mnuDocumentDelete
        '
        Me.mnuDocumentDelete.Name = "mnuDocumentDelete"
        Me.mnuDocumentDelete.Size = New System.Drawing.Size(182, 22)
        Me.mnuDocumentDelete.Text = "Panaikinti"
        '
        'grDocuments
        '
        Me.grDocuments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grDocuments.Controls.Add(Me.lvwDocuments)
        Me.grDocuments.Location = New System.Drawing.Point(4, 74)
        Me.grDocuments.Name = "grDocuments"
        Me.grDocuments.Size = New System.Drawing.Size(488, 250)
        Me.grDocuments.TabIndex = 15
        Me.grDocuments.TabStop = False
        Me.grDocuments.Text = "Dokumentai"
        '
        'txtCode
        '
        Me.txtCode.DefaultValue = ""
        Me.txtCode.InputFormat = ""
        Me.txtCode.InputType = BCBaseViews.BCTextBox.enumInputType.TextString
        Me.txtCode.IsCanBeEmpty = True
        Me.txtCode.LabelText = "Kodas"
        Me.txtCode.LeftMarginTextBox = 120
        Me.txtCode.Location = New System.Drawing.Point(4, 48)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCode.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtCode.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCode.ReadOnlyTextBox = False
        Me.txtCode.Size = New System.Drawing.Size(216, 20)
        Me.txtCode.TabIndex = 16
        Me.txtCode.TextMaxLength = 32767
        Me.txtCode.WithDecimals = True
        Me.txtCode.WithNegative = False
        '
        'frmPersonalTitles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.grDocuments)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.TxtParentSelect)
        Me.Name = "frmPersonalTitles"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.TxtParentSelect, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.grDocuments, 0)
        Me.Controls.SetChildIndex(Me.txtCode, 0)
        Me.mnuDocuments.ResumeLayout(False)
        Me.grDocuments.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TxtParentSelect As BCViews.txtSelect
    Friend WithEvents txtName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents lvwDocuments As BCBaseViews.BCListView
    Friend WithEvents grDocuments As System.Windows.Forms.GroupBox
    Friend WithEvents mnuDocuments As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDocumentShow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDocumentAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDocumentEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDocumentDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtCode As BCBaseViews.BCTextBoxWithLabel
End Class
