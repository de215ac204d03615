<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStaffParentChangingPreview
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
        Me.btnFill = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lvwHistory = New BCBaseViews.BCListView(Me.components)
        Me.mnuActions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAction_Restore = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuActions.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(520, 0)
        '
        'btnFill
        '
        Me.btnFill.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFill.Location = New System.Drawing.Point(6, 336)
        Me.btnFill.Name = "btnFill"
        Me.btnFill.Size = New System.Drawing.Size(86, 25)
        Me.btnFill.TabIndex = 74
        Me.btnFill.Text = "Užpildyti"
        Me.btnFill.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(241, 13)
        Me.Label1.TabIndex = 75
        Me.Label1.Text = "Pakeistų etato sąrašo objektų pavaldumų sąrašas"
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
        Me.lvwHistory.ContextMenuStrip = Me.mnuActions
        Me.lvwHistory.EnableColumnAutoResize = False
        Me.lvwHistory.EnableLineAutoNumeration = False
        Me.lvwHistory.EnableMenuToDeskTop = False
        Me.lvwHistory.EnablePrinting = True
        Me.lvwHistory.FullRowSelect = True
        Me.lvwHistory.GridLines = True
        Me.lvwHistory.Header = ""
        Me.lvwHistory.HideSelection = False
        Me.lvwHistory.LabelTotalColumnIndex = 1
        Me.lvwHistory.Location = New System.Drawing.Point(7, 31)
        Me.lvwHistory.MultiSelect = False
        Me.lvwHistory.Name = "lvwHistory"
        Me.lvwHistory.ShowTotalRow = False
        Me.lvwHistory.Size = New System.Drawing.Size(529, 302)
        Me.lvwHistory.TabIndex = 76
        Me.lvwHistory.UseCompatibleStateImageBehavior = False
        Me.lvwHistory.View = System.Windows.Forms.View.Details
        '
        'mnuActions
        '
        Me.mnuActions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAction_Restore})
        Me.mnuActions.Name = "mnuActions"
        Me.mnuActions.Size = New System.Drawing.Size(181, 26)
        '
        'mnuAction_Restore
        '
        Me.mnuAction_Restore.Name = "mnuAction_Restore"
        Me.mnuAction_Restore.Size = New System.Drawing.Size(180, 22)
        Me.mnuAction_Restore.Text = "Atstatyti pavaldumą"
        '
        'frmStaffParentChangingPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.lvwHistory)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnFill)
        Me.Name = "frmStaffParentChangingPreview"
        Me.Size = New System.Drawing.Size(542, 367)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnFill, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.lvwHistory, 0)
        Me.mnuActions.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnFill As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lvwHistory As BCBaseViews.BCListView
    Friend WithEvents mnuActions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAction_Restore As System.Windows.Forms.ToolStripMenuItem

End Class
