<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBROperPaymentPlan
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
        Me.components = New System.ComponentModel.Container
        Me.lvwPaymentsPlan = New BCBaseViews.BCListView(Me.components)
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.mnuPaymentPlan = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAddEndPayment = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPaymentPlan.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(278, 215)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(365, 215)
        '
        'lvwPaymentsPlan
        '
        Me.lvwPaymentsPlan.AllowDrop = True
        Me.lvwPaymentsPlan.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvwPaymentsPlan.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvwPaymentsPlan.ContextMenuStrip = Me.mnuPaymentPlan
        Me.lvwPaymentsPlan.FullRowSelect = True
        Me.lvwPaymentsPlan.GridLines = True
        Me.lvwPaymentsPlan.HideSelection = False
        Me.lvwPaymentsPlan.Location = New System.Drawing.Point(4, 8)
        Me.lvwPaymentsPlan.Name = "lvwPaymentsPlan"
        Me.lvwPaymentsPlan.Size = New System.Drawing.Size(444, 200)
        Me.lvwPaymentsPlan.TabIndex = 101
        Me.lvwPaymentsPlan.UseCompatibleStateImageBehavior = False
        Me.lvwPaymentsPlan.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Data"
        Me.ColumnHeader1.Width = 86
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Suma"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader2.Width = 90
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Komentaras"
        Me.ColumnHeader3.Width = 252
        '
        'mnuPaymentPlan
        '
        Me.mnuPaymentPlan.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdd, Me.mnuAddEndPayment, Me.mnuEdit, Me.ToolStripSeparator1, Me.mnuDelete})
        Me.mnuPaymentPlan.Name = "mnuPaymentPlan"
        Me.mnuPaymentPlan.Size = New System.Drawing.Size(152, 98)
        '
        'mnuAdd
        '
        Me.mnuAdd.Name = "mnuAdd"
        Me.mnuAdd.Size = New System.Drawing.Size(151, 22)
        Me.mnuAdd.Text = "Pridėti"
        '
        'mnuAddEndPayment
        '
        Me.mnuAddEndPayment.Name = "mnuAddEndPayment"
        Me.mnuAddEndPayment.Size = New System.Drawing.Size(151, 22)
        Me.mnuAddEndPayment.Text = "Pridėti galutini"
        '
        'mnuEdit
        '
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(151, 22)
        Me.mnuEdit.Text = "Redaguoti"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(148, 6)
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(151, 22)
        Me.mnuDelete.Text = "Panaikinti"
        '
        'frmBROperPaymentPlan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(453, 242)
        Me.Controls.Add(Me.lvwPaymentsPlan)
        Me.Name = "frmBROperPaymentPlan"
        Me.Text = "Apmokėjimo planas"
        Me.Controls.SetChildIndex(Me.lvwPaymentsPlan, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.mnuPaymentPlan.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwPaymentsPlan As BCBaseViews.BCListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuPaymentPlan As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddEndPayment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
End Class
