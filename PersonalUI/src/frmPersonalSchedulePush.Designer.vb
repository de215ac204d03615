<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalSchedulePush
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblStartFrom1 = New System.Windows.Forms.Label
        Me.NumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.lblStartFrom2 = New System.Windows.Forms.Label
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker
        Me.txtSTemplate = New BCViews.txtSelect
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.BcLineWithLabel1 = New BCBaseViews.BCLineWithLabel
        Me.txtSStandardTemplate = New BCViews.txtSelect
        CType(Me.NumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Enabled = True
        Me.btnSave.Location = New System.Drawing.Point(317, 134)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(404, 134)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 87)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 101
        Me.Label1.Text = "Laikotarpis "
        '
        'lblStartFrom1
        '
        Me.lblStartFrom1.AutoSize = True
        Me.lblStartFrom1.Location = New System.Drawing.Point(8, 111)
        Me.lblStartFrom1.Name = "lblStartFrom1"
        Me.lblStartFrom1.Size = New System.Drawing.Size(64, 13)
        Me.lblStartFrom1.TabIndex = 103
        Me.lblStartFrom1.Text = "Pradėti  nuo"
        '
        'NumericUpDown
        '
        Me.NumericUpDown.Location = New System.Drawing.Point(118, 109)
        Me.NumericUpDown.Name = "NumericUpDown"
        Me.NumericUpDown.Size = New System.Drawing.Size(32, 20)
        Me.NumericUpDown.TabIndex = 104
        Me.NumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblStartFrom2
        '
        Me.lblStartFrom2.AutoSize = True
        Me.lblStartFrom2.Location = New System.Drawing.Point(156, 111)
        Me.lblStartFrom2.Name = "lblStartFrom2"
        Me.lblStartFrom2.Size = New System.Drawing.Size(138, 13)
        Me.lblStartFrom2.TabIndex = 105
        Me.lblStartFrom2.Text = "šablono dienų ciklo numerio"
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateFrom.Location = New System.Drawing.Point(118, 83)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(76, 20)
        Me.dtpDateFrom.TabIndex = 108
        '
        'txtSTemplate
        '
        Me.txtSTemplate.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Right
        Me.txtSTemplate.AllowNull = True
        Me.txtSTemplate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSTemplate.AutoComplete = False
        Me.txtSTemplate.AutoCompleteProcedure = ""
        Me.txtSTemplate.BCObjectUIO = Nothing
        Me.txtSTemplate.BindingObjectID = Nothing
        Me.txtSTemplate.BindingObjectIDDefault = Nothing
        Me.txtSTemplate.BindingObjectOID = ""
        Me.txtSTemplate.ColumnName = "ParentId"
        Me.txtSTemplate.ControlToAdjusting = Nothing
        Me.txtSTemplate.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSTemplate.HierarchyStartOIDR = Nothing
        Me.txtSTemplate.IsValid = False
        Me.txtSTemplate.LabelText = "Grafiko šablonas"
        Me.txtSTemplate.Location = New System.Drawing.Point(8, 57)
        Me.txtSTemplate.MultiObject = False
        Me.txtSTemplate.Name = "txtSTemplate"
        Me.txtSTemplate.NewObjectCloseAfterSave = True
        Me.txtSTemplate.NewObjectCreateEnable = False
        Me.txtSTemplate.Objects = Nothing
        Me.txtSTemplate.ParentControl = Nothing
        Me.txtSTemplate.SelectedRow = Nothing
        Me.txtSTemplate.SelectEnable = True
        Me.txtSTemplate.SelectType = BCViews.txtSelect.enumTxtSelectType.[DataTable]
        Me.txtSTemplate.ShowButtonAdd = False
        Me.txtSTemplate.ShowButtonClear = False
        Me.txtSTemplate.ShowButtonSelect = True
        Me.txtSTemplate.ShowCheckBox = False
        Me.txtSTemplate.ShowFullPath = False
        Me.txtSTemplate.ShowLabel = True
        Me.txtSTemplate.Size = New System.Drawing.Size(482, 20)
        Me.txtSTemplate.SQLCommandParameters = Nothing
        Me.txtSTemplate.SQLCommandText = Nothing
        Me.txtSTemplate.TabIndex = 109
        Me.txtSTemplate.TextBoxLeftMargin = 110
        '
        'dtpDateTo
        '
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateTo.Location = New System.Drawing.Point(240, 84)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Size = New System.Drawing.Size(76, 20)
        Me.dtpDateTo.TabIndex = 110
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(203, 86)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(25, 13)
        Me.Label4.TabIndex = 111
        Me.Label4.Text = "<-->"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 33)
        Me.Label2.TabIndex = 112
        Me.Label2.Text = "Grafikas pagal darbo sutartį ar įsakymą"
        '
        'BcLineWithLabel1
        '
        Me.BcLineWithLabel1.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel1.LabelMargin = 5
        Me.BcLineWithLabel1.LabelText = ""
        Me.BcLineWithLabel1.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel1.LineMargin = 3
        Me.BcLineWithLabel1.Location = New System.Drawing.Point(8, 40)
        Me.BcLineWithLabel1.Name = "BcLineWithLabel1"
        Me.BcLineWithLabel1.Size = New System.Drawing.Size(482, 13)
        Me.BcLineWithLabel1.TabIndex = 113
        '
        'txtSStandardTemplate
        '
        Me.txtSStandardTemplate.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Right
        Me.txtSStandardTemplate.AllowNull = True
        Me.txtSStandardTemplate.AutoComplete = False
        Me.txtSStandardTemplate.AutoCompleteProcedure = ""
        Me.txtSStandardTemplate.BCObjectUIO = Nothing
        Me.txtSStandardTemplate.BindingObjectID = Nothing
        Me.txtSStandardTemplate.BindingObjectIDDefault = Nothing
        Me.txtSStandardTemplate.BindingObjectOID = ""
        Me.txtSStandardTemplate.ColumnName = "ParentId"
        Me.txtSStandardTemplate.ControlToAdjusting = Nothing
        Me.txtSStandardTemplate.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSStandardTemplate.HierarchyStartOIDR = Nothing
        Me.txtSStandardTemplate.IsValid = True
        Me.txtSStandardTemplate.LabelText = ""
        Me.txtSStandardTemplate.Location = New System.Drawing.Point(118, 12)
        Me.txtSStandardTemplate.MultiObject = False
        Me.txtSStandardTemplate.Name = "txtSStandardTemplate"
        Me.txtSStandardTemplate.NewObjectCloseAfterSave = True
        Me.txtSStandardTemplate.NewObjectCreateEnable = False
        Me.txtSStandardTemplate.Objects = Nothing
        Me.txtSStandardTemplate.ParentControl = Nothing
        Me.txtSStandardTemplate.SelectedRow = Nothing
        Me.txtSStandardTemplate.SelectEnable = True
        Me.txtSStandardTemplate.SelectType = BCViews.txtSelect.enumTxtSelectType.[DataTable]
        Me.txtSStandardTemplate.ShowButtonAdd = False
        Me.txtSStandardTemplate.ShowButtonClear = False
        Me.txtSStandardTemplate.ShowButtonSelect = False
        Me.txtSStandardTemplate.ShowCheckBox = False
        Me.txtSStandardTemplate.ShowFullPath = False
        Me.txtSStandardTemplate.ShowLabel = True
        Me.txtSStandardTemplate.Size = New System.Drawing.Size(372, 20)
        Me.txtSStandardTemplate.SQLCommandParameters = Nothing
        Me.txtSStandardTemplate.SQLCommandText = Nothing
        Me.txtSStandardTemplate.TabIndex = 114
        Me.txtSStandardTemplate.TextBoxLeftMargin = 0
        '
        'frmPersonalSchedulePush
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(492, 161)
        Me.Controls.Add(Me.txtSStandardTemplate)
        Me.Controls.Add(Me.BcLineWithLabel1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.dtpDateTo)
        Me.Controls.Add(Me.txtSTemplate)
        Me.Controls.Add(Me.dtpDateFrom)
        Me.Controls.Add(Me.lblStartFrom1)
        Me.Controls.Add(Me.NumericUpDown)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblStartFrom2)
        Me.Name = "frmPersonalSchedulePush"
        Me.Text = "Grafiko keitimas"
        Me.Controls.SetChildIndex(Me.lblStartFrom2, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.NumericUpDown, 0)
        Me.Controls.SetChildIndex(Me.lblStartFrom1, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.dtpDateFrom, 0)
        Me.Controls.SetChildIndex(Me.txtSTemplate, 0)
        Me.Controls.SetChildIndex(Me.dtpDateTo, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.BcLineWithLabel1, 0)
        Me.Controls.SetChildIndex(Me.txtSStandardTemplate, 0)
        CType(Me.NumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblStartFrom1 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblStartFrom2 As System.Windows.Forms.Label
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtSTemplate As BCViews.txtSelect
    Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BcLineWithLabel1 As BCBaseViews.BCLineWithLabel
    Friend WithEvents txtSStandardTemplate As BCViews.txtSelect
End Class
