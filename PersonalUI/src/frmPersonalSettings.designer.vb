<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalSettings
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
        Me.btnSave = New System.Windows.Forms.Button
        Me.gbCommonSettings = New System.Windows.Forms.GroupBox
        Me.chkUseSchedules = New System.Windows.Forms.CheckBox
        Me.chkAutoOrderEmploy = New System.Windows.Forms.CheckBox
        Me.chkUsePersonalStaff = New System.Windows.Forms.CheckBox
        Me.txtWorkTimeCheck_MonthCount = New BCBaseViews.BCTextBoxWithLabel
        Me.txtWorkTimeBy14Days = New BCBaseViews.BCTextBoxWithLabel
        Me.gbTimeAccountingSettings = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtSTemplateTimeTable = New BCViews.txtSelect
        Me.txtSTenplateSchedule = New BCViews.txtSelect
        Me.txtSTemplatePContract = New BCViews.txtSelect
        Me.txtSTemplatePCard = New BCViews.txtSelect
        Me.txtParent = New BCBaseViews.BCTextBox(Me.components)
        Me.gbCommonSettings.SuspendLayout()
        Me.gbTimeAccountingSettings.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(446, 0)
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Enabled = False
        Me.btnSave.Location = New System.Drawing.Point(3, 350)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(72, 23)
        Me.btnSave.TabIndex = 152
        Me.btnSave.Text = "Įrašyti"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'gbCommonSettings
        '
        Me.gbCommonSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbCommonSettings.Controls.Add(Me.chkUseSchedules)
        Me.gbCommonSettings.Controls.Add(Me.chkAutoOrderEmploy)
        Me.gbCommonSettings.Controls.Add(Me.chkUsePersonalStaff)
        Me.gbCommonSettings.Location = New System.Drawing.Point(2, 24)
        Me.gbCommonSettings.Name = "gbCommonSettings"
        Me.gbCommonSettings.Size = New System.Drawing.Size(464, 97)
        Me.gbCommonSettings.TabIndex = 153
        Me.gbCommonSettings.TabStop = False
        Me.gbCommonSettings.Text = "Bendri nustatymai"
        '
        'chkUseSchedules
        '
        Me.chkUseSchedules.AutoSize = True
        Me.chkUseSchedules.Checked = True
        Me.chkUseSchedules.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseSchedules.Location = New System.Drawing.Point(9, 69)
        Me.chkUseSchedules.Name = "chkUseSchedules"
        Me.chkUseSchedules.Size = New System.Drawing.Size(209, 17)
        Me.chkUseSchedules.TabIndex = 4
        Me.chkUseSchedules.Text = "Tabelių kūrimas darbo grafiko pagrindu"
        Me.chkUseSchedules.UseVisualStyleBackColor = True
        '
        'chkAutoOrderEmploy
        '
        Me.chkAutoOrderEmploy.AutoSize = True
        Me.chkAutoOrderEmploy.Location = New System.Drawing.Point(9, 44)
        Me.chkAutoOrderEmploy.Name = "chkAutoOrderEmploy"
        Me.chkAutoOrderEmploy.Size = New System.Drawing.Size(366, 17)
        Me.chkAutoOrderEmploy.TabIndex = 3
        Me.chkAutoOrderEmploy.Text = "Automatinis priėmimo į darbą įsakymo kūrimas, įrašant naują darbo sutartį"
        Me.chkAutoOrderEmploy.UseVisualStyleBackColor = True
        '
        'chkUsePersonalStaff
        '
        Me.chkUsePersonalStaff.AutoSize = True
        Me.chkUsePersonalStaff.Location = New System.Drawing.Point(9, 20)
        Me.chkUsePersonalStaff.Name = "chkUsePersonalStaff"
        Me.chkUsePersonalStaff.Size = New System.Drawing.Size(224, 17)
        Me.chkUsePersonalStaff.TabIndex = 0
        Me.chkUsePersonalStaff.Text = "Naudoti etatų sąrašą personalo apskaitoje"
        Me.chkUsePersonalStaff.UseVisualStyleBackColor = True
        '
        'txtWorkTimeCheck_MonthCount
        '
        Me.txtWorkTimeCheck_MonthCount.DefaultValue = "0"
        Me.txtWorkTimeCheck_MonthCount.InputFormat = ""
        Me.txtWorkTimeCheck_MonthCount.InputType = BCBaseViews.BCTextBox.enumInputType.contNumericText
        Me.txtWorkTimeCheck_MonthCount.IsCanBeEmpty = True
        Me.txtWorkTimeCheck_MonthCount.LabelText = "Mėnesių skaičius suminei darbo laiko apskaitai"
        Me.txtWorkTimeCheck_MonthCount.LeftMarginTextBox = 265
        Me.txtWorkTimeCheck_MonthCount.Location = New System.Drawing.Point(8, 45)
        Me.txtWorkTimeCheck_MonthCount.Name = "txtWorkTimeCheck_MonthCount"
        Me.txtWorkTimeCheck_MonthCount.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtWorkTimeCheck_MonthCount.RangeMax = New Decimal(New Integer() {12, 0, 0, 0})
        Me.txtWorkTimeCheck_MonthCount.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtWorkTimeCheck_MonthCount.ReadOnlyTextBox = False
        Me.txtWorkTimeCheck_MonthCount.Size = New System.Drawing.Size(312, 20)
        Me.txtWorkTimeCheck_MonthCount.TabIndex = 2
        Me.txtWorkTimeCheck_MonthCount.TextMaxLength = 2
        Me.txtWorkTimeCheck_MonthCount.WithDecimals = False
        Me.txtWorkTimeCheck_MonthCount.WithNegative = False
        '
        'txtWorkTimeBy14Days
        '
        Me.txtWorkTimeBy14Days.DefaultValue = "48"
        Me.txtWorkTimeBy14Days.InputFormat = ""
        Me.txtWorkTimeBy14Days.InputType = BCBaseViews.BCTextBox.enumInputType.contNumericText
        Me.txtWorkTimeBy14Days.IsCanBeEmpty = True
        Me.txtWorkTimeBy14Days.LabelText = "Maksimalus darbo valandų skaičius per savaitę"
        Me.txtWorkTimeBy14Days.LeftMarginTextBox = 265
        Me.txtWorkTimeBy14Days.Location = New System.Drawing.Point(8, 19)
        Me.txtWorkTimeBy14Days.Name = "txtWorkTimeBy14Days"
        Me.txtWorkTimeBy14Days.NumericValue = New Decimal(New Integer() {80, 0, 0, 0})
        Me.txtWorkTimeBy14Days.RangeMax = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtWorkTimeBy14Days.RangeMin = New Decimal(New Integer() {40, 0, 0, 0})
        Me.txtWorkTimeBy14Days.ReadOnlyTextBox = False
        Me.txtWorkTimeBy14Days.Size = New System.Drawing.Size(312, 20)
        Me.txtWorkTimeBy14Days.TabIndex = 1
        Me.txtWorkTimeBy14Days.TextMaxLength = 2
        Me.txtWorkTimeBy14Days.WithDecimals = False
        Me.txtWorkTimeBy14Days.WithNegative = False
        '
        'gbTimeAccountingSettings
        '
        Me.gbTimeAccountingSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbTimeAccountingSettings.Controls.Add(Me.txtWorkTimeCheck_MonthCount)
        Me.gbTimeAccountingSettings.Controls.Add(Me.txtWorkTimeBy14Days)
        Me.gbTimeAccountingSettings.Location = New System.Drawing.Point(3, 126)
        Me.gbTimeAccountingSettings.Name = "gbTimeAccountingSettings"
        Me.gbTimeAccountingSettings.Size = New System.Drawing.Size(462, 77)
        Me.gbTimeAccountingSettings.TabIndex = 154
        Me.gbTimeAccountingSettings.TabStop = False
        Me.gbTimeAccountingSettings.Text = "Suminė darbo laiko apskaita"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtSTemplateTimeTable)
        Me.GroupBox1.Controls.Add(Me.txtSTenplateSchedule)
        Me.GroupBox1.Controls.Add(Me.txtSTemplatePContract)
        Me.GroupBox1.Controls.Add(Me.txtSTemplatePCard)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 209)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(462, 120)
        Me.GroupBox1.TabIndex = 154
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " Pagrindiniai šablonai"
        '
        'txtSTemplateTimeTable
        '
        Me.txtSTemplateTimeTable.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.contWidth
        Me.txtSTemplateTimeTable.AllowNull = True
        Me.txtSTemplateTimeTable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSTemplateTimeTable.AutoComplete = False
        Me.txtSTemplateTimeTable.AutoCompleteProcedure = ""
        Me.txtSTemplateTimeTable.BCObjectUIO = Nothing
        Me.txtSTemplateTimeTable.BindingObjectID = CType(Nothing, System.Nullable(Of Integer))
        Me.txtSTemplateTimeTable.BindingObjectIDDefault = CType(Nothing, System.Nullable(Of Integer))
        Me.txtSTemplateTimeTable.BindingObjectOID = ""
        Me.txtSTemplateTimeTable.ColumnName = "ParentId"
        Me.txtSTemplateTimeTable.ControlToAdjusting = Nothing
        Me.txtSTemplateTimeTable.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSTemplateTimeTable.HierarchyShow = True
        Me.txtSTemplateTimeTable.HierarchyStartOIDR = Nothing
        Me.txtSTemplateTimeTable.IsValid = True
        Me.txtSTemplateTimeTable.LabelText = "Darbo laiko žiniaraštis"
        Me.txtSTemplateTimeTable.Location = New System.Drawing.Point(8, 44)
        Me.txtSTemplateTimeTable.MultiObject = False
        Me.txtSTemplateTimeTable.Name = "txtSTemplateTimeTable"
        Me.txtSTemplateTimeTable.NewObjectCloseAfterSave = True
        Me.txtSTemplateTimeTable.NewObjectCreateEnable = False
        Me.txtSTemplateTimeTable.Objects = Nothing
        Me.txtSTemplateTimeTable.ParentControl = Nothing
        Me.txtSTemplateTimeTable.SelectedRow = Nothing
        Me.txtSTemplateTimeTable.SelectEnable = True
        Me.txtSTemplateTimeTable.SelectType = BCViews.txtSelect.enumTxtSelectType.contBCApplication
        Me.txtSTemplateTimeTable.ShowButtonAdd = False
        Me.txtSTemplateTimeTable.ShowButtonClear = True
        Me.txtSTemplateTimeTable.ShowButtonSelect = True
        Me.txtSTemplateTimeTable.ShowCheckBox = False
        Me.txtSTemplateTimeTable.ShowFullPath = False
        Me.txtSTemplateTimeTable.ShowLabel = True
        Me.txtSTemplateTimeTable.Size = New System.Drawing.Size(448, 20)
        Me.txtSTemplateTimeTable.SQLCommandParameters = Nothing
        Me.txtSTemplateTimeTable.SQLCommandText = Nothing
        Me.txtSTemplateTimeTable.TabIndex = 0
        Me.txtSTemplateTimeTable.TextBoxLeftMargin = 115
        '
        'txtSTenplateSchedule
        '
        Me.txtSTenplateSchedule.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.contWidth
        Me.txtSTenplateSchedule.AllowNull = True
        Me.txtSTenplateSchedule.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSTenplateSchedule.AutoComplete = False
        Me.txtSTenplateSchedule.AutoCompleteProcedure = ""
        Me.txtSTenplateSchedule.BCObjectUIO = Nothing
        Me.txtSTenplateSchedule.BindingObjectID = CType(Nothing, System.Nullable(Of Integer))
        Me.txtSTenplateSchedule.BindingObjectIDDefault = CType(Nothing, System.Nullable(Of Integer))
        Me.txtSTenplateSchedule.BindingObjectOID = ""
        Me.txtSTenplateSchedule.ColumnName = "ParentId"
        Me.txtSTenplateSchedule.ControlToAdjusting = Nothing
        Me.txtSTenplateSchedule.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSTenplateSchedule.HierarchyShow = True
        Me.txtSTenplateSchedule.HierarchyStartOIDR = Nothing
        Me.txtSTenplateSchedule.IsValid = True
        Me.txtSTenplateSchedule.LabelText = "Darbo grafikas"
        Me.txtSTenplateSchedule.Location = New System.Drawing.Point(8, 70)
        Me.txtSTenplateSchedule.MultiObject = False
        Me.txtSTenplateSchedule.Name = "txtSTenplateSchedule"
        Me.txtSTenplateSchedule.NewObjectCloseAfterSave = True
        Me.txtSTenplateSchedule.NewObjectCreateEnable = False
        Me.txtSTenplateSchedule.Objects = Nothing
        Me.txtSTenplateSchedule.ParentControl = Nothing
        Me.txtSTenplateSchedule.SelectedRow = Nothing
        Me.txtSTenplateSchedule.SelectEnable = True
        Me.txtSTenplateSchedule.SelectType = BCViews.txtSelect.enumTxtSelectType.contBCApplication
        Me.txtSTenplateSchedule.ShowButtonAdd = False
        Me.txtSTenplateSchedule.ShowButtonClear = True
        Me.txtSTenplateSchedule.ShowButtonSelect = True
        Me.txtSTenplateSchedule.ShowCheckBox = False
        Me.txtSTenplateSchedule.ShowFullPath = False
        Me.txtSTenplateSchedule.ShowLabel = True
        Me.txtSTenplateSchedule.Size = New System.Drawing.Size(448, 20)
        Me.txtSTenplateSchedule.SQLCommandParameters = Nothing
        Me.txtSTenplateSchedule.SQLCommandText = Nothing
        Me.txtSTenplateSchedule.TabIndex = 0
        Me.txtSTenplateSchedule.TextBoxLeftMargin = 115
        '
        'txtSTemplatePContract
        '
        Me.txtSTemplatePContract.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.contWidth
        Me.txtSTemplatePContract.AllowNull = True
        Me.txtSTemplatePContract.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSTemplatePContract.AutoComplete = False
        Me.txtSTemplatePContract.AutoCompleteProcedure = ""
        Me.txtSTemplatePContract.BCObjectUIO = Nothing
        Me.txtSTemplatePContract.BindingObjectID = CType(Nothing, System.Nullable(Of Integer))
        Me.txtSTemplatePContract.BindingObjectIDDefault = CType(Nothing, System.Nullable(Of Integer))
        Me.txtSTemplatePContract.BindingObjectOID = ""
        Me.txtSTemplatePContract.ColumnName = "ParentId"
        Me.txtSTemplatePContract.ControlToAdjusting = Nothing
        Me.txtSTemplatePContract.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSTemplatePContract.HierarchyShow = True
        Me.txtSTemplatePContract.HierarchyStartOIDR = Nothing
        Me.txtSTemplatePContract.IsValid = True
        Me.txtSTemplatePContract.LabelText = "Darbo sutartys"
        Me.txtSTemplatePContract.Location = New System.Drawing.Point(8, 96)
        Me.txtSTemplatePContract.MultiObject = False
        Me.txtSTemplatePContract.Name = "txtSTemplatePContract"
        Me.txtSTemplatePContract.NewObjectCloseAfterSave = True
        Me.txtSTemplatePContract.NewObjectCreateEnable = False
        Me.txtSTemplatePContract.Objects = Nothing
        Me.txtSTemplatePContract.ParentControl = Nothing
        Me.txtSTemplatePContract.SelectedRow = Nothing
        Me.txtSTemplatePContract.SelectEnable = True
        Me.txtSTemplatePContract.SelectType = BCViews.txtSelect.enumTxtSelectType.contBCApplication
        Me.txtSTemplatePContract.ShowButtonAdd = False
        Me.txtSTemplatePContract.ShowButtonClear = True
        Me.txtSTemplatePContract.ShowButtonSelect = True
        Me.txtSTemplatePContract.ShowCheckBox = False
        Me.txtSTemplatePContract.ShowFullPath = False
        Me.txtSTemplatePContract.ShowLabel = True
        Me.txtSTemplatePContract.Size = New System.Drawing.Size(448, 20)
        Me.txtSTemplatePContract.SQLCommandParameters = Nothing
        Me.txtSTemplatePContract.SQLCommandText = Nothing
        Me.txtSTemplatePContract.TabIndex = 0
        Me.txtSTemplatePContract.TextBoxLeftMargin = 115
        Me.txtSTemplatePContract.Visible = False
        '
        'txtSTemplatePCard
        '
        Me.txtSTemplatePCard.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.contWidth
        Me.txtSTemplatePCard.AllowNull = True
        Me.txtSTemplatePCard.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSTemplatePCard.AutoComplete = False
        Me.txtSTemplatePCard.AutoCompleteProcedure = ""
        Me.txtSTemplatePCard.BCObjectUIO = Nothing
        Me.txtSTemplatePCard.BindingObjectID = CType(Nothing, System.Nullable(Of Integer))
        Me.txtSTemplatePCard.BindingObjectIDDefault = CType(Nothing, System.Nullable(Of Integer))
        Me.txtSTemplatePCard.BindingObjectOID = ""
        Me.txtSTemplatePCard.ColumnName = "ParentId"
        Me.txtSTemplatePCard.ControlToAdjusting = Nothing
        Me.txtSTemplatePCard.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSTemplatePCard.HierarchyShow = True
        Me.txtSTemplatePCard.HierarchyStartOIDR = Nothing
        Me.txtSTemplatePCard.IsValid = True
        Me.txtSTemplatePCard.LabelText = "Personalo kortelė"
        Me.txtSTemplatePCard.Location = New System.Drawing.Point(8, 18)
        Me.txtSTemplatePCard.MultiObject = False
        Me.txtSTemplatePCard.Name = "txtSTemplatePCard"
        Me.txtSTemplatePCard.NewObjectCloseAfterSave = True
        Me.txtSTemplatePCard.NewObjectCreateEnable = False
        Me.txtSTemplatePCard.Objects = Nothing
        Me.txtSTemplatePCard.ParentControl = Nothing
        Me.txtSTemplatePCard.SelectedRow = Nothing
        Me.txtSTemplatePCard.SelectEnable = True
        Me.txtSTemplatePCard.SelectType = BCViews.txtSelect.enumTxtSelectType.contBCApplication
        Me.txtSTemplatePCard.ShowButtonAdd = False
        Me.txtSTemplatePCard.ShowButtonClear = True
        Me.txtSTemplatePCard.ShowButtonSelect = True
        Me.txtSTemplatePCard.ShowCheckBox = False
        Me.txtSTemplatePCard.ShowFullPath = False
        Me.txtSTemplatePCard.ShowLabel = True
        Me.txtSTemplatePCard.Size = New System.Drawing.Size(448, 20)
        Me.txtSTemplatePCard.SQLCommandParameters = Nothing
        Me.txtSTemplatePCard.SQLCommandText = Nothing
        Me.txtSTemplatePCard.TabIndex = 0
        Me.txtSTemplatePCard.TextBoxLeftMargin = 115
        '
        'txtParent
        '
        Me.txtParent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtParent.BackColor = System.Drawing.SystemColors.Window
        Me.txtParent.InputFormat = ""
        Me.txtParent.IsCanBeEmpty = True
        Me.txtParent.IsValid = True
        Me.txtParent.Location = New System.Drawing.Point(88, 0)
        Me.txtParent.Margin = New System.Windows.Forms.Padding(0)
        Me.txtParent.Name = "txtParent"
        Me.txtParent.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtParent.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.txtParent.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtParent.ReadOnly = True
        Me.txtParent.Size = New System.Drawing.Size(441, 20)
        Me.txtParent.TabIndex = 0
        '
        'frmPersonalSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gbTimeAccountingSettings)
        Me.Controls.Add(Me.gbCommonSettings)
        Me.Controls.Add(Me.btnSave)
        Me.Name = "frmPersonalSettings"
        Me.Size = New System.Drawing.Size(468, 377)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.gbCommonSettings, 0)
        Me.Controls.SetChildIndex(Me.gbTimeAccountingSettings, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.gbCommonSettings.ResumeLayout(False)
        Me.gbCommonSettings.PerformLayout()
        Me.gbTimeAccountingSettings.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents gbCommonSettings As System.Windows.Forms.GroupBox
    Friend WithEvents txtWorkTimeBy14Days As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents chkUsePersonalStaff As System.Windows.Forms.CheckBox
    Friend WithEvents txtWorkTimeCheck_MonthCount As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents chkAutoOrderEmploy As System.Windows.Forms.CheckBox
    Friend WithEvents gbTimeAccountingSettings As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSTemplatePCard As BCViews.txtSelect
    Friend WithEvents txtSTemplatePContract As BCViews.txtSelect
    Friend WithEvents txtParent As BCBaseViews.BCTextBox
    Friend WithEvents chkUseSchedules As System.Windows.Forms.CheckBox
    Friend WithEvents txtSTemplateTimeTable As BCViews.txtSelect
    Friend WithEvents txtSTenplateSchedule As BCViews.txtSelect
End Class
