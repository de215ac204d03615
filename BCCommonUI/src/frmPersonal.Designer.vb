<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonal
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
        Me.BcGrid = New BCViews.BCGrid()
        Me.TxtParentSelect = New BCViews.txtSelect()
        Me.mnuCommon = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuItemAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuItemEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuItemDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCommon.SuspendLayout()
        Me.SuspendLayout()
        '
        'BcGrid
        '
        Me.BcGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BcGrid.AutoScroll = True
        Me.BcGrid.BackColor = System.Drawing.Color.AliceBlue
        Me.BcGrid.BCObjectUIO = Nothing
        Me.BcGrid.CaptionWidth = 250
        Me.BcGrid.IsCanCheckValidation = True
        Me.BcGrid.LeftMargin = 0
        Me.BcGrid.Location = New System.Drawing.Point(3, 29)
        Me.BcGrid.Name = "BcGrid"
        Me.BcGrid.Size = New System.Drawing.Size(489, 295)
        Me.BcGrid.TabIndex = 6
        '
        'TxtParentSelect
        '
        Me.TxtParentSelect.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Right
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
        Me.TxtParentSelect.Location = New System.Drawing.Point(3, 3)
        Me.TxtParentSelect.MultiObject = False
        Me.TxtParentSelect.Name = "TxtParentSelect"
        Me.TxtParentSelect.NewObjectCloseAfterSave = True
        Me.TxtParentSelect.NewObjectCreateEnable = False
        Me.TxtParentSelect.Objects = Nothing
        Me.TxtParentSelect.ParentControl = Nothing
        Me.TxtParentSelect.SelectedObject = Nothing
        Me.TxtParentSelect.SelectedRow = Nothing
        Me.TxtParentSelect.SelectEnable = True
        Me.TxtParentSelect.SelectType = BCViews.txtSelect.enumTxtSelectType.Tree
        Me.TxtParentSelect.ShowButtonAdd = False
        Me.TxtParentSelect.ShowButtonClear = True
        Me.TxtParentSelect.ShowButtonSelect = True
        Me.TxtParentSelect.ShowCheckBox = False
        Me.TxtParentSelect.ShowFullPath = True
        Me.TxtParentSelect.ShowLabel = True
        Me.TxtParentSelect.Size = New System.Drawing.Size(445, 20)
        Me.TxtParentSelect.SQLCommandParameters = Nothing
        Me.TxtParentSelect.SQLCommandText = Nothing
        Me.TxtParentSelect.TabIndex = 9
        Me.TxtParentSelect.TextBoxLeftMargin = 0
        '
        'mnuCommon
        '
        Me.mnuCommon.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuItemAdd, Me.mnuItemEdit, Me.ToolStripMenuItem1, Me.mnuItemDelete})
        Me.mnuCommon.Name = "mnuAddresses"
        Me.mnuCommon.Size = New System.Drawing.Size(129, 76)
        '
        'mnuItemAdd
        '
        Me.mnuItemAdd.Name = "mnuItemAdd"
        Me.mnuItemAdd.Size = New System.Drawing.Size(128, 22)
        Me.mnuItemAdd.Text = "Pridėti"
        '
        'mnuItemEdit
        '
        Me.mnuItemEdit.Name = "mnuItemEdit"
        Me.mnuItemEdit.Size = New System.Drawing.Size(128, 22)
        Me.mnuItemEdit.Text = "Redaguoti"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(125, 6)
        '
        'mnuItemDelete
        '
        Me.mnuItemDelete.Name = "mnuItemDelete"
        Me.mnuItemDelete.Size = New System.Drawing.Size(128, 22)
        Me.mnuItemDelete.Text = "Panaikinti"
        '
        'frmPersonal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.TxtParentSelect)
        Me.Controls.Add(Me.BcGrid)
        Me.Name = "frmPersonal"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.BcGrid, 0)
        Me.Controls.SetChildIndex(Me.TxtParentSelect, 0)
        Me.mnuCommon.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BcGrid As BCViews.BCGrid
    Friend WithEvents TxtParentSelect As BCViews.txtSelect
    Friend WithEvents mnuCommon As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuItemAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuItemEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuItemDelete As System.Windows.Forms.ToolStripMenuItem

End Class
