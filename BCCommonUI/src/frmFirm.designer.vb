Imports BCViews
Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFirm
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
        Me.mnuAccounts = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAccountNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAccountsEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAccountDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDocuments = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDocumentTodeskTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDocumentSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDocumentRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDocumentDelete = New System.Windows.Forms.ToolStripMenuItem()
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
        Me.mnuGoods = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuGoodDocumentToDeskTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGoodToDeskTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGoodSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFirmProperty = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAddProperty = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditProperty = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDeleteProperty = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInfo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAddNewInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDeleteInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.bwDebt = New System.ComponentModel.BackgroundWorker()
        Me.lblDebt = New System.Windows.Forms.Label()
        Me.lblCredit = New System.Windows.Forms.Label()
        Me.mnuContacts = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuContactNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuContactEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuContactDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAccounts.SuspendLayout()
        Me.mnuDocuments.SuspendLayout()
        Me.mnuGroupFirms.SuspendLayout()
        Me.mnuDiscounts.SuspendLayout()
        Me.mnuGoods.SuspendLayout()
        Me.mnuFirmProperty.SuspendLayout()
        Me.mnuInfo.SuspendLayout()
        Me.mnuContacts.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(95, 330)
        '
        'BcGrid
        '
        Me.BcGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BcGrid.AutoScroll = True
        Me.BcGrid.BackColor = System.Drawing.Color.AliceBlue
        Me.BcGrid.BCObjectUIO = Nothing
        Me.BcGrid.CaptionWidth = 150
        Me.BcGrid.IsCanCheckValidation = True
        Me.BcGrid.LeftMargin = 0
        Me.BcGrid.Location = New System.Drawing.Point(0, 50)
        Me.BcGrid.Name = "BcGrid"
        Me.BcGrid.Size = New System.Drawing.Size(492, 274)
        Me.BcGrid.TabIndex = 7
        '
        'TxtParentSelect
        '
        Me.TxtParentSelect.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Grid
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
        Me.TxtParentSelect.Location = New System.Drawing.Point(0, 3)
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
        Me.TxtParentSelect.Size = New System.Drawing.Size(443, 20)
        Me.TxtParentSelect.SQLCommandParameters = Nothing
        Me.TxtParentSelect.SQLCommandText = Nothing
        Me.TxtParentSelect.TabIndex = 8
        Me.TxtParentSelect.TextBoxLeftMargin = 0
        '
        'mnuAccounts
        '
        Me.mnuAccounts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAccountNew, Me.mnuAccountsEdit, Me.ToolStripSeparator1, Me.mnuAccountDelete})
        Me.mnuAccounts.Name = "mnuAccounts"
        Me.mnuAccounts.Size = New System.Drawing.Size(135, 76)
        '
        'mnuAccountNew
        '
        Me.mnuAccountNew.Name = "mnuAccountNew"
        Me.mnuAccountNew.Size = New System.Drawing.Size(134, 22)
        Me.mnuAccountNew.Text = "Pridėti"
        '
        'mnuAccountsEdit
        '
        Me.mnuAccountsEdit.Name = "mnuAccountsEdit"
        Me.mnuAccountsEdit.Size = New System.Drawing.Size(134, 22)
        Me.mnuAccountsEdit.Text = "Redaguoti"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(131, 6)
        '
        'mnuAccountDelete
        '
        Me.mnuAccountDelete.Name = "mnuAccountDelete"
        Me.mnuAccountDelete.Size = New System.Drawing.Size(134, 22)
        Me.mnuAccountDelete.Text = "Panaikinti"
        '
        'mnuDocuments
        '
        Me.mnuDocuments.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDocumentTodeskTop, Me.mnuDocumentSettings, Me.mnuDocumentRefresh, Me.ToolStripMenuItem1, Me.mnuDocumentDelete})
        Me.mnuDocuments.Name = "mnuDocuments"
        Me.mnuDocuments.Size = New System.Drawing.Size(186, 98)
        '
        'mnuDocumentTodeskTop
        '
        Me.mnuDocumentTodeskTop.Name = "mnuDocumentTodeskTop"
        Me.mnuDocumentTodeskTop.Size = New System.Drawing.Size(185, 22)
        Me.mnuDocumentTodeskTop.Text = "Parodyti"
        '
        'mnuDocumentSettings
        '
        Me.mnuDocumentSettings.Name = "mnuDocumentSettings"
        Me.mnuDocumentSettings.Size = New System.Drawing.Size(185, 22)
        Me.mnuDocumentSettings.Text = "Peržiuros nustatymai"
        '
        'mnuDocumentRefresh
        '
        Me.mnuDocumentRefresh.Name = "mnuDocumentRefresh"
        Me.mnuDocumentRefresh.Size = New System.Drawing.Size(185, 22)
        Me.mnuDocumentRefresh.Text = "Atnaujinti"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(182, 6)
        '
        'mnuDocumentDelete
        '
        Me.mnuDocumentDelete.Name = "mnuDocumentDelete"
        Me.mnuDocumentDelete.Size = New System.Drawing.Size(185, 22)
        Me.mnuDocumentDelete.Text = "Panaikinti"
        '
        'mnuGroupFirms
        '
        Me.mnuGroupFirms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGroupFirmToDeskTop, Me.mnuGroupFirmRefresh, Me.ToolStripMenuItem2, Me.mnuGroupFirmDelete})
        Me.mnuGroupFirms.Name = "mnuGroupFirms"
        Me.mnuGroupFirms.Size = New System.Drawing.Size(132, 76)
        '
        'mnuGroupFirmToDeskTop
        '
        Me.mnuGroupFirmToDeskTop.Name = "mnuGroupFirmToDeskTop"
        Me.mnuGroupFirmToDeskTop.Size = New System.Drawing.Size(131, 22)
        Me.mnuGroupFirmToDeskTop.Text = "Parodyti"
        '
        'mnuGroupFirmRefresh
        '
        Me.mnuGroupFirmRefresh.Name = "mnuGroupFirmRefresh"
        Me.mnuGroupFirmRefresh.Size = New System.Drawing.Size(131, 22)
        Me.mnuGroupFirmRefresh.Text = "Atnaujinti"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(128, 6)
        '
        'mnuGroupFirmDelete
        '
        Me.mnuGroupFirmDelete.Name = "mnuGroupFirmDelete"
        Me.mnuGroupFirmDelete.Size = New System.Drawing.Size(131, 22)
        Me.mnuGroupFirmDelete.Text = "Panaikinti"
        '
        'mnuDiscounts
        '
        Me.mnuDiscounts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewDiscount, Me.mnuEditDiscount, Me.ToolStripMenuItem3, Me.mnuDeleteDiscount, Me.ToolStripMenuItem4, Me.mnuRefreshDiscount})
        Me.mnuDiscounts.Name = "mnuDiscounts"
        Me.mnuDiscounts.Size = New System.Drawing.Size(149, 104)
        '
        'mnuNewDiscount
        '
        Me.mnuNewDiscount.Name = "mnuNewDiscount"
        Me.mnuNewDiscount.Size = New System.Drawing.Size(148, 22)
        Me.mnuNewDiscount.Text = "Sukurti nauja"
        '
        'mnuEditDiscount
        '
        Me.mnuEditDiscount.Name = "mnuEditDiscount"
        Me.mnuEditDiscount.Size = New System.Drawing.Size(148, 22)
        Me.mnuEditDiscount.Text = "Redaguoti"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(145, 6)
        '
        'mnuDeleteDiscount
        '
        Me.mnuDeleteDiscount.Name = "mnuDeleteDiscount"
        Me.mnuDeleteDiscount.Size = New System.Drawing.Size(148, 22)
        Me.mnuDeleteDiscount.Text = "Panaikinti"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(145, 6)
        '
        'mnuRefreshDiscount
        '
        Me.mnuRefreshDiscount.Name = "mnuRefreshDiscount"
        Me.mnuRefreshDiscount.Size = New System.Drawing.Size(148, 22)
        Me.mnuRefreshDiscount.Text = "Atnaujinti"
        '
        'mnuGoods
        '
        Me.mnuGoods.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGoodDocumentToDeskTop, Me.mnuGoodToDeskTop, Me.ToolStripMenuItem5, Me.mnuGoodSettings})
        Me.mnuGoods.Name = "mnuGoods"
        Me.mnuGoods.Size = New System.Drawing.Size(186, 76)
        '
        'mnuGoodDocumentToDeskTop
        '
        Me.mnuGoodDocumentToDeskTop.Name = "mnuGoodDocumentToDeskTop"
        Me.mnuGoodDocumentToDeskTop.Size = New System.Drawing.Size(185, 22)
        Me.mnuGoodDocumentToDeskTop.Text = "Parodyti dokumentą"
        '
        'mnuGoodToDeskTop
        '
        Me.mnuGoodToDeskTop.Name = "mnuGoodToDeskTop"
        Me.mnuGoodToDeskTop.Size = New System.Drawing.Size(185, 22)
        Me.mnuGoodToDeskTop.Text = "Parodyti prekę"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(182, 6)
        '
        'mnuGoodSettings
        '
        Me.mnuGoodSettings.Name = "mnuGoodSettings"
        Me.mnuGoodSettings.Size = New System.Drawing.Size(185, 22)
        Me.mnuGoodSettings.Text = "Peržiūros nustatymai"
        '
        'mnuFirmProperty
        '
        Me.mnuFirmProperty.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAddProperty, Me.mnuEditProperty, Me.ToolStripMenuItem6, Me.mnuDeleteProperty})
        Me.mnuFirmProperty.Name = "mnuFirmProperty"
        Me.mnuFirmProperty.Size = New System.Drawing.Size(149, 76)
        '
        'mnuAddProperty
        '
        Me.mnuAddProperty.Name = "mnuAddProperty"
        Me.mnuAddProperty.Size = New System.Drawing.Size(148, 22)
        Me.mnuAddProperty.Text = "Sukurti naują"
        '
        'mnuEditProperty
        '
        Me.mnuEditProperty.Name = "mnuEditProperty"
        Me.mnuEditProperty.Size = New System.Drawing.Size(148, 22)
        Me.mnuEditProperty.Text = "Redaguoti"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(145, 6)
        '
        'mnuDeleteProperty
        '
        Me.mnuDeleteProperty.Name = "mnuDeleteProperty"
        Me.mnuDeleteProperty.Size = New System.Drawing.Size(148, 22)
        Me.mnuDeleteProperty.Text = "Panaikinti"
        '
        'mnuInfo
        '
        Me.mnuInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAddNewInfo, Me.mnuEditInfo, Me.ToolStripMenuItem7, Me.mnuDeleteInfo})
        Me.mnuInfo.Name = "mnuInfo"
        Me.mnuInfo.Size = New System.Drawing.Size(149, 76)
        '
        'mnuAddNewInfo
        '
        Me.mnuAddNewInfo.Name = "mnuAddNewInfo"
        Me.mnuAddNewInfo.Size = New System.Drawing.Size(148, 22)
        Me.mnuAddNewInfo.Text = "Sukurti naują"
        '
        'mnuEditInfo
        '
        Me.mnuEditInfo.Name = "mnuEditInfo"
        Me.mnuEditInfo.Size = New System.Drawing.Size(148, 22)
        Me.mnuEditInfo.Text = "Redaguoti"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(145, 6)
        '
        'mnuDeleteInfo
        '
        Me.mnuDeleteInfo.Name = "mnuDeleteInfo"
        Me.mnuDeleteInfo.Size = New System.Drawing.Size(148, 22)
        Me.mnuDeleteInfo.Text = "Panaikinti"
        '
        'lblDebt
        '
        Me.lblDebt.AutoSize = True
        Me.lblDebt.Location = New System.Drawing.Point(0, 28)
        Me.lblDebt.Name = "lblDebt"
        Me.lblDebt.Size = New System.Drawing.Size(67, 13)
        Me.lblDebt.TabIndex = 12
        Me.lblDebt.Text = "Informacija..."
        '
        'lblCredit
        '
        Me.lblCredit.AutoSize = True
        Me.lblCredit.Location = New System.Drawing.Point(64, 28)
        Me.lblCredit.Name = "lblCredit"
        Me.lblCredit.Size = New System.Drawing.Size(0, 13)
        Me.lblCredit.TabIndex = 13
        '
        'mnuContacts
        '
        Me.mnuContacts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuContactNew, Me.mnuContactEdit, Me.ToolStripMenuItem8, Me.mnuContactDelete})
        Me.mnuContacts.Name = "mnuContacts"
        Me.mnuContacts.Size = New System.Drawing.Size(153, 98)
        '
        'mnuContactNew
        '
        Me.mnuContactNew.Name = "mnuContactNew"
        Me.mnuContactNew.Size = New System.Drawing.Size(152, 22)
        Me.mnuContactNew.Text = "Sukurti naują"
        '
        'mnuContactEdit
        '
        Me.mnuContactEdit.Name = "mnuContactEdit"
        Me.mnuContactEdit.Size = New System.Drawing.Size(152, 22)
        Me.mnuContactEdit.Text = "Redaguoti"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(149, 6)
        '
        'mnuContactDelete
        '
        Me.mnuContactDelete.Name = "mnuContactDelete"
        Me.mnuContactDelete.Size = New System.Drawing.Size(152, 22)
        Me.mnuContactDelete.Text = "Panaikinti"
        '
        'frmFirm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.lblCredit)
        Me.Controls.Add(Me.lblDebt)
        Me.Controls.Add(Me.TxtParentSelect)
        Me.Controls.Add(Me.BcGrid)
        Me.Name = "frmFirm"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.BcGrid, 0)
        Me.Controls.SetChildIndex(Me.TxtParentSelect, 0)
        Me.Controls.SetChildIndex(Me.lblDebt, 0)
        Me.Controls.SetChildIndex(Me.lblCredit, 0)
        Me.mnuAccounts.ResumeLayout(False)
        Me.mnuDocuments.ResumeLayout(False)
        Me.mnuGroupFirms.ResumeLayout(False)
        Me.mnuDiscounts.ResumeLayout(False)
        Me.mnuGoods.ResumeLayout(False)
        Me.mnuFirmProperty.ResumeLayout(False)
        Me.mnuInfo.ResumeLayout(False)
        Me.mnuContacts.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BcGrid As BCGrid
    Friend WithEvents TxtParentSelect As txtSelect
    Friend WithEvents mnuAccounts As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAccountNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAccountsEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAccountDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDocuments As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDocumentTodeskTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDocumentSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDocumentRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDocumentDelete As System.Windows.Forms.ToolStripMenuItem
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
    Friend WithEvents mnuGoods As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuGoodDocumentToDeskTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGoodToDeskTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGoodSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFirmProperty As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAddProperty As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditProperty As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDeleteProperty As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInfo As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAddNewInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDeleteInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bwDebt As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblDebt As System.Windows.Forms.Label
    Friend WithEvents lblCredit As System.Windows.Forms.Label
    Friend WithEvents mnuContacts As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuContactNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuContactEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuContactDelete As System.Windows.Forms.ToolStripMenuItem

End Class
