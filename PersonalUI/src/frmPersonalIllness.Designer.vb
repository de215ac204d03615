<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalIllness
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSerija = New System.Windows.Forms.TextBox
        Me.txtIllnessTypes = New BCViews.txtSelect
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbDocumentType = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.dtpIllnessDateFrom = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtDiagnosis = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtComment = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtDaysForPayment = New BCBaseViews.BCTextBox(Me.components)
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtDateCard = New System.Windows.Forms.TextBox
        Me.chkStopCalculation = New System.Windows.Forms.CheckBox
        Me.txtNumber = New BCBaseViews.BCTextBox(Me.components)
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(410, 221)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(497, 221)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(131, 13)
        Me.Label1.TabIndex = 101
        Me.Label1.Text = "Pažymėjimo serija, numeris"
        '
        'txtSerija
        '
        Me.txtSerija.Location = New System.Drawing.Point(221, 4)
        Me.txtSerija.Name = "txtSerija"
        Me.txtSerija.Size = New System.Drawing.Size(37, 20)
        Me.txtSerija.TabIndex = 102
        '
        'txtIllnessTypes
        '
        Me.txtIllnessTypes.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.None
        Me.txtIllnessTypes.AllowNull = True
        Me.txtIllnessTypes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIllnessTypes.AutoComplete = False
        Me.txtIllnessTypes.AutoCompleteProcedure = ""
        Me.txtIllnessTypes.BCObjectUIO = Nothing
        Me.txtIllnessTypes.BindingObjectID = Nothing
        Me.txtIllnessTypes.BindingObjectIDDefault = Nothing
        Me.txtIllnessTypes.BindingObjectOID = ""
        Me.txtIllnessTypes.ColumnName = "ParentId"
        Me.txtIllnessTypes.ControlToAdjusting = Nothing
        Me.txtIllnessTypes.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtIllnessTypes.HierarchyStartOIDR = Nothing
        Me.txtIllnessTypes.IsValid = False
        Me.txtIllnessTypes.LabelText = "Nedarbingumo priežastis"
        Me.txtIllnessTypes.Location = New System.Drawing.Point(4, 49)
        Me.txtIllnessTypes.MultiObject = False
        Me.txtIllnessTypes.Name = "txtIllnessTypes"
        Me.txtIllnessTypes.NewObjectCloseAfterSave = True
        Me.txtIllnessTypes.NewObjectCreateEnable = True
        Me.txtIllnessTypes.Objects = Nothing
        Me.txtIllnessTypes.ParentControl = Nothing
        Me.txtIllnessTypes.SelectedObject = Nothing
        Me.txtIllnessTypes.SelectedRow = Nothing
        Me.txtIllnessTypes.SelectEnable = True
        Me.txtIllnessTypes.SelectType = BCViews.txtSelect.enumTxtSelectType.Regular
        Me.txtIllnessTypes.ShowButtonAdd = True
        Me.txtIllnessTypes.ShowButtonClear = False
        Me.txtIllnessTypes.ShowButtonSelect = True
        Me.txtIllnessTypes.ShowCheckBox = False
        Me.txtIllnessTypes.ShowFullPath = False
        Me.txtIllnessTypes.ShowLabel = True
        Me.txtIllnessTypes.Size = New System.Drawing.Size(579, 20)
        Me.txtIllnessTypes.SQLCommandParameters = Nothing
        Me.txtIllnessTypes.SQLCommandText = Nothing
        Me.txtIllnessTypes.TabIndex = 151
        Me.txtIllnessTypes.TextBoxLeftMargin = 217
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 13)
        Me.Label2.TabIndex = 152
        Me.Label2.Text = "Pažymėjimo tipas" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'cmbDocumentType
        '
        Me.cmbDocumentType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDocumentType.FormattingEnabled = True
        Me.cmbDocumentType.Items.AddRange(New Object() {"Pirminis", "Tęsinis"})
        Me.cmbDocumentType.Location = New System.Drawing.Point(221, 26)
        Me.cmbDocumentType.Name = "cmbDocumentType"
        Me.cmbDocumentType.Size = New System.Drawing.Size(362, 21)
        Me.cmbDocumentType.TabIndex = 153
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(126, 13)
        Me.Label3.TabIndex = 154
        Me.Label3.Text = "Nedarbingumo laikotarpis" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateFrom.Location = New System.Drawing.Point(221, 72)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(95, 20)
        Me.dtpDateFrom.TabIndex = 155
        '
        'dtpDateTo
        '
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateTo.Location = New System.Drawing.Point(363, 73)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Size = New System.Drawing.Size(95, 20)
        Me.dtpDateTo.TabIndex = 156
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(326, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(25, 13)
        Me.Label4.TabIndex = 157
        Me.Label4.Text = "<-->"
        '
        'dtpIllnessDateFrom
        '
        Me.dtpIllnessDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpIllnessDateFrom.Location = New System.Drawing.Point(221, 94)
        Me.dtpIllnessDateFrom.Name = "dtpIllnessDateFrom"
        Me.dtpIllnessDateFrom.Size = New System.Drawing.Size(95, 20)
        Me.dtpIllnessDateFrom.TabIndex = 159
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 97)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 13)
        Me.Label5.TabIndex = 158
        Me.Label5.Text = "Ligos pradžia"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 119)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 13)
        Me.Label6.TabIndex = 160
        Me.Label6.Text = "Diagnozė" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'txtDiagnosis
        '
        Me.txtDiagnosis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDiagnosis.Location = New System.Drawing.Point(221, 116)
        Me.txtDiagnosis.Name = "txtDiagnosis"
        Me.txtDiagnosis.Size = New System.Drawing.Size(362, 20)
        Me.txtDiagnosis.TabIndex = 161
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(4, 141)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 13)
        Me.Label7.TabIndex = 162
        Me.Label7.Text = "Komentaras"
        '
        'txtComment
        '
        Me.txtComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComment.Location = New System.Drawing.Point(221, 138)
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(362, 20)
        Me.txtComment.TabIndex = 163
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(4, 164)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(150, 13)
        Me.Label8.TabIndex = 164
        Me.Label8.Text = "Darbdavio apmokamos dienos" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'txtDaysForPayment
        '
        Me.txtDaysForPayment.BackColor = System.Drawing.SystemColors.Window
        Me.txtDaysForPayment.DefaultValue = "2"
        Me.txtDaysForPayment.InputFormat = "{0:0}"
        Me.txtDaysForPayment.InputType = BCBaseViews.BCTextBox.enumInputType.Integer
        Me.txtDaysForPayment.IsCanBeEmpty = True
        Me.txtDaysForPayment.IsValid = True
        Me.txtDaysForPayment.Location = New System.Drawing.Point(221, 161)
        Me.txtDaysForPayment.Name = "txtDaysForPayment"
        Me.txtDaysForPayment.NumericValue = New Decimal(New Integer() {2, 0, 0, 0})
        Me.txtDaysForPayment.RangeMax = New Decimal(New Integer() {9, 0, 0, 0})
        Me.txtDaysForPayment.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDaysForPayment.Size = New System.Drawing.Size(53, 20)
        Me.txtDaysForPayment.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.IgnoreInput
        Me.txtDaysForPayment.StringInputValidationCustomPattern = ""
        Me.txtDaysForPayment.TabIndex = 165
        Me.txtDaysForPayment.Text = "2"
        Me.txtDaysForPayment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDaysForPayment.WaterMark = ""
        Me.txtDaysForPayment.WithDecimals = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(4, 187)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(183, 13)
        Me.Label9.TabIndex = 166
        Me.Label9.Text = "Apmokamų dienų apskaičiavimo data"
        '
        'txtDateCard
        '
        Me.txtDateCard.Enabled = False
        Me.txtDateCard.Location = New System.Drawing.Point(221, 183)
        Me.txtDateCard.Name = "txtDateCard"
        Me.txtDateCard.Size = New System.Drawing.Size(53, 20)
        Me.txtDateCard.TabIndex = 167
        '
        'chkStopCalculation
        '
        Me.chkStopCalculation.AutoSize = True
        Me.chkStopCalculation.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkStopCalculation.Location = New System.Drawing.Point(4, 209)
        Me.chkStopCalculation.Name = "chkStopCalculation"
        Me.chkStopCalculation.Size = New System.Drawing.Size(230, 17)
        Me.chkStopCalculation.TabIndex = 168
        Me.chkStopCalculation.Text = "Užblokuoti apmokamų dienų apskaičiavimą"
        Me.chkStopCalculation.UseVisualStyleBackColor = True
        '
        'txtNumber
        '
        Me.txtNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNumber.InputFormat = ""
        Me.txtNumber.IsCanBeEmpty = False
        Me.txtNumber.IsValid = False
        Me.txtNumber.Location = New System.Drawing.Point(259, 4)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNumber.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtNumber.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNumber.Size = New System.Drawing.Size(324, 20)
        Me.txtNumber.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.IgnoreInput
        Me.txtNumber.StringInputValidationCustomPattern = ""
        Me.txtNumber.TabIndex = 169
        Me.txtNumber.WaterMark = ""
        '
        'frmPersonalIllness
        '
        Me.ClientSize = New System.Drawing.Size(585, 248)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.chkStopCalculation)
        Me.Controls.Add(Me.txtDateCard)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtDaysForPayment)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtComment)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtDiagnosis)
        Me.Controls.Add(Me.dtpIllnessDateFrom)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.dtpDateTo)
        Me.Controls.Add(Me.dtpDateFrom)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbDocumentType)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtIllnessTypes)
        Me.Controls.Add(Me.txtSerija)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmPersonalIllness"
        Me.Text = "Nedarbingumo pažymėjimas"
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtSerija, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.txtIllnessTypes, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.cmbDocumentType, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.dtpDateFrom, 0)
        Me.Controls.SetChildIndex(Me.dtpDateTo, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.dtpIllnessDateFrom, 0)
        Me.Controls.SetChildIndex(Me.txtDiagnosis, 0)
        Me.Controls.SetChildIndex(Me.Label6, 0)
        Me.Controls.SetChildIndex(Me.txtComment, 0)
        Me.Controls.SetChildIndex(Me.Label7, 0)
        Me.Controls.SetChildIndex(Me.Label8, 0)
        Me.Controls.SetChildIndex(Me.txtDaysForPayment, 0)
        Me.Controls.SetChildIndex(Me.Label9, 0)
        Me.Controls.SetChildIndex(Me.txtDateCard, 0)
        Me.Controls.SetChildIndex(Me.chkStopCalculation, 0)
        Me.Controls.SetChildIndex(Me.txtNumber, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSerija As System.Windows.Forms.TextBox
    Friend WithEvents txtIllnessTypes As BCViews.txtSelect
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbDocumentType As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtpIllnessDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDiagnosis As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDaysForPayment As BCBaseViews.BCTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtDateCard As System.Windows.Forms.TextBox
    Friend WithEvents chkStopCalculation As System.Windows.Forms.CheckBox
    Friend WithEvents txtNumber As BCBaseViews.BCTextBox
End Class
