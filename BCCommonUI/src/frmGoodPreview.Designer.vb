<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGoodPreview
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
        Me.btnSaveSettings = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.rbtName = New System.Windows.Forms.RadioButton()
        Me.rbtCode = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkOnlyWithRest = New System.Windows.Forms.CheckBox()
        Me.txtSlocation = New BCViews.txtSelect()
        Me.chkNotActive = New System.Windows.Forms.CheckBox()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkCode = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.chkShowPath = New System.Windows.Forms.CheckBox()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(3, 186)
        Me.btnSave.Text = "Gerai"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(95, 186)
        '
        'btnSaveSettings
        '
        Me.btnSaveSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveSettings.Location = New System.Drawing.Point(334, 186)
        Me.btnSaveSettings.Name = "btnSaveSettings"
        Me.btnSaveSettings.Size = New System.Drawing.Size(86, 25)
        Me.btnSaveSettings.TabIndex = 101
        Me.btnSaveSettings.Text = "Išsaugoti"
        Me.btnSaveSettings.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rbtName)
        Me.GroupBox3.Controls.Add(Me.rbtCode)
        Me.GroupBox3.Location = New System.Drawing.Point(143, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(134, 61)
        Me.GroupBox3.TabIndex = 106
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Rūšiuoti"
        '
        'rbtName
        '
        Me.rbtName.AutoSize = True
        Me.rbtName.Checked = True
        Me.rbtName.Location = New System.Drawing.Point(10, 38)
        Me.rbtName.Name = "rbtName"
        Me.rbtName.Size = New System.Drawing.Size(109, 17)
        Me.rbtName.TabIndex = 1
        Me.rbtName.TabStop = True
        Me.rbtName.Text = "Pagal pavadinimą"
        Me.rbtName.UseVisualStyleBackColor = True
        '
        'rbtCode
        '
        Me.rbtCode.AutoSize = True
        Me.rbtCode.Location = New System.Drawing.Point(10, 18)
        Me.rbtCode.Name = "rbtCode"
        Me.rbtCode.Size = New System.Drawing.Size(79, 17)
        Me.rbtCode.TabIndex = 0
        Me.rbtCode.Text = "Pagal kodą"
        Me.rbtCode.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.chkOnlyWithRest)
        Me.GroupBox2.Controls.Add(Me.txtSlocation)
        Me.GroupBox2.Controls.Add(Me.chkNotActive)
        Me.GroupBox2.Controls.Add(Me.chkActive)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 70)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(414, 105)
        Me.GroupBox2.TabIndex = 105
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Peržiūrėti"
        '
        'chkOnlyWithRest
        '
        Me.chkOnlyWithRest.AutoSize = True
        Me.chkOnlyWithRest.Location = New System.Drawing.Point(150, 19)
        Me.chkOnlyWithRest.Name = "chkOnlyWithRest"
        Me.chkOnlyWithRest.Size = New System.Drawing.Size(125, 17)
        Me.chkOnlyWithRest.TabIndex = 4
        Me.chkOnlyWithRest.Text = "Prekės turinčios likutį"
        Me.chkOnlyWithRest.UseVisualStyleBackColor = True
        '
        'txtSlocation
        '
        Me.txtSlocation.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.SimpleMode
        Me.txtSlocation.AllowNull = True
        Me.txtSlocation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSlocation.AutoComplete = False
        Me.txtSlocation.AutoCompleteProcedure = ""
        Me.txtSlocation.BCObjectUIO = Nothing
        Me.txtSlocation.ColumnName = "ParentId"
        Me.txtSlocation.ControlToAdjusting = Nothing
        Me.txtSlocation.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSlocation.LabelText = "Pagal sandėlį"
        Me.txtSlocation.Location = New System.Drawing.Point(7, 72)
        Me.txtSlocation.MultiObject = False
        Me.txtSlocation.Name = "txtSlocation"
        Me.txtSlocation.NewObjectCloseAfterSave = True
        Me.txtSlocation.NewObjectCreateEnable = False
        Me.txtSlocation.Objects = Nothing
        Me.txtSlocation.ParentControl = Nothing
        Me.txtSlocation.SelectEnable = True
        Me.txtSlocation.SelectType = BCViews.txtSelect.enumTxtSelectType.Simple
        Me.txtSlocation.ShowButtonAdd = False
        Me.txtSlocation.ShowButtonClear = True
        Me.txtSlocation.ShowButtonSelect = True
        Me.txtSlocation.ShowCheckBox = False
        Me.txtSlocation.ShowFullPath = False
        Me.txtSlocation.ShowLabel = True
        Me.txtSlocation.Size = New System.Drawing.Size(404, 20)
        Me.txtSlocation.SQLCommandParameters = Nothing
        Me.txtSlocation.SQLCommandText = Nothing
        Me.txtSlocation.TabIndex = 3
        Me.txtSlocation.TextBoxLeftMargin = 0
        '
        'chkNotActive
        '
        Me.chkNotActive.AutoSize = True
        Me.chkNotActive.Location = New System.Drawing.Point(10, 42)
        Me.chkNotActive.Name = "chkNotActive"
        Me.chkNotActive.Size = New System.Drawing.Size(97, 17)
        Me.chkNotActive.TabIndex = 1
        Me.chkNotActive.Text = "Nenaudojamas"
        Me.chkNotActive.UseVisualStyleBackColor = True
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.Location = New System.Drawing.Point(10, 19)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(85, 17)
        Me.chkActive.TabIndex = 0
        Me.chkActive.Text = "Naudojamas"
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkCode)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(134, 61)
        Me.GroupBox1.TabIndex = 104
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Rodyti"
        '
        'chkCode
        '
        Me.chkCode.AutoSize = True
        Me.chkCode.Location = New System.Drawing.Point(10, 19)
        Me.chkCode.Name = "chkCode"
        Me.chkCode.Size = New System.Drawing.Size(51, 17)
        Me.chkCode.TabIndex = 0
        Me.chkCode.Text = "Kodą"
        Me.chkCode.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkShowPath)
        Me.GroupBox4.Location = New System.Drawing.Point(282, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(134, 61)
        Me.GroupBox4.TabIndex = 107
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Paieška"
        '
        'chkShowPath
        '
        Me.chkShowPath.AutoSize = True
        Me.chkShowPath.Location = New System.Drawing.Point(10, 19)
        Me.chkShowPath.Name = "chkShowPath"
        Me.chkShowPath.Size = New System.Drawing.Size(81, 17)
        Me.chkShowPath.TabIndex = 0
        Me.chkShowPath.Text = "Rodyti kelią"
        Me.chkShowPath.UseVisualStyleBackColor = True
        '
        'frmGoodPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(423, 213)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnSaveSettings)
        Me.Name = "frmGoodPreview"
        Me.Text = "Peržiuros nustatymai"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnSaveSettings, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.GroupBox3, 0)
        Me.Controls.SetChildIndex(Me.GroupBox4, 0)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSaveSettings As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtName As System.Windows.Forms.RadioButton
    Friend WithEvents rbtCode As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkNotActive As System.Windows.Forms.CheckBox
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkCode As System.Windows.Forms.CheckBox
    Friend WithEvents txtSlocation As BCViews.txtSelect
    Friend WithEvents chkOnlyWithRest As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkShowPath As System.Windows.Forms.CheckBox
End Class
