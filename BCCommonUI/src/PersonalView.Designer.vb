<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PersonalView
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
        Me.BcGrid = New BCViews.BCGrid
        Me.txtSGroup = New BCViews.txtSelect
        Me.mnuCommon = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuItemAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuItemEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuItemDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDocument = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDocumentSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCommon.SuspendLayout()
        Me.mnuDocument.SuspendLayout()
        Me.SuspendLayout()
        '
        'BcGrid
        '
        Me.BcGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        'txtSGroup
        '
        Me.txtSGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Link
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
        Me.txtSGroup.HierarchyStartOIDR = Nothing
        Me.txtSGroup.IsValid = False
        Me.txtSGroup.LabelText = "Aukštesnio lygio grupė"
        Me.txtSGroup.Location = New System.Drawing.Point(3, 3)
        Me.txtSGroup.MultiObject = False
        Me.txtSGroup.Name = "txtSGroup"
        Me.txtSGroup.NewObjectCloseAfterSave = True
        Me.txtSGroup.NewObjectCreateEnable = False
        Me.txtSGroup.Objects = Nothing
        Me.txtSGroup.ParentControl = Nothing
        Me.txtSGroup.SelectedObject = Nothing
        Me.txtSGroup.SelectedRow = Nothing
        Me.txtSGroup.SelectEnable = True
        Me.txtSGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.Window
        Me.txtSGroup.ShowButtonAdd = False
        Me.txtSGroup.ShowButtonClear = True
        Me.txtSGroup.ShowButtonSelect = True
        Me.txtSGroup.ShowCheckBox = False
        Me.txtSGroup.ShowFullPath = True
        Me.txtSGroup.ShowLabel = True
        Me.txtSGroup.Size = New System.Drawing.Size(445, 20)
        Me.txtSGroup.SQLCommandParameters = Nothing
        Me.txtSGroup.SQLCommandText = Nothing
        Me.txtSGroup.TabIndex = 9
        Me.txtSGroup.TextBoxLeftMargin = 260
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
        'mnuDocument
        '
        Me.mnuDocument.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDocumentSettings})
        Me.mnuDocument.Name = "mnuDocument"
        Me.mnuDocument.Size = New System.Drawing.Size(185, 48)
        '
        'mnuDocumentSettings
        '
        Me.mnuDocumentSettings.Name = "mnuDocumentSettings"
        Me.mnuDocumentSettings.Size = New System.Drawing.Size(184, 22)
        Me.mnuDocumentSettings.Text = "Peržiūros nustatymai"
        '
        'PersonalView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.txtSGroup)
        Me.Controls.Add(Me.BcGrid)
        Me.Name = "PersonalView"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.BcGrid, 0)
        Me.Controls.SetChildIndex(Me.txtSGroup, 0)
        Me.mnuCommon.ResumeLayout(False)
        Me.mnuDocument.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BcGrid As BCViews.BCGrid
    Friend WithEvents txtSGroup As BCViews.txtSelect
    Friend WithEvents mnuCommon As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuItemAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuItemEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuItemDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDocument As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDocumentSettings As System.Windows.Forms.ToolStripMenuItem
End Class
