<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBCReport3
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBCReport3))
        Me.pnReportHeader = New System.Windows.Forms.Panel()
        Me.lvwReport = New BCBaseViews.BCListView(Me.components)
        Me.mnuReport = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuExportToWord = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnFill = New System.Windows.Forms.Button()
        Me.pnParameters = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnFilter = New BCViews.BCButton()
        Me.txtSGroup = New BCViews.txtSelect()
        Me.BcElapsedTimer1 = New BCBaseViews.BCElapsedTimer()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.mnuReport.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        '
        'btnNew
        '
        resources.ApplyResources(Me.btnNew, "btnNew")
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        '
        'pnReportHeader
        '
        resources.ApplyResources(Me.pnReportHeader, "pnReportHeader")
        Me.pnReportHeader.Name = "pnReportHeader"
        '
        'lvwReport
        '
        Me.lvwReport.AllowDrop = True
        resources.ApplyResources(Me.lvwReport, "lvwReport")
        Me.lvwReport.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwReport.BackgroundTextX = 5
        Me.lvwReport.BackgroundTextY = 50
        Me.lvwReport.BCObjectUIO = Nothing
        Me.lvwReport.ContextMenuStrip = Me.mnuReport
        Me.lvwReport.DependentRowContextMenuStrip = Nothing
        Me.lvwReport.DependentRowForingKey = Nothing
        Me.lvwReport.DependentTableName = Nothing
        Me.lvwReport.EnableMenuToDeskTop = True
        Me.lvwReport.EnableSaveColumnWidth = False
        Me.lvwReport.FullRowSelect = True
        Me.lvwReport.GridLines = True
        Me.lvwReport.HideSelection = False
        Me.lvwReport.Name = "lvwReport"
        Me.lvwReport.RowKey = Nothing
        Me.lvwReport.UseCompatibleStateImageBehavior = False
        Me.lvwReport.UseInternalImageList = False
        Me.lvwReport.View = System.Windows.Forms.View.Details
        '
        'mnuReport
        '
        Me.mnuReport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExportToWord})
        Me.mnuReport.Name = "mnuReport"
        resources.ApplyResources(Me.mnuReport, "mnuReport")
        '
        'mnuExportToWord
        '
        Me.mnuExportToWord.Name = "mnuExportToWord"
        resources.ApplyResources(Me.mnuExportToWord, "mnuExportToWord")
        '
        'btnFill
        '
        resources.ApplyResources(Me.btnFill, "btnFill")
        Me.btnFill.Name = "btnFill"
        Me.btnFill.UseVisualStyleBackColor = True
        '
        'pnParameters
        '
        resources.ApplyResources(Me.pnParameters, "pnParameters")
        Me.pnParameters.BackColor = System.Drawing.SystemColors.Control
        Me.pnParameters.Name = "pnParameters"
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.pnParameters)
        Me.GroupBox1.Controls.Add(Me.btnFilter)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnFilter
        '
        resources.ApplyResources(Me.btnFilter, "btnFilter")
        Me.btnFilter.BCButtonAppearance = CType(10, BCViews.BCButton.BCButtonStyle)
        Me.btnFilter.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnFilter.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnFilter.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.PenWidth = 2.0!
        Me.btnFilter.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnFilter.UseVisualStyleBackColor = True
        '
        'txtSGroup
        '
        Me.txtSGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.BottomFull
        Me.txtSGroup.AllowNull = True
        resources.ApplyResources(Me.txtSGroup, "txtSGroup")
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
        Me.txtSGroup.IsValid = True
        Me.txtSGroup.MultiObject = False
        Me.txtSGroup.Name = "txtSGroup"
        Me.txtSGroup.NewObjectCloseAfterSave = True
        Me.txtSGroup.NewObjectCreateEnable = False
        Me.txtSGroup.Objects = Nothing
        Me.txtSGroup.ParentControl = Nothing
        Me.txtSGroup.SelectedObject = Nothing
        Me.txtSGroup.SelectedRow = Nothing
        Me.txtSGroup.SelectEnable = True
        Me.txtSGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.OnlyScope
        Me.txtSGroup.ShowButtonAdd = False
        Me.txtSGroup.ShowButtonClear = True
        Me.txtSGroup.ShowButtonSelect = True
        Me.txtSGroup.ShowCheckBox = False
        Me.txtSGroup.ShowFullPath = False
        Me.txtSGroup.ShowLabel = True
        Me.txtSGroup.SQLCommandParameters = Nothing
        Me.txtSGroup.SQLCommandText = Nothing
        '
        'BcElapsedTimer1
        '
        resources.ApplyResources(Me.BcElapsedTimer1, "BcElapsedTimer1")
        Me.BcElapsedTimer1.ElapsedTime = 0
        Me.BcElapsedTimer1.EmptyInRunTime = True
        Me.BcElapsedTimer1.Name = "BcElapsedTimer1"
        '
        'btnPrint
        '
        Me.btnPrint.AllowDrop = True
        resources.ApplyResources(Me.btnPrint, "btnPrint")
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'frmBCReport3
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.BcElapsedTimer1)
        Me.Controls.Add(Me.txtSGroup)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.pnReportHeader)
        Me.Controls.Add(Me.lvwReport)
        Me.Controls.Add(Me.btnFill)
        Me.Name = "frmBCReport3"
        Me.Controls.SetChildIndex(Me.btnFill, 0)
        Me.Controls.SetChildIndex(Me.lvwReport, 0)
        Me.Controls.SetChildIndex(Me.pnReportHeader, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.txtSGroup, 0)
        Me.Controls.SetChildIndex(Me.BcElapsedTimer1, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.btnPrint, 0)
        Me.mnuReport.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnReportHeader As System.Windows.Forms.Panel
    Friend WithEvents lvwReport As BCBaseViews.BCListView
    Friend WithEvents btnFill As System.Windows.Forms.Button
    Friend WithEvents pnParameters As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnFilter As BCViews.BCButton
    Friend WithEvents txtSGroup As BCViews.txtSelect
    Friend WithEvents BcElapsedTimer1 As BCBaseViews.BCElapsedTimer
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents mnuReport As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuExportToWord As System.Windows.Forms.ToolStripMenuItem
End Class
