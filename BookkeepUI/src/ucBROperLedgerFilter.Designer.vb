<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucBROperLedgerFilter
    Inherits BCReport3UI.ucBaseFilter

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbAddresseeParam = New System.Windows.Forms.GroupBox
        Me.btnClearAddresseeList = New BCViews.BCButton
        Me.rbShowSelected = New System.Windows.Forms.RadioButton
        Me.rbShowAll = New System.Windows.Forms.RadioButton
        Me.txtSAddressee = New BCViews.txtSelect
        Me.cmbAddressees = New System.Windows.Forms.ComboBox
        Me.lblAddresseeType = New System.Windows.Forms.Label
        Me.gbBalanceAccountParam = New System.Windows.Forms.GroupBox
        Me.rbCredit = New System.Windows.Forms.RadioButton
        Me.rbDebit = New System.Windows.Forms.RadioButton
        Me.rbDebitAndCredit = New System.Windows.Forms.RadioButton
        Me.txtSAccount = New BCViews.txtSelect
        Me.gbSumParam = New System.Windows.Forms.GroupBox
        Me.txtSumTo = New BCBaseViews.BCTextBoxWithLabel
        Me.txtSumFrom = New BCBaseViews.BCTextBoxWithLabel
        Me.rbSelectedSum = New System.Windows.Forms.RadioButton
        Me.rbAllSum = New System.Windows.Forms.RadioButton
        Me.txtSGroup = New BCViews.txtSelect
        Me.gbAddresseeParam.SuspendLayout()
        Me.gbBalanceAccountParam.SuspendLayout()
        Me.gbSumParam.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbAddresseeParam
        '
        Me.gbAddresseeParam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbAddresseeParam.Controls.Add(Me.btnClearAddresseeList)
        Me.gbAddresseeParam.Controls.Add(Me.rbShowSelected)
        Me.gbAddresseeParam.Controls.Add(Me.rbShowAll)
        Me.gbAddresseeParam.Controls.Add(Me.txtSAddressee)
        Me.gbAddresseeParam.Controls.Add(Me.cmbAddressees)
        Me.gbAddresseeParam.Controls.Add(Me.lblAddresseeType)
        Me.gbAddresseeParam.Location = New System.Drawing.Point(4, 40)
        Me.gbAddresseeParam.Name = "gbAddresseeParam"
        Me.gbAddresseeParam.Size = New System.Drawing.Size(531, 125)
        Me.gbAddresseeParam.TabIndex = 1
        Me.gbAddresseeParam.TabStop = False
        Me.gbAddresseeParam.Tag = ""
        Me.gbAddresseeParam.Text = "Adresato pasirinkimas"
        '
        'btnClearAddresseeList
        '
        Me.btnClearAddresseeList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearAddresseeList.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.Clear
        Me.btnClearAddresseeList.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnClearAddresseeList.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnClearAddresseeList.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnClearAddresseeList.Location = New System.Drawing.Point(501, 19)
        Me.btnClearAddresseeList.Name = "btnClearAddresseeList"
        Me.btnClearAddresseeList.PenWidth = 2.0!
        Me.btnClearAddresseeList.Size = New System.Drawing.Size(22, 22)
        Me.btnClearAddresseeList.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnClearAddresseeList.TabIndex = 5
        Me.btnClearAddresseeList.UseVisualStyleBackColor = True
        '
        'rbShowSelected
        '
        Me.rbShowSelected.AutoSize = True
        Me.rbShowSelected.Location = New System.Drawing.Point(10, 96)
        Me.rbShowSelected.Name = "rbShowSelected"
        Me.rbShowSelected.Size = New System.Drawing.Size(191, 17)
        Me.rbShowSelected.TabIndex = 4
        Me.rbShowSelected.TabStop = True
        Me.rbShowSelected.Text = "Rodyti tik pasirinkto adresato įrašus"
        Me.rbShowSelected.UseVisualStyleBackColor = True
        '
        'rbShowAll
        '
        Me.rbShowAll.AutoSize = True
        Me.rbShowAll.Checked = True
        Me.rbShowAll.Location = New System.Drawing.Point(10, 72)
        Me.rbShowAll.Name = "rbShowAll"
        Me.rbShowAll.Size = New System.Drawing.Size(163, 17)
        Me.rbShowAll.TabIndex = 3
        Me.rbShowAll.TabStop = True
        Me.rbShowAll.Text = "Rodyti visus operacijos įrašus"
        Me.rbShowAll.UseVisualStyleBackColor = True
        '
        'txtSAddressee
        '
        Me.txtSAddressee.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.bcAdjVertical
        Me.txtSAddressee.AllowNull = True
        Me.txtSAddressee.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSAddressee.AutoComplete = False
        Me.txtSAddressee.AutoCompleteProcedure = ""
        Me.txtSAddressee.BCObjectUIO = Nothing
        Me.txtSAddressee.BindingObjectID = Nothing
        Me.txtSAddressee.BindingObjectIDDefault = Nothing
        Me.txtSAddressee.BindingObjectOID = ""
        Me.txtSAddressee.BindingObjectOIDR = Nothing
        Me.txtSAddressee.BindingObjectOIDRDefault = Nothing
        Me.txtSAddressee.ColumnName = "ParentId"
        Me.txtSAddressee.ControlToAdjusting = Nothing
        Me.txtSAddressee.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSAddressee.HierarchyStartOIDR = Nothing
        Me.txtSAddressee.IsValid = True
        Me.txtSAddressee.LabelText = "Adresatas"
        Me.txtSAddressee.Location = New System.Drawing.Point(7, 45)
        Me.txtSAddressee.MultiObject = False
        Me.txtSAddressee.Name = "txtSAddressee"
        Me.txtSAddressee.NewObjectCloseAfterSave = True
        Me.txtSAddressee.NewObjectCreateEnable = False
        Me.txtSAddressee.Objects = Nothing
        Me.txtSAddressee.ParentControl = Nothing
        Me.txtSAddressee.SelectedObject = Nothing
        Me.txtSAddressee.SelectedRow = Nothing
        Me.txtSAddressee.SelectEnable = True
        Me.txtSAddressee.SelectType = BCViews.txtSelect.enumTxtSelectType.bcIsUnion
        Me.txtSAddressee.ShowButtonAdd = False
        Me.txtSAddressee.ShowButtonClear = True
        Me.txtSAddressee.ShowButtonSelect = True
        Me.txtSAddressee.ShowCheckBox = False
        Me.txtSAddressee.ShowFullPath = False
        Me.txtSAddressee.ShowLabel = True
        Me.txtSAddressee.Size = New System.Drawing.Size(516, 20)
        Me.txtSAddressee.SQLCommandParameters = Nothing
        Me.txtSAddressee.SQLCommandText = Nothing
        Me.txtSAddressee.TabIndex = 2
        Me.txtSAddressee.TextBoxLeftMargin = 80
        '
        'cmbAddressees
        '
        Me.cmbAddressees.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAddressees.FormattingEnabled = True
        Me.cmbAddressees.Location = New System.Drawing.Point(87, 20)
        Me.cmbAddressees.Name = "cmbAddressees"
        Me.cmbAddressees.Size = New System.Drawing.Size(413, 21)
        Me.cmbAddressees.TabIndex = 1
        '
        'lblAddresseeType
        '
        Me.lblAddresseeType.AutoSize = True
        Me.lblAddresseeType.Location = New System.Drawing.Point(7, 23)
        Me.lblAddresseeType.Name = "lblAddresseeType"
        Me.lblAddresseeType.Size = New System.Drawing.Size(74, 13)
        Me.lblAddresseeType.TabIndex = 0
        Me.lblAddresseeType.Text = "Adresatų tipas"
        '
        'gbBalanceAccountParam
        '
        Me.gbBalanceAccountParam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbBalanceAccountParam.Controls.Add(Me.rbCredit)
        Me.gbBalanceAccountParam.Controls.Add(Me.rbDebit)
        Me.gbBalanceAccountParam.Controls.Add(Me.rbDebitAndCredit)
        Me.gbBalanceAccountParam.Controls.Add(Me.txtSAccount)
        Me.gbBalanceAccountParam.Location = New System.Drawing.Point(4, 172)
        Me.gbBalanceAccountParam.Name = "gbBalanceAccountParam"
        Me.gbBalanceAccountParam.Size = New System.Drawing.Size(531, 124)
        Me.gbBalanceAccountParam.TabIndex = 2
        Me.gbBalanceAccountParam.TabStop = False
        Me.gbBalanceAccountParam.Text = "Balansinės saskaitos pasirinkimas"
        '
        'rbCredit
        '
        Me.rbCredit.AutoSize = True
        Me.rbCredit.Location = New System.Drawing.Point(10, 96)
        Me.rbCredit.Name = "rbCredit"
        Me.rbCredit.Size = New System.Drawing.Size(80, 17)
        Me.rbCredit.TabIndex = 3
        Me.rbCredit.TabStop = True
        Me.rbCredit.Text = "Tik kreditas"
        Me.rbCredit.UseVisualStyleBackColor = True
        '
        'rbDebit
        '
        Me.rbDebit.AutoSize = True
        Me.rbDebit.Location = New System.Drawing.Point(10, 72)
        Me.rbDebit.Name = "rbDebit"
        Me.rbDebit.Size = New System.Drawing.Size(81, 17)
        Me.rbDebit.TabIndex = 2
        Me.rbDebit.TabStop = True
        Me.rbDebit.Text = "Tik debetas"
        Me.rbDebit.UseVisualStyleBackColor = True
        '
        'rbDebitAndCredit
        '
        Me.rbDebitAndCredit.AutoSize = True
        Me.rbDebitAndCredit.Checked = True
        Me.rbDebitAndCredit.Location = New System.Drawing.Point(10, 48)
        Me.rbDebitAndCredit.Name = "rbDebitAndCredit"
        Me.rbDebitAndCredit.Size = New System.Drawing.Size(113, 17)
        Me.rbDebitAndCredit.TabIndex = 1
        Me.rbDebitAndCredit.TabStop = True
        Me.rbDebitAndCredit.Text = "Debetas ir kreditas"
        Me.rbDebitAndCredit.UseVisualStyleBackColor = True
        '
        'txtSAccount
        '
        Me.txtSAccount.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.bcAdjVertical
        Me.txtSAccount.AllowNull = True
        Me.txtSAccount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSAccount.AutoComplete = False
        Me.txtSAccount.AutoCompleteProcedure = ""
        Me.txtSAccount.BCObjectUIO = Nothing
        Me.txtSAccount.BindingObjectID = Nothing
        Me.txtSAccount.BindingObjectIDDefault = Nothing
        Me.txtSAccount.BindingObjectOID = ""
        Me.txtSAccount.BindingObjectOIDR = Nothing
        Me.txtSAccount.BindingObjectOIDRDefault = Nothing
        Me.txtSAccount.ColumnName = "ParentId"
        Me.txtSAccount.ControlToAdjusting = Nothing
        Me.txtSAccount.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSAccount.HierarchyStartOIDR = Nothing
        Me.txtSAccount.IsValid = True
        Me.txtSAccount.LabelText = "Sąskaita"
        Me.txtSAccount.Location = New System.Drawing.Point(7, 21)
        Me.txtSAccount.MultiObject = False
        Me.txtSAccount.Name = "txtSAccount"
        Me.txtSAccount.NewObjectCloseAfterSave = True
        Me.txtSAccount.NewObjectCreateEnable = False
        Me.txtSAccount.Objects = Nothing
        Me.txtSAccount.ParentControl = Nothing
        Me.txtSAccount.SelectedObject = Nothing
        Me.txtSAccount.SelectedRow = Nothing
        Me.txtSAccount.SelectEnable = True
        Me.txtSAccount.SelectType = BCViews.txtSelect.enumTxtSelectType.bcIsUnion
        Me.txtSAccount.ShowButtonAdd = False
        Me.txtSAccount.ShowButtonClear = True
        Me.txtSAccount.ShowButtonSelect = True
        Me.txtSAccount.ShowCheckBox = False
        Me.txtSAccount.ShowFullPath = False
        Me.txtSAccount.ShowLabel = True
        Me.txtSAccount.Size = New System.Drawing.Size(516, 20)
        Me.txtSAccount.SQLCommandParameters = Nothing
        Me.txtSAccount.SQLCommandText = Nothing
        Me.txtSAccount.TabIndex = 0
        Me.txtSAccount.TextBoxLeftMargin = 80
        '
        'gbSumParam
        '
        Me.gbSumParam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbSumParam.Controls.Add(Me.txtSumTo)
        Me.gbSumParam.Controls.Add(Me.txtSumFrom)
        Me.gbSumParam.Controls.Add(Me.rbSelectedSum)
        Me.gbSumParam.Controls.Add(Me.rbAllSum)
        Me.gbSumParam.Location = New System.Drawing.Point(4, 303)
        Me.gbSumParam.Name = "gbSumParam"
        Me.gbSumParam.Size = New System.Drawing.Size(531, 75)
        Me.gbSumParam.TabIndex = 3
        Me.gbSumParam.TabStop = False
        Me.gbSumParam.Text = "Sumų atranka"
        '
        'txtSumTo
        '
        Me.txtSumTo.DefaultValue = "0"
        Me.txtSumTo.InputFormat = "{0:0.00}"
        Me.txtSumTo.InputType = BCBaseViews.BCTextBox.enumInputType.NumericInput
        Me.txtSumTo.IsCanBeEmpty = False
        Me.txtSumTo.LabelText = "iki"
        Me.txtSumTo.LeftMarginTextBox = 0
        Me.txtSumTo.Location = New System.Drawing.Point(319, 43)
        Me.txtSumTo.Name = "txtSumTo"
        Me.txtSumTo.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSumTo.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtSumTo.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSumTo.ReadOnlyTextBox = False
        Me.txtSumTo.Size = New System.Drawing.Size(130, 20)
        Me.txtSumTo.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtSumTo.StringInputValidationCustomPattern = ""
        Me.txtSumTo.TabIndex = 3
        Me.txtSumTo.TextMaxLength = 32767
        Me.txtSumTo.WithDecimals = True
        Me.txtSumTo.WithNegative = False
        '
        'txtSumFrom
        '
        Me.txtSumFrom.DefaultValue = "0"
        Me.txtSumFrom.InputFormat = "{0:0.00}"
        Me.txtSumFrom.InputType = BCBaseViews.BCTextBox.enumInputType.NumericInput
        Me.txtSumFrom.IsCanBeEmpty = False
        Me.txtSumFrom.LabelText = "nuo"
        Me.txtSumFrom.LeftMarginTextBox = 0
        Me.txtSumFrom.Location = New System.Drawing.Point(183, 43)
        Me.txtSumFrom.Name = "txtSumFrom"
        Me.txtSumFrom.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSumFrom.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtSumFrom.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSumFrom.ReadOnlyTextBox = False
        Me.txtSumFrom.Size = New System.Drawing.Size(130, 20)
        Me.txtSumFrom.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtSumFrom.StringInputValidationCustomPattern = ""
        Me.txtSumFrom.TabIndex = 2
        Me.txtSumFrom.TextMaxLength = 32767
        Me.txtSumFrom.WithDecimals = True
        Me.txtSumFrom.WithNegative = False
        '
        'rbSelectedSum
        '
        Me.rbSelectedSum.AutoSize = True
        Me.rbSelectedSum.Location = New System.Drawing.Point(10, 44)
        Me.rbSelectedSum.Name = "rbSelectedSum"
        Me.rbSelectedSum.Size = New System.Drawing.Size(158, 17)
        Me.rbSelectedSum.TabIndex = 1
        Me.rbSelectedSum.TabStop = True
        Me.rbSelectedSum.Text = "Sumos nurodytame intervale"
        Me.rbSelectedSum.UseVisualStyleBackColor = True
        '
        'rbAllSum
        '
        Me.rbAllSum.AutoSize = True
        Me.rbAllSum.Checked = True
        Me.rbAllSum.Location = New System.Drawing.Point(10, 20)
        Me.rbAllSum.Name = "rbAllSum"
        Me.rbAllSum.Size = New System.Drawing.Size(83, 17)
        Me.rbAllSum.TabIndex = 0
        Me.rbAllSum.TabStop = True
        Me.rbAllSum.Text = "Visos sumos"
        Me.rbAllSum.UseVisualStyleBackColor = True
        '
        'txtSGroup
        '
        Me.txtSGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.bcAdjVertical
        Me.txtSGroup.AllowNull = True
        Me.txtSGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSGroup.AutoComplete = False
        Me.txtSGroup.AutoCompleteProcedure = ""
        Me.txtSGroup.BCObjectUIO = Nothing
        Me.txtSGroup.BindingObjectID = Nothing
        Me.txtSGroup.BindingObjectIDDefault = Nothing
        Me.txtSGroup.BindingObjectOID = ""
        Me.txtSGroup.BindingObjectOIDR = Nothing
        Me.txtSGroup.BindingObjectOIDRDefault = Nothing
        Me.txtSGroup.ColumnName = "ParentId"
        Me.txtSGroup.ControlToAdjusting = Nothing
        Me.txtSGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSGroup.HierarchyStartOIDR = Nothing
        Me.txtSGroup.IsValid = True
        Me.txtSGroup.LabelText = "Grupė"
        Me.txtSGroup.Location = New System.Drawing.Point(4, 4)
        Me.txtSGroup.MultiObject = False
        Me.txtSGroup.Name = "txtSGroup"
        Me.txtSGroup.NewObjectCloseAfterSave = True
        Me.txtSGroup.NewObjectCreateEnable = False
        Me.txtSGroup.Objects = Nothing
        Me.txtSGroup.ParentControl = Nothing
        Me.txtSGroup.SelectedObject = Nothing
        Me.txtSGroup.SelectedRow = Nothing
        Me.txtSGroup.SelectEnable = True
        Me.txtSGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.bcIsUnion
        Me.txtSGroup.ShowButtonAdd = False
        Me.txtSGroup.ShowButtonClear = True
        Me.txtSGroup.ShowButtonSelect = True
        Me.txtSGroup.ShowCheckBox = False
        Me.txtSGroup.ShowFullPath = False
        Me.txtSGroup.ShowLabel = True
        Me.txtSGroup.Size = New System.Drawing.Size(531, 20)
        Me.txtSGroup.SQLCommandParameters = Nothing
        Me.txtSGroup.SQLCommandText = Nothing
        Me.txtSGroup.TabIndex = 0
        Me.txtSGroup.TextBoxLeftMargin = 0
        '
        'ucBROperLedgerFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbSumParam)
        Me.Controls.Add(Me.gbBalanceAccountParam)
        Me.Controls.Add(Me.gbAddresseeParam)
        Me.Controls.Add(Me.txtSGroup)
        Me.Name = "ucBROperLedgerFilter"
        Me.Size = New System.Drawing.Size(538, 388)
        Me.gbAddresseeParam.ResumeLayout(False)
        Me.gbAddresseeParam.PerformLayout()
        Me.gbBalanceAccountParam.ResumeLayout(False)
        Me.gbBalanceAccountParam.PerformLayout()
        Me.gbSumParam.ResumeLayout(False)
        Me.gbSumParam.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

#Region "Controles"
    Friend WithEvents txtSGroup As BCViews.txtSelect
    Friend WithEvents gbAddresseeParam As System.Windows.Forms.GroupBox
    Friend WithEvents txtSAddressee As BCViews.txtSelect
    Friend WithEvents cmbAddressees As System.Windows.Forms.ComboBox
    Friend WithEvents lblAddresseeType As System.Windows.Forms.Label
    Friend WithEvents rbShowSelected As System.Windows.Forms.RadioButton
    Friend WithEvents rbShowAll As System.Windows.Forms.RadioButton
    Friend WithEvents gbBalanceAccountParam As System.Windows.Forms.GroupBox
    Friend WithEvents txtSAccount As BCViews.txtSelect
    Friend WithEvents rbCredit As System.Windows.Forms.RadioButton
    Friend WithEvents rbDebit As System.Windows.Forms.RadioButton
    Friend WithEvents rbDebitAndCredit As System.Windows.Forms.RadioButton
    Friend WithEvents gbSumParam As System.Windows.Forms.GroupBox
    Friend WithEvents rbSelectedSum As System.Windows.Forms.RadioButton
    Friend WithEvents rbAllSum As System.Windows.Forms.RadioButton
    Friend WithEvents txtSumTo As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtSumFrom As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents btnClearAddresseeList As BCViews.BCButton
#End Region

End Class
