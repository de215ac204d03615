<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DTContainer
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DTContainer))
        Me.mnuMainMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCloseTab = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuObjectCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuShow = New System.Windows.Forms.ToolStripMenuItem
        Me.separatorClose = New System.Windows.Forms.ToolStripSeparator
        Me.mnuCloseAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCloseAllButNotThis = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuCommon = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRegistrate = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUpdate = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLayoutOrder = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChangePasword = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSideViewBehavior = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSideViewBehavior_ListView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSideViewBehavior_Menu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuLanguage = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEnglishToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLithuanianToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRussianToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.lblUnregisteredCompany = New System.Windows.Forms.Label
        Me.DTtab = New BCViews.BCTabControl
        Me.mnuMainMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuMainMenu
        '
        Me.mnuMainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCloseTab, Me.mnuObjectCopy, Me.mnuShow, Me.separatorClose, Me.mnuCloseAll, Me.mnuCloseAllButNotThis, Me.mnuSeparator1, Me.mnuCommon})
        Me.mnuMainMenu.Name = "mnuMainMenu"
        resources.ApplyResources(Me.mnuMainMenu, "mnuMainMenu")
        '
        'mnuCloseTab
        '
        Me.mnuCloseTab.Name = "mnuCloseTab"
        resources.ApplyResources(Me.mnuCloseTab, "mnuCloseTab")
        '
        'mnuObjectCopy
        '
        resources.ApplyResources(Me.mnuObjectCopy, "mnuObjectCopy")
        Me.mnuObjectCopy.Name = "mnuObjectCopy"
        '
        'mnuShow
        '
        Me.mnuShow.Name = "mnuShow"
        resources.ApplyResources(Me.mnuShow, "mnuShow")
        '
        'separatorClose
        '
        Me.separatorClose.Name = "separatorClose"
        resources.ApplyResources(Me.separatorClose, "separatorClose")
        '
        'mnuCloseAll
        '
        Me.mnuCloseAll.Name = "mnuCloseAll"
        resources.ApplyResources(Me.mnuCloseAll, "mnuCloseAll")
        '
        'mnuCloseAllButNotThis
        '
        Me.mnuCloseAllButNotThis.Name = "mnuCloseAllButNotThis"
        resources.ApplyResources(Me.mnuCloseAllButNotThis, "mnuCloseAllButNotThis")
        '
        'mnuSeparator1
        '
        Me.mnuSeparator1.Name = "mnuSeparator1"
        resources.ApplyResources(Me.mnuSeparator1, "mnuSeparator1")
        '
        'mnuCommon
        '
        Me.mnuCommon.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRegistrate, Me.mnuUpdate, Me.mnuLayoutOrder, Me.mnuChangePasword, Me.ToolStripSeparator1, Me.mnuSideViewBehavior, Me.mnuSeparator2, Me.mnuLanguage})
        Me.mnuCommon.Name = "mnuCommon"
        resources.ApplyResources(Me.mnuCommon, "mnuCommon")
        '
        'mnuRegistrate
        '
        Me.mnuRegistrate.Name = "mnuRegistrate"
        resources.ApplyResources(Me.mnuRegistrate, "mnuRegistrate")
        '
        'mnuUpdate
        '
        Me.mnuUpdate.Name = "mnuUpdate"
        resources.ApplyResources(Me.mnuUpdate, "mnuUpdate")
        '
        'mnuLayoutOrder
        '
        Me.mnuLayoutOrder.Name = "mnuLayoutOrder"
        resources.ApplyResources(Me.mnuLayoutOrder, "mnuLayoutOrder")
        '
        'mnuChangePasword
        '
        Me.mnuChangePasword.Name = "mnuChangePasword"
        resources.ApplyResources(Me.mnuChangePasword, "mnuChangePasword")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'mnuSideViewBehavior
        '
        Me.mnuSideViewBehavior.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSideViewBehavior_ListView, Me.mnuSideViewBehavior_Menu})
        Me.mnuSideViewBehavior.Name = "mnuSideViewBehavior"
        resources.ApplyResources(Me.mnuSideViewBehavior, "mnuSideViewBehavior")
        '
        'mnuSideViewBehavior_ListView
        '
        Me.mnuSideViewBehavior_ListView.Name = "mnuSideViewBehavior_ListView"
        resources.ApplyResources(Me.mnuSideViewBehavior_ListView, "mnuSideViewBehavior_ListView")
        '
        'mnuSideViewBehavior_Menu
        '
        Me.mnuSideViewBehavior_Menu.Name = "mnuSideViewBehavior_Menu"
        resources.ApplyResources(Me.mnuSideViewBehavior_Menu, "mnuSideViewBehavior_Menu")
        '
        'mnuSeparator2
        '
        Me.mnuSeparator2.Name = "mnuSeparator2"
        resources.ApplyResources(Me.mnuSeparator2, "mnuSeparator2")
        '
        'mnuLanguage
        '
        Me.mnuLanguage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEnglishToolStripMenuItem, Me.mnuLithuanianToolStripMenuItem, Me.mnuRussianToolStripMenuItem})
        Me.mnuLanguage.Name = "mnuLanguage"
        resources.ApplyResources(Me.mnuLanguage, "mnuLanguage")
        '
        'mnuEnglishToolStripMenuItem
        '
        Me.mnuEnglishToolStripMenuItem.Name = "mnuEnglishToolStripMenuItem"
        resources.ApplyResources(Me.mnuEnglishToolStripMenuItem, "mnuEnglishToolStripMenuItem")
        Me.mnuEnglishToolStripMenuItem.Tag = "en-US"
        '
        'mnuLithuanianToolStripMenuItem
        '
        Me.mnuLithuanianToolStripMenuItem.Checked = True
        Me.mnuLithuanianToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuLithuanianToolStripMenuItem.Name = "mnuLithuanianToolStripMenuItem"
        resources.ApplyResources(Me.mnuLithuanianToolStripMenuItem, "mnuLithuanianToolStripMenuItem")
        Me.mnuLithuanianToolStripMenuItem.Tag = "lt-LT"
        '
        'mnuRussianToolStripMenuItem
        '
        Me.mnuRussianToolStripMenuItem.Name = "mnuRussianToolStripMenuItem"
        resources.ApplyResources(Me.mnuRussianToolStripMenuItem, "mnuRussianToolStripMenuItem")
        Me.mnuRussianToolStripMenuItem.Tag = "ru-RU"
        '
        'lblUnregisteredCompany
        '
        resources.ApplyResources(Me.lblUnregisteredCompany, "lblUnregisteredCompany")
        Me.lblUnregisteredCompany.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.lblUnregisteredCompany.Name = "lblUnregisteredCompany"
        '
        'DTtab
        '
        Me.DTtab.AllowDrop = True
        Me.DTtab.DisplayManager = BCViews.BCTabControl.TabControlDisplayManager.Framework
        resources.ApplyResources(Me.DTtab, "DTtab")
        Me.DTtab.Name = "DTtab"
        Me.DTtab.PageTitleFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.DTtab.ProfessionalRenderMode = enumProfessionalRenderMode.DefaultMode
        Me.DTtab.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.DTtab.SelectedIndex = 0
        Me.DTtab.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        '
        'DTContainer
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblUnregisteredCompany)
        Me.Controls.Add(Me.DTtab)
        Me.Name = "DTContainer"
        Me.mnuMainMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnuMainMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCloseAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCommon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRegistrate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLanguage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnglishToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLithuanianToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRussianToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLayoutOrder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCloseTab As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separatorClose As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DTtab As BCTabControl
    Friend WithEvents mnuObjectCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCloseAllButNotThis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblUnregisteredCompany As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSideViewBehavior As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSideViewBehavior_ListView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSideViewBehavior_Menu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChangePasword As System.Windows.Forms.ToolStripMenuItem

End Class
