<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalScheduleTemplate
    Inherits BCViews.BCBaseUC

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
        Me.txtSGroup = New BCViews.txtSelect
        Me.txtParent = New BCBaseViews.BCTextBox(Me.components)
        Me.gbSettings = New System.Windows.Forms.GroupBox
        Me.txtNumber = New BCBaseViews.BCTextBoxWithLabel
        Me.optWorkWeek = New System.Windows.Forms.RadioButton
        Me.optShiftWork = New System.Windows.Forms.RadioButton
        Me.cmbWorkTimeModeForSalary = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkFullDayBeforeHoliday = New System.Windows.Forms.CheckBox
        Me.chkMainTemplate = New System.Windows.Forms.CheckBox
        Me.gbRows = New System.Windows.Forms.GroupBox
        Me.lvwRows = New BCBaseViews.BCListView(Me.components)
        Me.mnuActions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAddRow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAddFromReference = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAddSelectedRow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAddEmpty = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditRow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDeleteRow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.mnuRenumber = New System.Windows.Forms.ToolStripMenuItem
        Me.txtName = New BCBaseViews.BCTextBoxWithLabel
        Me.txtWorkingTimeNorms = New BCViews.txtSelect
        Me.txtSGroup.SuspendLayout()
        Me.gbSettings.SuspendLayout()
        Me.gbRows.SuspendLayout()
        Me.mnuActions.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(623, 0)
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(601, 0)
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(3, 418)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(90, 418)
        '
        'txtSGroup
        '
        Me.txtSGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Left
        Me.txtSGroup.AllowNull = True
        Me.txtSGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSGroup.AutoComplete = False
        Me.txtSGroup.AutoCompleteProcedure = ""
        Me.txtSGroup.BCObjectUIO = Nothing
        Me.txtSGroup.BindingObjectID = Nothing
        Me.txtSGroup.BindingObjectIDDefault = Nothing
        Me.txtSGroup.BindingObjectOID = ""
        Me.txtSGroup.ColumnName = "ParentId"
        Me.txtSGroup.Controls.Add(Me.txtParent)
        Me.txtSGroup.ControlToAdjusting = Nothing
        Me.txtSGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSGroup.HierarchyStartOIDR = Nothing
        Me.txtSGroup.LabelText = "Aukštesnio lygio grupė"
        Me.txtSGroup.Location = New System.Drawing.Point(4, 2)
        Me.txtSGroup.MultiObject = False
        Me.txtSGroup.Name = "txtSGroup"
        Me.txtSGroup.NewObjectCloseAfterSave = True
        Me.txtSGroup.NewObjectCreateEnable = False
        Me.txtSGroup.Objects = Nothing
        Me.txtSGroup.ParentControl = Nothing
        Me.txtSGroup.SelectEnable = True
        Me.txtSGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.Gegeatrinkti
        Me.txtSGroup.ShowButtonAdd = False
        Me.txtSGroup.ShowButtonClear = True
        Me.txtSGroup.ShowButtonSelect = True
        Me.txtSGroup.ShowCheckBox = False
        Me.txtSGroup.ShowFullPath = False
        Me.txtSGroup.ShowLabel = True
        Me.txtSGroup.Size = New System.Drawing.Size(593, 20)
        Me.txtSGroup.SQLCommandParameters = Nothing
        Me.txtSGroup.SQLCommandText = Nothing
        Me.txtSGroup.TabIndex = 7
        Me.txtSGroup.TextBoxLeftMargin = 120
        '
        'txtParent
        '
        Me.txtParent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtParent.BackColor = System.Drawing.SystemColors.Window
        Me.txtParent.InputFormat = ""
        Me.txtParent.IsCanBeEmpty = True
        Me.txtParent.IsValid = True
        Me.txtParent.Location = New System.Drawing.Point(160, 0)
        Me.txtParent.Margin = New System.Windows.Forms.Padding(0)
        Me.txtParent.Name = "txtParent"
        Me.txtParent.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtParent.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtParent.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtParent.ReadOnly = True
        Me.txtParent.Size = New System.Drawing.Size(508, 20)
        Me.txtParent.TabIndex = 0
        '
        'gbSettings
        '
        Me.gbSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbSettings.Controls.Add(Me.txtWorkingTimeNorms)
        Me.gbSettings.Controls.Add(Me.txtNumber)
        Me.gbSettings.Controls.Add(Me.optWorkWeek)
        Me.gbSettings.Controls.Add(Me.optShiftWork)
        Me.gbSettings.Controls.Add(Me.cmbWorkTimeModeForSalary)
        Me.gbSettings.Controls.Add(Me.Label2)
        Me.gbSettings.Controls.Add(Me.chkFullDayBeforeHoliday)
        Me.gbSettings.Controls.Add(Me.chkMainTemplate)
        Me.gbSettings.Location = New System.Drawing.Point(4, 51)
        Me.gbSettings.Name = "gbSettings"
        Me.gbSettings.Size = New System.Drawing.Size(638, 180)
        Me.gbSettings.TabIndex = 10
        Me.gbSettings.TabStop = False
        Me.gbSettings.Text = "Nustatymai"
        '
        'txtNumber
        '
        Me.txtNumber.DefaultValue = ""
        Me.txtNumber.InputFormat = ""
        Me.txtNumber.InputType = BCBaseViews.BCTextBox.enumInputType.Textas
        Me.txtNumber.IsCanBeEmpty = False
        Me.txtNumber.LabelText = "Šablono kodas"
        Me.txtNumber.LeftMarginTextBox = 105
        Me.txtNumber.Location = New System.Drawing.Point(13, 18)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNumber.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtNumber.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNumber.ReadOnlyTextBox = False
        Me.txtNumber.Size = New System.Drawing.Size(204, 20)
        Me.txtNumber.TabIndex = 157
        Me.txtNumber.TextMaxLength = 32767
        Me.txtNumber.WithDecimals = True
        Me.txtNumber.WithNegative = False
        '
        'optWorkWeek
        '
        Me.optWorkWeek.AutoSize = True
        Me.optWorkWeek.Checked = True
        Me.optWorkWeek.Location = New System.Drawing.Point(158, 148)
        Me.optWorkWeek.Name = "optWorkWeek"
        Me.optWorkWeek.Size = New System.Drawing.Size(125, 17)
        Me.optWorkWeek.TabIndex = 7
        Me.optWorkWeek.TabStop = True
        Me.optWorkWeek.Text = "Savaitės dienų ciklas"
        Me.optWorkWeek.UseVisualStyleBackColor = True
        '
        'optShiftWork
        '
        Me.optShiftWork.AutoSize = True
        Me.optShiftWork.Location = New System.Drawing.Point(15, 148)
        Me.optShiftWork.Name = "optShiftWork"
        Me.optShiftWork.Size = New System.Drawing.Size(114, 17)
        Me.optShiftWork.TabIndex = 6
        Me.optShiftWork.TabStop = True
        Me.optShiftWork.Text = "Slenkantis grafikas"
        Me.optShiftWork.UseVisualStyleBackColor = True
        '
        'cmbWorkTimeModeForSalary
        '
        Me.cmbWorkTimeModeForSalary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbWorkTimeModeForSalary.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWorkTimeModeForSalary.FormattingEnabled = True
        Me.cmbWorkTimeModeForSalary.Items.AddRange(New Object() {"pagal bendrą nustatymą darbo užmokesčio modulyje", "pagal valandas", "pagal dienas"})
        Me.cmbWorkTimeModeForSalary.Location = New System.Drawing.Point(319, 93)
        Me.cmbWorkTimeModeForSalary.Name = "cmbWorkTimeModeForSalary"
        Me.cmbWorkTimeModeForSalary.Size = New System.Drawing.Size(314, 21)
        Me.cmbWorkTimeModeForSalary.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 97)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(291, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Darbo užmokesčio apskaičiavimui dirbtas laikas nustatomas:"
        '
        'chkFullDayBeforeHoliday
        '
        Me.chkFullDayBeforeHoliday.AutoSize = True
        Me.chkFullDayBeforeHoliday.Location = New System.Drawing.Point(14, 70)
        Me.chkFullDayBeforeHoliday.Name = "chkFullDayBeforeHoliday"
        Me.chkFullDayBeforeHoliday.Size = New System.Drawing.Size(260, 17)
        Me.chkFullDayBeforeHoliday.TabIndex = 3
        Me.chkFullDayBeforeHoliday.Text = "Nemažinti prieššventinės dienos darbo laiką 1 val."
        Me.chkFullDayBeforeHoliday.UseVisualStyleBackColor = True
        '
        'chkMainTemplate
        '
        Me.chkMainTemplate.AutoSize = True
        Me.chkMainTemplate.Location = New System.Drawing.Point(14, 45)
        Me.chkMainTemplate.Name = "chkMainTemplate"
        Me.chkMainTemplate.Size = New System.Drawing.Size(122, 17)
        Me.chkMainTemplate.TabIndex = 2
        Me.chkMainTemplate.Text = "Pagrindinis šablonas"
        Me.chkMainTemplate.UseVisualStyleBackColor = True
        '
        'gbRows
        '
        Me.gbRows.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbRows.Controls.Add(Me.lvwRows)
        Me.gbRows.Location = New System.Drawing.Point(4, 237)
        Me.gbRows.Name = "gbRows"
        Me.gbRows.Size = New System.Drawing.Size(638, 177)
        Me.gbRows.TabIndex = 11
        Me.gbRows.TabStop = False
        Me.gbRows.Text = "Grafiko dienų ciklas"
        '
        'lvwRows
        '
        Me.lvwRows.AllowDrop = True
        Me.lvwRows.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwRows.BackgroundText = "Įrašykite darbo režimus pagal dienas "
        Me.lvwRows.BackgroundTextFont = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.lvwRows.BackgroundTextX = 5
        Me.lvwRows.BackgroundTextY = 30
        Me.lvwRows.BCObjectUIO = Nothing
        Me.lvwRows.ContextMenuStrip = Me.mnuActions
        Me.lvwRows.FullRowSelect = True
        Me.lvwRows.GridLines = True
        Me.lvwRows.HideSelection = False
        Me.lvwRows.Location = New System.Drawing.Point(5, 17)
        Me.lvwRows.Name = "lvwRows"
        Me.lvwRows.Size = New System.Drawing.Size(630, 158)
        Me.lvwRows.TabIndex = 0
        Me.lvwRows.UseCompatibleStateImageBehavior = False
        Me.lvwRows.View = System.Windows.Forms.View.Details
        '
        'mnuActions
        '
        Me.mnuActions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAddRow, Me.mnuEditRow, Me.mnuDeleteRow, Me.mnuSeparator, Me.mnuRenumber})
        Me.mnuActions.Name = "mnuActions"
        Me.mnuActions.Size = New System.Drawing.Size(185, 120)
        '
        'mnuAddRow
        '
        Me.mnuAddRow.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAddFromReference, Me.mnuAddSelectedRow, Me.mnuAddEmpty})
        Me.mnuAddRow.Name = "mnuAddRow"
        Me.mnuAddRow.Size = New System.Drawing.Size(184, 22)
        Me.mnuAddRow.Text = "Pridėti"
        '
        'mnuAddFromReference
        '
        Me.mnuAddFromReference.Name = "mnuAddFromReference"
        Me.mnuAddFromReference.Size = New System.Drawing.Size(157, 22)
        Me.mnuAddFromReference.Text = "Iš žinyno"
        '
        'mnuAddSelectedRow
        '
        Me.mnuAddSelectedRow.Name = "mnuAddSelectedRow"
        Me.mnuAddSelectedRow.Size = New System.Drawing.Size(157, 22)
        Me.mnuAddSelectedRow.Text = "Pažymėtą eilutę"
        '
        'mnuAddEmpty
        '
        Me.mnuAddEmpty.Name = "mnuAddEmpty"
        Me.mnuAddEmpty.Size = New System.Drawing.Size(157, 22)
        Me.mnuAddEmpty.Text = "Poilsio dieną"
        '
        'mnuEditRow
        '
        Me.mnuEditRow.Name = "mnuEditRow"
        Me.mnuEditRow.Size = New System.Drawing.Size(184, 22)
        Me.mnuEditRow.Text = "Pakeisti"
        '
        'mnuDeleteRow
        '
        Me.mnuDeleteRow.Name = "mnuDeleteRow"
        Me.mnuDeleteRow.Size = New System.Drawing.Size(184, 22)
        Me.mnuDeleteRow.Text = "Panaikinti"
        '
        'mnuSeparator
        '
        Me.mnuSeparator.Name = "mnuSeparator"
        Me.mnuSeparator.Size = New System.Drawing.Size(181, 6)
        '
        'mnuRenumber
        '
        Me.mnuRenumber.Name = "mnuRenumber"
        Me.mnuRenumber.Size = New System.Drawing.Size(184, 22)
        Me.mnuRenumber.Text = "Pernumeruoti eilutes"
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.DefaultValue = ""
        Me.txtName.InputFormat = ""
        Me.txtName.InputType = BCBaseViews.BCTextBox.enumInputType.Textas
        Me.txtName.IsCanBeEmpty = False
        Me.txtName.LabelText = "Pavadinimas"
        Me.txtName.LeftMarginTextBox = 120
        Me.txtName.Location = New System.Drawing.Point(4, 25)
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.ReadOnlyTextBox = False
        Me.txtName.Size = New System.Drawing.Size(639, 20)
        Me.txtName.TabIndex = 158
        Me.txtName.TextMaxLength = 32767
        Me.txtName.WithDecimals = True
        Me.txtName.WithNegative = False
        '
        'txtWorkingTimeNorms
        '
        Me.txtWorkingTimeNorms.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Left
        Me.txtWorkingTimeNorms.AllowNull = True
        Me.txtWorkingTimeNorms.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWorkingTimeNorms.AutoComplete = False
        Me.txtWorkingTimeNorms.AutoCompleteProcedure = ""
        Me.txtWorkingTimeNorms.BCObjectUIO = Nothing
        Me.txtWorkingTimeNorms.BindingObjectID = Nothing
        Me.txtWorkingTimeNorms.BindingObjectIDDefault = Nothing
        Me.txtWorkingTimeNorms.BindingObjectOID = ""
        Me.txtWorkingTimeNorms.ColumnName = "ParentId"
        Me.txtWorkingTimeNorms.ControlToAdjusting = Nothing
        Me.txtWorkingTimeNorms.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtWorkingTimeNorms.HierarchyStartOIDR = Nothing
        Me.txtWorkingTimeNorms.LabelText = "Mėnesinės darbo laiko normos"
        Me.txtWorkingTimeNorms.Location = New System.Drawing.Point(14, 120)
        Me.txtWorkingTimeNorms.MultiObject = False
        Me.txtWorkingTimeNorms.Name = "txtWorkingTimeNorms"
        Me.txtWorkingTimeNorms.NewObjectCloseAfterSave = True
        Me.txtWorkingTimeNorms.NewObjectCreateEnable = False
        Me.txtWorkingTimeNorms.Objects = Nothing
        Me.txtWorkingTimeNorms.ParentControl = Nothing
        Me.txtWorkingTimeNorms.SelectEnable = True
        Me.txtWorkingTimeNorms.SelectType = BCViews.txtSelect.enumTxtSelectType.Gegeatrinkti
        Me.txtWorkingTimeNorms.ShowButtonAdd = False
        Me.txtWorkingTimeNorms.ShowButtonClear = True
        Me.txtWorkingTimeNorms.ShowButtonSelect = True
        Me.txtWorkingTimeNorms.ShowCheckBox = False
        Me.txtWorkingTimeNorms.ShowFullPath = False
        Me.txtWorkingTimeNorms.ShowLabel = True
        Me.txtWorkingTimeNorms.Size = New System.Drawing.Size(619, 20)
        Me.txtWorkingTimeNorms.SQLCommandParameters = Nothing
        Me.txtWorkingTimeNorms.SQLCommandText = Nothing
        Me.txtWorkingTimeNorms.TabIndex = 158
        Me.txtWorkingTimeNorms.TextBoxLeftMargin = 170
        '
        'frmPersonalScheduleTemplate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.gbRows)
        Me.Controls.Add(Me.gbSettings)
        Me.Controls.Add(Me.txtSGroup)
        Me.Name = "frmPersonalScheduleTemplate"
        Me.Size = New System.Drawing.Size(646, 444)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.txtSGroup, 0)
        Me.Controls.SetChildIndex(Me.gbSettings, 0)
        Me.Controls.SetChildIndex(Me.gbRows, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.txtSGroup.ResumeLayout(False)
        Me.txtSGroup.PerformLayout()
        Me.gbSettings.ResumeLayout(False)
        Me.gbSettings.PerformLayout()
        Me.gbRows.ResumeLayout(False)
        Me.mnuActions.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtSGroup As BCViews.txtSelect
    Friend WithEvents txtParent As BCBaseViews.BCTextBox
    Friend WithEvents gbSettings As System.Windows.Forms.GroupBox
    Friend WithEvents chkFullDayBeforeHoliday As System.Windows.Forms.CheckBox
    Friend WithEvents chkMainTemplate As System.Windows.Forms.CheckBox
    Friend WithEvents optShiftWork As System.Windows.Forms.RadioButton
    Friend WithEvents cmbWorkTimeModeForSalary As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents optWorkWeek As System.Windows.Forms.RadioButton
    Friend WithEvents gbRows As System.Windows.Forms.GroupBox
    Friend WithEvents lvwRows As BCBaseViews.BCListView
    Friend WithEvents mnuActions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAddRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddEmpty As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddSelectedRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRenumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAddFromReference As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtNumber As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtWorkingTimeNorms As BCViews.txtSelect

End Class
