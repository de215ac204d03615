<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GoodGroupView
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
        Me.txtSParent = New BCViews.txtSelect()
        Me.BcGrid = New BCViews.BCGrid()
        Me.mnuGroupGoods = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuGoodsToDeskTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProperty = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGroupGoods.SuspendLayout()
        Me.mnuProperty.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(486, 0)
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(464, 0)
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(3, 328)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(90, 328)
        '
        'txtSParent
        '
        Me.txtSParent.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Child
        Me.txtSParent.AllowNull = True
        Me.txtSParent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSParent.AutoComplete = False
        Me.txtSParent.AutoCompleteProcedure = ""
        Me.txtSParent.BCObjectUIO = Nothing
        Me.txtSParent.BindingObjectID = Nothing
        Me.txtSParent.BindingObjectIDDefault = Nothing
        Me.txtSParent.BindingObjectOID = ""
        Me.txtSParent.ColumnName = "ParentId"
        Me.txtSParent.ControlToAdjusting = Nothing
        Me.txtSParent.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSParent.HierarchyStartOIDR = Nothing
        Me.txtSParent.IsValid = True
        Me.txtSParent.LabelText = "Aukštesnio lygio grupė"
        Me.txtSParent.Location = New System.Drawing.Point(3, 3)
        Me.txtSParent.MultiObject = False
        Me.txtSParent.Name = "txtSParent"
        Me.txtSParent.NewObjectCloseAfterSave = True
        Me.txtSParent.NewObjectCreateEnable = False
        Me.txtSParent.Objects = Nothing
        Me.txtSParent.ParentControl = Nothing
        Me.txtSParent.SelectedObject = Nothing
        Me.txtSParent.SelectedRow = Nothing
        Me.txtSParent.SelectEnable = True
        Me.txtSParent.SelectType = BCViews.txtSelect.enumTxtSelectType.Tree
        Me.txtSParent.ShowButtonAdd = False
        Me.txtSParent.ShowButtonClear = True
        Me.txtSParent.ShowButtonSelect = True
        Me.txtSParent.ShowCheckBox = False
        Me.txtSParent.ShowFullPath = False
        Me.txtSParent.ShowLabel = True
        Me.txtSParent.Size = New System.Drawing.Size(455, 20)
        Me.txtSParent.SQLCommandParameters = Nothing
        Me.txtSParent.SQLCommandText = Nothing
        Me.txtSParent.TabIndex = 5
        Me.txtSParent.TextBoxLeftMargin = 0
        '
        'BcGrid
        '
        Me.BcGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcGrid.AutoScroll = True
        Me.BcGrid.BackColor = System.Drawing.Color.AliceBlue
        Me.BcGrid.BCObjectUIO = Nothing
        Me.BcGrid.CaptionWidth = 150
        Me.BcGrid.IsCanCheckValidation = True
        Me.BcGrid.LeftMargin = 3
        Me.BcGrid.Location = New System.Drawing.Point(4, 27)
        Me.BcGrid.Name = "BcGrid"
        Me.BcGrid.Size = New System.Drawing.Size(502, 295)
        Me.BcGrid.TabIndex = 6
        '
        'mnuGroupGoods
        '
        Me.mnuGroupGoods.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGoodsToDeskTop})
        Me.mnuGroupGoods.Name = "mnuGroupGoods"
        Me.mnuGroupGoods.Size = New System.Drawing.Size(153, 48)
        '
        'mnuGoodsToDeskTop
        '
        Me.mnuGoodsToDeskTop.Name = "mnuGoodsToDeskTop"
        Me.mnuGoodsToDeskTop.Size = New System.Drawing.Size(152, 22)
        Me.mnuGoodsToDeskTop.Text = "&Parodyti"
        '
        'mnuProperty
        '
        Me.mnuProperty.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuEdit, Me.ToolStripMenuItem3, Me.mnuDelete})
        Me.mnuProperty.Name = "mnuDiscounts"
        Me.mnuProperty.Size = New System.Drawing.Size(144, 76)
        '
        'mnuNew
        '
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.Size = New System.Drawing.Size(143, 22)
        Me.mnuNew.Text = "Sukurti naują"
        '
        'mnuEdit
        '
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(143, 22)
        Me.mnuEdit.Text = "Redaguoti"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(140, 6)
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(143, 22)
        Me.mnuDelete.Text = "Panaikinti"
        '
        'GoodGroupView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.BcGrid)
        Me.Controls.Add(Me.txtSParent)
        Me.Name = "GoodGroupView"
        Me.Size = New System.Drawing.Size(509, 354)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.txtSParent, 0)
        Me.Controls.SetChildIndex(Me.BcGrid, 0)
        Me.mnuGroupGoods.ResumeLayout(False)
        Me.mnuProperty.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtSParent As BCViews.txtSelect
    Friend WithEvents BcGrid As BCViews.BCGrid
    Friend WithEvents mnuGroupGoods As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuGoodsToDeskTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProperty As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
End Class
