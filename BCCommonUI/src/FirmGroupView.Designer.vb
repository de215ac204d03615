<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FirmGroupView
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
        Me.TxtParentSelect = New BCViews.txtSelect()
        Me.BcGrid = New BCViews.BCGrid()
        Me.mnuGroupFirms = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuGroupFirmToDeskTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGroupFirmRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGroupFirmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDiscounts = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNewDiscount = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditDiscount = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDeleteDiscount = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRefreshDiscount = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGroupFirms.SuspendLayout()
        Me.mnuDiscounts.SuspendLayout()
        Me.SuspendLayout()
        '
        'TxtParentSelect
        '
        Me.TxtParentSelect.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.BoxAndLabel
        Me.TxtParentSelect.AllowNull = True
        Me.TxtParentSelect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtParentSelect.AutoComplete = False
        Me.TxtParentSelect.AutoCompleteProcedure = ""
        Me.TxtParentSelect.BCObjectUIO = Nothing
        Me.TxtParentSelect.BindingObjectID = Nothing
        Me.TxtParentSelect.BindingObjectIDDefault = Nothing
        Me.TxtParentSelect.BindingObjectOID = ""
        Me.TxtParentSelect.ColumnName = "ParentId"
        Me.TxtParentSelect.ControlToAdjusting = Nothing
        Me.TxtParentSelect.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.TxtParentSelect.HierarchyStartOIDR = Nothing
        Me.TxtParentSelect.IsValid = True
        Me.TxtParentSelect.LabelText = "Aukštesnio lygio grupė"
        Me.TxtParentSelect.Location = New System.Drawing.Point(3, 2)
        Me.TxtParentSelect.MultiObject = False
        Me.TxtParentSelect.Name = "TxtParentSelect"
        Me.TxtParentSelect.NewObjectCloseAfterSave = True
        Me.TxtParentSelect.NewObjectCreateEnable = False
        Me.TxtParentSelect.Objects = Nothing
        Me.TxtParentSelect.ParentControl = Nothing
        Me.TxtParentSelect.SelectedObject = Nothing
        Me.TxtParentSelect.SelectedRow = Nothing
        Me.TxtParentSelect.SelectEnable = True
        Me.TxtParentSelect.SelectType = BCViews.txtSelect.enumTxtSelectType.CHANGE
        Me.TxtParentSelect.ShowButtonAdd = False
        Me.TxtParentSelect.ShowButtonClear = True
        Me.TxtParentSelect.ShowButtonSelect = True
        Me.TxtParentSelect.ShowCheckBox = False
        Me.TxtParentSelect.ShowFullPath = True
        Me.TxtParentSelect.ShowLabel = True
        Me.TxtParentSelect.Size = New System.Drawing.Size(443, 20)
        Me.TxtParentSelect.SQLCommandParameters = Nothing
        Me.TxtParentSelect.SQLCommandText = Nothing
        Me.TxtParentSelect.TabIndex = 9
        Me.TxtParentSelect.TextBoxLeftMargin = 0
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
        Me.BcGrid.LeftMargin = 0
        Me.BcGrid.Location = New System.Drawing.Point(0, 29)
        Me.BcGrid.Name = "BcGrid"
        Me.BcGrid.Size = New System.Drawing.Size(492, 295)
        Me.BcGrid.TabIndex = 10
        '
        'mnuGroupFirms
        '
        Me.mnuGroupFirms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGroupFirmToDeskTop, Me.mnuGroupFirmRefresh, Me.ToolStripMenuItem2, Me.mnuGroupFirmDelete})
        Me.mnuGroupFirms.Name = "mnuGroupFirms"
        Me.mnuGroupFirms.Size = New System.Drawing.Size(153, 98)
        '
        'mnuGroupFirmToDeskTop
        '
        Me.mnuGroupFirmToDeskTop.Name = "mnuGroupFirmToDeskTop"
        Me.mnuGroupFirmToDeskTop.Size = New System.Drawing.Size(152, 22)
        Me.mnuGroupFirmToDeskTop.Text = "Parodyti"
        '
        'mnuGroupFirmRefresh
        '
        Me.mnuGroupFirmRefresh.Name = "mnuGroupFirmRefresh"
        Me.mnuGroupFirmRefresh.Size = New System.Drawing.Size(152, 22)
        Me.mnuGroupFirmRefresh.Text = "Atnaujinti"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(149, 6)
        '
        'mnuGroupFirmDelete
        '
        Me.mnuGroupFirmDelete.Name = "mnuGroupFirmDelete"
        Me.mnuGroupFirmDelete.Size = New System.Drawing.Size(152, 22)
        Me.mnuGroupFirmDelete.Text = "Panaikinti"
        '
        'mnuDiscounts
        '
        Me.mnuDiscounts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewDiscount, Me.mnuEditDiscount, Me.ToolStripMenuItem3, Me.mnuDeleteDiscount, Me.ToolStripMenuItem4, Me.mnuRefreshDiscount})
        Me.mnuDiscounts.Name = "mnuDiscounts"
        Me.mnuDiscounts.Size = New System.Drawing.Size(144, 104)
        '
        'mnuNewDiscount
        '
        Me.mnuNewDiscount.Name = "mnuNewDiscount"
        Me.mnuNewDiscount.Size = New System.Drawing.Size(143, 22)
        Me.mnuNewDiscount.Text = "Sukurti naują"
        '
        'mnuEditDiscount
        '
        Me.mnuEditDiscount.Name = "mnuEditDiscount"
        Me.mnuEditDiscount.Size = New System.Drawing.Size(143, 22)
        Me.mnuEditDiscount.Text = "Redaguoti"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(140, 6)
        '
        'mnuDeleteDiscount
        '
        Me.mnuDeleteDiscount.Name = "mnuDeleteDiscount"
        Me.mnuDeleteDiscount.Size = New System.Drawing.Size(143, 22)
        Me.mnuDeleteDiscount.Text = "Panaikinti"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(140, 6)
        '
        'mnuRefreshDiscount
        '
        Me.mnuRefreshDiscount.Name = "mnuRefreshDiscount"
        Me.mnuRefreshDiscount.Size = New System.Drawing.Size(143, 22)
        Me.mnuRefreshDiscount.Text = "Atnaujinti"
        '
        'FirmGroupView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.BcGrid)
        Me.Controls.Add(Me.TxtParentSelect)
        Me.Name = "FirmGroupView"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.TxtParentSelect, 0)
        Me.Controls.SetChildIndex(Me.BcGrid, 0)
        Me.mnuGroupFirms.ResumeLayout(False)
        Me.mnuDiscounts.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TxtParentSelect As BCViews.txtSelect
    Friend WithEvents BcGrid As BCViews.BCGrid
    Friend WithEvents mnuGroupFirms As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuGroupFirmToDeskTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGroupFirmRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGroupFirmDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDiscounts As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNewDiscount As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditDiscount As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDeleteDiscount As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRefreshDiscount As System.Windows.Forms.ToolStripMenuItem
End Class
