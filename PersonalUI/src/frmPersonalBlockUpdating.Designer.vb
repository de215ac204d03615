<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalBlockUpdating
    Inherits BCViews.BCBaseUCSimple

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
        Me.BcLineWithLabel1 = New BCBaseViews.BCLineWithLabel()
        Me.lvwRows = New BCBaseViews.BCListView(Me.components)
        Me.mnuBlockUpdating = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBlockUpdating.SuspendLayout()
        Me.SuspendLayout()
        '
        'BcLineWithLabel1
        '
        Me.BcLineWithLabel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel1.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel1.LabelMargin = 5
        Me.BcLineWithLabel1.LabelText = "Darbo duomenų pakeitimų blokavimas"
        Me.BcLineWithLabel1.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel1.LineMargin = 3
        Me.BcLineWithLabel1.Location = New System.Drawing.Point(2, 23)
        Me.BcLineWithLabel1.Name = "BcLineWithLabel1"
        Me.BcLineWithLabel1.Size = New System.Drawing.Size(449, 13)
        Me.BcLineWithLabel1.TabIndex = 5
        '
        'lvwRows
        '
        Me.lvwRows.AllowDrop = True
        Me.lvwRows.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwRows.BackgroundText = ""
        Me.lvwRows.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwRows.BackgroundTextX = 5
        Me.lvwRows.BackgroundTextY = 50
        Me.lvwRows.BCObjectUIO = Nothing
        Me.lvwRows.ContextMenuStrip = Me.mnuBlockUpdating
        Me.lvwRows.EnableColumnAutoResize = False
        Me.lvwRows.EnableLineAutoNumeration = False
        Me.lvwRows.EnableMenuToDeskTop = False
        Me.lvwRows.EnablePrinting = True
        Me.lvwRows.FullRowSelect = True
        Me.lvwRows.GridLines = True
        Me.lvwRows.Header = ""
        Me.lvwRows.HideSelection = False
        Me.lvwRows.LabelTotalColumnIndex = 1
        Me.lvwRows.Location = New System.Drawing.Point(3, 41)
        Me.lvwRows.Name = "lvwRows"
        Me.lvwRows.ShowTotalRow = False
        Me.lvwRows.Size = New System.Drawing.Size(448, 332)
        Me.lvwRows.TabIndex = 6
        Me.lvwRows.UseCompatibleStateImageBehavior = False
        Me.lvwRows.View = System.Windows.Forms.View.Details
        '
        'mnuBlockUpdating
        '
        Me.mnuBlockUpdating.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEdit})
        Me.mnuBlockUpdating.Name = "mnuBlockUpdating"
        Me.mnuBlockUpdating.Size = New System.Drawing.Size(129, 26)
        '
        'mnuEdit
        '
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(128, 22)
        Me.mnuEdit.Text = "Redaguoti"
        '
        'frmPersonalBlockUpdating
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.lvwRows)
        Me.Controls.Add(Me.BcLineWithLabel1)
        Me.Name = "frmPersonalBlockUpdating"
        Me.Controls.SetChildIndex(Me.BcLineWithLabel1, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.lvwRows, 0)
        Me.mnuBlockUpdating.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BcLineWithLabel1 As BCBaseViews.BCLineWithLabel
    Friend WithEvents lvwRows As BCBaseViews.BCListView
    Friend WithEvents mnuBlockUpdating As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
End Class
