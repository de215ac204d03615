<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGoodPack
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
        Me.txtPackType = New BCViews.txtSelect()
        Me.txtPackCategory = New BCViews.txtSelect()
        Me.txtWeight = New BCBaseViews.BCTextBoxWithLabel()
        Me.dtpValidFrom = New BCViews.BCDate()
        Me.dtpValidTo = New BCViews.BCDate()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(228, 123)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(315, 123)
        '
        'txtPackType
        '
        Me.txtPackType.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Middle
        Me.txtPackType.AllowNull = True
        Me.txtPackType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPackType.AutoComplete = False
        Me.txtPackType.AutoCompleteProcedure = ""
        Me.txtPackType.BCObjectUIO = Nothing
        Me.txtPackType.BindingObjectID = Nothing
        Me.txtPackType.BindingObjectIDDefault = Nothing
        Me.txtPackType.BindingObjectOID = ""
        Me.txtPackType.ColumnName = "ParentId"
        Me.txtPackType.ControlToAdjusting = Nothing
        Me.txtPackType.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtPackType.HierarchyStartOIDR = Nothing
        Me.txtPackType.IsValid = False
        Me.txtPackType.LabelText = "Pakuotės rūšis"
        Me.txtPackType.Location = New System.Drawing.Point(5, 36)
        Me.txtPackType.MultiObject = False
        Me.txtPackType.Name = "txtPackType"
        Me.txtPackType.NewObjectCloseAfterSave = True
        Me.txtPackType.NewObjectCreateEnable = False
        Me.txtPackType.Objects = Nothing
        Me.txtPackType.ParentControl = Nothing
        Me.txtPackType.SelectedObject = Nothing
        Me.txtPackType.SelectedRow = Nothing
        Me.txtPackType.SelectEnable = True
        Me.txtPackType.SelectType = BCViews.txtSelect.enumTxtSelectType.ObjectUIO
        Me.txtPackType.ShowButtonAdd = False
        Me.txtPackType.ShowButtonClear = False
        Me.txtPackType.ShowButtonSelect = True
        Me.txtPackType.ShowCheckBox = False
        Me.txtPackType.ShowFullPath = False
        Me.txtPackType.ShowLabel = True
        Me.txtPackType.Size = New System.Drawing.Size(395, 20)
        Me.txtPackType.SQLCommandParameters = Nothing
        Me.txtPackType.SQLCommandText = Nothing
        Me.txtPackType.TabIndex = 102
        Me.txtPackType.TextBoxLeftMargin = 108
        '
        'txtPackCategory
        '
        Me.txtPackCategory.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Middle
        Me.txtPackCategory.AllowNull = True
        Me.txtPackCategory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPackCategory.AutoComplete = False
        Me.txtPackCategory.AutoCompleteProcedure = ""
        Me.txtPackCategory.BCObjectUIO = Nothing
        Me.txtPackCategory.BindingObjectID = Nothing
        Me.txtPackCategory.BindingObjectIDDefault = Nothing
        Me.txtPackCategory.BindingObjectOID = ""
        Me.txtPackCategory.ColumnName = "ParentId"
        Me.txtPackCategory.ControlToAdjusting = Nothing
        Me.txtPackCategory.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtPackCategory.HierarchyStartOIDR = Nothing
        Me.txtPackCategory.IsValid = False
        Me.txtPackCategory.LabelText = "Pakuotės kategorija"
        Me.txtPackCategory.Location = New System.Drawing.Point(5, 12)
        Me.txtPackCategory.MultiObject = False
        Me.txtPackCategory.Name = "txtPackCategory"
        Me.txtPackCategory.NewObjectCloseAfterSave = True
        Me.txtPackCategory.NewObjectCreateEnable = False
        Me.txtPackCategory.Objects = Nothing
        Me.txtPackCategory.ParentControl = Nothing
        Me.txtPackCategory.SelectedObject = Nothing
        Me.txtPackCategory.SelectedRow = Nothing
        Me.txtPackCategory.SelectEnable = True
        Me.txtPackCategory.SelectType = BCViews.txtSelect.enumTxtSelectType.ObjectUIO
        Me.txtPackCategory.ShowButtonAdd = False
        Me.txtPackCategory.ShowButtonClear = False
        Me.txtPackCategory.ShowButtonSelect = True
        Me.txtPackCategory.ShowCheckBox = False
        Me.txtPackCategory.ShowFullPath = False
        Me.txtPackCategory.ShowLabel = True
        Me.txtPackCategory.Size = New System.Drawing.Size(395, 20)
        Me.txtPackCategory.SQLCommandParameters = Nothing
        Me.txtPackCategory.SQLCommandText = Nothing
        Me.txtPackCategory.TabIndex = 101
        Me.txtPackCategory.TextBoxLeftMargin = 108
        '
        'txtWeight
        '
        Me.txtWeight.DefaultValue = "0"
        Me.txtWeight.InputFormat = "{0:#0.###}"
        Me.txtWeight.InputType = BCBaseViews.BCTextBox.enumInputType.NumericInteger
        Me.txtWeight.IsCanBeEmpty = True
        Me.txtWeight.LabelText = "Pakuotės svoris (gr.)"
        Me.txtWeight.LeftMarginTextBox = 0
        Me.txtWeight.Location = New System.Drawing.Point(5, 60)
        Me.txtWeight.Name = "txtWeight"
        Me.txtWeight.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtWeight.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtWeight.RangeMin = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.txtWeight.ReadOnlyTextBox = False
        Me.txtWeight.Size = New System.Drawing.Size(220, 20)
        Me.txtWeight.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoValidation
        Me.txtWeight.StringInputValidationCustomPattern = ""
        Me.txtWeight.TabIndex = 104
        Me.txtWeight.TextMaxLength = 7
        Me.txtWeight.WithDecimals = True
        Me.txtWeight.WithNegative = False
        '
        'dtpValidFrom
        '
        Me.dtpValidFrom.BindingDateValue = Nothing
        Me.dtpValidFrom.ConnectedBCDateType = BCViews.enumConnectedBCDateType.ValidFrom
        Me.dtpValidFrom.ConnectedDTP = Me.dtpValidTo
        Me.dtpValidFrom.CustomFormat = Nothing
        Me.dtpValidFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpValidFrom.LabelText = "Galioja nuo"
        Me.dtpValidFrom.LabelTextType = BCViews.enumLabelTextType.Standard
        Me.dtpValidFrom.LeftMarginDTP = 108
        Me.dtpValidFrom.Location = New System.Drawing.Point(5, 85)
        Me.dtpValidFrom.Name = "dtpValidFrom"
        Me.dtpValidFrom.ShowCheckBox = True
        Me.dtpValidFrom.Size = New System.Drawing.Size(220, 20)
        Me.dtpValidFrom.TabIndex = 105
        Me.dtpValidFrom.Value = Nothing
        '
        'dtpValidTo
        '
        Me.dtpValidTo.BindingDateValue = Nothing
        Me.dtpValidTo.ConnectedBCDateType = BCViews.enumConnectedBCDateType.ValidTo
        Me.dtpValidTo.ConnectedDTP = Me.dtpValidFrom
        Me.dtpValidTo.CustomFormat = Nothing
        Me.dtpValidTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpValidTo.LabelText = "iki"
        Me.dtpValidTo.LabelTextType = BCViews.enumLabelTextType.TextOnly
        Me.dtpValidTo.LeftMarginDTP = 20
        Me.dtpValidTo.Location = New System.Drawing.Point(269, 85)
        Me.dtpValidTo.Name = "dtpValidTo"
        Me.dtpValidTo.ShowCheckBox = True
        Me.dtpValidTo.Size = New System.Drawing.Size(131, 20)
        Me.dtpValidTo.TabIndex = 106
        Me.dtpValidTo.Value = Nothing
        '
        'frmGoodPack
        '
        Me.ClientSize = New System.Drawing.Size(403, 150)
        Me.Controls.Add(Me.dtpValidTo)
        Me.Controls.Add(Me.dtpValidFrom)
        Me.Controls.Add(Me.txtWeight)
        Me.Controls.Add(Me.txtPackType)
        Me.Controls.Add(Me.txtPackCategory)
        Me.Name = "frmGoodPack"
        Me.Text = "Prekės pakuotė"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.txtPackCategory, 0)
        Me.Controls.SetChildIndex(Me.txtPackType, 0)
        Me.Controls.SetChildIndex(Me.txtWeight, 0)
        Me.Controls.SetChildIndex(Me.dtpValidFrom, 0)
        Me.Controls.SetChildIndex(Me.dtpValidTo, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtPackType As BCViews.txtSelect
    Friend WithEvents txtPackCategory As BCViews.txtSelect
    Friend WithEvents txtWeight As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents dtpValidFrom As BCViews.BCDate
    Friend WithEvents dtpValidTo As BCViews.BCDate
End Class
