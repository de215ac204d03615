<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGenerateInvoices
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
        Me.lblInfo = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.dtpTo = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker
        Me.pbCalculate = New System.Windows.Forms.ProgressBar
        Me.dtpIvoiceDate = New System.Windows.Forms.DateTimePicker
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.gbInvoiceDate = New System.Windows.Forms.GroupBox
        Me.txtSDocumentGroup = New BCViews.txtSelect
        Me.dtpPayDate = New System.Windows.Forms.DateTimePicker
        Me.lblPayTo = New System.Windows.Forms.Label
        Me.chkCreditLimit = New System.Windows.Forms.CheckBox
        Me.gbPaymentDate = New System.Windows.Forms.GroupBox
        Me.GroupBox1.SuspendLayout()
        Me.gbInvoiceDate.SuspendLayout()
        Me.gbPaymentDate.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(237, 187)
        Me.btnSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "Sukurti"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(324, 187)
        Me.btnCancel.TabIndex = 4
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(4, 111)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(404, 20)
        Me.lblInfo.TabIndex = 106
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(128, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 13)
        Me.Label4.TabIndex = 105
        Me.Label4.Text = "Iki"
        '
        'dtpTo
        '
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpTo.Location = New System.Drawing.Point(157, 16)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(88, 20)
        Me.dtpTo.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(27, 13)
        Me.Label3.TabIndex = 103
        Me.Label3.Text = "Nuo"
        '
        'dtpFrom
        '
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFrom.Location = New System.Drawing.Point(40, 17)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(82, 20)
        Me.dtpFrom.TabIndex = 0
        '
        'pbCalculate
        '
        Me.pbCalculate.Location = New System.Drawing.Point(4, 160)
        Me.pbCalculate.Name = "pbCalculate"
        Me.pbCalculate.Size = New System.Drawing.Size(406, 20)
        Me.pbCalculate.TabIndex = 101
        Me.pbCalculate.Visible = False
        '
        'dtpIvoiceDate
        '
        Me.dtpIvoiceDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpIvoiceDate.Location = New System.Drawing.Point(8, 22)
        Me.dtpIvoiceDate.Name = "dtpIvoiceDate"
        Me.dtpIvoiceDate.Size = New System.Drawing.Size(82, 20)
        Me.dtpIvoiceDate.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dtpTo)
        Me.GroupBox1.Controls.Add(Me.dtpFrom)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(406, 44)
        Me.GroupBox1.TabIndex = 109
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Laikotarpis"
        '
        'gbInvoiceDate
        '
        Me.gbInvoiceDate.Controls.Add(Me.dtpIvoiceDate)
        Me.gbInvoiceDate.Location = New System.Drawing.Point(4, 51)
        Me.gbInvoiceDate.Name = "gbInvoiceDate"
        Me.gbInvoiceDate.Size = New System.Drawing.Size(144, 57)
        Me.gbInvoiceDate.TabIndex = 110
        Me.gbInvoiceDate.TabStop = False
        Me.gbInvoiceDate.Text = "Sąskaitų data"
        '
        'txtSDocumentGroup
        '
        Me.txtSDocumentGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.[NONE]
        Me.txtSDocumentGroup.AllowNull = False
        Me.txtSDocumentGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSDocumentGroup.BCObjectUIO = Nothing
        Me.txtSDocumentGroup.LabelText = "Dokumentų grupė"
        Me.txtSDocumentGroup.Location = New System.Drawing.Point(8, 136)
        Me.txtSDocumentGroup.MultiObject = False
        Me.txtSDocumentGroup.Name = "txtSDocumentGroup"
        Me.txtSDocumentGroup.Objects = Nothing
        Me.txtSDocumentGroup.ParentControl = Me
        Me.txtSDocumentGroup.SelectEnable = True
        Me.txtSDocumentGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.TREEVIEW
        Me.txtSDocumentGroup.ShowCheckBox = False
        Me.txtSDocumentGroup.ShowFullPath = True
        Me.txtSDocumentGroup.ShowLabel = True
        Me.txtSDocumentGroup.Size = New System.Drawing.Size(400, 20)
        Me.txtSDocumentGroup.SQLCommandParameters = Nothing
        Me.txtSDocumentGroup.SQLCommandText = Nothing
        Me.txtSDocumentGroup.TabIndex = 109
        Me.txtSDocumentGroup.TextBoxLeftMargin = 95
        '
        'dtpPayDate
        '
        Me.dtpPayDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpPayDate.Location = New System.Drawing.Point(96, 33)
        Me.dtpPayDate.Name = "dtpPayDate"
        Me.dtpPayDate.Size = New System.Drawing.Size(88, 20)
        Me.dtpPayDate.TabIndex = 1
        Me.dtpPayDate.Visible = False
        '
        'lblPayTo
        '
        Me.lblPayTo.AutoSize = True
        Me.lblPayTo.Location = New System.Drawing.Point(8, 37)
        Me.lblPayTo.Name = "lblPayTo"
        Me.lblPayTo.Size = New System.Drawing.Size(64, 13)
        Me.lblPayTo.TabIndex = 105
        Me.lblPayTo.Text = "Apmokėti iki"
        Me.lblPayTo.Visible = False
        '
        'chkCreditLimit
        '
        Me.chkCreditLimit.AutoSize = True
        Me.chkCreditLimit.Checked = True
        Me.chkCreditLimit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCreditLimit.Location = New System.Drawing.Point(8, 13)
        Me.chkCreditLimit.Name = "chkCreditLimit"
        Me.chkCreditLimit.Size = New System.Drawing.Size(205, 17)
        Me.chkCreditLimit.TabIndex = 110
        Me.chkCreditLimit.Text = "Nustatyti pagal kredito apribojimą datą"
        Me.chkCreditLimit.UseVisualStyleBackColor = True
        '
        'gbPaymentDate
        '
        Me.gbPaymentDate.Controls.Add(Me.chkCreditLimit)
        Me.gbPaymentDate.Controls.Add(Me.dtpPayDate)
        Me.gbPaymentDate.Controls.Add(Me.lblPayTo)
        Me.gbPaymentDate.Location = New System.Drawing.Point(156, 51)
        Me.gbPaymentDate.Name = "gbPaymentDate"
        Me.gbPaymentDate.Size = New System.Drawing.Size(252, 57)
        Me.gbPaymentDate.TabIndex = 110
        Me.gbPaymentDate.TabStop = False
        Me.gbPaymentDate.Text = "Apmokėjimo data"
        '
        'frmGenerateInvoices
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(412, 214)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.gbPaymentDate)
        Me.Controls.Add(Me.gbInvoiceDate)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.pbCalculate)
        Me.Controls.Add(Me.txtSDocumentGroup)
        Me.Name = "frmGenerateInvoices"
        Me.Text = "Sąskaitų formavimas"
        Me.Controls.SetChildIndex(Me.txtSDocumentGroup, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.pbCalculate, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.gbInvoiceDate, 0)
        Me.Controls.SetChildIndex(Me.gbPaymentDate, 0)
        Me.Controls.SetChildIndex(Me.lblInfo, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbInvoiceDate.ResumeLayout(False)
        Me.gbPaymentDate.ResumeLayout(False)
        Me.gbPaymentDate.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pbCalculate As System.Windows.Forms.ProgressBar
    Public WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Public WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Public WithEvents dtpIvoiceDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents dtpPayDate As System.Windows.Forms.DateTimePicker
    Protected WithEvents txtSDocumentGroup As BCViews.txtSelect
    Protected WithEvents lblPayTo As System.Windows.Forms.Label
    Friend WithEvents chkCreditLimit As System.Windows.Forms.CheckBox
    Protected WithEvents gbPaymentDate As System.Windows.Forms.GroupBox
    Protected WithEvents gbInvoiceDate As System.Windows.Forms.GroupBox
End Class
