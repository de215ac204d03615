<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PeriodicalActionsView
    Inherits BCViews.BCBaseUCSimple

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
        Me.components = New System.ComponentModel.Container
        Me.BcLineWithLabel1 = New BCBaseViews.BCLineWithLabel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.lvwPeriodicalActions = New BCBaseViews.BCListView(Me.components)
        Me.mnuActions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlDescription = New System.Windows.Forms.Panel
        Me.BcLineWithLabel2 = New BCBaseViews.BCLineWithLabel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblDescription = New System.Windows.Forms.Label
        Me.pnlHistory = New System.Windows.Forms.Panel
        Me.lvwHistory = New BCBaseViews.BCListView(Me.components)
        Me.BcLineWithLabel3 = New BCBaseViews.BCLineWithLabel
        Me.lblState = New System.Windows.Forms.Label
        Me.mnuService = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuServiceTurnOn = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuServiceTurnOff = New System.Windows.Forms.ToolStripMenuItem
        Me.TableLayoutPanel1.SuspendLayout()
        Me.mnuActions.SuspendLayout()
        Me.pnlDescription.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnlHistory.SuspendLayout()
        Me.mnuService.SuspendLayout()
        Me.SuspendLayout()
        '
        'BcLineWithLabel1
        '
        Me.BcLineWithLabel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel1.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel1.LabelMargin = 5
        Me.BcLineWithLabel1.LabelText = "Periodiškai vykdomos operacijos"
        Me.BcLineWithLabel1.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel1.LineMargin = 3
        Me.BcLineWithLabel1.Location = New System.Drawing.Point(3, 34)
        Me.BcLineWithLabel1.Name = "BcLineWithLabel1"
        Me.BcLineWithLabel1.Size = New System.Drawing.Size(448, 13)
        Me.BcLineWithLabel1.TabIndex = 5
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lvwPeriodicalActions, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlDescription, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlHistory, 0, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 53)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(448, 320)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'lvwPeriodicalActions
        '
        Me.lvwPeriodicalActions.AllowDrop = True
        Me.lvwPeriodicalActions.BackgroundText = ""
        Me.lvwPeriodicalActions.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwPeriodicalActions.BackgroundTextX = 5
        Me.lvwPeriodicalActions.BackgroundTextY = 50
        Me.lvwPeriodicalActions.BCObjectUIO = Nothing
        Me.lvwPeriodicalActions.ContextMenuStrip = Me.mnuActions
        Me.lvwPeriodicalActions.DependentRowContextMenuStrip = Nothing
        Me.lvwPeriodicalActions.DependentRowForingKey = Nothing
        Me.lvwPeriodicalActions.DependentTableName = Nothing
        Me.lvwPeriodicalActions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwPeriodicalActions.FullRowSelect = True
        Me.lvwPeriodicalActions.GridLines = True
        Me.lvwPeriodicalActions.HideSelection = False
        Me.lvwPeriodicalActions.Location = New System.Drawing.Point(3, 3)
        Me.lvwPeriodicalActions.Name = "lvwPeriodicalActions"
        Me.lvwPeriodicalActions.RowKey = Nothing
        Me.lvwPeriodicalActions.Size = New System.Drawing.Size(442, 104)
        Me.lvwPeriodicalActions.TabIndex = 0
        Me.lvwPeriodicalActions.UseCompatibleStateImageBehavior = False
        Me.lvwPeriodicalActions.View = System.Windows.Forms.View.Details
        '
        'mnuActions
        '
        Me.mnuActions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEdit})
        Me.mnuActions.Name = "mnuActions"
        Me.mnuActions.Size = New System.Drawing.Size(153, 48)
        '
        'mnuEdit
        '
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(152, 22)
        Me.mnuEdit.Text = "Redaguoti"
        '
        'pnlDescription
        '
        Me.pnlDescription.Controls.Add(Me.BcLineWithLabel2)
        Me.pnlDescription.Controls.Add(Me.GroupBox1)
        Me.pnlDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDescription.Location = New System.Drawing.Point(3, 113)
        Me.pnlDescription.Name = "pnlDescription"
        Me.pnlDescription.Size = New System.Drawing.Size(442, 94)
        Me.pnlDescription.TabIndex = 1
        '
        'BcLineWithLabel2
        '
        Me.BcLineWithLabel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel2.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel2.LabelMargin = 5
        Me.BcLineWithLabel2.LabelText = "Pažymėtos operacijos paaiškinimas"
        Me.BcLineWithLabel2.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel2.LineMargin = 3
        Me.BcLineWithLabel2.Location = New System.Drawing.Point(8, 6)
        Me.BcLineWithLabel2.Name = "BcLineWithLabel2"
        Me.BcLineWithLabel2.Size = New System.Drawing.Size(431, 13)
        Me.BcLineWithLabel2.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblDescription)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 25)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(431, 66)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'lblDescription
        '
        Me.lblDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDescription.Location = New System.Drawing.Point(3, 16)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(425, 47)
        Me.lblDescription.TabIndex = 1
        '
        'pnlHistory
        '
        Me.pnlHistory.Controls.Add(Me.lvwHistory)
        Me.pnlHistory.Controls.Add(Me.BcLineWithLabel3)
        Me.pnlHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlHistory.Location = New System.Drawing.Point(3, 213)
        Me.pnlHistory.Name = "pnlHistory"
        Me.pnlHistory.Size = New System.Drawing.Size(442, 104)
        Me.pnlHistory.TabIndex = 2
        '
        'lvwHistory
        '
        Me.lvwHistory.AllowDrop = True
        Me.lvwHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwHistory.BackgroundText = ""
        Me.lvwHistory.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwHistory.BackgroundTextX = 5
        Me.lvwHistory.BackgroundTextY = 50
        Me.lvwHistory.BCObjectUIO = Nothing
        Me.lvwHistory.DependentRowContextMenuStrip = Nothing
        Me.lvwHistory.DependentRowForingKey = Nothing
        Me.lvwHistory.DependentTableName = Nothing
        Me.lvwHistory.FullRowSelect = True
        Me.lvwHistory.GridLines = True
        Me.lvwHistory.HideSelection = False
        Me.lvwHistory.Location = New System.Drawing.Point(3, 23)
        Me.lvwHistory.Name = "lvwHistory"
        Me.lvwHistory.RowKey = Nothing
        Me.lvwHistory.Size = New System.Drawing.Size(436, 78)
        Me.lvwHistory.TabIndex = 1
        Me.lvwHistory.UseCompatibleStateImageBehavior = False
        Me.lvwHistory.View = System.Windows.Forms.View.Details
        '
        'BcLineWithLabel3
        '
        Me.BcLineWithLabel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel3.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel3.LabelMargin = 5
        Me.BcLineWithLabel3.LabelText = "Pažymėtos operacijos klaidos"
        Me.BcLineWithLabel3.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel3.LineMargin = 3
        Me.BcLineWithLabel3.Location = New System.Drawing.Point(8, 4)
        Me.BcLineWithLabel3.Name = "BcLineWithLabel3"
        Me.BcLineWithLabel3.Size = New System.Drawing.Size(431, 13)
        Me.BcLineWithLabel3.TabIndex = 0
        '
        'lblState
        '
        Me.lblState.AutoSize = True
        Me.lblState.ContextMenuStrip = Me.mnuService
        Me.lblState.Location = New System.Drawing.Point(10, 10)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(28, 13)
        Me.lblState.TabIndex = 7
        Me.lblState.Text = "Text"
        '
        'mnuService
        '
        Me.mnuService.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuServiceTurnOn, Me.mnuServiceTurnOff})
        Me.mnuService.Name = "mnuService"
        Me.mnuService.Size = New System.Drawing.Size(114, 48)
        '
        'mnuServiceTurnOn
        '
        Me.mnuServiceTurnOn.Name = "mnuServiceTurnOn"
        Me.mnuServiceTurnOn.Size = New System.Drawing.Size(113, 22)
        Me.mnuServiceTurnOn.Text = "Įjungti"
        '
        'mnuServiceTurnOff
        '
        Me.mnuServiceTurnOff.Name = "mnuServiceTurnOff"
        Me.mnuServiceTurnOff.Size = New System.Drawing.Size(113, 22)
        Me.mnuServiceTurnOff.Text = "Išjungti"
        '
        'PeriodicalActionsView
        '
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.BcLineWithLabel1)
        Me.Name = "PeriodicalActionsView"
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.BcLineWithLabel1, 0)
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.Controls.SetChildIndex(Me.lblState, 0)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.mnuActions.ResumeLayout(False)
        Me.pnlDescription.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.pnlHistory.ResumeLayout(False)
        Me.mnuService.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BcLineWithLabel1 As BCBaseViews.BCLineWithLabel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lvwPeriodicalActions As BCBaseViews.BCListView
    Friend WithEvents pnlDescription As System.Windows.Forms.Panel
    Friend WithEvents mnuActions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BcLineWithLabel2 As BCBaseViews.BCLineWithLabel
    Friend WithEvents pnlHistory As System.Windows.Forms.Panel
    Friend WithEvents lvwHistory As BCBaseViews.BCListView
    Friend WithEvents BcLineWithLabel3 As BCBaseViews.BCLineWithLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents mnuService As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuServiceTurnOn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuServiceTurnOff As System.Windows.Forms.ToolStripMenuItem
End Class
