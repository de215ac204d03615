<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalCertificates
    Inherits BCViews.BCBaseUCSimple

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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPersonalCertificates))
        Me.pictFoto = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.txtUserLastName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPersonalGroup = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtDepartment = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPersonalNumber = New System.Windows.Forms.TextBox
        Me.txtWorkDateFrom = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtWorkDateTo = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tpQualificationCertificates = New System.Windows.Forms.TabPage
        Me.lvwQualificationCertificates = New BCBaseViews.BCListView(Me.components)
        Me.CertificateRelevance = New System.Windows.Forms.ColumnHeader
        Me.Qualification = New System.Windows.Forms.ColumnHeader
        Me.CertificateDate = New System.Windows.Forms.ColumnHeader
        Me.CertificateNumber = New System.Windows.Forms.ColumnHeader
        Me.CertificateType = New System.Windows.Forms.ColumnHeader
        Me.CertificateDrawer = New System.Windows.Forms.ColumnHeader
        Me.mnuActions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.tpWorkSafetyBooks = New System.Windows.Forms.TabPage
        Me.rbWorkSafetyBooks_OnlyLast = New System.Windows.Forms.RadioButton
        Me.rbWorkSafetyBools_ShowAll = New System.Windows.Forms.RadioButton
        Me.lvwWorkSafetyBook = New BCBaseViews.BCListView(Me.components)
        Me.BookNumber = New System.Windows.Forms.ColumnHeader
        Me.BookDate = New System.Windows.Forms.ColumnHeader
        Me.Qualifications = New System.Windows.Forms.ColumnHeader
        Me.DateFrom = New System.Windows.Forms.ColumnHeader
        Me.DateTo = New System.Windows.Forms.ColumnHeader
        Me.DrawerName = New System.Windows.Forms.ColumnHeader
        Me.tpMedicalCertificates = New System.Windows.Forms.TabPage
        Me.lvwMedicalCertificates = New BCBaseViews.BCListView(Me.components)
        Me.CerticateNumber = New System.Windows.Forms.ColumnHeader
        Me.DetrimentalFactors = New System.Windows.Forms.ColumnHeader
        Me.InspectionDate = New System.Windows.Forms.ColumnHeader
        Me.NextInspectionDate = New System.Windows.Forms.ColumnHeader
        Me.Comment = New System.Windows.Forms.ColumnHeader
        Me.tpTrainings = New System.Windows.Forms.TabPage
        Me.lvwTrainings = New BCBaseViews.BCListView(Me.components)
        Me.TrainingName = New System.Windows.Forms.ColumnHeader
        Me.TrainingDate = New System.Windows.Forms.ColumnHeader
        Me.TrainingMethod = New System.Windows.Forms.ColumnHeader
        Me.DocumentNumber = New System.Windows.Forms.ColumnHeader
        Me.DocumentType = New System.Windows.Forms.ColumnHeader
        Me.FirmName = New System.Windows.Forms.ColumnHeader
        Me.tpEducation = New System.Windows.Forms.TabPage
        Me.lvwEducation = New BCBaseViews.BCListView(Me.components)
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.txtEducation = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.tpPersonalData = New System.Windows.Forms.TabPage
        Me.lvwPersonalData = New BCBaseViews.BCListView(Me.components)
        Me.ColumnName = New System.Windows.Forms.ColumnHeader
        Me.ColumnPreview = New System.Windows.Forms.ColumnHeader
        CType(Me.pictFoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tpQualificationCertificates.SuspendLayout()
        Me.mnuActions.SuspendLayout()
        Me.tpWorkSafetyBooks.SuspendLayout()
        Me.tpMedicalCertificates.SuspendLayout()
        Me.tpTrainings.SuspendLayout()
        Me.tpEducation.SuspendLayout()
        Me.tpPersonalData.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(655, 0)
        '
        'pictFoto
        '
        Me.pictFoto.Image = CType(resources.GetObject("pictFoto.Image"), System.Drawing.Image)
        Me.pictFoto.Location = New System.Drawing.Point(3, 3)
        Me.pictFoto.Name = "pictFoto"
        Me.pictFoto.Size = New System.Drawing.Size(80, 91)
        Me.pictFoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictFoto.TabIndex = 5
        Me.pictFoto.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(91, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Vardas, pavardė"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(182, 3)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.ReadOnly = True
        Me.txtUserName.Size = New System.Drawing.Size(178, 20)
        Me.txtUserName.TabIndex = 7
        '
        'txtUserLastName
        '
        Me.txtUserLastName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUserLastName.Location = New System.Drawing.Point(366, 3)
        Me.txtUserLastName.Name = "txtUserLastName"
        Me.txtUserLastName.ReadOnly = True
        Me.txtUserLastName.Size = New System.Drawing.Size(286, 20)
        Me.txtUserLastName.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(91, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Pareigos"
        '
        'txtTitle
        '
        Me.txtTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle.Location = New System.Drawing.Point(182, 26)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.ReadOnly = True
        Me.txtTitle.Size = New System.Drawing.Size(470, 20)
        Me.txtTitle.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(91, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Personalo grupė"
        '
        'txtPersonalGroup
        '
        Me.txtPersonalGroup.Location = New System.Drawing.Point(182, 49)
        Me.txtPersonalGroup.Name = "txtPersonalGroup"
        Me.txtPersonalGroup.ReadOnly = True
        Me.txtPersonalGroup.Size = New System.Drawing.Size(178, 20)
        Me.txtPersonalGroup.TabIndex = 12
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(369, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 13)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Skyrius"
        '
        'txtDepartment
        '
        Me.txtDepartment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDepartment.Location = New System.Drawing.Point(421, 49)
        Me.txtDepartment.Name = "txtDepartment"
        Me.txtDepartment.ReadOnly = True
        Me.txtDepartment.Size = New System.Drawing.Size(231, 20)
        Me.txtDepartment.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(91, 75)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(81, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Tabelio numeris"
        '
        'txtPersonalNumber
        '
        Me.txtPersonalNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPersonalNumber.Location = New System.Drawing.Point(182, 72)
        Me.txtPersonalNumber.Name = "txtPersonalNumber"
        Me.txtPersonalNumber.ReadOnly = True
        Me.txtPersonalNumber.Size = New System.Drawing.Size(73, 20)
        Me.txtPersonalNumber.TabIndex = 16
        '
        'txtWorkDateFrom
        '
        Me.txtWorkDateFrom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWorkDateFrom.Location = New System.Drawing.Point(366, 73)
        Me.txtWorkDateFrom.Name = "txtWorkDateFrom"
        Me.txtWorkDateFrom.ReadOnly = True
        Me.txtWorkDateFrom.Size = New System.Drawing.Size(93, 20)
        Me.txtWorkDateFrom.TabIndex = 18
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(259, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(102, 13)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Darbo pradžios data"
        '
        'txtWorkDateTo
        '
        Me.txtWorkDateTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWorkDateTo.Location = New System.Drawing.Point(559, 73)
        Me.txtWorkDateTo.Name = "txtWorkDateTo"
        Me.txtWorkDateTo.ReadOnly = True
        Me.txtWorkDateTo.Size = New System.Drawing.Size(93, 20)
        Me.txtWorkDateTo.TabIndex = 20
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(477, 76)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Atleidimo data"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tpQualificationCertificates)
        Me.TabControl1.Controls.Add(Me.tpWorkSafetyBooks)
        Me.TabControl1.Controls.Add(Me.tpMedicalCertificates)
        Me.TabControl1.Controls.Add(Me.tpTrainings)
        Me.TabControl1.Controls.Add(Me.tpEducation)
        Me.TabControl1.Controls.Add(Me.tpPersonalData)
        Me.TabControl1.Location = New System.Drawing.Point(4, 103)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(670, 310)
        Me.TabControl1.TabIndex = 21
        '
        'tpQualificationCertificates
        '
        Me.tpQualificationCertificates.Controls.Add(Me.lvwQualificationCertificates)
        Me.tpQualificationCertificates.Location = New System.Drawing.Point(4, 22)
        Me.tpQualificationCertificates.Name = "tpQualificationCertificates"
        Me.tpQualificationCertificates.Padding = New System.Windows.Forms.Padding(3)
        Me.tpQualificationCertificates.Size = New System.Drawing.Size(662, 284)
        Me.tpQualificationCertificates.TabIndex = 0
        Me.tpQualificationCertificates.Text = "Kvalifikacijos pažymėjimai"
        Me.tpQualificationCertificates.UseVisualStyleBackColor = True
        '
        'lvwQualificationCertificates
        '
        Me.lvwQualificationCertificates.AllowDrop = True
        Me.lvwQualificationCertificates.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwQualificationCertificates.BackgroundText = ""
        Me.lvwQualificationCertificates.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwQualificationCertificates.BackgroundTextX = 5
        Me.lvwQualificationCertificates.BackgroundTextY = 50
        Me.lvwQualificationCertificates.BCObjectUIO = Nothing
        Me.lvwQualificationCertificates.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CertificateRelevance, Me.Qualification, Me.CertificateDate, Me.CertificateNumber, Me.CertificateType, Me.CertificateDrawer})
        Me.lvwQualificationCertificates.ContextMenuStrip = Me.mnuActions
        Me.lvwQualificationCertificates.EnableColumnAutoResize = False
        Me.lvwQualificationCertificates.EnableLineAutoNumeration = False
        Me.lvwQualificationCertificates.EnableMenuToDeskTop = False
        Me.lvwQualificationCertificates.EnablePrinting = True
        Me.lvwQualificationCertificates.FullRowSelect = True
        Me.lvwQualificationCertificates.GridLines = True
        Me.lvwQualificationCertificates.Header = ""
        Me.lvwQualificationCertificates.HideSelection = False
        Me.lvwQualificationCertificates.LabelTotalColumnIndex = 1
        Me.lvwQualificationCertificates.Location = New System.Drawing.Point(6, 10)
        Me.lvwQualificationCertificates.Name = "lvwQualificationCertificates"
        Me.lvwQualificationCertificates.ShowTotalRow = False
        Me.lvwQualificationCertificates.Size = New System.Drawing.Size(650, 268)
        Me.lvwQualificationCertificates.TabIndex = 3
        Me.lvwQualificationCertificates.UseCompatibleStateImageBehavior = False
        Me.lvwQualificationCertificates.View = System.Windows.Forms.View.Details
        '
        'CertificateRelevance
        '
        Me.CertificateRelevance.Text = "Aktualus"
        '
        'Qualification
        '
        Me.Qualification.Text = "Kvalifikacija"
        Me.Qualification.Width = 120
        '
        'CertificateDate
        '
        Me.CertificateDate.Text = "Išdavimo data"
        Me.CertificateDate.Width = 80
        '
        'CertificateNumber
        '
        Me.CertificateNumber.Text = "Pažymėjimo numeris"
        Me.CertificateNumber.Width = 100
        '
        'CertificateType
        '
        Me.CertificateType.Text = "Pažymėjimo tipas"
        Me.CertificateType.Width = 120
        '
        'CertificateDrawer
        '
        Me.CertificateDrawer.Text = "Kas išdavė pažymėjimą"
        Me.CertificateDrawer.Width = 150
        '
        'mnuActions
        '
        Me.mnuActions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdd, Me.mnuEdit, Me.mnuDelete})
        Me.mnuActions.Name = "mnuActions"
        Me.mnuActions.Size = New System.Drawing.Size(135, 70)
        '
        'mnuAdd
        '
        Me.mnuAdd.Name = "mnuAdd"
        Me.mnuAdd.Size = New System.Drawing.Size(134, 22)
        Me.mnuAdd.Text = "Pridėti"
        '
        'mnuEdit
        '
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(134, 22)
        Me.mnuEdit.Text = "Redaguoti"
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(134, 22)
        Me.mnuDelete.Text = "Panaikinti"
        '
        'tpWorkSafetyBooks
        '
        Me.tpWorkSafetyBooks.Controls.Add(Me.rbWorkSafetyBooks_OnlyLast)
        Me.tpWorkSafetyBooks.Controls.Add(Me.rbWorkSafetyBools_ShowAll)
        Me.tpWorkSafetyBooks.Controls.Add(Me.lvwWorkSafetyBook)
        Me.tpWorkSafetyBooks.Location = New System.Drawing.Point(4, 22)
        Me.tpWorkSafetyBooks.Name = "tpWorkSafetyBooks"
        Me.tpWorkSafetyBooks.Padding = New System.Windows.Forms.Padding(3)
        Me.tpWorkSafetyBooks.Size = New System.Drawing.Size(662, 284)
        Me.tpWorkSafetyBooks.TabIndex = 5
        Me.tpWorkSafetyBooks.Text = "Darbų saugos knygelių įrašai"
        Me.tpWorkSafetyBooks.UseVisualStyleBackColor = True
        '
        'rbWorkSafetyBooks_OnlyLast
        '
        Me.rbWorkSafetyBooks_OnlyLast.AutoSize = True
        Me.rbWorkSafetyBooks_OnlyLast.Checked = True
        Me.rbWorkSafetyBooks_OnlyLast.Location = New System.Drawing.Point(112, 4)
        Me.rbWorkSafetyBooks_OnlyLast.Name = "rbWorkSafetyBooks_OnlyLast"
        Me.rbWorkSafetyBooks_OnlyLast.Size = New System.Drawing.Size(223, 17)
        Me.rbWorkSafetyBooks_OnlyLast.TabIndex = 7
        Me.rbWorkSafetyBooks_OnlyLast.TabStop = True
        Me.rbWorkSafetyBooks_OnlyLast.Text = "Tik aktualių pažymėjimų paskutinius įrašus"
        Me.rbWorkSafetyBooks_OnlyLast.UseVisualStyleBackColor = True
        '
        'rbWorkSafetyBools_ShowAll
        '
        Me.rbWorkSafetyBools_ShowAll.AutoSize = True
        Me.rbWorkSafetyBools_ShowAll.Location = New System.Drawing.Point(8, 4)
        Me.rbWorkSafetyBools_ShowAll.Name = "rbWorkSafetyBools_ShowAll"
        Me.rbWorkSafetyBools_ShowAll.Size = New System.Drawing.Size(82, 17)
        Me.rbWorkSafetyBools_ShowAll.TabIndex = 6
        Me.rbWorkSafetyBools_ShowAll.Text = "Rodyti visus"
        Me.rbWorkSafetyBools_ShowAll.UseVisualStyleBackColor = True
        '
        'lvwWorkSafetyBook
        '
        Me.lvwWorkSafetyBook.AllowDrop = True
        Me.lvwWorkSafetyBook.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwWorkSafetyBook.BackgroundText = ""
        Me.lvwWorkSafetyBook.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwWorkSafetyBook.BackgroundTextX = 5
        Me.lvwWorkSafetyBook.BackgroundTextY = 50
        Me.lvwWorkSafetyBook.BCObjectUIO = Nothing
        Me.lvwWorkSafetyBook.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.BookNumber, Me.BookDate, Me.Qualifications, Me.DateFrom, Me.DateTo, Me.DrawerName})
        Me.lvwWorkSafetyBook.ContextMenuStrip = Me.mnuActions
        Me.lvwWorkSafetyBook.EnableColumnAutoResize = False
        Me.lvwWorkSafetyBook.EnableLineAutoNumeration = False
        Me.lvwWorkSafetyBook.EnableMenuToDeskTop = False
        Me.lvwWorkSafetyBook.EnablePrinting = True
        Me.lvwWorkSafetyBook.FullRowSelect = True
        Me.lvwWorkSafetyBook.GridLines = True
        Me.lvwWorkSafetyBook.Header = ""
        Me.lvwWorkSafetyBook.HideSelection = False
        Me.lvwWorkSafetyBook.LabelTotalColumnIndex = 1
        Me.lvwWorkSafetyBook.Location = New System.Drawing.Point(3, 28)
        Me.lvwWorkSafetyBook.Name = "lvwWorkSafetyBook"
        Me.lvwWorkSafetyBook.ShowTotalRow = False
        Me.lvwWorkSafetyBook.Size = New System.Drawing.Size(654, 250)
        Me.lvwWorkSafetyBook.TabIndex = 5
        Me.lvwWorkSafetyBook.UseCompatibleStateImageBehavior = False
        Me.lvwWorkSafetyBook.View = System.Windows.Forms.View.Details
        '
        'BookNumber
        '
        Me.BookNumber.Text = "Knygelės Nr."
        Me.BookNumber.Width = 80
        '
        'BookDate
        '
        Me.BookDate.Text = "Išdavimo data"
        Me.BookDate.Width = 80
        '
        'Qualifications
        '
        Me.Qualifications.Text = "Kvalifikacija"
        Me.Qualifications.Width = 120
        '
        'DateFrom
        '
        Me.DateFrom.Text = "Atestacijos data"
        Me.DateFrom.Width = 100
        '
        'DateTo
        '
        Me.DateTo.Text = "Atestacijos pabaigos data"
        Me.DateTo.Width = 100
        '
        'DrawerName
        '
        Me.DrawerName.Text = "Įstaigos pavadinimas"
        Me.DrawerName.Width = 150
        '
        'tpMedicalCertificates
        '
        Me.tpMedicalCertificates.Controls.Add(Me.lvwMedicalCertificates)
        Me.tpMedicalCertificates.Location = New System.Drawing.Point(4, 22)
        Me.tpMedicalCertificates.Name = "tpMedicalCertificates"
        Me.tpMedicalCertificates.Padding = New System.Windows.Forms.Padding(3)
        Me.tpMedicalCertificates.Size = New System.Drawing.Size(662, 284)
        Me.tpMedicalCertificates.TabIndex = 1
        Me.tpMedicalCertificates.Text = "Sveikatos pažymėjimai"
        Me.tpMedicalCertificates.UseVisualStyleBackColor = True
        '
        'lvwMedicalCertificates
        '
        Me.lvwMedicalCertificates.AllowDrop = True
        Me.lvwMedicalCertificates.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwMedicalCertificates.BackgroundText = ""
        Me.lvwMedicalCertificates.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwMedicalCertificates.BackgroundTextX = 5
        Me.lvwMedicalCertificates.BackgroundTextY = 50
        Me.lvwMedicalCertificates.BCObjectUIO = Nothing
        Me.lvwMedicalCertificates.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CerticateNumber, Me.DetrimentalFactors, Me.InspectionDate, Me.NextInspectionDate, Me.Comment})
        Me.lvwMedicalCertificates.ContextMenuStrip = Me.mnuActions
        Me.lvwMedicalCertificates.EnableColumnAutoResize = False
        Me.lvwMedicalCertificates.EnableLineAutoNumeration = False
        Me.lvwMedicalCertificates.EnableMenuToDeskTop = False
        Me.lvwMedicalCertificates.EnablePrinting = True
        Me.lvwMedicalCertificates.FullRowSelect = True
        Me.lvwMedicalCertificates.GridLines = True
        Me.lvwMedicalCertificates.Header = ""
        Me.lvwMedicalCertificates.HideSelection = False
        Me.lvwMedicalCertificates.LabelTotalColumnIndex = 1
        Me.lvwMedicalCertificates.Location = New System.Drawing.Point(5, 7)
        Me.lvwMedicalCertificates.Name = "lvwMedicalCertificates"
        Me.lvwMedicalCertificates.ShowTotalRow = False
        Me.lvwMedicalCertificates.Size = New System.Drawing.Size(652, 272)
        Me.lvwMedicalCertificates.TabIndex = 0
        Me.lvwMedicalCertificates.UseCompatibleStateImageBehavior = False
        Me.lvwMedicalCertificates.View = System.Windows.Forms.View.Details
        '
        'CerticateNumber
        '
        Me.CerticateNumber.Text = "Sveikatos paso numeris"
        Me.CerticateNumber.Width = 100
        '
        'DetrimentalFactors
        '
        Me.DetrimentalFactors.Text = "Kenksmingi faktoriai"
        Me.DetrimentalFactors.Width = 100
        '
        'InspectionDate
        '
        Me.InspectionDate.Text = "Medicininio apžiūrėjimo data"
        Me.InspectionDate.Width = 162
        '
        'NextInspectionDate
        '
        Me.NextInspectionDate.Text = "Sekančio medicininio apžiūrėjimo data"
        Me.NextInspectionDate.Width = 213
        '
        'Comment
        '
        Me.Comment.Text = "Gydytojo rekomendacijos"
        Me.Comment.Width = 250
        '
        'tpTrainings
        '
        Me.tpTrainings.Controls.Add(Me.lvwTrainings)
        Me.tpTrainings.Location = New System.Drawing.Point(4, 22)
        Me.tpTrainings.Name = "tpTrainings"
        Me.tpTrainings.Size = New System.Drawing.Size(662, 284)
        Me.tpTrainings.TabIndex = 2
        Me.tpTrainings.Text = "Mokymai"
        Me.tpTrainings.UseVisualStyleBackColor = True
        '
        'lvwTrainings
        '
        Me.lvwTrainings.AllowDrop = True
        Me.lvwTrainings.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwTrainings.BackgroundText = ""
        Me.lvwTrainings.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwTrainings.BackgroundTextX = 5
        Me.lvwTrainings.BackgroundTextY = 50
        Me.lvwTrainings.BCObjectUIO = Nothing
        Me.lvwTrainings.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.TrainingName, Me.TrainingDate, Me.TrainingMethod, Me.DocumentNumber, Me.DocumentType, Me.FirmName})
        Me.lvwTrainings.ContextMenuStrip = Me.mnuActions
        Me.lvwTrainings.EnableColumnAutoResize = False
        Me.lvwTrainings.EnableLineAutoNumeration = False
        Me.lvwTrainings.EnableMenuToDeskTop = False
        Me.lvwTrainings.EnablePrinting = True
        Me.lvwTrainings.FullRowSelect = True
        Me.lvwTrainings.GridLines = True
        Me.lvwTrainings.Header = ""
        Me.lvwTrainings.HideSelection = False
        Me.lvwTrainings.LabelTotalColumnIndex = 1
        Me.lvwTrainings.Location = New System.Drawing.Point(5, 6)
        Me.lvwTrainings.Name = "lvwTrainings"
        Me.lvwTrainings.ShowTotalRow = False
        Me.lvwTrainings.Size = New System.Drawing.Size(652, 273)
        Me.lvwTrainings.TabIndex = 0
        Me.lvwTrainings.UseCompatibleStateImageBehavior = False
        Me.lvwTrainings.View = System.Windows.Forms.View.Details
        '
        'TrainingName
        '
        Me.TrainingName.Text = "Mokymų tema"
        Me.TrainingName.Width = 150
        '
        'TrainingDate
        '
        Me.TrainingDate.Text = "Mokymų data"
        Me.TrainingDate.Width = 80
        '
        'TrainingMethod
        '
        Me.TrainingMethod.Text = "Mokymo metodas"
        Me.TrainingMethod.Width = 100
        '
        'DocumentNumber
        '
        Me.DocumentNumber.Text = "Dokumento numeris"
        Me.DocumentNumber.Width = 100
        '
        'DocumentType
        '
        Me.DocumentType.Text = "Dokumento tipas"
        Me.DocumentType.Width = 100
        '
        'FirmName
        '
        Me.FirmName.Text = "Įstaigos pavadinimas"
        Me.FirmName.Width = 120
        '
        'tpEducation
        '
        Me.tpEducation.Controls.Add(Me.lvwEducation)
        Me.tpEducation.Controls.Add(Me.txtEducation)
        Me.tpEducation.Controls.Add(Me.Label19)
        Me.tpEducation.Location = New System.Drawing.Point(4, 22)
        Me.tpEducation.Name = "tpEducation"
        Me.tpEducation.Padding = New System.Windows.Forms.Padding(3)
        Me.tpEducation.Size = New System.Drawing.Size(662, 284)
        Me.tpEducation.TabIndex = 4
        Me.tpEducation.Text = "Išsilavinimas"
        Me.tpEducation.UseVisualStyleBackColor = True
        '
        'lvwEducation
        '
        Me.lvwEducation.AllowDrop = True
        Me.lvwEducation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwEducation.BackgroundText = ""
        Me.lvwEducation.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwEducation.BackgroundTextX = 5
        Me.lvwEducation.BackgroundTextY = 50
        Me.lvwEducation.BCObjectUIO = Nothing
        Me.lvwEducation.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.lvwEducation.EnableColumnAutoResize = False
        Me.lvwEducation.EnableLineAutoNumeration = False
        Me.lvwEducation.EnableMenuToDeskTop = False
        Me.lvwEducation.EnablePrinting = True
        Me.lvwEducation.FullRowSelect = True
        Me.lvwEducation.GridLines = True
        Me.lvwEducation.Header = ""
        Me.lvwEducation.HideSelection = False
        Me.lvwEducation.LabelTotalColumnIndex = 1
        Me.lvwEducation.Location = New System.Drawing.Point(5, 34)
        Me.lvwEducation.Name = "lvwEducation"
        Me.lvwEducation.ShowTotalRow = False
        Me.lvwEducation.Size = New System.Drawing.Size(652, 244)
        Me.lvwEducation.TabIndex = 2
        Me.lvwEducation.UseCompatibleStateImageBehavior = False
        Me.lvwEducation.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Pradžia"
        Me.ColumnHeader1.Width = 80
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Pabaiga"
        Me.ColumnHeader2.Width = 80
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Mokymosi įstaiga"
        Me.ColumnHeader3.Width = 150
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Specialybė, kvalifikacija, laipsnis"
        Me.ColumnHeader4.Width = 150
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Dokumentas"
        Me.ColumnHeader5.Width = 150
        '
        'txtEducation
        '
        Me.txtEducation.Location = New System.Drawing.Point(88, 7)
        Me.txtEducation.Name = "txtEducation"
        Me.txtEducation.ReadOnly = True
        Me.txtEducation.Size = New System.Drawing.Size(239, 20)
        Me.txtEducation.TabIndex = 1
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(8, 9)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(65, 13)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Išsilavinimas"
        '
        'tpPersonalData
        '
        Me.tpPersonalData.Controls.Add(Me.lvwPersonalData)
        Me.tpPersonalData.Location = New System.Drawing.Point(4, 22)
        Me.tpPersonalData.Name = "tpPersonalData"
        Me.tpPersonalData.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPersonalData.Size = New System.Drawing.Size(662, 284)
        Me.tpPersonalData.TabIndex = 3
        Me.tpPersonalData.Text = "Asmens duomenys"
        Me.tpPersonalData.UseVisualStyleBackColor = True
        '
        'lvwPersonalData
        '
        Me.lvwPersonalData.AllowDrop = True
        Me.lvwPersonalData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwPersonalData.BackgroundText = ""
        Me.lvwPersonalData.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwPersonalData.BackgroundTextX = 5
        Me.lvwPersonalData.BackgroundTextY = 50
        Me.lvwPersonalData.BCObjectUIO = Nothing
        Me.lvwPersonalData.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnName, Me.ColumnPreview})
        Me.lvwPersonalData.EnableColumnAutoResize = False
        Me.lvwPersonalData.EnableLineAutoNumeration = False
        Me.lvwPersonalData.EnableMenuToDeskTop = False
        Me.lvwPersonalData.EnablePrinting = True
        Me.lvwPersonalData.FullRowSelect = True
        Me.lvwPersonalData.GridLines = True
        Me.lvwPersonalData.Header = ""
        Me.lvwPersonalData.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwPersonalData.HideSelection = False
        Me.lvwPersonalData.LabelTotalColumnIndex = 1
        Me.lvwPersonalData.Location = New System.Drawing.Point(2, 4)
        Me.lvwPersonalData.Name = "lvwPersonalData"
        Me.lvwPersonalData.ShowTotalRow = False
        Me.lvwPersonalData.Size = New System.Drawing.Size(656, 273)
        Me.lvwPersonalData.TabIndex = 23
        Me.lvwPersonalData.UseCompatibleStateImageBehavior = False
        Me.lvwPersonalData.View = System.Windows.Forms.View.Details
        '
        'ColumnName
        '
        Me.ColumnName.Text = "Pavadinimas"
        Me.ColumnName.Width = 180
        '
        'ColumnPreview
        '
        Me.ColumnPreview.Text = "Duomenys"
        Me.ColumnPreview.Width = 600
        '
        'frmPersonalCertificates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txtWorkDateTo)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtWorkDateFrom)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtPersonalNumber)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtDepartment)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtPersonalGroup)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtUserLastName)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.pictFoto)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmPersonalCertificates"
        Me.Size = New System.Drawing.Size(677, 419)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.pictFoto, 0)
        Me.Controls.SetChildIndex(Me.txtUserName, 0)
        Me.Controls.SetChildIndex(Me.txtUserLastName, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.txtTitle, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.txtPersonalGroup, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.txtDepartment, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.txtPersonalNumber, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.Label6, 0)
        Me.Controls.SetChildIndex(Me.txtWorkDateFrom, 0)
        Me.Controls.SetChildIndex(Me.Label7, 0)
        Me.Controls.SetChildIndex(Me.txtWorkDateTo, 0)
        Me.Controls.SetChildIndex(Me.TabControl1, 0)
        CType(Me.pictFoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tpQualificationCertificates.ResumeLayout(False)
        Me.mnuActions.ResumeLayout(False)
        Me.tpWorkSafetyBooks.ResumeLayout(False)
        Me.tpWorkSafetyBooks.PerformLayout()
        Me.tpMedicalCertificates.ResumeLayout(False)
        Me.tpTrainings.ResumeLayout(False)
        Me.tpEducation.ResumeLayout(False)
        Me.tpEducation.PerformLayout()
        Me.tpPersonalData.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pictFoto As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents txtUserLastName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPersonalGroup As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDepartment As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPersonalNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtWorkDateFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtWorkDateTo As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpQualificationCertificates As System.Windows.Forms.TabPage
    Friend WithEvents tpTrainings As System.Windows.Forms.TabPage
    Friend WithEvents lvwQualificationCertificates As BCBaseViews.BCListView
    Friend WithEvents CertificateNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents CertificateType As System.Windows.Forms.ColumnHeader
    Friend WithEvents CertificateDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents Qualification As System.Windows.Forms.ColumnHeader
    Friend WithEvents CertificateDrawer As System.Windows.Forms.ColumnHeader
    Friend WithEvents tpMedicalCertificates As System.Windows.Forms.TabPage
    Friend WithEvents lvwMedicalCertificates As BCBaseViews.BCListView
    Friend WithEvents lvwTrainings As BCBaseViews.BCListView
    Friend WithEvents tpPersonalData As System.Windows.Forms.TabPage
    Friend WithEvents tpEducation As System.Windows.Forms.TabPage
    Friend WithEvents txtEducation As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lvwEducation As BCBaseViews.BCListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents CerticateNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents DetrimentalFactors As System.Windows.Forms.ColumnHeader
    Friend WithEvents InspectionDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents NextInspectionDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents Comment As System.Windows.Forms.ColumnHeader
    Friend WithEvents DocumentNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents DocumentType As System.Windows.Forms.ColumnHeader
    Friend WithEvents TrainingMethod As System.Windows.Forms.ColumnHeader
    Friend WithEvents TrainingName As System.Windows.Forms.ColumnHeader
    Friend WithEvents TrainingDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents FirmName As System.Windows.Forms.ColumnHeader
    Friend WithEvents CertificateRelevance As System.Windows.Forms.ColumnHeader
    Friend WithEvents tpWorkSafetyBooks As System.Windows.Forms.TabPage
    Friend WithEvents lvwWorkSafetyBook As BCBaseViews.BCListView
    Friend WithEvents BookNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents BookDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents Qualifications As System.Windows.Forms.ColumnHeader
    Friend WithEvents DateFrom As System.Windows.Forms.ColumnHeader
    Friend WithEvents DateTo As System.Windows.Forms.ColumnHeader
    Friend WithEvents DrawerName As System.Windows.Forms.ColumnHeader
    Friend WithEvents rbWorkSafetyBooks_OnlyLast As System.Windows.Forms.RadioButton
    Friend WithEvents rbWorkSafetyBools_ShowAll As System.Windows.Forms.RadioButton
    Friend WithEvents lvwPersonalData As BCBaseViews.BCListView
    Friend WithEvents ColumnName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnPreview As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuActions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem

End Class
