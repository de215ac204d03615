Imports BCViews

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGood
    Inherits BCBaseUC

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGood))
        Me.BcGrid = New BCViews.BCGrid
        Me.TxtParentSelect = New BCViews.txtSelect
        Me.mnuTraffic = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTrafficToDeskTop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTrafficHistory = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTrafficByPurch = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTrafficSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTrafficByLocations = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuTrafficRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuProperty = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGroupGoods = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuGoodsToDeskTop = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuGoodsRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGoodRest = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRestToDeskTop = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuRestRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGoodsWithSN = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSNToDeskTop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSNSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGoodPacks = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPack_Add = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPack_Edit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPack_Delete = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPack_Copy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReserved = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuReservedToDesktop = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuReservedRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTraffic.SuspendLayout()
        Me.mnuProperty.SuspendLayout()
        Me.mnuGroupGoods.SuspendLayout()
        Me.mnuGoodRest.SuspendLayout()
        Me.mnuGoodsWithSN.SuspendLayout()
        Me.mnuGoodPacks.SuspendLayout()
        Me.mnuReserved.SuspendLayout()
        Me.SuspendLayout()
        '
        'BcGrid
        '
        resources.ApplyResources(Me.BcGrid, "BcGrid")
        Me.BcGrid.BackColor = System.Drawing.Color.AliceBlue
        Me.BcGrid.BCObjectUIO = Nothing
        Me.BcGrid.CaptionWidth = 150
        Me.BcGrid.LeftMargin = 0
        Me.BcGrid.Name = "BcGrid"
        '
        'TxtParentSelect
        '
        Me.TxtParentSelect.Adjusting = BCSelect.enumBCSelectAdjusting.Right
        Me.TxtParentSelect.AllowNull = False
        resources.ApplyResources(Me.TxtParentSelect, "TxtParentSelect")
        Me.TxtParentSelect.AutoComplete = False
        Me.TxtParentSelect.AutoCompleteProcedure = "True"
        Me.TxtParentSelect.BCObjectUIO = Nothing
        Me.TxtParentSelect.ColumnName = "ParentId"
        Me.TxtParentSelect.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.TxtParentSelect.MultiObject = False
        Me.TxtParentSelect.Name = "TxtParentSelect"
        Me.TxtParentSelect.NewObjectCloseAfterSave = True
        Me.TxtParentSelect.NewObjectCreateEnable = False
        Me.TxtParentSelect.Objects = Nothing
        Me.TxtParentSelect.ParentControl = Nothing
        Me.TxtParentSelect.SelectEnable = True
        Me.TxtParentSelect.SelectType = BCViews.txtSelect.enumTxtSelectType.Select
        Me.TxtParentSelect.ShowButtonAdd = False
        Me.TxtParentSelect.ShowButtonClear = True
        Me.TxtParentSelect.ShowButtonSelect = True
        Me.TxtParentSelect.ShowCheckBox = False
        Me.TxtParentSelect.ShowFullPath = True
        Me.TxtParentSelect.ShowLabel = True
        Me.TxtParentSelect.SQLCommandParameters = Nothing
        Me.TxtParentSelect.SQLCommandText = Nothing
        '
        'mnuTraffic
        '
        Me.mnuTraffic.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTrafficToDeskTop, Me.mnuTrafficHistory, Me.mnuTrafficByPurch, Me.mnuTrafficSettings, Me.mnuTrafficByLocations, Me.ToolStripSeparator1, Me.mnuTrafficRefresh})
        Me.mnuTraffic.Name = "mnuTraffic"
        resources.ApplyResources(Me.mnuTraffic, "mnuTraffic")
        '
        'mnuTrafficToDeskTop
        '
        Me.mnuTrafficToDeskTop.Name = "mnuTrafficToDeskTop"
        resources.ApplyResources(Me.mnuTrafficToDeskTop, "mnuTrafficToDeskTop")
        '
        'mnuTrafficHistory
        '
        Me.mnuTrafficHistory.Name = "mnuTrafficHistory"
        resources.ApplyResources(Me.mnuTrafficHistory, "mnuTrafficHistory")
        '
        'mnuTrafficByPurch
        '
        Me.mnuTrafficByPurch.Name = "mnuTrafficByPurch"
        resources.ApplyResources(Me.mnuTrafficByPurch, "mnuTrafficByPurch")
        '
        'mnuTrafficSettings
        '
        Me.mnuTrafficSettings.Name = "mnuTrafficSettings"
        resources.ApplyResources(Me.mnuTrafficSettings, "mnuTrafficSettings")
        '
        'mnuTrafficByLocations
        '
        Me.mnuTrafficByLocations.Name = "mnuTrafficByLocations"
        resources.ApplyResources(Me.mnuTrafficByLocations, "mnuTrafficByLocations")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'mnuTrafficRefresh
        '
        Me.mnuTrafficRefresh.Name = "mnuTrafficRefresh"
        resources.ApplyResources(Me.mnuTrafficRefresh, "mnuTrafficRefresh")
        '
        'mnuProperty
        '
        Me.mnuProperty.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuEdit, Me.ToolStripMenuItem3, Me.mnuDelete, Me.ToolStripMenuItem4, Me.mnuRefresh})
        Me.mnuProperty.Name = "mnuDiscounts"
        resources.ApplyResources(Me.mnuProperty, "mnuProperty")
        '
        'mnuNew
        '
        Me.mnuNew.Name = "mnuNew"
        resources.ApplyResources(Me.mnuNew, "mnuNew")
        '
        'mnuEdit
        '
        Me.mnuEdit.Name = "mnuEdit"
        resources.ApplyResources(Me.mnuEdit, "mnuEdit")
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        resources.ApplyResources(Me.ToolStripMenuItem3, "ToolStripMenuItem3")
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        resources.ApplyResources(Me.mnuDelete, "mnuDelete")
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        resources.ApplyResources(Me.ToolStripMenuItem4, "ToolStripMenuItem4")
        '
        'mnuRefresh
        '
        Me.mnuRefresh.Name = "mnuRefresh"
        resources.ApplyResources(Me.mnuRefresh, "mnuRefresh")
        '
        'mnuGroupGoods
        '
        Me.mnuGroupGoods.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGoodsToDeskTop, Me.ToolStripMenuItem2, Me.mnuGoodsRefresh})
        Me.mnuGroupGoods.Name = "mnuGroupGoods"
        resources.ApplyResources(Me.mnuGroupGoods, "mnuGroupGoods")
        '
        'mnuGoodsToDeskTop
        '
        Me.mnuGoodsToDeskTop.Name = "mnuGoodsToDeskTop"
        resources.ApplyResources(Me.mnuGoodsToDeskTop, "mnuGoodsToDeskTop")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'mnuGoodsRefresh
        '
        Me.mnuGoodsRefresh.Name = "mnuGoodsRefresh"
        resources.ApplyResources(Me.mnuGoodsRefresh, "mnuGoodsRefresh")
        '
        'mnuGoodRest
        '
        Me.mnuGoodRest.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRestToDeskTop, Me.ToolStripMenuItem5, Me.mnuRestRefresh})
        Me.mnuGoodRest.Name = "mnuGoodRest"
        resources.ApplyResources(Me.mnuGoodRest, "mnuGoodRest")
        '
        'mnuRestToDeskTop
        '
        Me.mnuRestToDeskTop.Name = "mnuRestToDeskTop"
        resources.ApplyResources(Me.mnuRestToDeskTop, "mnuRestToDeskTop")
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        resources.ApplyResources(Me.ToolStripMenuItem5, "ToolStripMenuItem5")
        '
        'mnuRestRefresh
        '
        Me.mnuRestRefresh.Name = "mnuRestRefresh"
        resources.ApplyResources(Me.mnuRestRefresh, "mnuRestRefresh")
        '
        'mnuGoodsWithSN
        '
        Me.mnuGoodsWithSN.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSNToDeskTop, Me.mnuSNSettings})
        Me.mnuGoodsWithSN.Name = "mnuGoodsWithSN"
        resources.ApplyResources(Me.mnuGoodsWithSN, "mnuGoodsWithSN")
        '
        'mnuSNToDeskTop
        '
        Me.mnuSNToDeskTop.Name = "mnuSNToDeskTop"
        resources.ApplyResources(Me.mnuSNToDeskTop, "mnuSNToDeskTop")
        '
        'mnuSNSettings
        '
        Me.mnuSNSettings.Name = "mnuSNSettings"
        resources.ApplyResources(Me.mnuSNSettings, "mnuSNSettings")
        '
        'mnuGoodPacks
        '
        Me.mnuGoodPacks.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPack_Add, Me.mnuPack_Edit, Me.mnuPack_Delete, Me.mnuPack_Copy})
        Me.mnuGoodPacks.Name = "mnuGoodPacks"
        resources.ApplyResources(Me.mnuGoodPacks, "mnuGoodPacks")
        '
        'mnuPack_Add
        '
        Me.mnuPack_Add.Name = "mnuPack_Add"
        resources.ApplyResources(Me.mnuPack_Add, "mnuPack_Add")
        '
        'mnuPack_Edit
        '
        Me.mnuPack_Edit.Name = "mnuPack_Edit"
        resources.ApplyResources(Me.mnuPack_Edit, "mnuPack_Edit")
        '
        'mnuPack_Delete
        '
        Me.mnuPack_Delete.Name = "mnuPack_Delete"
        resources.ApplyResources(Me.mnuPack_Delete, "mnuPack_Delete")
        '
        'mnuPack_Copy
        '
        Me.mnuPack_Copy.Name = "mnuPack_Copy"
        resources.ApplyResources(Me.mnuPack_Copy, "mnuPack_Copy")
        '
        'mnuReserved
        '
        Me.mnuReserved.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReservedToDesktop, Me.ToolStripSeparator2, Me.mnuReservedRefresh})
        Me.mnuReserved.Name = "mnuGoodRest"
        resources.ApplyResources(Me.mnuReserved, "mnuReserved")
        '
        'mnuReservedToDesktop
        '
        Me.mnuReservedToDesktop.Name = "mnuReservedToDesktop"
        resources.ApplyResources(Me.mnuReservedToDesktop, "mnuReservedToDesktop")
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'mnuReservedRefresh
        '
        Me.mnuReservedRefresh.Name = "mnuReservedRefresh"
        resources.ApplyResources(Me.mnuReservedRefresh, "mnuReservedRefresh")
        '
        'frmGood
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.TxtParentSelect)
        Me.Controls.Add(Me.BcGrid)
        Me.Name = "frmGood"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.BcGrid, 0)
        Me.Controls.SetChildIndex(Me.TxtParentSelect, 0)
        Me.mnuTraffic.ResumeLayout(False)
        Me.mnuProperty.ResumeLayout(False)
        Me.mnuGroupGoods.ResumeLayout(False)
        Me.mnuGoodRest.ResumeLayout(False)
        Me.mnuGoodsWithSN.ResumeLayout(False)
        Me.mnuGoodPacks.ResumeLayout(False)
        Me.mnuReserved.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BcGrid As BCGrid
    Friend WithEvents TxtParentSelect As txtSelect
    Friend WithEvents mnuTraffic As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuTrafficToDeskTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTrafficHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTrafficByPurch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTrafficSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTrafficRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProperty As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGroupGoods As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuGoodsToDeskTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGoodsRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGoodRest As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuRestToDeskTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRestRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGoodsWithSN As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuSNToDeskTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSNSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGoodPacks As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPack_Add As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPack_Edit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPack_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPack_Copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReserved As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuReservedToDesktop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuReservedRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTrafficByLocations As System.Windows.Forms.ToolStripMenuItem

End Class
