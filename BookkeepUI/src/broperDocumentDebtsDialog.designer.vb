<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class broperDocumentDebtsDialog
    Inherits BCBaseViews.BCDialog

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Обязательный для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.dateDebts = New BCBaseViews.BCDate()
        Me.lvwBROpers = New BCBaseViews.BCListView(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbAccount = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbAddresseType = New System.Windows.Forms.ComboBox()
        Me.btnFill = New System.Windows.Forms.Button()
        Me.chkRestSign = New System.Windows.Forms.CheckBox()
        Me.optDebt = New System.Windows.Forms.RadioButton()
        Me.optKredit = New System.Windows.Forms.RadioButton()
        Me.BcElapsed = New BCBaseViews.BCElapsedTimer()
        Me.btnCancelFilling = New System.Windows.Forms.Button()
        Me.chkAll = New BCViews.BCButton()
        Me.txtSAddressee = New BCViews.txtSelect()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(692, 463)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(779, 463)
        '
        'dateDebts
        '
        Me.dateDebts.BindingDateValue = Nothing
        Me.dateDebts.Checked = True
        Me.dateDebts.ConnectedBCDateType = BCBaseViews.enumConnectedBCDateType.None
        Me.dateDebts.ConnectedDTP = Nothing
        Me.dateDebts.CustomFormat = Nothing
        Me.dateDebts.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dateDebts.LabelText = "Data"
        Me.dateDebts.LabelTextType = BCBaseViews.enumLabelTextType.NoLabel
        Me.dateDebts.LeftMarginDTP = 61
        Me.dateDebts.Location = New System.Drawing.Point(3, 3)
        Me.dateDebts.Name = "dateDebts"
        Me.dateDebts.Size = New System.Drawing.Size(164, 20)
        Me.dateDebts.TabIndex = 101
        Me.dateDebts.Value = New Date(2015, 1, 13, 18, 42, 25, 504)
        '
        'lvwBROpers
        '
        Me.lvwBROpers.AllowDrop = True
        Me.lvwBROpers.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvwBROpers.BackgroundText = ""
        Me.lvwBROpers.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwBROpers.BackgroundTextX = 5
        Me.lvwBROpers.BackgroundTextY = 50
        Me.lvwBROpers.BCObjectUIO = Nothing
        Me.lvwBROpers.CheckBoxes = True
        Me.lvwBROpers.DependentRowContextMenuStrip = Nothing
        Me.lvwBROpers.DependentRowForingKey = Nothing
        Me.lvwBROpers.DependentTableName = Nothing
        Me.lvwBROpers.EnableColumnAutoResize = True
        Me.lvwBROpers.EnableMenuToDeskTop = True
        Me.lvwBROpers.FullRowSelect = True
        Me.lvwBROpers.GridLines = True
        Me.lvwBROpers.HideSelection = False
        Me.lvwBROpers.Location = New System.Drawing.Point(3, 120)
        Me.lvwBROpers.Name = "lvwBROpers"
        Me.lvwBROpers.RowKey = Nothing
        Me.lvwBROpers.Size = New System.Drawing.Size(861, 341)
        Me.lvwBROpers.TabIndex = 102
        Me.lvwBROpers.UseCompatibleStateImageBehavior = False
        Me.lvwBROpers.View = System.Windows.Forms.View.Details
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 51)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 105
        Me.Label1.Text = "Sąskaita"
        '
        'cmbAccount
        '
        Me.cmbAccount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAccount.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbAccount.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbAccount.FormattingEnabled = True
        Me.cmbAccount.Location = New System.Drawing.Point(64, 46)
        Me.cmbAccount.Name = "cmbAccount"
        Me.cmbAccount.Size = New System.Drawing.Size(801, 21)
        Me.cmbAccount.TabIndex = 106
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 75)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 105
        Me.Label2.Text = "Adr. tipas"
        '
        'cmbAddresseType
        '
        Me.cmbAddresseType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAddresseType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbAddresseType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbAddresseType.FormattingEnabled = True
        Me.cmbAddresseType.Location = New System.Drawing.Point(64, 70)
        Me.cmbAddresseType.Name = "cmbAddresseType"
        Me.cmbAddresseType.Size = New System.Drawing.Size(801, 21)
        Me.cmbAddresseType.TabIndex = 106
        '
        'btnFill
        '
        Me.btnFill.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFill.Location = New System.Drawing.Point(50, 463)
        Me.btnFill.Name = "btnFill"
        Me.btnFill.Size = New System.Drawing.Size(86, 25)
        Me.btnFill.TabIndex = 107
        Me.btnFill.Text = "Užpildyti"
        Me.btnFill.UseVisualStyleBackColor = True
        '
        'chkRestSign
        '
        Me.chkRestSign.AutoSize = True
        Me.chkRestSign.Checked = True
        Me.chkRestSign.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRestSign.Location = New System.Drawing.Point(64, 26)
        Me.chkRestSign.Name = "chkRestSign"
        Me.chkRestSign.Size = New System.Drawing.Size(114, 17)
        Me.chkRestSign.TabIndex = 108
        Me.chkRestSign.Text = "Tik teigiami likučiai"
        Me.chkRestSign.UseVisualStyleBackColor = True
        '
        'optDebt
        '
        Me.optDebt.AutoSize = True
        Me.optDebt.Checked = True
        Me.optDebt.Location = New System.Drawing.Point(195, 6)
        Me.optDebt.Name = "optDebt"
        Me.optDebt.Size = New System.Drawing.Size(65, 17)
        Me.optDebt.TabIndex = 109
        Me.optDebt.TabStop = True
        Me.optDebt.Text = "Debetas"
        Me.optDebt.UseVisualStyleBackColor = True
        '
        'optKredit
        '
        Me.optKredit.AutoSize = True
        Me.optKredit.Location = New System.Drawing.Point(195, 25)
        Me.optKredit.Name = "optKredit"
        Me.optKredit.Size = New System.Drawing.Size(63, 17)
        Me.optKredit.TabIndex = 109
        Me.optKredit.Text = "Kreditas"
        Me.optKredit.UseVisualStyleBackColor = True
        '
        'BcElapsed
        '
        Me.BcElapsed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BcElapsed.ElapsedTime = 0
        Me.BcElapsed.EmptyInRunTime = True
        Me.BcElapsed.IsActive = False
        Me.BcElapsed.LabelText = "Pildymosi trukmė "
        Me.BcElapsed.Location = New System.Drawing.Point(238, 470)
        Me.BcElapsed.Margin = New System.Windows.Forms.Padding(0)
        Me.BcElapsed.Name = "BcElapsed"
        Me.BcElapsed.Size = New System.Drawing.Size(150, 16)
        Me.BcElapsed.TabIndex = 110
        '
        'btnCancelFilling
        '
        Me.btnCancelFilling.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancelFilling.Location = New System.Drawing.Point(139, 463)
        Me.btnCancelFilling.Name = "btnCancelFilling"
        Me.btnCancelFilling.Size = New System.Drawing.Size(86, 25)
        Me.btnCancelFilling.TabIndex = 107
        Me.btnCancelFilling.Text = "Stabdyti"
        Me.btnCancelFilling.UseVisualStyleBackColor = True
        '
        'chkAll
        '
        Me.chkAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkAll.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.BCC
        Me.chkAll.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.chkAll.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.chkAll.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.chkAll.Location = New System.Drawing.Point(3, 463)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.PenWidth = 2.0!
        Me.chkAll.Size = New System.Drawing.Size(27, 25)
        Me.chkAll.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.chkAll.TabIndex = 104
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'txtSAddressee
        '
        Me.txtSAddressee.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.FullAdjust
        Me.txtSAddressee.AllowNull = True
        Me.txtSAddressee.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSAddressee.AutoComplete = False
        Me.txtSAddressee.AutoCompleteProcedure = ""
        Me.txtSAddressee.BCObjectUIO = Nothing
        Me.txtSAddressee.BindingObjectID = Nothing
        Me.txtSAddressee.BindingObjectIDDefault = Nothing
        Me.txtSAddressee.BindingObjectOID = ""
        Me.txtSAddressee.ColumnName = "ParentId"
        Me.txtSAddressee.ControlToAdjusting = Nothing
        Me.txtSAddressee.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSAddressee.HierarchyStartOIDR = Nothing
        Me.txtSAddressee.IsValid = True
        Me.txtSAddressee.LabelText = "Adresatas"
        Me.txtSAddressee.Location = New System.Drawing.Point(3, 94)
        Me.txtSAddressee.MultiObject = False
        Me.txtSAddressee.Name = "txtSAddressee"
        Me.txtSAddressee.NewObjectCloseAfterSave = True
        Me.txtSAddressee.NewObjectCreateEnable = False
        Me.txtSAddressee.Objects = Nothing
        Me.txtSAddressee.ParentControl = Nothing
        Me.txtSAddressee.SelectedObject = Nothing
        Me.txtSAddressee.SelectedRow = Nothing
        Me.txtSAddressee.SelectEnable = True
        Me.txtSAddressee.SelectType = BCViews.txtSelect.enumTxtSelectType.Text
        Me.txtSAddressee.ShowButtonAdd = False
        Me.txtSAddressee.ShowButtonClear = True
        Me.txtSAddressee.ShowButtonSelect = True
        Me.txtSAddressee.ShowCheckBox = False
        Me.txtSAddressee.ShowFullPath = False
        Me.txtSAddressee.ShowLabel = True
        Me.txtSAddressee.Size = New System.Drawing.Size(861, 20)
        Me.txtSAddressee.SQLCommandParameters = Nothing
        Me.txtSAddressee.SQLCommandText = Nothing
        Me.txtSAddressee.TabIndex = 103
        Me.txtSAddressee.TextBoxLeftMargin = 61
        '
        'broperDocumentDebtsDialog
        '
        Me.ClientSize = New System.Drawing.Size(867, 490)
        Me.Controls.Add(Me.BcElapsed)
        Me.Controls.Add(Me.btnCancelFilling)
        Me.Controls.Add(Me.btnFill)
        Me.Controls.Add(Me.cmbAddresseType)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbAccount)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkAll)
        Me.Controls.Add(Me.txtSAddressee)
        Me.Controls.Add(Me.lvwBROpers)
        Me.Controls.Add(Me.optKredit)
        Me.Controls.Add(Me.optDebt)
        Me.Controls.Add(Me.chkRestSign)
        Me.Controls.Add(Me.dateDebts)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.Name = "broperDocumentDebtsDialog"
        Me.Text = "Skolų pasirinkimas"
        Me.Controls.SetChildIndex(Me.dateDebts, 0)
        Me.Controls.SetChildIndex(Me.chkRestSign, 0)
        Me.Controls.SetChildIndex(Me.optDebt, 0)
        Me.Controls.SetChildIndex(Me.optKredit, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.lvwBROpers, 0)
        Me.Controls.SetChildIndex(Me.txtSAddressee, 0)
        Me.Controls.SetChildIndex(Me.chkAll, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.cmbAccount, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.cmbAddresseType, 0)
        Me.Controls.SetChildIndex(Me.btnFill, 0)
        Me.Controls.SetChildIndex(Me.btnCancelFilling, 0)
        Me.Controls.SetChildIndex(Me.BcElapsed, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dateDebts As BCBaseViews.BCDate
    Friend WithEvents lvwBROpers As BCBaseViews.BCListView
    Friend WithEvents txtSAddressee As BCViews.txtSelect
    Friend WithEvents chkAll As BCViews.BCButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbAccount As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbAddresseType As System.Windows.Forms.ComboBox
    Friend WithEvents btnFill As System.Windows.Forms.Button
    Friend WithEvents chkRestSign As System.Windows.Forms.CheckBox
    Friend WithEvents optDebt As System.Windows.Forms.RadioButton
    Friend WithEvents optKredit As System.Windows.Forms.RadioButton
    Friend WithEvents BcElapsed As BCBaseViews.BCElapsedTimer
    Friend WithEvents btnCancelFilling As System.Windows.Forms.Button
End Class
