<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucMainJournalFilter
    Inherits BCReport3UI.ucBaseFilter

    'UserControl reikia Dispose perrašymo, kad komponentai būtų išvalyti.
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

    'Būtina Windows Forms dizaineriui
    Private components As System.ComponentModel.IContainer

    'PASTABA: Žemiau esanti procedūra būtina Windows Forms dizaineriui
    'Galima ją modifikuoti naudojant Windows Forms dizainerį.  
    'Nemodifikuokite jos naudodami kodo redaktorių.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtSAccount = New BCViews.txtSelect()
        Me.txtSAddressee = New BCViews.txtSelect()
        Me.gbCurrency = New System.Windows.Forms.GroupBox()
        Me.cmbCurrency = New System.Windows.Forms.ComboBox()
        Me.rbOneCurrency = New System.Windows.Forms.RadioButton()
        Me.rbAllCurrency = New System.Windows.Forms.RadioButton()
        Me.rbBaseCurrency = New System.Windows.Forms.RadioButton()
        Me.gbSettings = New System.Windows.Forms.GroupBox()
        Me.chkSubAccounts = New System.Windows.Forms.CheckBox()
        Me.chkAccountGroups = New System.Windows.Forms.CheckBox()
        Me.chkHideEmptyAccounts = New System.Windows.Forms.CheckBox()
        Me.gbCurrency.SuspendLayout()
        Me.gbSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtSAccount
        '
        Me.txtSAccount.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Center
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
        Me.txtSAccount.Location = New System.Drawing.Point(3, 3)
        Me.txtSAccount.MultiObject = False
        Me.txtSAccount.Name = "txtSAccount"
        Me.txtSAccount.NewObjectCloseAfterSave = True
        Me.txtSAccount.NewObjectCreateEnable = False
        Me.txtSAccount.Objects = Nothing
        Me.txtSAccount.ParentControl = Nothing
        Me.txtSAccount.SelectedObject = Nothing
        Me.txtSAccount.SelectedRow = Nothing
        Me.txtSAccount.SelectEnable = True
        Me.txtSAccount.SelectType = BCViews.txtSelect.enumTxtSelectType.ObjectSelectForm
        Me.txtSAccount.ShowButtonAdd = False
        Me.txtSAccount.ShowButtonClear = True
        Me.txtSAccount.ShowButtonSelect = True
        Me.txtSAccount.ShowCheckBox = False
        Me.txtSAccount.ShowFullPath = False
        Me.txtSAccount.ShowLabel = True
        Me.txtSAccount.Size = New System.Drawing.Size(453, 20)
        Me.txtSAccount.SQLCommandParameters = Nothing
        Me.txtSAccount.SQLCommandText = Nothing
        Me.txtSAccount.TabIndex = 0
        Me.txtSAccount.TextBoxLeftMargin = 110
        '
        'txtSAddressee
        '
        Me.txtSAddressee.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Center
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
        Me.txtSAddressee.LabelText = "Sąskaitų adresatas"
        Me.txtSAddressee.Location = New System.Drawing.Point(3, 29)
        Me.txtSAddressee.MultiObject = False
        Me.txtSAddressee.Name = "txtSAddressee"
        Me.txtSAddressee.NewObjectCloseAfterSave = True
        Me.txtSAddressee.NewObjectCreateEnable = False
        Me.txtSAddressee.Objects = Nothing
        Me.txtSAddressee.ParentControl = Nothing
        Me.txtSAddressee.SelectedObject = Nothing
        Me.txtSAddressee.SelectedRow = Nothing
        Me.txtSAddressee.SelectEnable = True
        Me.txtSAddressee.SelectType = BCViews.txtSelect.enumTxtSelectType.ObjectSelectForm
        Me.txtSAddressee.ShowButtonAdd = False
        Me.txtSAddressee.ShowButtonClear = True
        Me.txtSAddressee.ShowButtonSelect = True
        Me.txtSAddressee.ShowCheckBox = False
        Me.txtSAddressee.ShowFullPath = False
        Me.txtSAddressee.ShowLabel = True
        Me.txtSAddressee.Size = New System.Drawing.Size(453, 20)
        Me.txtSAddressee.SQLCommandParameters = Nothing
        Me.txtSAddressee.SQLCommandText = Nothing
        Me.txtSAddressee.TabIndex = 1
        Me.txtSAddressee.TextBoxLeftMargin = 110
        '
        'gbCurrency
        '
        Me.gbCurrency.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbCurrency.Controls.Add(Me.cmbCurrency)
        Me.gbCurrency.Controls.Add(Me.rbOneCurrency)
        Me.gbCurrency.Controls.Add(Me.rbAllCurrency)
        Me.gbCurrency.Controls.Add(Me.rbBaseCurrency)
        Me.gbCurrency.Location = New System.Drawing.Point(4, 65)
        Me.gbCurrency.Name = "gbCurrency"
        Me.gbCurrency.Size = New System.Drawing.Size(452, 100)
        Me.gbCurrency.TabIndex = 2
        Me.gbCurrency.TabStop = False
        Me.gbCurrency.Text = "Valiutos pasirinkimas"
        '
        'cmbCurrency
        '
        Me.cmbCurrency.FormattingEnabled = True
        Me.cmbCurrency.Location = New System.Drawing.Point(128, 67)
        Me.cmbCurrency.Name = "cmbCurrency"
        Me.cmbCurrency.Size = New System.Drawing.Size(85, 21)
        Me.cmbCurrency.TabIndex = 3
        '
        'rbOneCurrency
        '
        Me.rbOneCurrency.AutoSize = True
        Me.rbOneCurrency.Location = New System.Drawing.Point(9, 68)
        Me.rbOneCurrency.Name = "rbOneCurrency"
        Me.rbOneCurrency.Size = New System.Drawing.Size(86, 17)
        Me.rbOneCurrency.TabIndex = 2
        Me.rbOneCurrency.Text = "Viena valiuta"
        Me.rbOneCurrency.UseVisualStyleBackColor = True
        '
        'rbAllCurrency
        '
        Me.rbAllCurrency.AutoSize = True
        Me.rbAllCurrency.Location = New System.Drawing.Point(9, 44)
        Me.rbAllCurrency.Name = "rbAllCurrency"
        Me.rbAllCurrency.Size = New System.Drawing.Size(89, 17)
        Me.rbAllCurrency.TabIndex = 1
        Me.rbAllCurrency.Text = "Visos valiutos"
        Me.rbAllCurrency.UseVisualStyleBackColor = True
        '
        'rbBaseCurrency
        '
        Me.rbBaseCurrency.AutoSize = True
        Me.rbBaseCurrency.Checked = True
        Me.rbBaseCurrency.Location = New System.Drawing.Point(9, 20)
        Me.rbBaseCurrency.Name = "rbBaseCurrency"
        Me.rbBaseCurrency.Size = New System.Drawing.Size(91, 17)
        Me.rbBaseCurrency.TabIndex = 0
        Me.rbBaseCurrency.TabStop = True
        Me.rbBaseCurrency.Text = "Bazinė valiuta"
        Me.rbBaseCurrency.UseVisualStyleBackColor = True
        '
        'gbSettings
        '
        Me.gbSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbSettings.Controls.Add(Me.chkSubAccounts)
        Me.gbSettings.Controls.Add(Me.chkAccountGroups)
        Me.gbSettings.Controls.Add(Me.chkHideEmptyAccounts)
        Me.gbSettings.Location = New System.Drawing.Point(4, 172)
        Me.gbSettings.Name = "gbSettings"
        Me.gbSettings.Size = New System.Drawing.Size(452, 100)
        Me.gbSettings.TabIndex = 3
        Me.gbSettings.TabStop = False
        Me.gbSettings.Text = "Peržiūros nustatymai"
        '
        'chkSubAccounts
        '
        Me.chkSubAccounts.AutoSize = True
        Me.chkSubAccounts.Checked = True
        Me.chkSubAccounts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSubAccounts.Location = New System.Drawing.Point(9, 69)
        Me.chkSubAccounts.Name = "chkSubAccounts"
        Me.chkSubAccounts.Size = New System.Drawing.Size(89, 17)
        Me.chkSubAccounts.TabIndex = 2
        Me.chkSubAccounts.Text = "Subsąskaitos"
        Me.chkSubAccounts.UseVisualStyleBackColor = True
        '
        'chkAccountGroups
        '
        Me.chkAccountGroups.AutoSize = True
        Me.chkAccountGroups.Checked = True
        Me.chkAccountGroups.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAccountGroups.Location = New System.Drawing.Point(9, 45)
        Me.chkAccountGroups.Name = "chkAccountGroups"
        Me.chkAccountGroups.Size = New System.Drawing.Size(102, 17)
        Me.chkAccountGroups.TabIndex = 1
        Me.chkAccountGroups.Text = "Sąskaitų grupės"
        Me.chkAccountGroups.UseVisualStyleBackColor = True
        '
        'chkHideEmptyAccounts
        '
        Me.chkHideEmptyAccounts.AutoSize = True
        Me.chkHideEmptyAccounts.Checked = True
        Me.chkHideEmptyAccounts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHideEmptyAccounts.Location = New System.Drawing.Point(9, 21)
        Me.chkHideEmptyAccounts.Name = "chkHideEmptyAccounts"
        Me.chkHideEmptyAccounts.Size = New System.Drawing.Size(138, 17)
        Me.chkHideEmptyAccounts.TabIndex = 0
        Me.chkHideEmptyAccounts.Text = "Nerodyti tuščių sąskaitų"
        Me.chkHideEmptyAccounts.UseVisualStyleBackColor = True
        '
        'ucMainJournalFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbSettings)
        Me.Controls.Add(Me.gbCurrency)
        Me.Controls.Add(Me.txtSAddressee)
        Me.Controls.Add(Me.txtSAccount)
        Me.Name = "ucMainJournalFilter"
        Me.Size = New System.Drawing.Size(459, 288)
        Me.gbCurrency.ResumeLayout(False)
        Me.gbCurrency.PerformLayout()
        Me.gbSettings.ResumeLayout(False)
        Me.gbSettings.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtSAccount As BCViews.txtSelect
    Friend WithEvents txtSAddressee As BCViews.txtSelect
    Friend WithEvents gbCurrency As System.Windows.Forms.GroupBox
    Friend WithEvents rbOneCurrency As System.Windows.Forms.RadioButton
    Friend WithEvents rbAllCurrency As System.Windows.Forms.RadioButton
    Friend WithEvents rbBaseCurrency As System.Windows.Forms.RadioButton
    Friend WithEvents cmbCurrency As System.Windows.Forms.ComboBox
    Friend WithEvents gbSettings As System.Windows.Forms.GroupBox
    Friend WithEvents chkSubAccounts As System.Windows.Forms.CheckBox
    Friend WithEvents chkAccountGroups As System.Windows.Forms.CheckBox
    Friend WithEvents chkHideEmptyAccounts As System.Windows.Forms.CheckBox

End Class
