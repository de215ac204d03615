<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucBRTemplates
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucBRTemplates))
    Me.lvwTemplates = New BCBaseViews.BCListView(Me.components)
    Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.mnuTemplate = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnuTemplate.SuspendLayout()
    Me.SuspendLayout()
    '
    'lvwTemplates
    '
    resources.ApplyResources(Me.lvwTemplates, "lvwTemplates")
    Me.lvwTemplates.AllowDrop = True
    Me.lvwTemplates.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
    Me.lvwTemplates.BackgroundTextX = 5
    Me.lvwTemplates.BackgroundTextY = 50
    Me.lvwTemplates.BCObjectUIO = Nothing
    Me.lvwTemplates.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader3, Me.ColumnHeader4})
    Me.lvwTemplates.ContextMenuStrip = Me.mnuTemplate
    Me.lvwTemplates.EnableColumnAutoResize = False
    Me.lvwTemplates.EnableLineAutoNumeration = False
    Me.lvwTemplates.EnableMenuToDeskTop = False
    Me.lvwTemplates.EnablePrinting = True
    Me.lvwTemplates.FullRowSelect = True
    Me.lvwTemplates.GridLines = True
    Me.lvwTemplates.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
    Me.lvwTemplates.HideSelection = False
    Me.lvwTemplates.LabelTotalColumnIndex = 1
    Me.lvwTemplates.Name = "lvwTemplates"
    Me.lvwTemplates.ShowTotalRow = False
    Me.lvwTemplates.UseCompatibleStateImageBehavior = False
    Me.lvwTemplates.View = System.Windows.Forms.View.Details
    '
    'ColumnHeader1
    '
    resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
    '
    'ColumnHeader3
    '
    resources.ApplyResources(Me.ColumnHeader3, "ColumnHeader3")
    '
    'ColumnHeader4
    '
    resources.ApplyResources(Me.ColumnHeader4, "ColumnHeader4")
    '
    'mnuTemplate
    '
    resources.ApplyResources(Me.mnuTemplate, "mnuTemplate")
    Me.mnuTemplate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEdit, Me.mnuDelete})
    Me.mnuTemplate.Name = "mnuTemplate"
    '
    'mnuEdit
    '
    resources.ApplyResources(Me.mnuEdit, "mnuEdit")
    Me.mnuEdit.Name = "mnuEdit"
    '
    'mnuDelete
    '
    resources.ApplyResources(Me.mnuDelete, "mnuDelete")
    Me.mnuDelete.Name = "mnuDelete"
    '
    'ucBRTemplates
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.lvwTemplates)
    Me.Name = "ucBRTemplates"
    Me.mnuTemplate.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents lvwTemplates As BCBaseViews.BCListView
  Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
  Friend WithEvents mnuTemplate As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem

End Class
