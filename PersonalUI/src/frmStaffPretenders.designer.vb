<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStaffPretenders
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
        Me.lvwPretenders = New BCBaseViews.BCListView(Me.components)
        Me.mnuPretenders = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPretenders_Edit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPretenders_Add = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPretenders_Delete = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPretenders_AddToUsers = New System.Windows.Forms.ToolStripMenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.mnuPretenders_Refresh = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPretenders.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(506, 0)
        '
        'lvwPretenders
        '
        Me.lvwPretenders.AllowDrop = True
        Me.lvwPretenders.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwPretenders.BackgroundText = ""
        Me.lvwPretenders.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwPretenders.BackgroundTextX = 5
        Me.lvwPretenders.BackgroundTextY = 50
        Me.lvwPretenders.BCObjectUIO = Nothing
        Me.lvwPretenders.ContextMenuStrip = Me.mnuPretenders
        Me.lvwPretenders.EnableColumnAutoResize = False
        Me.lvwPretenders.EnableLineAutoNumeration = False
        Me.lvwPretenders.EnableMenuToDeskTop = False
        Me.lvwPretenders.EnablePrinting = True
        Me.lvwPretenders.FullRowSelect = True
        Me.lvwPretenders.GridLines = True
        Me.lvwPretenders.Header = ""
        Me.lvwPretenders.HideSelection = False
        Me.lvwPretenders.LabelTotalColumnIndex = 1
        Me.lvwPretenders.Location = New System.Drawing.Point(0, 50)
        Me.lvwPretenders.MultiSelect = False
        Me.lvwPretenders.Name = "lvwPretenders"
        Me.lvwPretenders.ShowTotalRow = False
        Me.lvwPretenders.Size = New System.Drawing.Size(526, 325)
        Me.lvwPretenders.TabIndex = 77
        Me.lvwPretenders.UseCompatibleStateImageBehavior = False
        Me.lvwPretenders.View = System.Windows.Forms.View.Details
        '
        'mnuPretenders
        '
        Me.mnuPretenders.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPretenders_Edit, Me.mnuPretenders_Add, Me.mnuPretenders_Delete, Me.mnuPretenders_AddToUsers, Me.mnuPretenders_Refresh})
        Me.mnuPretenders.Name = "mnuActions"
        Me.mnuPretenders.Size = New System.Drawing.Size(217, 114)
        '
        'mnuPretenders_Edit
        '
        Me.mnuPretenders_Edit.Name = "mnuPretenders_Edit"
        Me.mnuPretenders_Edit.Size = New System.Drawing.Size(216, 22)
        Me.mnuPretenders_Edit.Text = "Parodyti"
        '
        'mnuPretenders_Add
        '
        Me.mnuPretenders_Add.Name = "mnuPretenders_Add"
        Me.mnuPretenders_Add.Size = New System.Drawing.Size(216, 22)
        Me.mnuPretenders_Add.Text = "Pridėti"
        '
        'mnuPretenders_Delete
        '
        Me.mnuPretenders_Delete.Name = "mnuPretenders_Delete"
        Me.mnuPretenders_Delete.Size = New System.Drawing.Size(216, 22)
        Me.mnuPretenders_Delete.Text = "Panaikinti"
        '
        'mnuPretenders_AddToUsers
        '
        Me.mnuPretenders_AddToUsers.Name = "mnuPretenders_AddToUsers"
        Me.mnuPretenders_AddToUsers.Size = New System.Drawing.Size(216, 22)
        Me.mnuPretenders_AddToUsers.Text = "Perkelti į darbuotojų sąrašą"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 13)
        Me.Label1.TabIndex = 79
        Me.Label1.Text = "Pretendentų sąrašas"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 80
        Me.Label2.Text = "Pareigybė"
        '
        'txtTitle
        '
        Me.txtTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle.Enabled = False
        Me.txtTitle.Location = New System.Drawing.Point(69, 3)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(430, 20)
        Me.txtTitle.TabIndex = 81
        '
        'mnuPretenders_Refresh
        '
        Me.mnuPretenders_Refresh.Name = "mnuPretenders_Refresh"
        Me.mnuPretenders_Refresh.Size = New System.Drawing.Size(216, 22)
        Me.mnuPretenders_Refresh.Text = "Atnaujinti"
        '
        'frmStaffPretenders
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lvwPretenders)
        Me.Name = "frmStaffPretenders"
        Me.Size = New System.Drawing.Size(528, 376)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.lvwPretenders, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.txtTitle, 0)
        Me.mnuPretenders.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvwPretenders As BCBaseViews.BCListView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents mnuPretenders As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPretenders_Add As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPretenders_Edit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPretenders_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPretenders_AddToUsers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPretenders_Refresh As System.Windows.Forms.ToolStripMenuItem

End Class
