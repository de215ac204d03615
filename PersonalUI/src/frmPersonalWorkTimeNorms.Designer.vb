<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalWorkTimeNorms
    Inherits BCViews.BCBaseUC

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
        Me.txtName = New BCBaseViews.BCTextBoxWithLabel
        Me.chkMainGroupFlag = New System.Windows.Forms.CheckBox
        Me.gbNorms = New System.Windows.Forms.GroupBox
        Me.lvwNorms = New BCBaseViews.BCListView(Me.components)
        Me.mnuActions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuEditNorm = New System.Windows.Forms.ToolStripMenuItem
        Me.txtYear = New BCBaseViews.BCTextBoxWithLabel
        Me.gbNorms.SuspendLayout()
        Me.mnuActions.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(536, 0)
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(514, 0)
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(3, 438)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(90, 438)
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.DefaultValue = ""
        Me.txtName.InputFormat = ""
        Me.txtName.InputType = BCBaseViews.BCTextBox.enumInputType.Word
        Me.txtName.IsCanBeEmpty = False
        Me.txtName.LabelText = "Pavadinimas"
        Me.txtName.LeftMarginTextBox = 75
        Me.txtName.Location = New System.Drawing.Point(6, 1)
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.ReadOnlyTextBox = False
        Me.txtName.Size = New System.Drawing.Size(510, 20)
        Me.txtName.TabIndex = 16
        Me.txtName.TextMaxLength = 32767
        Me.txtName.WithDecimals = True
        Me.txtName.WithNegative = False
        '
        'chkMainGroupFlag
        '
        Me.chkMainGroupFlag.AutoSize = True
        Me.chkMainGroupFlag.Location = New System.Drawing.Point(81, 24)
        Me.chkMainGroupFlag.Margin = New System.Windows.Forms.Padding(0)
        Me.chkMainGroupFlag.Name = "chkMainGroupFlag"
        Me.chkMainGroupFlag.Size = New System.Drawing.Size(155, 17)
        Me.chkMainGroupFlag.TabIndex = 17
        Me.chkMainGroupFlag.Text = "Pagrindinis normų variantas"
        Me.chkMainGroupFlag.UseVisualStyleBackColor = True
        '
        'gbNorms
        '
        Me.gbNorms.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbNorms.Controls.Add(Me.lvwNorms)
        Me.gbNorms.Controls.Add(Me.txtYear)
        Me.gbNorms.Location = New System.Drawing.Point(0, 43)
        Me.gbNorms.Name = "gbNorms"
        Me.gbNorms.Size = New System.Drawing.Size(557, 390)
        Me.gbNorms.TabIndex = 18
        Me.gbNorms.TabStop = False
        Me.gbNorms.Text = "Darbo laiko normos"
        '
        'lvwNorms
        '
        Me.lvwNorms.AllowDrop = True
        Me.lvwNorms.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwNorms.BackgroundText = ""
        Me.lvwNorms.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwNorms.BackgroundTextX = 5
        Me.lvwNorms.BackgroundTextY = 50
        Me.lvwNorms.BCObjectUIO = Nothing
        Me.lvwNorms.ContextMenuStrip = Me.mnuActions
        Me.lvwNorms.EnableSaveColumnWidth = False
        Me.lvwNorms.FullRowSelect = True
        Me.lvwNorms.GridLines = True
        Me.lvwNorms.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwNorms.HideSelection = False
        Me.lvwNorms.Location = New System.Drawing.Point(3, 40)
        Me.lvwNorms.Name = "lvwNorms"
        Me.lvwNorms.Size = New System.Drawing.Size(551, 345)
        Me.lvwNorms.TabIndex = 18
        Me.lvwNorms.UseCompatibleStateImageBehavior = False
        Me.lvwNorms.View = System.Windows.Forms.View.Details
        '
        'mnuActions
        '
        Me.mnuActions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditNorm})
        Me.mnuActions.Name = "mnuActions"
        Me.mnuActions.Size = New System.Drawing.Size(205, 26)
        '
        'mnuEditNorm
        '
        Me.mnuEditNorm.Name = "mnuEditNorm"
        Me.mnuEditNorm.Size = New System.Drawing.Size(204, 22)
        Me.mnuEditNorm.Text = "Darbo dienos ir valandos"
        '
        'txtYear
        '
        Me.txtYear.DefaultValue = "2010"
        Me.txtYear.InputFormat = ""
        Me.txtYear.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        Me.txtYear.IsCanBeEmpty = False
        Me.txtYear.LabelText = "Metai"
        Me.txtYear.LeftMarginTextBox = 74
        Me.txtYear.Location = New System.Drawing.Point(6, 14)
        Me.txtYear.Name = "txtYear"
        Me.txtYear.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtYear.RangeMax = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.txtYear.RangeMin = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtYear.ReadOnlyTextBox = False
        Me.txtYear.Size = New System.Drawing.Size(129, 20)
        Me.txtYear.TabIndex = 17
        Me.txtYear.TextMaxLength = 4
        Me.txtYear.WithDecimals = False
        Me.txtYear.WithNegative = False
        '
        'frmPersonalWorkTimeNorms
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.gbNorms)
        Me.Controls.Add(Me.chkMainGroupFlag)
        Me.Controls.Add(Me.txtName)
        Me.Name = "frmPersonalWorkTimeNorms"
        Me.Size = New System.Drawing.Size(559, 464)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.chkMainGroupFlag, 0)
        Me.Controls.SetChildIndex(Me.gbNorms, 0)
        Me.gbNorms.ResumeLayout(False)
        Me.mnuActions.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents chkMainGroupFlag As System.Windows.Forms.CheckBox
    Friend WithEvents gbNorms As System.Windows.Forms.GroupBox
    Friend WithEvents txtYear As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents lvwNorms As BCBaseViews.BCListView
    Friend WithEvents mnuActions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuEditNorm As System.Windows.Forms.ToolStripMenuItem

End Class
