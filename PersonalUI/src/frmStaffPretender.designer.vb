<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStaffPretender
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
        Me.tbcMain = New System.Windows.Forms.TabControl
        Me.tbpCommonInfo = New System.Windows.Forms.TabPage
        Me.txtLastWorkPlace = New BCBaseViews.BCTextBoxWithLabel
        Me.txtEducation = New BCBaseViews.BCTextBoxWithLabel
        Me.txtTelephone = New BCBaseViews.BCTextBoxWithLabel
        Me.dtpBirthDate = New BCViews.BCDate
        Me.txtEmail = New BCBaseViews.BCTextBoxWithLabel
        Me.txtAddress = New BCBaseViews.BCTextBoxWithLabel
        Me.txtLastName = New BCBaseViews.BCTextBoxWithLabel
        Me.txtFirstName = New BCBaseViews.BCTextBoxWithLabel
        Me.tbpCV = New System.Windows.Forms.TabPage
        Me.rtbCV = New System.Windows.Forms.RichTextBox
        Me.tbcMain.SuspendLayout()
        Me.tbpCommonInfo.SuspendLayout()
        Me.tbpCV.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(506, 275)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(593, 275)
        '
        'tbcMain
        '
        Me.tbcMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tbcMain.Controls.Add(Me.tbpCommonInfo)
        Me.tbcMain.Controls.Add(Me.tbpCV)
        Me.tbcMain.Location = New System.Drawing.Point(2, 4)
        Me.tbcMain.Name = "tbcMain"
        Me.tbcMain.SelectedIndex = 0
        Me.tbcMain.Size = New System.Drawing.Size(678, 268)
        Me.tbcMain.TabIndex = 101
        '
        'tbpCommonInfo
        '
        Me.tbpCommonInfo.Controls.Add(Me.txtLastWorkPlace)
        Me.tbpCommonInfo.Controls.Add(Me.txtEducation)
        Me.tbpCommonInfo.Controls.Add(Me.txtTelephone)
        Me.tbpCommonInfo.Controls.Add(Me.dtpBirthDate)
        Me.tbpCommonInfo.Controls.Add(Me.txtEmail)
        Me.tbpCommonInfo.Controls.Add(Me.txtAddress)
        Me.tbpCommonInfo.Controls.Add(Me.txtLastName)
        Me.tbpCommonInfo.Controls.Add(Me.txtFirstName)
        Me.tbpCommonInfo.Location = New System.Drawing.Point(4, 22)
        Me.tbpCommonInfo.Name = "tbpCommonInfo"
        Me.tbpCommonInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpCommonInfo.Size = New System.Drawing.Size(670, 242)
        Me.tbpCommonInfo.TabIndex = 0
        Me.tbpCommonInfo.Text = "Duomenys"
        Me.tbpCommonInfo.UseVisualStyleBackColor = True
        '
        'txtLastWorkPlace
        '
        Me.txtLastWorkPlace.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLastWorkPlace.DefaultValue = ""
        Me.txtLastWorkPlace.InputFormat = ""
        Me.txtLastWorkPlace.InputType = BCBaseViews.BCTextBox.enumInputType.Text
        Me.txtLastWorkPlace.IsCanBeEmpty = True
        Me.txtLastWorkPlace.LabelText = "Paskutinė darbovietė"
        Me.txtLastWorkPlace.LeftMarginTextBox = 120
        Me.txtLastWorkPlace.Location = New System.Drawing.Point(8, 169)
        Me.txtLastWorkPlace.Name = "txtLastWorkPlace"
        Me.txtLastWorkPlace.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtLastWorkPlace.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtLastWorkPlace.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtLastWorkPlace.ReadOnlyTextBox = False
        Me.txtLastWorkPlace.Size = New System.Drawing.Size(658, 20)
        Me.txtLastWorkPlace.TabIndex = 7
        Me.txtLastWorkPlace.TextMaxLength = 255
        Me.txtLastWorkPlace.WithDecimals = True
        Me.txtLastWorkPlace.WithNegative = False
        '
        'txtEducation
        '
        Me.txtEducation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEducation.DefaultValue = ""
        Me.txtEducation.InputFormat = ""
        Me.txtEducation.InputType = BCBaseViews.BCTextBox.enumInputType.Text
        Me.txtEducation.IsCanBeEmpty = True
        Me.txtEducation.LabelText = "Išsilavinimas"
        Me.txtEducation.LeftMarginTextBox = 120
        Me.txtEducation.Location = New System.Drawing.Point(8, 146)
        Me.txtEducation.Name = "txtEducation"
        Me.txtEducation.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtEducation.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtEducation.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtEducation.ReadOnlyTextBox = False
        Me.txtEducation.Size = New System.Drawing.Size(658, 20)
        Me.txtEducation.TabIndex = 6
        Me.txtEducation.TextMaxLength = 500
        Me.txtEducation.WithDecimals = True
        Me.txtEducation.WithNegative = False
        '
        'txtTelephone
        '
        Me.txtTelephone.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTelephone.DefaultValue = ""
        Me.txtTelephone.InputFormat = ""
        Me.txtTelephone.InputType = BCBaseViews.BCTextBox.enumInputType.Text
        Me.txtTelephone.IsCanBeEmpty = True
        Me.txtTelephone.LabelText = "Telefonas"
        Me.txtTelephone.LeftMarginTextBox = 120
        Me.txtTelephone.Location = New System.Drawing.Point(8, 123)
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTelephone.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtTelephone.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTelephone.ReadOnlyTextBox = False
        Me.txtTelephone.Size = New System.Drawing.Size(658, 20)
        Me.txtTelephone.TabIndex = 5
        Me.txtTelephone.TextMaxLength = 50
        Me.txtTelephone.WithDecimals = True
        Me.txtTelephone.WithNegative = False
        '
        'dtpBirthDate
        '
        Me.dtpBirthDate.ConnectedBCDateType = BCViews.enumConnectedBCDateType.NULL
        Me.dtpBirthDate.ConnectedDTP = Nothing
        Me.dtpBirthDate.DateDayType = BCViews.enumDateDayType.HolidayWorkday
        Me.dtpBirthDate.LabelText = "Gimimo data"
        Me.dtpBirthDate.LabelTextType = BCViews.enumLabelTextType.ClearDate
        Me.dtpBirthDate.LeftMarginDTP = 120
        Me.dtpBirthDate.Location = New System.Drawing.Point(8, 54)
        Me.dtpBirthDate.Name = "dtpBirthDate"
        Me.dtpBirthDate.Size = New System.Drawing.Size(216, 20)
        Me.dtpBirthDate.TabIndex = 2
        '
        'txtEmail
        '
        Me.txtEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmail.DefaultValue = ""
        Me.txtEmail.InputFormat = ""
        Me.txtEmail.InputType = BCBaseViews.BCTextBox.enumInputType.Text
        Me.txtEmail.IsCanBeEmpty = True
        Me.txtEmail.LabelText = "El. paštas"
        Me.txtEmail.LeftMarginTextBox = 120
        Me.txtEmail.Location = New System.Drawing.Point(8, 100)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtEmail.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtEmail.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtEmail.ReadOnlyTextBox = False
        Me.txtEmail.Size = New System.Drawing.Size(658, 20)
        Me.txtEmail.TabIndex = 4
        Me.txtEmail.TextMaxLength = 50
        Me.txtEmail.WithDecimals = True
        Me.txtEmail.WithNegative = False
        '
        'txtAddress
        '
        Me.txtAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddress.DefaultValue = ""
        Me.txtAddress.InputFormat = ""
        Me.txtAddress.InputType = BCBaseViews.BCTextBox.enumInputType.Text
        Me.txtAddress.IsCanBeEmpty = True
        Me.txtAddress.LabelText = "Adresas"
        Me.txtAddress.LeftMarginTextBox = 120
        Me.txtAddress.Location = New System.Drawing.Point(8, 77)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtAddress.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtAddress.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtAddress.ReadOnlyTextBox = False
        Me.txtAddress.Size = New System.Drawing.Size(658, 20)
        Me.txtAddress.TabIndex = 3
        Me.txtAddress.TextMaxLength = 1000
        Me.txtAddress.WithDecimals = True
        Me.txtAddress.WithNegative = False
        '
        'txtLastName
        '
        Me.txtLastName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLastName.DefaultValue = ""
        Me.txtLastName.InputFormat = ""
        Me.txtLastName.InputType = BCBaseViews.BCTextBox.enumInputType.Text
        Me.txtLastName.IsCanBeEmpty = False
        Me.txtLastName.LabelText = "Pavardė"
        Me.txtLastName.LeftMarginTextBox = 120
        Me.txtLastName.Location = New System.Drawing.Point(8, 31)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtLastName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtLastName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtLastName.ReadOnlyTextBox = False
        Me.txtLastName.Size = New System.Drawing.Size(658, 20)
        Me.txtLastName.TabIndex = 1
        Me.txtLastName.TextMaxLength = 255
        Me.txtLastName.WithDecimals = True
        Me.txtLastName.WithNegative = False
        '
        'txtFirstName
        '
        Me.txtFirstName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFirstName.DefaultValue = ""
        Me.txtFirstName.InputFormat = ""
        Me.txtFirstName.InputType = BCBaseViews.BCTextBox.enumInputType.Text
        Me.txtFirstName.IsCanBeEmpty = False
        Me.txtFirstName.LabelText = "Vardas"
        Me.txtFirstName.LeftMarginTextBox = 120
        Me.txtFirstName.Location = New System.Drawing.Point(8, 8)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtFirstName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtFirstName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtFirstName.ReadOnlyTextBox = False
        Me.txtFirstName.Size = New System.Drawing.Size(658, 20)
        Me.txtFirstName.TabIndex = 0
        Me.txtFirstName.TextMaxLength = 255
        Me.txtFirstName.WithDecimals = True
        Me.txtFirstName.WithNegative = False
        '
        'tbpCV
        '
        Me.tbpCV.Controls.Add(Me.rtbCV)
        Me.tbpCV.Location = New System.Drawing.Point(4, 22)
        Me.tbpCV.Name = "tbpCV"
        Me.tbpCV.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpCV.Size = New System.Drawing.Size(670, 242)
        Me.tbpCV.TabIndex = 1
        Me.tbpCV.Text = "CV"
        Me.tbpCV.UseVisualStyleBackColor = True
        '
        'rtbCV
        '
        Me.rtbCV.AcceptsTab = True
        Me.rtbCV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rtbCV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbCV.Location = New System.Drawing.Point(3, 3)
        Me.rtbCV.Name = "rtbCV"
        Me.rtbCV.Size = New System.Drawing.Size(664, 236)
        Me.rtbCV.TabIndex = 0
        Me.rtbCV.Text = ""
        '
        'frmStaffPretender
        '
        Me.AcceptButton = Nothing
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(681, 302)
        Me.Controls.Add(Me.tbcMain)
        Me.Name = "frmStaffPretender"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.tbcMain, 0)
        Me.tbcMain.ResumeLayout(False)
        Me.tbpCommonInfo.ResumeLayout(False)
        Me.tbpCV.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbcMain As System.Windows.Forms.TabControl
    Friend WithEvents tbpCommonInfo As System.Windows.Forms.TabPage
    Friend WithEvents txtTelephone As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents dtpBirthDate As BCViews.BCDate
    Friend WithEvents txtEmail As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtAddress As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtLastName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtFirstName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents tbpCV As System.Windows.Forms.TabPage
    Friend WithEvents rtbCV As System.Windows.Forms.RichTextBox
    Friend WithEvents txtLastWorkPlace As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtEducation As BCBaseViews.BCTextBoxWithLabel
End Class
