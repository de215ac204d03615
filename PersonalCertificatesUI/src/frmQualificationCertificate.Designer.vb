<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQualificationCertificate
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
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCertificateNumber = New BCBaseViews.BCTextBox(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtpCertificateDate = New System.Windows.Forms.DateTimePicker
        Me.chkRelevanceIdentification = New System.Windows.Forms.CheckBox
        Me.txtSQualifications = New BCViews.txtSelect
        Me.txtSCertificateDrawer = New BCViews.txtSelect
        Me.txtSCertificateTypes = New BCViews.txtSelect
        Me.IsAppraising = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(330, 169)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(417, 169)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(130, 13)
        Me.Label3.TabIndex = 121
        Me.Label3.Text = "Pažymėjimo išdavimo data"
        '
        'txtCertificateNumber
        '
        Me.txtCertificateNumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCertificateNumber.InputFormat = ""
        Me.txtCertificateNumber.IsCanBeEmpty = False
        Me.txtCertificateNumber.IsValid = False
        Me.txtCertificateNumber.Location = New System.Drawing.Point(146, 12)
        Me.txtCertificateNumber.Name = "txtCertificateNumber"
        Me.txtCertificateNumber.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCertificateNumber.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtCertificateNumber.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCertificateNumber.Size = New System.Drawing.Size(357, 20)
        Me.txtCertificateNumber.TabIndex = 120
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 13)
        Me.Label1.TabIndex = 119
        Me.Label1.Text = "Pažymėjimo numeris"
        '
        'dtpCertificateDate
        '
        Me.dtpCertificateDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpCertificateDate.Location = New System.Drawing.Point(146, 57)
        Me.dtpCertificateDate.Name = "dtpCertificateDate"
        Me.dtpCertificateDate.Size = New System.Drawing.Size(93, 20)
        Me.dtpCertificateDate.TabIndex = 127
        '
        'chkRelevanceIdentification
        '
        Me.chkRelevanceIdentification.AutoSize = True
        Me.chkRelevanceIdentification.Location = New System.Drawing.Point(146, 148)
        Me.chkRelevanceIdentification.Name = "chkRelevanceIdentification"
        Me.chkRelevanceIdentification.Size = New System.Drawing.Size(80, 17)
        Me.chkRelevanceIdentification.TabIndex = 126
        Me.chkRelevanceIdentification.Text = "Neaktualus"
        Me.chkRelevanceIdentification.UseVisualStyleBackColor = True
        '
        'txtSQualifications
        '
        Me.txtSQualifications.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Resize
        Me.txtSQualifications.AllowNull = False
        Me.txtSQualifications.AutoComplete = True
        Me.txtSQualifications.AutoCompleteProcedure = Nothing
        Me.txtSQualifications.BCObjectUIO = Nothing
        Me.txtSQualifications.BindingObjectID = Nothing
        Me.txtSQualifications.BindingObjectIDDefault = Nothing
        Me.txtSQualifications.BindingObjectOID = ""
        Me.txtSQualifications.ColumnName = "ParentId"
        Me.txtSQualifications.ControlToAdjusting = Nothing
        Me.txtSQualifications.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSQualifications.HierarchyStartOIDR = Nothing
        Me.txtSQualifications.LabelText = "Kvalifikacija"
        Me.txtSQualifications.Location = New System.Drawing.Point(6, 80)
        Me.txtSQualifications.MultiObject = False
        Me.txtSQualifications.Name = "txtSQualifications"
        Me.txtSQualifications.NewObjectCloseAfterSave = True
        Me.txtSQualifications.NewObjectCreateEnable = True
        Me.txtSQualifications.Objects = Nothing
        Me.txtSQualifications.ParentControl = Me
        Me.txtSQualifications.SelectedRow = Nothing
        Me.txtSQualifications.SelectEnable = True
        Me.txtSQualifications.SelectType = BCViews.txtSelect.enumTxtSelectType.contoltype
        Me.txtSQualifications.ShowButtonAdd = True
        Me.txtSQualifications.ShowButtonClear = True
        Me.txtSQualifications.ShowButtonSelect = True
        Me.txtSQualifications.ShowCheckBox = False
        Me.txtSQualifications.ShowFullPath = False
        Me.txtSQualifications.ShowLabel = True
        Me.txtSQualifications.Size = New System.Drawing.Size(497, 20)
        Me.txtSQualifications.SQLCommandParameters = Nothing
        Me.txtSQualifications.SQLCommandText = Nothing
        Me.txtSQualifications.TabIndex = 125
        Me.txtSQualifications.TextBoxLeftMargin = 140
        '
        'txtSCertificateDrawer
        '
        Me.txtSCertificateDrawer.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Top
        Me.txtSCertificateDrawer.AllowNull = True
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
        Me.txtSCertificateDrawer.LabelText = "Kas išdavė pažymėjimą"
        Me.txtSCertificateDrawer.Location = New System.Drawing.Point(6, 125)
        Me.txtSCertificateDrawer.MultiObject = False
        Me.txtSCertificateDrawer.Name = "txtSCertificateDrawer"
        Me.txtSCertificateDrawer.NewObjectCloseAfterSave = True
        Me.txtSCertificateDrawer.NewObjectCreateEnable = True
        Me.txtSCertificateDrawer.Objects = Nothing
        Me.txtSCertificateDrawer.ParentControl = Me
        Me.txtSCertificateDrawer.SelectedRow = Nothing
        Me.txtSCertificateDrawer.SelectEnable = True
        Me.txtSCertificateDrawer.SelectType = BCViews.txtSelect.enumTxtSelectType.contoltype
        Me.txtSCertificateDrawer.ShowButtonAdd = True
        Me.txtSCertificateDrawer.ShowButtonClear = True
        Me.txtSCertificateDrawer.ShowButtonSelect = True
        Me.txtSCertificateDrawer.ShowCheckBox = False
        Me.txtSCertificateDrawer.ShowFullPath = False
        Me.txtSCertificateDrawer.ShowLabel = True
        Me.txtSCertificateDrawer.Size = New System.Drawing.Size(497, 20)
        Me.txtSCertificateDrawer.SQLCommandParameters = Nothing
        Me.txtSCertificateDrawer.SQLCommandText = Nothing
        Me.txtSCertificateDrawer.TabIndex = 124
        Me.txtSCertificateDrawer.TextBoxLeftMargin = 140
        '
        'txtSCertificateTypes
        '
        Me.txtSCertificateTypes.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Top
        Me.txtSCertificateTypes.AllowNull = True
        Me.txtSCertificateTypes.AutoComplete = True
        Me.txtSCertificateTypes.AutoCompleteProcedure = Nothing
        Me.txtSCertificateTypes.BCObjectUIO = Nothing
        Me.txtSCertificateTypes.BindingObjectID = Nothing
        Me.txtSCertificateTypes.BindingObjectIDDefault = Nothing
        Me.txtSCertificateTypes.BindingObjectOID = ""
        Me.txtSCertificateTypes.ColumnName = "ParentId"
        Me.txtSCertificateTypes.ControlToAdjusting = Nothing
        Me.txtSCertificateTypes.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSCertificateTypes.HierarchyStartOIDR = Nothing
        Me.txtSCertificateTypes.LabelText = "Pažymėjimo tipas"
        Me.txtSCertificateTypes.Location = New System.Drawing.Point(6, 35)
        Me.txtSCertificateTypes.MultiObject = False
        Me.txtSCertificateTypes.Name = "txtSCertificateTypes"
        Me.txtSCertificateTypes.NewObjectCloseAfterSave = True
        Me.txtSCertificateTypes.NewObjectCreateEnable = True
        Me.txtSCertificateTypes.Objects = Nothing
        Me.txtSCertificateTypes.ParentControl = Me
        Me.txtSCertificateTypes.SelectedRow = Nothing
        Me.txtSCertificateTypes.SelectEnable = True
        Me.txtSCertificateTypes.SelectType = BCViews.txtSelect.enumTxtSelectType.contoltype
        Me.txtSCertificateTypes.ShowButtonAdd = True
        Me.txtSCertificateTypes.ShowButtonClear = True
        Me.txtSCertificateTypes.ShowButtonSelect = True
        Me.txtSCertificateTypes.ShowCheckBox = False
        Me.txtSCertificateTypes.ShowFullPath = False
        Me.txtSCertificateTypes.ShowLabel = True
        Me.txtSCertificateTypes.Size = New System.Drawing.Size(497, 20)
        Me.txtSCertificateTypes.SQLCommandParameters = Nothing
        Me.txtSCertificateTypes.SQLCommandText = Nothing
        Me.txtSCertificateTypes.TabIndex = 123
        Me.txtSCertificateTypes.TextBoxLeftMargin = 140
        '
        'IsAppraising
        '
        Me.IsAppraising.AutoSize = True
        Me.IsAppraising.Location = New System.Drawing.Point(146, 103)
        Me.IsAppraising.Name = "IsAppraising"
        Me.IsAppraising.Size = New System.Drawing.Size(84, 17)
        Me.IsAppraising.TabIndex = 126
        Me.IsAppraising.Text = "Atestuojama"
        Me.IsAppraising.UseVisualStyleBackColor = True
        '
        'frmQualificationCertificate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(505, 196)
        Me.Controls.Add(Me.dtpCertificateDate)
        Me.Controls.Add(Me.IsAppraising)
        Me.Controls.Add(Me.chkRelevanceIdentification)
        Me.Controls.Add(Me.txtSQualifications)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtSCertificateDrawer)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtCertificateNumber)
        Me.Controls.Add(Me.txtSCertificateTypes)
        Me.Name = "frmQualificationCertificate"
        Me.Text = "Kvalifikacijos pažymėjimas"
        Me.Controls.SetChildIndex(Me.txtSCertificateTypes, 0)
        Me.Controls.SetChildIndex(Me.txtCertificateNumber, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.txtSCertificateDrawer, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.txtSQualifications, 0)
        Me.Controls.SetChildIndex(Me.chkRelevanceIdentification, 0)
        Me.Controls.SetChildIndex(Me.IsAppraising, 0)
        Me.Controls.SetChildIndex(Me.dtpCertificateDate, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected Friend WithEvents txtSCertificateTypes As BCViews.txtSelect
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCertificateNumber As BCBaseViews.BCTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Protected Friend WithEvents txtSCertificateDrawer As BCViews.txtSelect
    Protected Friend WithEvents txtSQualifications As BCViews.txtSelect
    Friend WithEvents chkRelevanceIdentification As System.Windows.Forms.CheckBox
    Friend WithEvents dtpCertificateDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents IsAppraising As System.Windows.Forms.CheckBox
End Class
