<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStaffItem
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
        Me.lblName = New System.Windows.Forms.Label
        Me.txtUpperLevelItem = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtSalary = New BCBaseViews.BCTextBox(Me.components)
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtTitle = New BCViews.txtSelect
        Me.dtpDateFrom = New BCBaseViews.BCDateTimePicker
        Me.lblDateFrom = New System.Windows.Forms.Label
        Me.dtpDateTo = New BCBaseViews.BCDateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.gbUserData = New System.Windows.Forms.GroupBox
        Me.txtUserDepartment = New System.Windows.Forms.TextBox
        Me.txtUserTitle = New System.Windows.Forms.TextBox
        Me.txtUserPreview = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtName = New BCBaseViews.BCTextBox(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtStaffDepartment = New BCBaseViews.BCTextBox(Me.components)
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.gbUserData.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(500, 0)
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(478, 0)
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(3, 398)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(90, 398)
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(5, 28)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(182, 13)
        Me.lblName.TabIndex = 11
        Me.lblName.Text = "Pareigybės pavadinimas etatų sąraše"
        '
        'txtUpperLevelItem
        '
        Me.txtUpperLevelItem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUpperLevelItem.Enabled = False
        Me.txtUpperLevelItem.Location = New System.Drawing.Point(212, 2)
        Me.txtUpperLevelItem.Name = "txtUpperLevelItem"
        Me.txtUpperLevelItem.Size = New System.Drawing.Size(264, 20)
        Me.txtUpperLevelItem.TabIndex = 14
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(195, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Pavaldumas / Aukštesnio lygio objektas"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtSalary)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtTitle)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 66)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(517, 75)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        '
        'txtSalary
        '
        Me.txtSalary.BackColor = System.Drawing.SystemColors.Window
        Me.txtSalary.DefaultValue = "0"
        Me.txtSalary.InputFormat = "{0:######0.00}"
        Me.txtSalary.InputType = BCBaseViews.BCTextBox.enumInputType.Integer
        Me.txtSalary.IsCanBeEmpty = False
        Me.txtSalary.IsValid = True
        Me.txtSalary.Location = New System.Drawing.Point(107, 43)
        Me.txtSalary.Name = "txtSalary"
        Me.txtSalary.NumericValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtSalary.RangeMax = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.txtSalary.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSalary.Size = New System.Drawing.Size(74, 20)
        Me.txtSalary.TabIndex = 12
        Me.txtSalary.Text = "0,00"
        Me.txtSalary.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(189, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(155, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Pareigybės mėnesio atlyginimas"
        '
        'txtTitle
        '
        Me.txtTitle.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.TextBox
        Me.txtTitle.AllowNull = True
        Me.txtTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle.AutoComplete = False
        Me.txtTitle.AutoCompleteProcedure = ""
        Me.txtTitle.BCObjectUIO = Nothing
        Me.txtTitle.BindingObjectID = Nothing
        Me.txtTitle.BindingObjectIDDefault = Nothing
        Me.txtTitle.BindingObjectOID = ""
        Me.txtTitle.ColumnName = "ParentId"
        Me.txtTitle.ControlToAdjusting = Nothing
        Me.txtTitle.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtTitle.Enabled = False
        Me.txtTitle.HierarchyStartOIDR = Nothing
        Me.txtTitle.LabelText = "Pareigybė"
        Me.txtTitle.Location = New System.Drawing.Point(6, 17)
        Me.txtTitle.MultiObject = False
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.NewObjectCloseAfterSave = True
        Me.txtTitle.NewObjectCreateEnable = False
        Me.txtTitle.Objects = Nothing
        Me.txtTitle.ParentControl = Nothing
        Me.txtTitle.SelectedRow = Nothing
        Me.txtTitle.SelectEnable = True
        Me.txtTitle.SelectType = BCViews.txtSelect.enumTxtSelectType.OneTable
        Me.txtTitle.ShowButtonAdd = False
        Me.txtTitle.ShowButtonClear = False
        Me.txtTitle.ShowButtonSelect = True
        Me.txtTitle.ShowCheckBox = False
        Me.txtTitle.ShowFullPath = False
        Me.txtTitle.ShowLabel = True
        Me.txtTitle.Size = New System.Drawing.Size(505, 20)
        Me.txtTitle.SQLCommandParameters = Nothing
        Me.txtTitle.SQLCommandText = Nothing
        Me.txtTitle.TabIndex = 9
        Me.txtTitle.TextBoxLeftMargin = 100
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Checked = False
        Me.dtpDateFrom.CustomFormat = ""
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateFrom.Location = New System.Drawing.Point(41, 20)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.ShowCheckBox = True
        Me.dtpDateFrom.Size = New System.Drawing.Size(115, 20)
        Me.dtpDateFrom.TabIndex = 25
        Me.dtpDateFrom.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        'lblDateFrom
        '
        Me.lblDateFrom.AutoSize = True
        Me.lblDateFrom.Location = New System.Drawing.Point(9, 23)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Size = New System.Drawing.Size(27, 13)
        Me.lblDateFrom.TabIndex = 24
        Me.lblDateFrom.Text = "Nuo"
        '
        'dtpDateTo
        '
        Me.dtpDateTo.Checked = False
        Me.dtpDateTo.CustomFormat = ""
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateTo.Location = New System.Drawing.Point(41, 42)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.ShowCheckBox = True
        Me.dtpDateTo.Size = New System.Drawing.Size(115, 20)
        Me.dtpDateTo.TabIndex = 27
        Me.dtpDateTo.Value = New Date(2099, 12, 31, 0, 0, 0, 0)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(18, 13)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Iki"
        '
        'gbUserData
        '
        Me.gbUserData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbUserData.Controls.Add(Me.txtUserDepartment)
        Me.gbUserData.Controls.Add(Me.txtUserTitle)
        Me.gbUserData.Controls.Add(Me.txtUserPreview)
        Me.gbUserData.Controls.Add(Me.Label6)
        Me.gbUserData.Controls.Add(Me.Label5)
        Me.gbUserData.Controls.Add(Me.Label4)
        Me.gbUserData.Enabled = False
        Me.gbUserData.Location = New System.Drawing.Point(3, 148)
        Me.gbUserData.Name = "gbUserData"
        Me.gbUserData.Size = New System.Drawing.Size(517, 98)
        Me.gbUserData.TabIndex = 28
        Me.gbUserData.TabStop = False
        Me.gbUserData.Text = "Priskirtas darbuotojas"
        '
        'txtUserDepartment
        '
        Me.txtUserDepartment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUserDepartment.Enabled = False
        Me.txtUserDepartment.Location = New System.Drawing.Point(110, 66)
        Me.txtUserDepartment.Name = "txtUserDepartment"
        Me.txtUserDepartment.Size = New System.Drawing.Size(403, 20)
        Me.txtUserDepartment.TabIndex = 17
        '
        'txtUserTitle
        '
        Me.txtUserTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUserTitle.Enabled = False
        Me.txtUserTitle.Location = New System.Drawing.Point(110, 44)
        Me.txtUserTitle.Name = "txtUserTitle"
        Me.txtUserTitle.Size = New System.Drawing.Size(403, 20)
        Me.txtUserTitle.TabIndex = 16
        '
        'txtUserPreview
        '
        Me.txtUserPreview.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUserPreview.Enabled = False
        Me.txtUserPreview.Location = New System.Drawing.Point(110, 21)
        Me.txtUserPreview.Name = "txtUserPreview"
        Me.txtUserPreview.Size = New System.Drawing.Size(403, 20)
        Me.txtUserPreview.TabIndex = 15
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Skyrius"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 46)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Pareigos"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Vardas, pavardė"
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtName.InputFormat = ""
        Me.txtName.IsCanBeEmpty = False
        Me.txtName.IsValid = False
        Me.txtName.Location = New System.Drawing.Point(212, 24)
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.Size = New System.Drawing.Size(307, 20)
        Me.txtName.TabIndex = 45
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dtpDateFrom)
        Me.GroupBox2.Controls.Add(Me.lblDateFrom)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.dtpDateTo)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 261)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(517, 71)
        Me.GroupBox2.TabIndex = 46
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Įrašo galiojimo laikotarpis"
        '
        'txtStaffDepartment
        '
        Me.txtStaffDepartment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStaffDepartment.BackColor = System.Drawing.SystemColors.Window
        Me.txtStaffDepartment.Enabled = False
        Me.txtStaffDepartment.InputFormat = ""
        Me.txtStaffDepartment.IsCanBeEmpty = True
        Me.txtStaffDepartment.IsValid = True
        Me.txtStaffDepartment.Location = New System.Drawing.Point(212, 45)
        Me.txtStaffDepartment.Name = "txtStaffDepartment"
        Me.txtStaffDepartment.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtStaffDepartment.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtStaffDepartment.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtStaffDepartment.Size = New System.Drawing.Size(307, 20)
        Me.txtStaffDepartment.TabIndex = 48
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 49)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(155, 13)
        Me.Label7.TabIndex = 47
        Me.Label7.Text = "Pareigybės skyrius etatų sąraše"
        '
        'frmStaffItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.txtStaffDepartment)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.gbUserData)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtUpperLevelItem)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblName)
        Me.Name = "frmStaffItem"
        Me.Size = New System.Drawing.Size(523, 424)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.lblName, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtUpperLevelItem, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.gbUserData, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.Label7, 0)
        Me.Controls.SetChildIndex(Me.txtStaffDepartment, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbUserData.ResumeLayout(False)
        Me.gbUserData.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtUpperLevelItem As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTitle As BCViews.txtSelect
    Protected WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Protected WithEvents lblDateFrom As System.Windows.Forms.Label
    Protected WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Protected WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents gbUserData As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtUserDepartment As System.Windows.Forms.TextBox
    Friend WithEvents txtUserTitle As System.Windows.Forms.TextBox
    Friend WithEvents txtUserPreview As System.Windows.Forms.TextBox
    Friend WithEvents txtSalary As BCBaseViews.BCTextBox
    Friend WithEvents txtName As BCBaseViews.BCTextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtStaffDepartment As BCBaseViews.BCTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
