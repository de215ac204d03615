<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BankView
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

    'Required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.txtName = New BCBaseViews.BCTextBoxWithLabel
        Me.txtCode = New BCBaseViews.BCTextBoxWithLabel
        Me.txtCountry = New BCBaseViews.BCTextBoxWithLabel
        Me.txtCity = New BCBaseViews.BCTextBoxWithLabel
        Me.txtStreet = New BCBaseViews.BCTextBoxWithLabel
        Me.tbMain = New System.Windows.Forms.TabControl
        Me.tpData = New System.Windows.Forms.TabPage
        Me.chkActive = New System.Windows.Forms.CheckBox
        Me.txtSWIFT = New BCBaseViews.BCTextBoxWithLabel
        Me.Label1 = New System.Windows.Forms.Label
        Me.tpFirms = New System.Windows.Forms.TabPage
        Me.lvwFirms = New BCBaseViews.BCListView(Me.components)
        Me.tbMain.SuspendLayout()
        Me.tpData.SuspendLayout()
        Me.tpFirms.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.TabIndex = 4
        '
        'btnNew
        '
        Me.btnNew.TabIndex = 3
        '
        'btnSave
        '
        Me.btnSave.TabIndex = 1
        '
        'btnCancel
        '
        Me.btnCancel.TabIndex = 2
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.DefaultValue = ""
        Me.txtName.InputFormat = ""
        Me.txtName.InputType = BCBaseViews.BCTextBox.enumInputType.BCTextInput
        Me.txtName.IsCanBeEmpty = False
        Me.txtName.LabelText = "Pavadinimas"
        Me.txtName.LeftMarginTextBox = 80
        Me.txtName.Location = New System.Drawing.Point(3, 31)
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.ReadOnlyTextBox = False
        Me.txtName.Size = New System.Drawing.Size(489, 20)
        Me.txtName.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtName.StringInputValidationCustomPattern = ""
        Me.txtName.TabIndex = 0
        Me.txtName.TextMaxLength = 50
        Me.txtName.WithDecimals = True
        Me.txtName.WithNegative = False
        '
        'txtCode
        '
        Me.txtCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCode.DefaultValue = ""
        Me.txtCode.InputFormat = ""
        Me.txtCode.InputType = BCBaseViews.BCTextBox.enumInputType.BCTextInput
        Me.txtCode.IsCanBeEmpty = False
        Me.txtCode.LabelText = "Kodas"
        Me.txtCode.LeftMarginTextBox = 80
        Me.txtCode.Location = New System.Drawing.Point(4, 6)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCode.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtCode.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCode.ReadOnlyTextBox = False
        Me.txtCode.Size = New System.Drawing.Size(470, 20)
        Me.txtCode.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtCode.StringInputValidationCustomPattern = ""
        Me.txtCode.TabIndex = 0
        Me.txtCode.TextMaxLength = 50
        Me.txtCode.WithDecimals = True
        Me.txtCode.WithNegative = False
        '
        'txtCountry
        '
        Me.txtCountry.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCountry.DefaultValue = ""
        Me.txtCountry.InputFormat = ""
        Me.txtCountry.InputType = BCBaseViews.BCTextBox.enumInputType.BCTextInput
        Me.txtCountry.IsCanBeEmpty = True
        Me.txtCountry.LabelText = "Šalis"
        Me.txtCountry.LeftMarginTextBox = 80
        Me.txtCountry.Location = New System.Drawing.Point(4, 58)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCountry.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtCountry.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCountry.ReadOnlyTextBox = False
        Me.txtCountry.Size = New System.Drawing.Size(470, 20)
        Me.txtCountry.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtCountry.StringInputValidationCustomPattern = ""
        Me.txtCountry.TabIndex = 1
        Me.txtCountry.TextMaxLength = 50
        Me.txtCountry.WithDecimals = True
        Me.txtCountry.WithNegative = False
        '
        'txtCity
        '
        Me.txtCity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCity.DefaultValue = ""
        Me.txtCity.InputFormat = ""
        Me.txtCity.InputType = BCBaseViews.BCTextBox.enumInputType.BCTextInput
        Me.txtCity.IsCanBeEmpty = True
        Me.txtCity.LabelText = "Miestas"
        Me.txtCity.LeftMarginTextBox = 80
        Me.txtCity.Location = New System.Drawing.Point(4, 84)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCity.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtCity.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCity.ReadOnlyTextBox = False
        Me.txtCity.Size = New System.Drawing.Size(470, 20)
        Me.txtCity.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtCity.StringInputValidationCustomPattern = ""
        Me.txtCity.TabIndex = 2
        Me.txtCity.TextMaxLength = 50
        Me.txtCity.WithDecimals = True
        Me.txtCity.WithNegative = False
        '
        'txtStreet
        '
        Me.txtStreet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStreet.DefaultValue = ""
        Me.txtStreet.InputFormat = ""
        Me.txtStreet.InputType = BCBaseViews.BCTextBox.enumInputType.BCTextInput
        Me.txtStreet.IsCanBeEmpty = True
        Me.txtStreet.LabelText = "Gatvė"
        Me.txtStreet.LeftMarginTextBox = 80
        Me.txtStreet.Location = New System.Drawing.Point(4, 110)
        Me.txtStreet.Name = "txtStreet"
        Me.txtStreet.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtStreet.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtStreet.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtStreet.ReadOnlyTextBox = False
        Me.txtStreet.Size = New System.Drawing.Size(470, 20)
        Me.txtStreet.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtStreet.StringInputValidationCustomPattern = ""
        Me.txtStreet.TabIndex = 3
        Me.txtStreet.TextMaxLength = 50
        Me.txtStreet.WithDecimals = True
        Me.txtStreet.WithNegative = False
        '
        'tbMain
        '
        Me.tbMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbMain.Controls.Add(Me.tpData)
        Me.tbMain.Controls.Add(Me.tpFirms)
        Me.tbMain.Location = New System.Drawing.Point(4, 57)
        Me.tbMain.Name = "tbMain"
        Me.tbMain.SelectedIndex = 0
        Me.tbMain.Size = New System.Drawing.Size(488, 267)
        Me.tbMain.TabIndex = 6
        '
        'tpData
        '
        Me.tpData.Controls.Add(Me.chkActive)
        Me.tpData.Controls.Add(Me.txtCode)
        Me.tpData.Controls.Add(Me.txtStreet)
        Me.tpData.Controls.Add(Me.txtCountry)
        Me.tpData.Controls.Add(Me.txtSWIFT)
        Me.tpData.Controls.Add(Me.txtCity)
        Me.tpData.Controls.Add(Me.Label1)
        Me.tpData.Location = New System.Drawing.Point(4, 22)
        Me.tpData.Name = "tpData"
        Me.tpData.Padding = New System.Windows.Forms.Padding(3)
        Me.tpData.Size = New System.Drawing.Size(480, 241)
        Me.tpData.TabIndex = 0
        Me.tpData.Text = "Duomenys"
        Me.tpData.UseVisualStyleBackColor = True
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.Location = New System.Drawing.Point(85, 136)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(15, 14)
        Me.chkActive.TabIndex = 4
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'txtSWIFT
        '
        Me.txtSWIFT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSWIFT.DefaultValue = ""
        Me.txtSWIFT.InputFormat = ""
        Me.txtSWIFT.InputType = BCBaseViews.BCTextBox.enumInputType.BCTextInput
        Me.txtSWIFT.IsCanBeEmpty = False
        Me.txtSWIFT.LabelText = "SWIFT"
        Me.txtSWIFT.LeftMarginTextBox = 80
        Me.txtSWIFT.Location = New System.Drawing.Point(4, 32)
        Me.txtSWIFT.Name = "txtSWIFT"
        Me.txtSWIFT.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSWIFT.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtSWIFT.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSWIFT.ReadOnlyTextBox = False
        Me.txtSWIFT.Size = New System.Drawing.Size(470, 20)
        Me.txtSWIFT.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtSWIFT.StringInputValidationCustomPattern = ""
        Me.txtSWIFT.TabIndex = 2
        Me.txtSWIFT.TextMaxLength = 50
        Me.txtSWIFT.WithDecimals = True
        Me.txtSWIFT.WithNegative = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 137)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Naudojamas"
        '
        'tpFirms
        '
        Me.tpFirms.Controls.Add(Me.lvwFirms)
        Me.tpFirms.Location = New System.Drawing.Point(4, 22)
        Me.tpFirms.Name = "tpFirms"
        Me.tpFirms.Padding = New System.Windows.Forms.Padding(3)
        Me.tpFirms.Size = New System.Drawing.Size(480, 241)
        Me.tpFirms.TabIndex = 1
        Me.tpFirms.Text = "Įmonės"
        Me.tpFirms.UseVisualStyleBackColor = True
        '
        'lvwFirms
        '
        Me.lvwFirms.AllowDrop = True
        Me.lvwFirms.BackgroundText = ""
        Me.lvwFirms.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwFirms.BackgroundTextX = 5
        Me.lvwFirms.BackgroundTextY = 50
        Me.lvwFirms.BCObjectUIO = Nothing
        Me.lvwFirms.DependentRowContextMenuStrip = Nothing
        Me.lvwFirms.DependentRowForingKey = Nothing
        Me.lvwFirms.DependentTableName = Nothing
        Me.lvwFirms.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwFirms.EnableMenuToDeskTop = True
        Me.lvwFirms.FullRowSelect = True
        Me.lvwFirms.GridLines = True
        Me.lvwFirms.HideSelection = False
        Me.lvwFirms.Location = New System.Drawing.Point(3, 3)
        Me.lvwFirms.Name = "lvwFirms"
        Me.lvwFirms.RowKey = Nothing
        Me.lvwFirms.Size = New System.Drawing.Size(474, 235)
        Me.lvwFirms.TabIndex = 0
        Me.lvwFirms.UseCompatibleStateImageBehavior = False
        Me.lvwFirms.View = System.Windows.Forms.View.Details
        '
        'BankView
        '
        Me.Controls.Add(Me.tbMain)
        Me.Controls.Add(Me.txtName)
        Me.Name = "BankView"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.tbMain, 0)
        Me.tbMain.ResumeLayout(False)
        Me.tpData.ResumeLayout(False)
        Me.tpData.PerformLayout()
        Me.tpFirms.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtCode As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtCountry As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtCity As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtStreet As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents tbMain As System.Windows.Forms.TabControl
    Friend WithEvents tpData As System.Windows.Forms.TabPage
    Friend WithEvents tpFirms As System.Windows.Forms.TabPage
    Friend WithEvents lvwFirms As BCBaseViews.BCListView
    Friend WithEvents txtSWIFT As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
