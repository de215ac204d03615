<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RepairStatusPriceView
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
        Me.txtAction = New BCBaseViews.BCTextBoxWithLabel()
        Me.txtPrice = New BCBaseViews.BCTextBoxWithLabel()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(329, 89)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(416, 89)
        '
        'txtAction
        '
        Me.txtAction.DefaultValue = ""
        Me.txtAction.InputFormat = ""
        Me.txtAction.InputType = BCBaseViews.BCTextBox.enumInputType.Alfanumeric
        Me.txtAction.IsCanBeEmpty = False
        Me.txtAction.LabelText = "Atliktas darbas"
        Me.txtAction.LeftMarginTextBox = 80
        Me.txtAction.Location = New System.Drawing.Point(12, 12)
        Me.txtAction.Name = "txtAction"
        Me.txtAction.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtAction.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtAction.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtAction.ReadOnlyTextBox = False
        Me.txtAction.Size = New System.Drawing.Size(480, 20)
        Me.txtAction.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtAction.StringInputValidationCustomPattern = ""
        Me.txtAction.TabIndex = 101
        Me.txtAction.TextMaxLength = 255
        Me.txtAction.WithDecimals = True
        Me.txtAction.WithNegative = False
        '
        'txtPrice
        '
        Me.txtPrice.DefaultValue = "0"
        Me.txtPrice.InputFormat = "#0.00"
        Me.txtPrice.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric10_2
        Me.txtPrice.IsCanBeEmpty = False
        Me.txtPrice.LabelText = "Kaina"
        Me.txtPrice.LeftMarginTextBox = 80
        Me.txtPrice.Location = New System.Drawing.Point(12, 38)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.NumericValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtPrice.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtPrice.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPrice.ReadOnlyTextBox = False
        Me.txtPrice.Size = New System.Drawing.Size(173, 20)
        Me.txtPrice.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtPrice.StringInputValidationCustomPattern = ""
        Me.txtPrice.TabIndex = 102
        Me.txtPrice.TextMaxLength = 32767
        Me.txtPrice.WithDecimals = True
        Me.txtPrice.WithNegative = False
        '
        'RepairStatusPriceView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(504, 116)
        Me.Controls.Add(Me.txtPrice)
        Me.Controls.Add(Me.txtAction)
        Me.Name = "RepairStatusPriceView"
        Me.Text = "Kainos įvedimas"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.txtAction, 0)
        Me.Controls.SetChildIndex(Me.txtPrice, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtAction As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtPrice As BCBaseViews.BCTextBoxWithLabel
End Class
