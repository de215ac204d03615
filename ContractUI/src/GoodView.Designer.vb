<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GoodView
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
        Me.components = New System.ComponentModel.Container()
        Me.txtCode = New BCBaseViews.BCTextBoxWithLabel()
        Me.txtPrice = New BCBaseViews.BCTextBoxWithLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDescription = New BCBaseViews.BCTextBox(Me.components)
        Me.txtSGood = New BCViews.txtSelect()
        Me.txtSType = New BCViews.txtSelect()
        Me.txtCurrency = New BCBaseViews.BCTextBoxWithLabel()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(211, 219)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(298, 219)
        '
        'txtCode
        '
        Me.txtCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCode.DefaultValue = ""
        Me.txtCode.InputFormat = ""
        Me.txtCode.InputType = BCBaseViews.BCTextBox.enumInputType.Text
        Me.txtCode.LabelText = "Kodas"
        Me.txtCode.LeftMarginTextBox = 66
        Me.txtCode.Location = New System.Drawing.Point(4, 30)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCode.ReadOnlyTextBox = True
        Me.txtCode.Size = New System.Drawing.Size(380, 20)
        Me.txtCode.TabIndex = 102
        Me.txtCode.TextMaxLength = 32767
        Me.txtCode.WithDecimals = True
        Me.txtCode.WithNegative = False
        '
        'txtPrice
        '
        Me.txtPrice.DefaultValue = ""
        Me.txtPrice.InputFormat = ""
        Me.txtPrice.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        Me.txtPrice.LabelText = "Kaina"
        Me.txtPrice.LeftMarginTextBox = 66
        Me.txtPrice.Location = New System.Drawing.Point(4, 54)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPrice.ReadOnlyTextBox = False
        Me.txtPrice.Size = New System.Drawing.Size(150, 20)
        Me.txtPrice.TabIndex = 103
        Me.txtPrice.TextMaxLength = 32767
        Me.txtPrice.WithDecimals = True
        Me.txtPrice.WithNegative = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 132)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 107
        Me.Label2.Text = "Aprašymas"
        '
        'txtDescription
        '
        Me.txtDescription.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescription.InputFormat = ""
        Me.txtDescription.Location = New System.Drawing.Point(70, 126)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(314, 82)
        Me.txtDescription.TabIndex = 108
        '
        'txtSGood
        '
        Me.txtSGood.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Horizontal
        Me.txtSGood.AllowNull = True
        Me.txtSGood.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSGood.AutoComplete = False
        Me.txtSGood.AutoCompleteProcedure = ""
        Me.txtSGood.BCObjectUIO = Nothing
        Me.txtSGood.ColumnName = "ParentId"
        Me.txtSGood.LabelText = "Prekė"
        Me.txtSGood.Location = New System.Drawing.Point(4, 6)
        Me.txtSGood.MultiObject = False
        Me.txtSGood.Name = "txtSGood"
        Me.txtSGood.NewObjectCloseAfterSave = True
        Me.txtSGood.NewObjectCreateEnable = False
        Me.txtSGood.Objects = Nothing
        Me.txtSGood.ParentControl = Nothing
        Me.txtSGood.SelectEnable = True
        Me.txtSGood.SelectType = BCViews.txtSelect.enumTxtSelectType.SelectTree
        Me.txtSGood.ShowButtonAdd = False
        Me.txtSGood.ShowButtonClear = False
        Me.txtSGood.ShowButtonSelect = True
        Me.txtSGood.ShowCheckBox = False
        Me.txtSGood.ShowFullPath = False
        Me.txtSGood.ShowLabel = True
        Me.txtSGood.Size = New System.Drawing.Size(380, 20)
        Me.txtSGood.SQLCommandParameters = Nothing
        Me.txtSGood.SQLCommandText = Nothing
        Me.txtSGood.TabIndex = 101
        Me.txtSGood.TextBoxLeftMargin = 66
        '
        'txtSType
        '
        Me.txtSType.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Horizontal
        Me.txtSType.AllowNull = True
        Me.txtSType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSType.AutoComplete = False
        Me.txtSType.AutoCompleteProcedure = ""
        Me.txtSType.BCObjectUIO = Nothing
        Me.txtSType.ColumnName = "ParentId"
        Me.txtSType.LabelText = "Kainos tipas"
        Me.txtSType.Location = New System.Drawing.Point(4, 78)
        Me.txtSType.MultiObject = False
        Me.txtSType.Name = "txtSType"
        Me.txtSType.NewObjectCloseAfterSave = True
        Me.txtSType.NewObjectCreateEnable = False
        Me.txtSType.Objects = Nothing
        Me.txtSType.ParentControl = Nothing
        Me.txtSType.SelectEnable = True
        Me.txtSType.SelectType = BCViews.txtSelect.enumTxtSelectType.SelectTree
        Me.txtSType.ShowButtonAdd = False
        Me.txtSType.ShowButtonClear = False
        Me.txtSType.ShowButtonSelect = True
        Me.txtSType.ShowCheckBox = False
        Me.txtSType.ShowFullPath = False
        Me.txtSType.ShowLabel = True
        Me.txtSType.Size = New System.Drawing.Size(380, 20)
        Me.txtSType.SQLCommandParameters = Nothing
        Me.txtSType.SQLCommandText = Nothing
        Me.txtSType.TabIndex = 104
        Me.txtSType.TextBoxLeftMargin = 66
        '
        'txtCurrency
        '
        Me.txtCurrency.DefaultValue = ""
        Me.txtCurrency.InputFormat = ""
        Me.txtCurrency.InputType = BCBaseViews.BCTextBox.enumInputType.Text
        Me.txtCurrency.LabelText = "Valiuta"
        Me.txtCurrency.LeftMarginTextBox = 66
        Me.txtCurrency.Location = New System.Drawing.Point(4, 102)
        Me.txtCurrency.Name = "txtCurrency"
        Me.txtCurrency.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCurrency.ReadOnlyTextBox = True
        Me.txtCurrency.Size = New System.Drawing.Size(136, 20)
        Me.txtCurrency.TabIndex = 109
        Me.txtCurrency.TextMaxLength = 32767
        Me.txtCurrency.WithDecimals = True
        Me.txtCurrency.WithNegative = False
        '
        'GoodView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(386, 246)
        Me.Controls.Add(Me.txtSGood)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.txtCurrency)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.txtSType)
        Me.Controls.Add(Me.txtPrice)
        Me.Name = "frmGood"
        Me.Text = "Prekė"
        Me.Controls.SetChildIndex(Me.txtPrice, 0)
        Me.Controls.SetChildIndex(Me.txtSType, 0)
        Me.Controls.SetChildIndex(Me.txtDescription, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.txtCurrency, 0)
        Me.Controls.SetChildIndex(Me.txtCode, 0)
        Me.Controls.SetChildIndex(Me.txtSGood, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSGood As BCViews.txtSelect
    Friend WithEvents txtCode As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtPrice As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtSType As BCViews.txtSelect
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDescription As BCBaseViews.BCTextBox
    Friend WithEvents txtCurrency As BCBaseViews.BCTextBoxWithLabel
End Class
