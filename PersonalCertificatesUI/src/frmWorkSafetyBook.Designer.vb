<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWorkSafetyBook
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
        Me.components = New System.ComponentModel.Container
        Me.dtpIssueDate = New BCViews.BCDate
        Me.dtpValidTo = New BCViews.BCDate
        Me.dtpValidFrom = New BCViews.BCDate
        Me.txtSQualificationCertificates = New BCViews.txtSelect
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtQualification = New BCBaseViews.BCTextBox(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSCertificateDrawer = New BCViews.txtSelect
        Me.txtBookNumber = New BCBaseViews.BCTextBox(Me.components)
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(329, 178)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(416, 178)
        '
        'dtpIssueDate
        '
        Me.dtpIssueDate.ConnectedBCDateType = BCViews.enumConnectedBCDateType.NoConnect
        Me.dtpIssueDate.ConnectedDTP = Nothing
        Me.dtpIssueDate.DateDayType = BCViews.enumDateDayType.None
        Me.dtpIssueDate.LabelText = "Knygelės išdavimo data"
        Me.dtpIssueDate.LabelTextType = BCViews.enumLabelTextType.PostText
        Me.dtpIssueDate.LeftMarginDTP = 150
        Me.dtpIssueDate.Location = New System.Drawing.Point(6, 34)
        Me.dtpIssueDate.Name = "dtpIssueDate"
        Me.dtpIssueDate.Size = New System.Drawing.Size(237, 20)
        Me.dtpIssueDate.TabIndex = 136
        '
        'dtpValidTo
        '
        Me.dtpValidTo.ConnectedBCDateType = BCViews.enumConnectedBCDateType.NoConnect
        Me.dtpValidTo.ConnectedDTP = Me.dtpValidFrom
        Me.dtpValidTo.DateDayType = BCViews.enumDateDayType.None
        Me.dtpValidTo.LabelText = "Atestacijos pabaigos data"
        Me.dtpValidTo.LabelTextType = BCViews.enumLabelTextType.PostText
        Me.dtpValidTo.LeftMarginDTP = 150
        Me.dtpValidTo.Location = New System.Drawing.Point(6, 122)
        Me.dtpValidTo.Name = "dtpValidTo"
        Me.dtpValidTo.Size = New System.Drawing.Size(237, 20)
        Me.dtpValidTo.TabIndex = 135
        '
        'dtpValidFrom
        '
        Me.dtpValidFrom.ConnectedBCDateType = BCViews.enumConnectedBCDateType.ConnectFromTo
        Me.dtpValidFrom.ConnectedDTP = Me.dtpValidTo
        Me.dtpValidFrom.DateDayType = BCViews.enumDateDayType.None
        Me.dtpValidFrom.LabelText = "Atestacijos data"
        Me.dtpValidFrom.LabelTextType = BCViews.enumLabelTextType.PostText
        Me.dtpValidFrom.LeftMarginDTP = 150
        Me.dtpValidFrom.Location = New System.Drawing.Point(6, 100)
        Me.dtpValidFrom.Name = "dtpValidFrom"
        Me.dtpValidFrom.Size = New System.Drawing.Size(237, 20)
        Me.dtpValidFrom.TabIndex = 134
        '
        'txtSQualificationCertificates
        '
        Me.txtSQualificationCertificates.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.ControlTopLeft
        Me.txtSQualificationCertificates.AllowNull = False
        Me.txtSQualificationCertificates.AutoComplete = True
        Me.txtSQualificationCertificates.AutoCompleteProcedure = Nothing
        Me.txtSQualificationCertificates.BCObjectUIO = Nothing
        Me.txtSQualificationCertificates.BindingObjectID = Nothing
        Me.txtSQualificationCertificates.BindingObjectIDDefault = Nothing
        Me.txtSQualificationCertificates.BindingObjectOID = ""
        Me.txtSQualificationCertificates.ColumnName = "ParentId"
        Me.txtSQualificationCertificates.ControlToAdjusting = Nothing
        Me.txtSQualificationCertificates.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSQualificationCertificates.HierarchyStartOIDR = Nothing
        Me.txtSQualificationCertificates.LabelText = "Kvalifikacijos pažymėjimo Nr."
        Me.txtSQualificationCertificates.Location = New System.Drawing.Point(6, 56)
        Me.txtSQualificationCertificates.MultiObject = False
        Me.txtSQualificationCertificates.Name = "txtSQualificationCertificates"
        Me.txtSQualificationCertificates.NewObjectCloseAfterSave = True
        Me.txtSQualificationCertificates.NewObjectCreateEnable = False
        Me.txtSQualificationCertificates.Objects = Nothing
        Me.txtSQualificationCertificates.ParentControl = Me
        Me.txtSQualificationCertificates.SelectedRow = Nothing
        Me.txtSQualificationCertificates.SelectEnable = True
        Me.txtSQualificationCertificates.SelectType = BCViews.txtSelect.enumTxtSelectType.objects
        Me.txtSQualificationCertificates.ShowButtonAdd = False
        Me.txtSQualificationCertificates.ShowButtonClear = True
        Me.txtSQualificationCertificates.ShowButtonSelect = True
        Me.txtSQualificationCertificates.ShowCheckBox = False
        Me.txtSQualificationCertificates.ShowFullPath = False
        Me.txtSQualificationCertificates.ShowLabel = True
        Me.txtSQualificationCertificates.Size = New System.Drawing.Size(496, 20)
        Me.txtSQualificationCertificates.SQLCommandParameters = Nothing
        Me.txtSQualificationCertificates.SQLCommandText = Nothing
        Me.txtSQualificationCertificates.TabIndex = 133
        Me.txtSQualificationCertificates.TextBoxLeftMargin = 150
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 81)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.TabIndex = 129
        Me.Label5.Text = "Kvalifikacija"
        '
        'txtQualification
        '
        Me.txtQualification.InputFormat = ""
        Me.txtQualification.IsCanBeEmpty = True
        Me.txtQualification.IsValid = True
        Me.txtQualification.Location = New System.Drawing.Point(156, 78)
        Me.txtQualification.Name = "txtQualification"
        Me.txtQualification.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtQualification.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtQualification.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtQualification.ReadOnly = True
        Me.txtQualification.Size = New System.Drawing.Size(345, 20)
        Me.txtQualification.TabIndex = 130
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 13)
        Me.Label1.TabIndex = 119
        Me.Label1.Text = "Knygelės numeris"
        '
        'txtSCertificateDrawer
        '
        Me.txtSCertificateDrawer.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.ControlTopLeft
        Me.txtSCertificateDrawer.AllowNull = False
        Me.txtSCertificateDrawer.AutoComplete = True
        Me.txtSCertificateDrawer.AutoCompleteProcedure = Nothing
        Me.txtSCertificateDrawer.BCObjectUIO = Nothing
        Me.txtSCertificateDrawer.BindingObjectID = Nothing
        Me.txtSCertificateDrawer.BindingObjectIDDefault = Nothing
        Me.txtSCertificateDrawer.BindingObjectOID = ""
        Me.txtSCertificateDrawer.ColumnName = "ParentId"
        Me.txtSCertificateDrawer.ControlToAdjusting = Nothing
        Me.txtSCertificateDrawer.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSCertificateDrawer.HierarchyStartOIDR = Nothing
        Me.txtSCertificateDrawer.LabelText = "Įstaigos pavadinimas"
        Me.txtSCertificateDrawer.Location = New System.Drawing.Point(6, 144)
        Me.txtSCertificateDrawer.MultiObject = False
        Me.txtSCertificateDrawer.Name = "txtSCertificateDrawer"
        Me.txtSCertificateDrawer.NewObjectCloseAfterSave = True
        Me.txtSCertificateDrawer.NewObjectCreateEnable = False
        Me.txtSCertificateDrawer.Objects = Nothing
        Me.txtSCertificateDrawer.ParentControl = Me
        Me.txtSCertificateDrawer.SelectedRow = Nothing
        Me.txtSCertificateDrawer.SelectEnable = True
        Me.txtSCertificateDrawer.SelectType = BCViews.txtSelect.enumTxtSelectType.firm
        Me.txtSCertificateDrawer.ShowButtonAdd = True
        Me.txtSCertificateDrawer.ShowButtonClear = True
        Me.txtSCertificateDrawer.ShowButtonSelect = True
        Me.txtSCertificateDrawer.ShowCheckBox = False
        Me.txtSCertificateDrawer.ShowFullPath = False
        Me.txtSCertificateDrawer.ShowLabel = True
        Me.txtSCertificateDrawer.Size = New System.Drawing.Size(496, 20)
        Me.txtSCertificateDrawer.SQLCommandParameters = Nothing
        Me.txtSCertificateDrawer.SQLCommandText = Nothing
        Me.txtSCertificateDrawer.TabIndex = 124
        Me.txtSCertificateDrawer.TextBoxLeftMargin = 150
        '
        'txtBookNumber
        '
        Me.txtBookNumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtBookNumber.InputFormat = ""
        Me.txtBookNumber.IsCanBeEmpty = False
        Me.txtBookNumber.IsValid = False
        Me.txtBookNumber.Location = New System.Drawing.Point(156, 11)
        Me.txtBookNumber.Name = "txtBookNumber"
        Me.txtBookNumber.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBookNumber.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtBookNumber.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBookNumber.Size = New System.Drawing.Size(345, 20)
        Me.txtBookNumber.TabIndex = 120
        '
        'frmWorkSafetyBook
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(504, 205)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.dtpIssueDate)
        Me.Controls.Add(Me.dtpValidTo)
        Me.Controls.Add(Me.dtpValidFrom)
        Me.Controls.Add(Me.txtSQualificationCertificates)
        Me.Controls.Add(Me.txtSCertificateDrawer)
        Me.Controls.Add(Me.txtBookNumber)
        Me.Controls.Add(Me.txtQualification)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmWorkSafetyBook"
        Me.Text = "Darbų saugos knygelės įrašas"
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtQualification, 0)
        Me.Controls.SetChildIndex(Me.txtBookNumber, 0)
        Me.Controls.SetChildIndex(Me.txtSCertificateDrawer, 0)
        Me.Controls.SetChildIndex(Me.txtSQualificationCertificates, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.dtpValidFrom, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.dtpValidTo, 0)
        Me.Controls.SetChildIndex(Me.dtpIssueDate, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Protected Friend WithEvents txtSCertificateDrawer As BCViews.txtSelect
    Friend WithEvents txtBookNumber As BCBaseViews.BCTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtQualification As BCBaseViews.BCTextBox
    Protected Friend WithEvents txtSQualificationCertificates As BCViews.txtSelect
    Friend WithEvents dtpValidTo As BCViews.BCDate
    Friend WithEvents dtpValidFrom As BCViews.BCDate
    Friend WithEvents dtpIssueDate As BCViews.BCDate
End Class
