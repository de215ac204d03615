<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGenerateFineDocuments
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
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.BcLineWithLabel2 = New BCBaseViews.BCLineWithLabel()
        Me.BcLineWithLabel1 = New BCBaseViews.BCLineWithLabel()
        Me.chkToOneInvoice = New System.Windows.Forms.CheckBox()
        Me.txtSFinesDocumentGroup = New BCViews.txtSelect()
        Me.txtSFineGood = New BCViews.txtSelect()
        Me.optSelectedOnly = New System.Windows.Forms.RadioButton()
        Me.optAll = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpIvoiceDate = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pbCalculate = New System.Windows.Forms.ProgressBar()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(271, 244)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(358, 244)
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.BcLineWithLabel2)
        Me.GroupBox2.Controls.Add(Me.BcLineWithLabel1)
        Me.GroupBox2.Controls.Add(Me.chkToOneInvoice)
        Me.GroupBox2.Controls.Add(Me.txtSFinesDocumentGroup)
        Me.GroupBox2.Controls.Add(Me.txtSFineGood)
        Me.GroupBox2.Controls.Add(Me.optSelectedOnly)
        Me.GroupBox2.Controls.Add(Me.optAll)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.dtpIvoiceDate)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(2, 5)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(441, 204)
        Me.GroupBox2.TabIndex = 112
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Nustatymai"
        '
        'BcLineWithLabel2
        '
        Me.BcLineWithLabel2.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.MIDDLE
        Me.BcLineWithLabel2.LabelMargin = 5
        Me.BcLineWithLabel2.LabelText = ""
        Me.BcLineWithLabel2.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel2.LineMargin = 3
        Me.BcLineWithLabel2.Location = New System.Drawing.Point(13, 94)
        Me.BcLineWithLabel2.Name = "BcLineWithLabel2"
        Me.BcLineWithLabel2.Size = New System.Drawing.Size(419, 13)
        Me.BcLineWithLabel2.TabIndex = 117
        '
        'BcLineWithLabel1
        '
        Me.BcLineWithLabel1.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.MIDDLE
        Me.BcLineWithLabel1.LabelMargin = 5
        Me.BcLineWithLabel1.LabelText = ""
        Me.BcLineWithLabel1.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel1.LineMargin = 3
        Me.BcLineWithLabel1.Location = New System.Drawing.Point(13, 149)
        Me.BcLineWithLabel1.Name = "BcLineWithLabel1"
        Me.BcLineWithLabel1.Size = New System.Drawing.Size(419, 13)
        Me.BcLineWithLabel1.TabIndex = 116
        '
        'chkToOneInvoice
        '
        Me.chkToOneInvoice.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkToOneInvoice.Location = New System.Drawing.Point(10, 169)
        Me.chkToOneInvoice.Name = "chkToOneInvoice"
        Me.chkToOneInvoice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkToOneInvoice.Size = New System.Drawing.Size(264, 20)
        Me.chkToOneInvoice.TabIndex = 115
        Me.chkToOneInvoice.Text = "Sukurti vieną sąskaitą vienam klientui"
        Me.chkToOneInvoice.UseVisualStyleBackColor = True
        '
        'txtSFinesDocumentGroup
        '
        Me.txtSFinesDocumentGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.All
        Me.txtSFinesDocumentGroup.AllowNull = False
        Me.txtSFinesDocumentGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSFinesDocumentGroup.AutoComplete = False
        Me.txtSFinesDocumentGroup.AutoCompleteProcedure = ""
        Me.txtSFinesDocumentGroup.BCObjectUIO = Nothing
        Me.txtSFinesDocumentGroup.BindingObjectID = Nothing
        Me.txtSFinesDocumentGroup.BindingObjectIDDefault = Nothing
        Me.txtSFinesDocumentGroup.BindingObjectOID = ""
        Me.txtSFinesDocumentGroup.ColumnName = "ParentId"
        Me.txtSFinesDocumentGroup.ControlToAdjusting = Nothing
        Me.txtSFinesDocumentGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSFinesDocumentGroup.HierarchyStartOIDR = Nothing
        Me.txtSFinesDocumentGroup.LabelText = "Delspinigių dokumentų grupė"
        Me.txtSFinesDocumentGroup.Location = New System.Drawing.Point(10, 46)
        Me.txtSFinesDocumentGroup.MultiObject = False
        Me.txtSFinesDocumentGroup.Name = "txtSFinesDocumentGroup"
        Me.txtSFinesDocumentGroup.NewObjectCloseAfterSave = True
        Me.txtSFinesDocumentGroup.NewObjectCreateEnable = False
        Me.txtSFinesDocumentGroup.Objects = Nothing
        Me.txtSFinesDocumentGroup.ParentControl = Nothing
        Me.txtSFinesDocumentGroup.SelectEnable = True
        Me.txtSFinesDocumentGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.[Single]
        Me.txtSFinesDocumentGroup.ShowButtonAdd = False
        Me.txtSFinesDocumentGroup.ShowButtonClear = True
        Me.txtSFinesDocumentGroup.ShowButtonSelect = True
        Me.txtSFinesDocumentGroup.ShowCheckBox = False
        Me.txtSFinesDocumentGroup.ShowFullPath = True
        Me.txtSFinesDocumentGroup.ShowLabel = True
        Me.txtSFinesDocumentGroup.Size = New System.Drawing.Size(423, 20)
        Me.txtSFinesDocumentGroup.SQLCommandParameters = Nothing
        Me.txtSFinesDocumentGroup.SQLCommandText = Nothing
        Me.txtSFinesDocumentGroup.TabIndex = 114
        Me.txtSFinesDocumentGroup.TextBoxLeftMargin = 150
        '
        'txtSFineGood
        '
        Me.txtSFineGood.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.All
        Me.txtSFineGood.AllowNull = False
        Me.txtSFineGood.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSFineGood.AutoComplete = False
        Me.txtSFineGood.AutoCompleteProcedure = ""
        Me.txtSFineGood.BCObjectUIO = Nothing
        Me.txtSFineGood.BindingObjectID = Nothing
        Me.txtSFineGood.BindingObjectIDDefault = Nothing
        Me.txtSFineGood.BindingObjectOID = ""
        Me.txtSFineGood.ColumnName = "ParentId"
        Me.txtSFineGood.ControlToAdjusting = Nothing
        Me.txtSFineGood.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSFineGood.HierarchyStartOIDR = Nothing
        Me.txtSFineGood.LabelText = "Delspinigių pavadinimas"
        Me.txtSFineGood.Location = New System.Drawing.Point(10, 69)
        Me.txtSFineGood.MultiObject = False
        Me.txtSFineGood.Name = "txtSFineGood"
        Me.txtSFineGood.NewObjectCloseAfterSave = True
        Me.txtSFineGood.NewObjectCreateEnable = False
        Me.txtSFineGood.Objects = Nothing
        Me.txtSFineGood.ParentControl = Nothing
        Me.txtSFineGood.SelectEnable = True
        Me.txtSFineGood.SelectType = BCViews.txtSelect.enumTxtSelectType.[Single]
        Me.txtSFineGood.ShowButtonAdd = False
        Me.txtSFineGood.ShowButtonClear = True
        Me.txtSFineGood.ShowButtonSelect = True
        Me.txtSFineGood.ShowCheckBox = False
        Me.txtSFineGood.ShowFullPath = True
        Me.txtSFineGood.ShowLabel = True
        Me.txtSFineGood.Size = New System.Drawing.Size(423, 20)
        Me.txtSFineGood.SQLCommandParameters = Nothing
        Me.txtSFineGood.SQLCommandText = Nothing
        Me.txtSFineGood.TabIndex = 113
        Me.txtSFineGood.TextBoxLeftMargin = 150
        '
        'optSelectedOnly
        '
        Me.optSelectedOnly.AutoSize = True
        Me.optSelectedOnly.Location = New System.Drawing.Point(132, 131)
        Me.optSelectedOnly.Name = "optSelectedOnly"
        Me.optSelectedOnly.Size = New System.Drawing.Size(172, 17)
        Me.optSelectedOnly.TabIndex = 112
        Me.optSelectedOnly.Text = "Tik pažymėtiems dokumentams"
        Me.optSelectedOnly.UseVisualStyleBackColor = True
        '
        'optAll
        '
        Me.optAll.AutoSize = True
        Me.optAll.Checked = True
        Me.optAll.Location = New System.Drawing.Point(132, 110)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(129, 17)
        Me.optAll.TabIndex = 111
        Me.optAll.TabStop = True
        Me.optAll.Text = "Visiems dokumentams"
        Me.optAll.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(111, 13)
        Me.Label2.TabIndex = 110
        Me.Label2.Text = "Formuoti dokumentus:"
        '
        'dtpIvoiceDate
        '
        Me.dtpIvoiceDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpIvoiceDate.Location = New System.Drawing.Point(162, 21)
        Me.dtpIvoiceDate.Name = "dtpIvoiceDate"
        Me.dtpIvoiceDate.Size = New System.Drawing.Size(82, 20)
        Me.dtpIvoiceDate.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 13)
        Me.Label1.TabIndex = 108
        Me.Label1.Text = "Dokumentų data"
        '
        'pbCalculate
        '
        Me.pbCalculate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbCalculate.Location = New System.Drawing.Point(2, 215)
        Me.pbCalculate.Name = "pbCalculate"
        Me.pbCalculate.Size = New System.Drawing.Size(441, 20)
        Me.pbCalculate.TabIndex = 111
        Me.pbCalculate.Visible = False
        '
        'frmGenerateFineDocuments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(446, 273)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.pbCalculate)
        Me.Name = "frmGenerateFineDocuments"
        Me.Text = "Delspinigių dokumentų formavimas"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.pbCalculate, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents dtpIvoiceDate As System.Windows.Forms.DateTimePicker
    Protected WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pbCalculate As System.Windows.Forms.ProgressBar
    Friend WithEvents optSelectedOnly As System.Windows.Forms.RadioButton
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSFineGood As BCViews.txtSelect
    Friend WithEvents txtSFinesDocumentGroup As BCViews.txtSelect
    Friend WithEvents chkToOneInvoice As System.Windows.Forms.CheckBox
    Friend WithEvents BcLineWithLabel1 As BCBaseViews.BCLineWithLabel
    Friend WithEvents BcLineWithLabel2 As BCBaseViews.BCLineWithLabel
End Class
