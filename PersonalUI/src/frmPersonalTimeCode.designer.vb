<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalTimeCode
    Inherits BCViews.BCBaseUC

    'UserControl pakeis dispose metodą, kad išvalytų komponentų sąrašą.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Būtina Windows Forms Designer
    Private components As System.ComponentModel.IContainer

    'PASTABA: toliau pateikta procedūra yra būtina Windows Forms dizaineriui.
    'Ji gali būti keičiama naudojant Windows Forms dizainerį.  
    'Nenaudokite kodo redaktoriaus, kad ją modifikuotumėte.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtName = New BCBaseViews.BCTextBoxWithLabel
        Me.txtParent = New BCViews.txtSelect
        Me.txtCodeDefinition = New BCBaseViews.BCTextBoxWithLabel
        Me.btnSelectCodeDefinition = New BCViews.BCButton
        Me.txtCode = New BCBaseViews.BCTextBoxWithLabel
        Me.txtComment = New BCBaseViews.BCTextBoxWithLabel
        Me.gbSettings = New System.Windows.Forms.GroupBox
        Me.txtSalaryCode = New BCViews.txtSelect
        Me.chkRemoteWorkTime = New System.Windows.Forms.CheckBox
        Me.chkWorkTime = New System.Windows.Forms.CheckBox
        Me.optByHours = New System.Windows.Forms.RadioButton
        Me.optByDays = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.gbSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(540, 0)
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(518, 0)
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.DefaultValue = ""
        Me.txtName.InputFormat = ""
        Me.txtName.InputType = BCBaseViews.BCTextBox.enumInputType.stringType
        Me.txtName.IsCanBeEmpty = False
        Me.txtName.LabelText = "Pavadinimas"
        Me.txtName.LeftMarginTextBox = 80
        Me.txtName.Location = New System.Drawing.Point(1, 26)
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.ReadOnlyTextBox = False
        Me.txtName.Size = New System.Drawing.Size(559, 20)
        Me.txtName.TabIndex = 14
        Me.txtName.TextMaxLength = 32767
        Me.txtName.WithDecimals = True
        Me.txtName.WithNegative = False
        '
        'txtParent
        '
        Me.txtParent.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.StartUp
        Me.txtParent.AllowNull = True
        Me.txtParent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtParent.AutoComplete = False
        Me.txtParent.AutoCompleteProcedure = ""
        Me.txtParent.BCObjectUIO = Nothing
        Me.txtParent.BindingObjectID = Nothing
        Me.txtParent.BindingObjectIDDefault = Nothing
        Me.txtParent.BindingObjectOID = ""
        Me.txtParent.ColumnName = ""
        Me.txtParent.ControlToAdjusting = Nothing
        Me.txtParent.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtParent.HierarchyStartOIDR = Nothing
        Me.txtParent.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtParent.IsValid = True
        Me.txtParent.LabelText = "Grupė"
        Me.txtParent.Location = New System.Drawing.Point(1, 2)
        Me.txtParent.MultiObject = False
        Me.txtParent.Name = "txtParent"
        Me.txtParent.NewObjectCloseAfterSave = True
        Me.txtParent.NewObjectCreateEnable = False
        Me.txtParent.Objects = Nothing
        Me.txtParent.ParentControl = Nothing
        Me.txtParent.SelectedRow = Nothing
        Me.txtParent.SelectEnable = True
        Me.txtParent.SelectType = BCViews.txtSelect.enumTxtSelectType.Normal
        Me.txtParent.ShowButtonAdd = False
        Me.txtParent.ShowButtonClear = True
        Me.txtParent.ShowButtonSelect = True
        Me.txtParent.ShowCheckBox = False
        Me.txtParent.ShowFullPath = False
        Me.txtParent.ShowLabel = True
        Me.txtParent.Size = New System.Drawing.Size(514, 20)
        Me.txtParent.SQLCommandParameters = Nothing
        Me.txtParent.SQLCommandText = Nothing
        Me.txtParent.TabIndex = 13
        Me.txtParent.TextBoxLeftMargin = 80
        '
        'txtCodeDefinition
        '
        Me.txtCodeDefinition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCodeDefinition.DefaultValue = ""
        Me.txtCodeDefinition.InputFormat = ""
        Me.txtCodeDefinition.InputType = BCBaseViews.BCTextBox.enumInputType.stringType
        Me.txtCodeDefinition.IsCanBeEmpty = False
        Me.txtCodeDefinition.LabelText = "Bazinis laiko apskaitos straipsnis"
        Me.txtCodeDefinition.LeftMarginTextBox = 190
        Me.txtCodeDefinition.Location = New System.Drawing.Point(4, 19)
        Me.txtCodeDefinition.Name = "txtCodeDefinition"
        Me.txtCodeDefinition.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCodeDefinition.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtCodeDefinition.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCodeDefinition.ReadOnlyTextBox = True
        Me.txtCodeDefinition.Size = New System.Drawing.Size(526, 20)
        Me.txtCodeDefinition.TabIndex = 144
        Me.txtCodeDefinition.TextMaxLength = 32767
        Me.txtCodeDefinition.WithDecimals = True
        Me.txtCodeDefinition.WithNegative = False
        '
        'btnSelectCodeDefinition
        '
        Me.btnSelectCodeDefinition.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectCodeDefinition.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.Line
        Me.btnSelectCodeDefinition.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnSelectCodeDefinition.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnSelectCodeDefinition.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.btnSelectCodeDefinition.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnSelectCodeDefinition.Location = New System.Drawing.Point(531, 17)
        Me.btnSelectCodeDefinition.Name = "btnSelectCodeDefinition"
        Me.btnSelectCodeDefinition.PenWidth = 2.0!
        Me.btnSelectCodeDefinition.Size = New System.Drawing.Size(22, 22)
        Me.btnSelectCodeDefinition.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        Me.btnSelectCodeDefinition.TabIndex = 154
        Me.btnSelectCodeDefinition.UseVisualStyleBackColor = True
        '
        'txtCode
        '
        Me.txtCode.DefaultValue = ""
        Me.txtCode.Enabled = False
        Me.txtCode.InputFormat = ""
        Me.txtCode.InputType = BCBaseViews.BCTextBox.enumInputType.stringType
        Me.txtCode.IsCanBeEmpty = False
        Me.txtCode.LabelText = "Kodas"
        Me.txtCode.LeftMarginTextBox = 80
        Me.txtCode.Location = New System.Drawing.Point(1, 48)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCode.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtCode.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCode.ReadOnlyTextBox = False
        Me.txtCode.Size = New System.Drawing.Size(118, 20)
        Me.txtCode.TabIndex = 155
        Me.txtCode.TextMaxLength = 32767
        Me.txtCode.WithDecimals = True
        Me.txtCode.WithNegative = False
        '
        'txtComment
        '
        Me.txtComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComment.DefaultValue = ""
        Me.txtComment.InputFormat = ""
        Me.txtComment.InputType = BCBaseViews.BCTextBox.enumInputType.stringType
        Me.txtComment.IsCanBeEmpty = True
        Me.txtComment.LabelText = "Komentaras"
        Me.txtComment.LeftMarginTextBox = 80
        Me.txtComment.Location = New System.Drawing.Point(1, 70)
        Me.txtComment.Name = "txtComment"
        Me.txtComment.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtComment.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtComment.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtComment.ReadOnlyTextBox = False
        Me.txtComment.Size = New System.Drawing.Size(559, 20)
        Me.txtComment.TabIndex = 156
        Me.txtComment.TextMaxLength = 32767
        Me.txtComment.WithDecimals = True
        Me.txtComment.WithNegative = False
        '
        'gbSettings
        '
        Me.gbSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbSettings.Controls.Add(Me.txtSalaryCode)
        Me.gbSettings.Controls.Add(Me.chkRemoteWorkTime)
        Me.gbSettings.Controls.Add(Me.chkWorkTime)
        Me.gbSettings.Controls.Add(Me.btnSelectCodeDefinition)
        Me.gbSettings.Controls.Add(Me.optByHours)
        Me.gbSettings.Controls.Add(Me.optByDays)
        Me.gbSettings.Controls.Add(Me.Label1)
        Me.gbSettings.Controls.Add(Me.txtCodeDefinition)
        Me.gbSettings.Location = New System.Drawing.Point(3, 98)
        Me.gbSettings.Name = "gbSettings"
        Me.gbSettings.Size = New System.Drawing.Size(556, 173)
        Me.gbSettings.TabIndex = 157
        Me.gbSettings.TabStop = False
        Me.gbSettings.Text = "Nustatymai"
        '
        'txtSalaryCode
        '
        Me.txtSalaryCode.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.StartUp
        Me.txtSalaryCode.AllowNull = True
        Me.txtSalaryCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSalaryCode.AutoComplete = False
        Me.txtSalaryCode.AutoCompleteProcedure = ""
        Me.txtSalaryCode.BCObjectUIO = Nothing
        Me.txtSalaryCode.BindingObjectID = Nothing
        Me.txtSalaryCode.BindingObjectIDDefault = Nothing
        Me.txtSalaryCode.BindingObjectOID = ""
        Me.txtSalaryCode.ColumnName = "ParentId"
        Me.txtSalaryCode.ControlToAdjusting = Nothing
        Me.txtSalaryCode.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSalaryCode.HierarchyStartOIDR = Nothing
        Me.txtSalaryCode.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtSalaryCode.IsValid = True
        Me.txtSalaryCode.LabelText = "Atitinkantis algos apskaitos straipsnis"
        Me.txtSalaryCode.Location = New System.Drawing.Point(4, 43)
        Me.txtSalaryCode.MultiObject = False
        Me.txtSalaryCode.Name = "txtSalaryCode"
        Me.txtSalaryCode.NewObjectCloseAfterSave = True
        Me.txtSalaryCode.NewObjectCreateEnable = False
        Me.txtSalaryCode.Objects = Nothing
        Me.txtSalaryCode.ParentControl = Nothing
        Me.txtSalaryCode.SelectedRow = Nothing
        Me.txtSalaryCode.SelectEnable = True
        Me.txtSalaryCode.SelectType = BCViews.txtSelect.enumTxtSelectType.Normal
        Me.txtSalaryCode.ShowButtonAdd = False
        Me.txtSalaryCode.ShowButtonClear = True
        Me.txtSalaryCode.ShowButtonSelect = True
        Me.txtSalaryCode.ShowCheckBox = False
        Me.txtSalaryCode.ShowFullPath = False
        Me.txtSalaryCode.ShowLabel = True
        Me.txtSalaryCode.Size = New System.Drawing.Size(549, 20)
        Me.txtSalaryCode.SQLCommandParameters = Nothing
        Me.txtSalaryCode.SQLCommandText = Nothing
        Me.txtSalaryCode.TabIndex = 14
        Me.txtSalaryCode.TextBoxLeftMargin = 190
        '
        'chkRemoteWorkTime
        '
        Me.chkRemoteWorkTime.AutoSize = True
        Me.chkRemoteWorkTime.Location = New System.Drawing.Point(78, 140)
        Me.chkRemoteWorkTime.Name = "chkRemoteWorkTime"
        Me.chkRemoteWorkTime.Size = New System.Drawing.Size(261, 17)
        Me.chkRemoteWorkTime.TabIndex = 4
        Me.chkRemoteWorkTime.Text = "Yra darbo laikas, kai dirbta neatvykus į darbovietę"
        Me.chkRemoteWorkTime.UseVisualStyleBackColor = True
        '
        'chkWorkTime
        '
        Me.chkWorkTime.AutoSize = True
        Me.chkWorkTime.Location = New System.Drawing.Point(78, 119)
        Me.chkWorkTime.Name = "chkWorkTime"
        Me.chkWorkTime.Size = New System.Drawing.Size(102, 17)
        Me.chkWorkTime.TabIndex = 3
        Me.chkWorkTime.Text = "Yra darbo laikas"
        Me.chkWorkTime.UseVisualStyleBackColor = True
        '
        'optByHours
        '
        Me.optByHours.AutoSize = True
        Me.optByHours.Location = New System.Drawing.Point(194, 95)
        Me.optByHours.Name = "optByHours"
        Me.optByHours.Size = New System.Drawing.Size(98, 17)
        Me.optByHours.TabIndex = 2
        Me.optByHours.Text = "Pagal valandas"
        Me.optByHours.UseVisualStyleBackColor = True
        '
        'optByDays
        '
        Me.optByDays.AutoSize = True
        Me.optByDays.Checked = True
        Me.optByDays.Location = New System.Drawing.Point(79, 95)
        Me.optByDays.Name = "optByDays"
        Me.optByDays.Size = New System.Drawing.Size(86, 17)
        Me.optByDays.TabIndex = 1
        Me.optByDays.TabStop = True
        Me.optByDays.Text = "Pagal dienas"
        Me.optByDays.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 97)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Apskaitomas:"
        '
        'frmPersonalTimeCode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.gbSettings)
        Me.Controls.Add(Me.txtComment)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtParent)
        Me.Name = "frmPersonalTimeCode"
        Me.Size = New System.Drawing.Size(563, 356)
        Me.Controls.SetChildIndex(Me.txtParent, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.txtCode, 0)
        Me.Controls.SetChildIndex(Me.txtComment, 0)
        Me.Controls.SetChildIndex(Me.gbSettings, 0)
        Me.gbSettings.ResumeLayout(False)
        Me.gbSettings.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtParent As BCViews.txtSelect
    Friend WithEvents txtCodeDefinition As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents btnSelectCodeDefinition As BCViews.BCButton
    Friend WithEvents txtCode As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtComment As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents gbSettings As System.Windows.Forms.GroupBox
    Friend WithEvents chkRemoteWorkTime As System.Windows.Forms.CheckBox
    Friend WithEvents chkWorkTime As System.Windows.Forms.CheckBox
    Friend WithEvents optByHours As System.Windows.Forms.RadioButton
    Friend WithEvents optByDays As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSalaryCode As BCViews.txtSelect
End Class
