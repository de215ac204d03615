<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContacts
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
        Me.components = New System.ComponentModel.Container()
        Me.txtName = New BCBaseViews.BCTextBoxWithLabel()
        Me.txtEmail = New BCBaseViews.BCTextBoxWithLabel()
        Me.txtPhone = New BCBaseViews.BCTextBoxWithLabel()
        Me.txtNote = New BCBaseViews.BCTextBoxWithLabel()
        Me.chkMain = New System.Windows.Forms.CheckBox()
        Me.txtLastName = New BCBaseViews.BCTextBoxWithLabel()
        Me.txtFax = New BCBaseViews.BCTextBoxWithLabel()
        Me.epTitleName = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.dtpBirthDate = New BCViews.BCDate()
        Me.txtSTitleName = New BCViews.txtSelect()
        CType(Me.epTitleName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(258, 229)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(345, 229)
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.DefaultValue = ""
        Me.txtName.InputFormat = ""
        Me.txtName.InputType = BCBaseViews.BCTextBox.enumInputType.itText
        Me.txtName.LabelText = "Vardas"
        Me.txtName.LeftMarginTextBox = 70
        Me.txtName.Location = New System.Drawing.Point(4, 8)
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.ReadOnlyTextBox = False
        Me.txtName.Size = New System.Drawing.Size(425, 20)
        Me.txtName.TabIndex = 101
        Me.txtName.TextMaxLength = 32767
        Me.txtName.WithDecimals = True
        Me.txtName.WithNegative = False
        '
        'txtEmail
        '
        Me.txtEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmail.DefaultValue = ""
        Me.txtEmail.InputFormat = ""
        Me.txtEmail.InputType = BCBaseViews.BCTextBox.enumInputType.itText
        Me.txtEmail.LabelText = "El. paštas"
        Me.txtEmail.LeftMarginTextBox = 70
        Me.txtEmail.Location = New System.Drawing.Point(4, 152)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtEmail.ReadOnlyTextBox = False
        Me.txtEmail.Size = New System.Drawing.Size(425, 20)
        Me.txtEmail.TabIndex = 103
        Me.txtEmail.TextMaxLength = 32767
        Me.txtEmail.WithDecimals = True
        Me.txtEmail.WithNegative = False
        '
        'txtPhone
        '
        Me.txtPhone.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPhone.DefaultValue = ""
        Me.txtPhone.InputFormat = ""
        Me.txtPhone.InputType = BCBaseViews.BCTextBox.enumInputType.itText
        Me.txtPhone.LabelText = "Telefonas"
        Me.txtPhone.LeftMarginTextBox = 70
        Me.txtPhone.Location = New System.Drawing.Point(4, 104)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPhone.ReadOnlyTextBox = False
        Me.txtPhone.Size = New System.Drawing.Size(425, 20)
        Me.txtPhone.TabIndex = 104
        Me.txtPhone.TextMaxLength = 32767
        Me.txtPhone.WithDecimals = True
        Me.txtPhone.WithNegative = False
        '
        'txtNote
        '
        Me.txtNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNote.DefaultValue = ""
        Me.txtNote.InputFormat = ""
        Me.txtNote.InputType = BCBaseViews.BCTextBox.enumInputType.itText
        Me.txtNote.LabelText = "Pastaba"
        Me.txtNote.LeftMarginTextBox = 70
        Me.txtNote.Location = New System.Drawing.Point(4, 176)
        Me.txtNote.Name = "txtNote"
        Me.txtNote.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNote.ReadOnlyTextBox = False
        Me.txtNote.Size = New System.Drawing.Size(425, 20)
        Me.txtNote.TabIndex = 105
        Me.txtNote.TextMaxLength = 32767
        Me.txtNote.WithDecimals = True
        Me.txtNote.WithNegative = False
        '
        'chkMain
        '
        Me.chkMain.AutoSize = True
        Me.chkMain.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMain.Location = New System.Drawing.Point(4, 202)
        Me.chkMain.Name = "chkMain"
        Me.chkMain.Size = New System.Drawing.Size(86, 17)
        Me.chkMain.TabIndex = 108
        Me.chkMain.Text = "Pagrindinis   "
        Me.chkMain.UseVisualStyleBackColor = True
        '
        'txtLastName
        '
        Me.txtLastName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLastName.DefaultValue = ""
        Me.txtLastName.InputFormat = ""
        Me.txtLastName.InputType = BCBaseViews.BCTextBox.enumInputType.itText
        Me.txtLastName.LabelText = "Pavardė"
        Me.txtLastName.LeftMarginTextBox = 70
        Me.txtLastName.Location = New System.Drawing.Point(4, 32)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtLastName.ReadOnlyTextBox = False
        Me.txtLastName.Size = New System.Drawing.Size(425, 20)
        Me.txtLastName.TabIndex = 111
        Me.txtLastName.TextMaxLength = 32767
        Me.txtLastName.WithDecimals = True
        Me.txtLastName.WithNegative = False
        '
        'txtFax
        '
        Me.txtFax.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFax.DefaultValue = ""
        Me.txtFax.InputFormat = ""
        Me.txtFax.InputType = BCBaseViews.BCTextBox.enumInputType.itText
        Me.txtFax.LabelText = "Faksas"
        Me.txtFax.LeftMarginTextBox = 70
        Me.txtFax.Location = New System.Drawing.Point(4, 128)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtFax.ReadOnlyTextBox = False
        Me.txtFax.Size = New System.Drawing.Size(425, 20)
        Me.txtFax.TabIndex = 107
        Me.txtFax.TextMaxLength = 32767
        Me.txtFax.WithDecimals = True
        Me.txtFax.WithNegative = False
        '
        'epTitleName
        '
        Me.epTitleName.ContainerControl = Me
        '
        'dtpBirthDate
        '
        Me.dtpBirthDate.ConnectedBCDateType = BCViews.enumConnectedBCDateType.cdttNone
        Me.dtpBirthDate.ConnectedDTP = Nothing
        Me.dtpBirthDate.DateDayType = BCViews.enumDateDayType.ddt1
        Me.dtpBirthDate.LabelText = "Gimimo data"
        Me.dtpBirthDate.LabelTextType = BCViews.enumLabelTextType.ltt1
        Me.dtpBirthDate.LeftMarginDTP = 70
        Me.dtpBirthDate.Location = New System.Drawing.Point(4, 56)
        Me.dtpBirthDate.Name = "dtpBirthDate"
        Me.dtpBirthDate.ShowCheckBox = True
        Me.dtpBirthDate.Size = New System.Drawing.Size(170, 20)
        Me.dtpBirthDate.TabIndex = 109
        '
        'txtSTitleName
        '
        Me.txtSTitleName.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.sa50
        Me.txtSTitleName.AllowNull = True
        Me.txtSTitleName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSTitleName.AutoComplete = False
        Me.txtSTitleName.AutoCompleteProcedure = ""
        Me.txtSTitleName.BCObjectUIO = Nothing
        Me.txtSTitleName.ColumnName = "ParentId"
        Me.txtSTitleName.LabelText = "Pareigos"
        Me.txtSTitleName.Location = New System.Drawing.Point(4, 80)
        Me.txtSTitleName.MultiObject = False
        Me.txtSTitleName.Name = "txtSTitleName"
        Me.txtSTitleName.NewObjectCloseAfterSave = True
        Me.txtSTitleName.NewObjectCreateEnable = False
        Me.txtSTitleName.Objects = Nothing
        Me.txtSTitleName.ParentControl = Nothing
        Me.txtSTitleName.SelectEnable = True
        Me.txtSTitleName.SelectType = BCViews.txtSelect.enumTxtSelectType.tstSelect
        Me.txtSTitleName.ShowButtonAdd = False
        Me.txtSTitleName.ShowButtonClear = True
        Me.txtSTitleName.ShowButtonSelect = True
        Me.txtSTitleName.ShowCheckBox = False
        Me.txtSTitleName.ShowFullPath = False
        Me.txtSTitleName.ShowLabel = True
        Me.txtSTitleName.Size = New System.Drawing.Size(405, 20)
        Me.txtSTitleName.SQLCommandParameters = Nothing
        Me.txtSTitleName.SQLCommandText = Nothing
        Me.txtSTitleName.TabIndex = 112
        Me.txtSTitleName.TextBoxLeftMargin = 70
        '
        'frmContacts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(433, 256)
        Me.Controls.Add(Me.txtLastName)
        Me.Controls.Add(Me.dtpBirthDate)
        Me.Controls.Add(Me.txtSTitleName)
        Me.Controls.Add(Me.chkMain)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtPhone)
        Me.Controls.Add(Me.txtFax)
        Me.Controls.Add(Me.txtNote)
        Me.Controls.Add(Me.txtEmail)
        Me.Name = "frmContacts"
        Me.Controls.SetChildIndex(Me.txtEmail, 0)
        Me.Controls.SetChildIndex(Me.txtNote, 0)
        Me.Controls.SetChildIndex(Me.txtFax, 0)
        Me.Controls.SetChildIndex(Me.txtPhone, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.chkMain, 0)
        Me.Controls.SetChildIndex(Me.txtSTitleName, 0)
        Me.Controls.SetChildIndex(Me.dtpBirthDate, 0)
        Me.Controls.SetChildIndex(Me.txtLastName, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        CType(Me.epTitleName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtEmail As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtPhone As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtNote As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents chkMain As System.Windows.Forms.CheckBox
    Friend WithEvents dtpBirthDate As BCViews.BCDate
    Friend WithEvents txtLastName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtFax As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtSTitleName As BCViews.txtSelect
    Friend WithEvents epTitleName As System.Windows.Forms.ErrorProvider
End Class
