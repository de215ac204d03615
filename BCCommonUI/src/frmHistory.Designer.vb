<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHistory
    Inherits BCBaseViews.BCDialog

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
        components = New System.ComponentModel.Container
        Me.Button1 = New System.Windows.Forms.Button
        Me.lvwHistory = New BCBaseViews.BCListView(components)
        Me.mnuMain = New System.Windows.Forms.ContextMenuStrip(components)
        Me.mnuToDeskTop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(3, 215)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(86, 25)
        Me.Button1.TabIndex = 102
        Me.Button1.Text = "Uždaryti"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lvwHistory
        '
        Me.lvwHistory.AllowDrop = True
        Me.lvwHistory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwHistory.BCObjectUIO = Nothing
        Me.lvwHistory.ContextMenuStrip = Me.mnuMain
        Me.lvwHistory.EnablePrinting = True
        Me.lvwHistory.FullRowSelect = True
        Me.lvwHistory.GridLines = True
        Me.lvwHistory.Header = ""
        Me.lvwHistory.HideSelection = False
        Me.lvwHistory.Location = New System.Drawing.Point(3, 5)
        Me.lvwHistory.Name = "lvwHistory"
        Me.lvwHistory.Size = New System.Drawing.Size(381, 204)
        Me.lvwHistory.TabIndex = 103
        Me.lvwHistory.UseCompatibleStateImageBehavior = False
        Me.lvwHistory.View = System.Windows.Forms.View.Details
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToDeskTop})
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(126, 26)
        '
        'mnuToDeskTop
        '
        Me.mnuToDeskTop.Name = "mnuToDeskTop"
        Me.mnuToDeskTop.Size = New System.Drawing.Size(152, 22)
        Me.mnuToDeskTop.Text = "Parodyti"
        '
        'frmHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(386, 242)
        Me.Controls.Add(Me.lvwHistory)
        Me.Controls.Add(Me.Button1)
        Me.Name = "frmHistory"
        Me.Text = "Istorija"
        Me.Controls.SetChildIndex(Me.Button1, 0)
        Me.Controls.SetChildIndex(Me.lvwHistory, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.mnuMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lvwHistory As BCBaseViews.BCListView
    Friend WithEvents mnuMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuToDeskTop As System.Windows.Forms.ToolStripMenuItem
End Class
