<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGoodPackCopy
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lvwPacks = New BCBaseViews.BCListView(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkOnlyEmpty = New System.Windows.Forms.CheckBox
        Me.txtGoodsGroup = New BCViews.txtSelect
        Me.lvwGoods = New BCBaseViews.BCListView(Me.components)
        Me.btnFill = New System.Windows.Forms.Button
        Me.mnuPackCopy = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDeselectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.mnuPackCopy.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(273, 371)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(360, 371)
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lvwPacks)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(444, 114)
        Me.GroupBox1.TabIndex = 101
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Pakuotės"
        '
        'lvwPacks
        '
        Me.lvwPacks.AllowDrop = True
        Me.lvwPacks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwPacks.BackgroundText = ""
        Me.lvwPacks.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwPacks.BackgroundTextX = 5
        Me.lvwPacks.BackgroundTextY = 50
        Me.lvwPacks.BCObjectUIO = Nothing
        Me.lvwPacks.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwPacks.CheckBoxes = True
        Me.lvwPacks.EnableColumnAutoResize = False
        Me.lvwPacks.EnableLineAutoNumeration = False
        Me.lvwPacks.EnableMenuToDeskTop = False
        Me.lvwPacks.EnablePrinting = True
        Me.lvwPacks.FullRowSelect = True
        Me.lvwPacks.GridLines = True
        Me.lvwPacks.Header = ""
        Me.lvwPacks.HideSelection = False
        Me.lvwPacks.LabelTotalColumnIndex = 1
        Me.lvwPacks.Location = New System.Drawing.Point(3, 18)
        Me.lvwPacks.Name = "lvwPacks"
        Me.lvwPacks.ShowTotalRow = False
        Me.lvwPacks.Size = New System.Drawing.Size(437, 91)
        Me.lvwPacks.TabIndex = 0
        Me.lvwPacks.UseCompatibleStateImageBehavior = False
        Me.lvwPacks.View = System.Windows.Forms.View.Details
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkOnlyEmpty)
        Me.GroupBox2.Controls.Add(Me.txtGoodsGroup)
        Me.GroupBox2.Controls.Add(Me.lvwGoods)
        Me.GroupBox2.Location = New System.Drawing.Point(2, 123)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(444, 243)
        Me.GroupBox2.TabIndex = 102
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Prekių pasirinkimas"
        '
        'chkOnlyEmpty
        '
        Me.chkOnlyEmpty.AutoSize = True
        Me.chkOnlyEmpty.Checked = True
        Me.chkOnlyEmpty.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOnlyEmpty.Location = New System.Drawing.Point(85, 37)
        Me.chkOnlyEmpty.Name = "chkOnlyEmpty"
        Me.chkOnlyEmpty.Size = New System.Drawing.Size(153, 17)
        Me.chkOnlyEmpty.TabIndex = 103
        Me.chkOnlyEmpty.Text = "Rodyti prekes be pakuočių"
        Me.chkOnlyEmpty.UseVisualStyleBackColor = True
        '
        'txtGoodsGroup
        '
        Me.txtGoodsGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Right
        Me.txtGoodsGroup.AllowNull = True
        Me.txtGoodsGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGoodsGroup.AutoComplete = False
        Me.txtGoodsGroup.AutoCompleteProcedure = ""
        Me.txtGoodsGroup.BCObjectUIO = Nothing
        Me.txtGoodsGroup.ColumnName = "ParentId"
        Me.txtGoodsGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtGoodsGroup.LabelText = "Prekių grupė"
        Me.txtGoodsGroup.Location = New System.Drawing.Point(4, 14)
        Me.txtGoodsGroup.MultiObject = False
        Me.txtGoodsGroup.Name = "txtGoodsGroup"
        Me.txtGoodsGroup.NewObjectCloseAfterSave = True
        Me.txtGoodsGroup.NewObjectCreateEnable = False
        Me.txtGoodsGroup.Objects = Nothing
        Me.txtGoodsGroup.ParentControl = Nothing
        Me.txtGoodsGroup.SelectEnable = True
        Me.txtGoodsGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.doNotCare
        Me.txtGoodsGroup.ShowButtonAdd = False
        Me.txtGoodsGroup.ShowButtonClear = True
        Me.txtGoodsGroup.ShowButtonSelect = True
        Me.txtGoodsGroup.ShowCheckBox = False
        Me.txtGoodsGroup.ShowFullPath = False
        Me.txtGoodsGroup.ShowLabel = True
        Me.txtGoodsGroup.Size = New System.Drawing.Size(437, 20)
        Me.txtGoodsGroup.SQLCommandParameters = Nothing
        Me.txtGoodsGroup.SQLCommandText = Nothing
        Me.txtGoodsGroup.TabIndex = 102
        Me.txtGoodsGroup.TextBoxLeftMargin = 80
        '
        'lvwGoods
        '
        Me.lvwGoods.AllowDrop = True
        Me.lvwGoods.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwGoods.BackgroundText = ""
        Me.lvwGoods.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwGoods.BackgroundTextX = 5
        Me.lvwGoods.BackgroundTextY = 50
        Me.lvwGoods.BCObjectUIO = Nothing
        Me.lvwGoods.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwGoods.CheckBoxes = True
        Me.lvwGoods.ContextMenuStrip = Me.mnuPackCopy
        Me.lvwGoods.EnableColumnAutoResize = False
        Me.lvwGoods.EnableLineAutoNumeration = False
        Me.lvwGoods.EnableMenuToDeskTop = False
        Me.lvwGoods.EnablePrinting = True
        Me.lvwGoods.FullRowSelect = True
        Me.lvwGoods.GridLines = True
        Me.lvwGoods.Header = ""
        Me.lvwGoods.HideSelection = False
        Me.lvwGoods.LabelTotalColumnIndex = 1
        Me.lvwGoods.Location = New System.Drawing.Point(3, 57)
        Me.lvwGoods.Name = "lvwGoods"
        Me.lvwGoods.ShowTotalRow = False
        Me.lvwGoods.Size = New System.Drawing.Size(437, 179)
        Me.lvwGoods.TabIndex = 0
        Me.lvwGoods.UseCompatibleStateImageBehavior = False
        Me.lvwGoods.View = System.Windows.Forms.View.Details
        '
        'btnFill
        '
        Me.btnFill.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFill.Location = New System.Drawing.Point(3, 370)
        Me.btnFill.Name = "btnFill"
        Me.btnFill.Size = New System.Drawing.Size(86, 25)
        Me.btnFill.TabIndex = 103
        Me.btnFill.Text = "Užpildyti"
        Me.btnFill.UseVisualStyleBackColor = True
        '
        'mnuPackCopy
        '
        Me.mnuPackCopy.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSelectAll, Me.mnuDeselectAll})
        Me.mnuPackCopy.Name = "mnuPackCopy"
        Me.mnuPackCopy.Size = New System.Drawing.Size(191, 70)
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.Size = New System.Drawing.Size(190, 22)
        Me.mnuSelectAll.Text = "Pažymėti visus"
        '
        'mnuDeselectAll
        '
        Me.mnuDeselectAll.Name = "mnuDeselectAll"
        Me.mnuDeselectAll.Size = New System.Drawing.Size(190, 22)
        Me.mnuDeselectAll.Text = "Atšaukti pažymėjimus"
        '
        'frmGoodPackCopy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(448, 398)
        Me.Controls.Add(Me.btnFill)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmGoodPackCopy"
        Me.Text = "Prekės pakuočių kopijavimas"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.btnFill, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.mnuPackCopy.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lvwPacks As BCBaseViews.BCListView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lvwGoods As BCBaseViews.BCListView
    Friend WithEvents chkOnlyEmpty As System.Windows.Forms.CheckBox
    Friend WithEvents txtGoodsGroup As BCViews.txtSelect
    Friend WithEvents btnFill As System.Windows.Forms.Button
    Friend WithEvents mnuPackCopy As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeselectAll As System.Windows.Forms.ToolStripMenuItem
End Class
