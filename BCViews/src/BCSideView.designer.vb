<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BCSideView
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BCSideView))
        Me.mnuMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuItemRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuObjectCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.BusyIndicator = New BCViews.BusyIndicator()
        Me.BCTab = New BCViews.BCSideItemView()
        Me.trvMain = New BCViews.BCTreeView(Me.components)
        Me.BCLayout = New BCViews.BCSideItemView()
        Me.mnuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuMain
        '
        resources.ApplyResources(Me.mnuMain, "mnuMain")
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator, Me.mnuItemRefresh, Me.mnuObjectCopy})
        Me.mnuMain.Name = "ContextMenuStrip1"
        '
        'ToolStripSeparator
        '
        resources.ApplyResources(Me.ToolStripSeparator, "ToolStripSeparator")
        Me.ToolStripSeparator.Name = "ToolStripSeparator"
        '
        'mnuItemRefresh
        '
        resources.ApplyResources(Me.mnuItemRefresh, "mnuItemRefresh")
        Me.mnuItemRefresh.Name = "mnuItemRefresh"
        '
        'mnuObjectCopy
        '
        resources.ApplyResources(Me.mnuObjectCopy, "mnuObjectCopy")
        Me.mnuObjectCopy.Name = "mnuObjectCopy"
        '
        'BusyIndicator
        '
        resources.ApplyResources(Me.BusyIndicator, "BusyIndicator")
        Me.BusyIndicator.Name = "BusyIndicator"
        '
        'BCTab
        '
        resources.ApplyResources(Me.BCTab, "BCTab")
        Me.BCTab.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BCTab.BCSideItemMenuBehavior = BCViews.enumBCSideItemMenuBehavior.MenuList
        Me.BCTab.BottomControl = Me.trvMain
        Me.BCTab.Name = "BCTab"
        Me.BCTab.SelectedItemFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        '
        'trvMain
        '
        resources.ApplyResources(Me.trvMain, "trvMain")
        Me.trvMain.AllowDrop = True
        Me.trvMain.BCCheckBoxes = False
        Me.trvMain.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.trvMain.FullRowSelect = True
        Me.trvMain.HideSelection = False
        Me.trvMain.IsCanGroupCheck = True
        Me.trvMain.IsCanItemCheck = True
        Me.trvMain.Name = "trvMain"
        Me.trvMain.ShowRootLines = False
        '
        'BCLayout
        '
        resources.ApplyResources(Me.BCLayout, "BCLayout")
        Me.BCLayout.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BCLayout.BCSideItemMenuBehavior = BCViews.enumBCSideItemMenuBehavior.MenuList
        Me.BCLayout.BottomControl = Me.BCTab
        Me.BCLayout.Name = "BCLayout"
        Me.BCLayout.SelectedItemFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        '
        'BCSideView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.BusyIndicator)
        Me.Controls.Add(Me.BCTab)
        Me.Controls.Add(Me.BCLayout)
        Me.Controls.Add(Me.trvMain)
        Me.Name = "BCSideView"
        Me.mnuMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BCTab As BCSideItemView
    Friend WithEvents BCLayout As BCSideItemView
    Friend WithEvents trvMain As BCTreeView
    Friend WithEvents mnuMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuItemRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuObjectCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BusyIndicator As BusyIndicator

End Class
