<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExecutionPlanView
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
        Me.components = New System.ComponentModel.Container()
        Me.txtSManager = New BCViews.txtSelect()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtName = New BCBaseViews.BCTextBox(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDescription = New BCBaseViews.BCTextBox(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dtpPlanTo = New BCViews.BCDate()
        Me.dtpPlanFrom = New BCViews.BCDate()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dtpFactTo = New BCViews.BCDate()
        Me.dtpFactFrom = New BCViews.BCDate()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(251, 287)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(338, 287)
        '
        'txtSManager
        '
        Me.txtSManager.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.RightBottom
        Me.txtSManager.AllowNull = True
        Me.txtSManager.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSManager.AutoComplete = False
        Me.txtSManager.AutoCompleteProcedure = ""
        Me.txtSManager.BCObjectUIO = Nothing
        Me.txtSManager.BindingObjectID = New Integer?()
        Me.txtSManager.BindingObjectIDDefault = New Integer?()
        Me.txtSManager.BindingObjectOID = ""
        Me.txtSManager.ColumnName = "ParentId"
        Me.txtSManager.ControlToAdjusting = Nothing
        Me.txtSManager.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSManager.HierarchyStartOIDR = Nothing
        Me.txtSManager.IsValid = False
        Me.txtSManager.LabelText = "Vykdytojas"
        Me.txtSManager.Location = New System.Drawing.Point(4, 80)
        Me.txtSManager.MultiObject = False
        Me.txtSManager.Name = "txtSManager"
        Me.txtSManager.NewObjectCloseAfterSave = True
        Me.txtSManager.NewObjectCreateEnable = False
        Me.txtSManager.Objects = Nothing
        Me.txtSManager.ParentControl = Nothing
        Me.txtSManager.SelectedObject = Nothing
        Me.txtSManager.SelectedRow = Nothing
        Me.txtSManager.SelectEnable = True
        Me.txtSManager.SelectType = BCViews.txtSelect.enumTxtSelectType.Objects
        Me.txtSManager.ShowButtonAdd = False
        Me.txtSManager.ShowButtonClear = False
        Me.txtSManager.ShowButtonSelect = True
        Me.txtSManager.ShowCheckBox = False
        Me.txtSManager.ShowFullPath = False
        Me.txtSManager.ShowLabel = True
        Me.txtSManager.Size = New System.Drawing.Size(418, 20)
        Me.txtSManager.SQLCommandParameters = Nothing
        Me.txtSManager.SQLCommandText = Nothing
        Me.txtSManager.TabIndex = 101
        Me.txtSManager.TextBoxLeftMargin = CType(70, Long)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 102
        Me.Label1.Text = "Aprašymas"
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.SystemColors.Window
        Me.txtName.InputFormat = ""
        Me.txtName.IsCanBeEmpty = True
        Me.txtName.IsValid = True
        Me.txtName.Location = New System.Drawing.Point(74, 4)
        Me.txtName.Multiline = True
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtName.Size = New System.Drawing.Size(348, 72)
        Me.txtName.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtName.StringInputValidationCustomPattern = ""
        Me.txtName.TabIndex = 103
        Me.txtName.WaterMark = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 106)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 104
        Me.Label2.Text = "Pastabos"
        '
        'txtDescription
        '
        Me.txtDescription.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescription.InputFormat = ""
        Me.txtDescription.IsCanBeEmpty = True
        Me.txtDescription.IsValid = True
        Me.txtDescription.Location = New System.Drawing.Point(74, 104)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDescription.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtDescription.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(348, 62)
        Me.txtDescription.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtDescription.StringInputValidationCustomPattern = ""
        Me.txtDescription.TabIndex = 105
        Me.txtDescription.WaterMark = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dtpPlanTo)
        Me.GroupBox1.Controls.Add(Me.dtpPlanFrom)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 170)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(418, 52)
        Me.GroupBox1.TabIndex = 106
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Planas"
        '
        'dtpPlanTo
        '
        Me.dtpPlanTo.BindingDateValue = Nothing
        Me.dtpPlanTo.Checked = True
        Me.dtpPlanTo.ConnectedBCDateType = BCViews.enumConnectedBCDateType.To
        Me.dtpPlanTo.ConnectedDTP = Me.dtpPlanFrom
        Me.dtpPlanTo.CustomFormat = Nothing
        Me.dtpPlanTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpPlanTo.LabelText = "Pabaiga"
        Me.dtpPlanTo.LabelTextType = BCViews.enumLabelTextType.On
        Me.dtpPlanTo.LeftMarginDTP = 50
        Me.dtpPlanTo.Location = New System.Drawing.Point(170, 18)
        Me.dtpPlanTo.Name = "dtpPlanTo"
        Me.dtpPlanTo.Size = New System.Drawing.Size(150, 20)
        Me.dtpPlanTo.TabIndex = 1
        Me.dtpPlanTo.Value = New Date(2013, 9, 26, 15, 13, 31, 425)
        '
        'dtpPlanFrom
        '
        Me.dtpPlanFrom.BindingDateValue = Nothing
        Me.dtpPlanFrom.Checked = True
        Me.dtpPlanFrom.ConnectedBCDateType = BCViews.enumConnectedBCDateType.From
        Me.dtpPlanFrom.ConnectedDTP = Me.dtpPlanTo
        Me.dtpPlanFrom.CustomFormat = Nothing
        Me.dtpPlanFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpPlanFrom.LabelText = "Pradžia"
        Me.dtpPlanFrom.LabelTextType = BCViews.enumLabelTextType.From
        Me.dtpPlanFrom.LeftMarginDTP = 50
        Me.dtpPlanFrom.Location = New System.Drawing.Point(6, 18)
        Me.dtpPlanFrom.Name = "dtpPlanFrom"
        Me.dtpPlanFrom.Size = New System.Drawing.Size(148, 20)
        Me.dtpPlanFrom.TabIndex = 0
        Me.dtpPlanFrom.Value = New Date(2013, 9, 26, 15, 13, 31, 425)
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dtpFactTo)
        Me.GroupBox2.Controls.Add(Me.dtpFactFrom)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 226)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(418, 52)
        Me.GroupBox2.TabIndex = 107
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Faktas"
        '
        'dtpFactTo
        '
        Me.dtpFactTo.BindingDateValue = Nothing
        Me.dtpFactTo.Checked = True
        Me.dtpFactTo.ConnectedBCDateType = BCViews.enumConnectedBCDateType.To
        Me.dtpFactTo.ConnectedDTP = Me.dtpFactFrom
        Me.dtpFactTo.CustomFormat = Nothing
        Me.dtpFactTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFactTo.LabelText = "Pabaiga"
        Me.dtpFactTo.LabelTextType = BCViews.enumLabelTextType.On
        Me.dtpFactTo.LeftMarginDTP = 50
        Me.dtpFactTo.Location = New System.Drawing.Point(168, 20)
        Me.dtpFactTo.Name = "dtpFactTo"
        Me.dtpFactTo.ShowCheckBox = True
        Me.dtpFactTo.Size = New System.Drawing.Size(154, 20)
        Me.dtpFactTo.TabIndex = 1
        Me.dtpFactTo.Value = New Date(2013, 9, 26, 15, 13, 31, 417)
        '
        'dtpFactFrom
        '
        Me.dtpFactFrom.BindingDateValue = Nothing
        Me.dtpFactFrom.Checked = True
        Me.dtpFactFrom.ConnectedBCDateType = BCViews.enumConnectedBCDateType.From
        Me.dtpFactFrom.ConnectedDTP = Me.dtpFactTo
        Me.dtpFactFrom.CustomFormat = Nothing
        Me.dtpFactFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFactFrom.LabelText = "Pradžia"
        Me.dtpFactFrom.LabelTextType = BCViews.enumLabelTextType.From
        Me.dtpFactFrom.LeftMarginDTP = 50
        Me.dtpFactFrom.Location = New System.Drawing.Point(6, 20)
        Me.dtpFactFrom.Name = "dtpFactFrom"
        Me.dtpFactFrom.ShowCheckBox = True
        Me.dtpFactFrom.Size = New System.Drawing.Size(148, 20)
        Me.dtpFactFrom.TabIndex = 0
        Me.dtpFactFrom.Value = New Date(2013, 9, 26, 15, 13, 31, 417)
        '
        'ExecutionPlanView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(426, 314)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.txtSManager)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtName)
        Me.Name = "ExecutionPlanView"
        Me.Text = "Vykdymo planas"
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.txtDescription, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtSManager, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSManager As BCViews.txtSelect
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtName As BCBaseViews.BCTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDescription As BCBaseViews.BCTextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpPlanTo As BCViews.BCDate
    Friend WithEvents dtpPlanFrom As BCViews.BCDate
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpFactTo As BCViews.BCDate
    Friend WithEvents dtpFactFrom As BCViews.BCDate
End Class
