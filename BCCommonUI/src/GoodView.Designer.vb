<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GoodView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GoodView))
        Me.BcGrid = New BCViews.BCGrid()
        Me.txtSParent = New BCViews.txtSelect()
        Me.mnuTraffic = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTrafficToDeskTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTrafficHistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTrafficByPurch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTrafficSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTrafficByLocations = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProperty = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGoodRest = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRestToDeskTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGoodsWithSN = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSNToDeskTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSNSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGoodPacks = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPack_Add = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPack_Edit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPack_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPack_Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReserved = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuReservedToDesktop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTraffic.SuspendLayout()
        Me.mnuProperty.SuspendLayout()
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
        Me.BcGrid.IsCanCheckValidation = True
        Me.BcGrid.LeftMargin = 0
        Me.BcGrid.Name = "BcGrid"
        '
        'txtSParent
        '
        Me.txtSParent.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Right
        Me.txtSParent.AllowNull = False
        resources.ApplyResources(Me.txtSParent, "txtSParent")
        Me.txtSParent.AutoComplete = False
        Me.txtSParent.AutoCompleteProcedure = "True"
        Me.txtSParent.BCObjectUIO = Nothing
        Me.txtSParent.BindingObjectID = Nothing
        Me.txtSParent.BindingObjectIDDefault = Nothing
        Me.txtSParent.BindingObjectOID = ""
        Me.txtSParent.ColumnName = "ParentId"
        Me.txtSParent.ControlToAdjusting = Nothing
        Me.txtSParent.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSParent.HierarchyStartOIDR = Nothing
        Me.txtSParent.IsValid = False
        Me.txtSParent.MultiObject = False
        Me.txtSParent.Name = "txtSParent"
        Me.txtSParent.NewObjectCloseAfterSave = True
        Me.txtSParent.NewObjectCreateEnable = False
        Me.txtSParent.Objects = Nothing
        Me.txtSParent.ParentControl = Nothing
        Me.txtSParent.SelectedObject = Nothing
        Me.txtSParent.SelectedRow = Nothing
        Me.txtSParent.SelectEnable = True
        Me.txtSParent.SelectType = BCViews.txtSelect.enumTxtSelectType.TreeView
        Me.txtSParent.ShowButtonAdd = False
        Me.txtSParent.ShowButtonClear = True
        Me.txtSParent.ShowButtonSelect = True
        Me.txtSParent.ShowCheckBox = False
        Me.txtSParent.ShowFullPath = True
        Me.txtSParent.ShowLabel = True
        Me.txtSParent.SQLCommandParameters = Nothing
        Me.txtSParent.SQLCommandText = Nothing
        '
        'mnuTraffic
        '
        Me.mnuTraffic.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTrafficToDeskTop, Me.mnuTrafficHistory, Me.mnuTrafficByPurch, Me.mnuTrafficSettings, Me.mnuTrafficByLocations})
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
        'mnuProperty
        '
        Me.mnuProperty.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuEdit, Me.ToolStripMenuItem3, Me.mnuDelete})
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
        'mnuGoodRest
        '
        Me.mnuGoodRest.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRestToDeskTop})
        Me.mnuGoodRest.Name = "mnuGoodRest"
        resources.ApplyResources(Me.mnuGoodRest, "mnuGoodRest")
        '
        'mnuRestToDeskTop
        '
        Me.mnuRestToDeskTop.Name = "mnuRestToDeskTop"
        resources.ApplyResources(Me.mnuRestToDeskTop, "mnuRestToDeskTop")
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
        Me.mnuReserved.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReservedToDesktop})
        Me.mnuReserved.Name = "mnuGoodRest"
        resources.ApplyResources(Me.mnuReserved, "mnuReserved")
        '
        'mnuReservedToDesktop
        '
        Me.mnuReservedToDesktop.Name = "mnuReservedToDesktop"
        resources.ApplyResources(Me.mnuReservedToDesktop, "mnuReservedToDesktop")
        '
        'GoodView
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.txtSParent)
        Me.Controls.Add(Me.BcGrid)
        Me.Name = "GoodView"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.BcGrid, 0)
        Me.Controls.SetChildIndex(Me.txtSParent, 0)
        Me.mnuTraffic.ResumeLayout(False)
        Me.mnuProperty.ResumeLayout(False)
        Me.mnuGoodRest.ResumeLayout(False)
        Me.mnuGoodsWithSN.ResumeLayout(False)
        Me.mnuGoodPacks.ResumeLayout(False)
        Me.mnuReserved.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BcGrid As BCViews.BCGrid
    Friend WithEvents txtSParent As BCViews.txtSelect
    Friend WithEvents mnuTraffic As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuTrafficToDeskTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTrafficHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTrafficByPurch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTrafficSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProperty As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGoodRest As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuRestToDeskTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGoodsWithSN As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuSNToDeskTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSNSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGoodPacks As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPack_Add As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPack_Edit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPack_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPack_Copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReserved As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuReservedToDesktop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTrafficByLocations As System.Windows.Forms.ToolStripMenuItem

End Class
