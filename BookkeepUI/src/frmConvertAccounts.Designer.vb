<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConvertAccounts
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
        Me.lvwAccounts = New BCBaseViews.BCListView(Me.components)
        Me.mnuConvertAccounts = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuOpenForm = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuConvertAutomatically = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.btnConvert = New System.Windows.Forms.Button
        Me.btnRestore = New System.Windows.Forms.Button
        Me.mnuConvertAccounts.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvwAccounts
        '
        Me.lvwAccounts.AllowDrop = True
        Me.lvwAccounts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwAccounts.BCObjectUIO = Nothing
        Me.lvwAccounts.ContextMenuStrip = Me.mnuConvertAccounts
        Me.lvwAccounts.EnableColumnAutoResize = False
        Me.lvwAccounts.EnableLineAutoNumeration = False
        Me.lvwAccounts.EnableMenuToDeskTop = False
        Me.lvwAccounts.EnablePrinting = True
        Me.lvwAccounts.FullRowSelect = True
        Me.lvwAccounts.GridLines = True
        Me.lvwAccounts.Header = ""
        Me.lvwAccounts.HideSelection = False
        Me.lvwAccounts.LabelTotalColumnIndex = 1
        Me.lvwAccounts.Location = New System.Drawing.Point(4, 28)
        Me.lvwAccounts.Name = "lvwAccounts"
        Me.lvwAccounts.ShowTotalRow = False
        Me.lvwAccounts.Size = New System.Drawing.Size(446, 314)
        Me.lvwAccounts.TabIndex = 5
        Me.lvwAccounts.UseCompatibleStateImageBehavior = False
        Me.lvwAccounts.View = System.Windows.Forms.View.Details
        '
        'mnuConvertAccounts
        '
        Me.mnuConvertAccounts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOpenForm, Me.mnuConvertAutomatically, Me.mnuRefresh})
        Me.mnuConvertAccounts.Name = "mnuConvertAccounts"
        Me.mnuConvertAccounts.Size = New System.Drawing.Size(193, 92)
        '
        'mnuOpenForm
        '
        Me.mnuOpenForm.Name = "mnuOpenForm"
        Me.mnuOpenForm.Size = New System.Drawing.Size(192, 22)
        Me.mnuOpenForm.Text = "Nustatyti"
        '
        'mnuConvertAutomatically
        '
        Me.mnuConvertAutomatically.Name = "mnuConvertAutomatically"
        Me.mnuConvertAutomatically.Size = New System.Drawing.Size(192, 22)
        Me.mnuConvertAutomatically.Text = "Nustatyti automatiškai"
        '
        'mnuRefresh
        '
        Me.mnuRefresh.Name = "mnuRefresh"
        Me.mnuRefresh.Size = New System.Drawing.Size(192, 22)
        Me.mnuRefresh.Text = "Atnaujinti"
        '
        'btnConvert
        '
        Me.btnConvert.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnConvert.Location = New System.Drawing.Point(4, 348)
        Me.btnConvert.Name = "btnConvert"
        Me.btnConvert.Size = New System.Drawing.Size(86, 25)
        Me.btnConvert.TabIndex = 6
        Me.btnConvert.Text = "Konvertuoti"
        Me.btnConvert.UseVisualStyleBackColor = True
        '
        'btnRestore
        '
        Me.btnRestore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRestore.Enabled = False
        Me.btnRestore.Location = New System.Drawing.Point(362, 348)
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Size = New System.Drawing.Size(86, 25)
        Me.btnRestore.TabIndex = 8
        Me.btnRestore.Text = "Atstatyti DB"
        Me.btnRestore.UseVisualStyleBackColor = True
        '
        'frmConvertAccounts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.lvwAccounts)
        Me.Controls.Add(Me.btnConvert)
        Me.Controls.Add(Me.btnRestore)
        Me.Name = "frmConvertAccounts"
        Me.Controls.SetChildIndex(Me.btnRestore, 0)
        Me.Controls.SetChildIndex(Me.btnConvert, 0)
        Me.Controls.SetChildIndex(Me.lvwAccounts, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.mnuConvertAccounts.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwAccounts As BCBaseViews.BCListView
    Friend WithEvents btnConvert As System.Windows.Forms.Button
    Friend WithEvents btnRestore As System.Windows.Forms.Button
    Friend WithEvents mnuConvertAccounts As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuOpenForm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConvertAutomatically As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRefresh As System.Windows.Forms.ToolStripMenuItem

End Class
