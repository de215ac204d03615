<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ContactTaskTypeStateAddView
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
        Me.txtName = New BCBaseViews.BCTextBoxWithLabel
        Me.txtOrder = New BCBaseViews.BCTextBoxWithLabel
        Me.txtSStandardTaskType = New BCViews.txtSelect
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(284, 101)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(371, 101)
        '
        'txtName
        '
        Me.txtName.DefaultValue = ""
        Me.txtName.InputFormat = ""
        Me.txtName.InputType = BCBaseViews.BCTextBox.enumInputType.inputString
        Me.txtName.IsCanBeEmpty = False
        Me.txtName.LabelText = "Pavadinimas"
        Me.txtName.LeftMarginTextBox = 100
        Me.txtName.Location = New System.Drawing.Point(3, 12)
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.ReadOnlyTextBox = False
        Me.txtName.Size = New System.Drawing.Size(454, 20)
        Me.txtName.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtName.StringInputValidationCustomPattern = ""
        Me.txtName.TabIndex = 101
        Me.txtName.TextMaxLength = 255
        Me.txtName.WithDecimals = True
        Me.txtName.WithNegative = False
        '
        'txtOrder
        '
        Me.txtOrder.DefaultValue = ""
        Me.txtOrder.InputFormat = ""
        Me.txtOrder.InputType = BCBaseViews.BCTextBox.enumInputType.inputNumeric
        Me.txtOrder.IsCanBeEmpty = False
        Me.txtOrder.LabelText = "Eilės numeris"
        Me.txtOrder.LeftMarginTextBox = 100
        Me.txtOrder.Location = New System.Drawing.Point(3, 38)
        Me.txtOrder.Name = "txtOrder"
        Me.txtOrder.NumericValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtOrder.RangeMax = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtOrder.RangeMin = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtOrder.ReadOnlyTextBox = False
        Me.txtOrder.Size = New System.Drawing.Size(130, 20)
        Me.txtOrder.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtOrder.StringInputValidationCustomPattern = ""
        Me.txtOrder.TabIndex = 102
        Me.txtOrder.TextMaxLength = 2
        Me.txtOrder.WithDecimals = False
        Me.txtOrder.WithNegative = False
        '
        'txtSStandardTaskType
        '
        Me.txtSStandardTaskType.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.bwTextBoxAndSymbolWithLabel
        Me.txtSStandardTaskType.AllowNull = False
        Me.txtSStandardTaskType.AutoComplete = False
        Me.txtSStandardTaskType.AutoCompleteProcedure = ""
        Me.txtSStandardTaskType.BCObjectUIO = Nothing
        Me.txtSStandardTaskType.BindingObjectID = Nothing
        Me.txtSStandardTaskType.BindingObjectIDDefault = Nothing
        Me.txtSStandardTaskType.BindingObjectOID = ""
        Me.txtSStandardTaskType.ColumnName = "ParentId"
        Me.txtSStandardTaskType.ControlToAdjusting = Nothing
        Me.txtSStandardTaskType.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSStandardTaskType.HierarchyStartOIDR = Nothing
        Me.txtSStandardTaskType.IsValid = False
        Me.txtSStandardTaskType.LabelText = "Standartinė būklė"
        Me.txtSStandardTaskType.Location = New System.Drawing.Point(3, 64)
        Me.txtSStandardTaskType.MultiObject = False
        Me.txtSStandardTaskType.Name = "txtSStandardTaskType"
        Me.txtSStandardTaskType.NewObjectCloseAfterSave = False
        Me.txtSStandardTaskType.NewObjectCreateEnable = False
        Me.txtSStandardTaskType.Objects = Nothing
        Me.txtSStandardTaskType.ParentControl = Nothing
        Me.txtSStandardTaskType.SelectedObject = Nothing
        Me.txtSStandardTaskType.SelectedRow = Nothing
        Me.txtSStandardTaskType.SelectEnable = True
        Me.txtSStandardTaskType.SelectType = BCViews.txtSelect.enumTxtSelectType.bvSelect
        Me.txtSStandardTaskType.ShowButtonAdd = False
        Me.txtSStandardTaskType.ShowButtonClear = True
        Me.txtSStandardTaskType.ShowButtonSelect = True
        Me.txtSStandardTaskType.ShowCheckBox = False
        Me.txtSStandardTaskType.ShowFullPath = False
        Me.txtSStandardTaskType.ShowLabel = True
        Me.txtSStandardTaskType.Size = New System.Drawing.Size(454, 20)
        Me.txtSStandardTaskType.SQLCommandParameters = Nothing
        Me.txtSStandardTaskType.SQLCommandText = Nothing
        Me.txtSStandardTaskType.TabIndex = 103
        Me.txtSStandardTaskType.TextBoxLeftMargin = 100
        '
        'ContactTaskTypeStateAddView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(459, 128)
        Me.Controls.Add(Me.txtSStandardTaskType)
        Me.Controls.Add(Me.txtOrder)
        Me.Controls.Add(Me.txtName)
        Me.Name = "ContactTaskTypeStateAddView"
        Me.Text = "Būklė"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.txtOrder, 0)
        Me.Controls.SetChildIndex(Me.txtSStandardTaskType, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtOrder As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtSStandardTaskType As BCViews.txtSelect
End Class
