<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportTemplateView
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
        Me.txtPath = New BCBaseViews.BCTextBoxWithLabel
        Me.btnSelect = New BCBaseViews.BCButton
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(345, 80)
        Me.btnSave.Text = "Importuoti"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(432, 80)
        '
        'txtName
        '
        Me.txtName.DefaultValue = ""
        Me.txtName.InputFormat = ""
        Me.txtName.InputType = BCBaseViews.BCTextBox.enumInputType.Text
        Me.txtName.IsCanBeEmpty = False
        Me.txtName.LabelText = "Pavadinimas"
        Me.txtName.LeftMarginTextBox = 70
        Me.txtName.Location = New System.Drawing.Point(5, 13)
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.ReadOnlyTextBox = False
        Me.txtName.Size = New System.Drawing.Size(513, 20)
        Me.txtName.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.ALL
        Me.txtName.StringInputValidationCustomPattern = ""
        Me.txtName.TabIndex = 101
        Me.txtName.TextMaxLength = CType(500, Long)
        Me.txtName.WithDecimals = True
        Me.txtName.WithNegative = False
        '
        'txtPath
        '
        Me.txtPath.DefaultValue = ""
        Me.txtPath.InputFormat = ""
        Me.txtPath.InputType = BCBaseViews.BCTextBox.enumInputType.Text
        Me.txtPath.IsCanBeEmpty = False
        Me.txtPath.LabelText = "Šablonas"
        Me.txtPath.LeftMarginTextBox = 70
        Me.txtPath.Location = New System.Drawing.Point(5, 40)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPath.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtPath.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPath.ReadOnlyTextBox = True
        Me.txtPath.Size = New System.Drawing.Size(487, 20)
        Me.txtPath.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.ALL
        Me.txtPath.StringInputValidationCustomPattern = ""
        Me.txtPath.TabIndex = 102
        Me.txtPath.TextMaxLength = CType(32767, Long)
        Me.txtPath.WithDecimals = True
        Me.txtPath.WithNegative = False
        '
        'btnSelect
        '
        Me.btnSelect.BCButtonAppearance = BCBaseViews.BCButton.BCButtonStyle.FlatStyle
        Me.btnSelect.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnSelect.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnSelect.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnSelect.Location = New System.Drawing.Point(494, 38)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.PenWidth = 2.0!
        Me.btnSelect.Size = New System.Drawing.Size(23, 23)
        Me.btnSelect.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnSelect.TabIndex = 103
        Me.btnSelect.UseVisualStyleBackColor = True
        '
        'ImportTemplateView
        '
        Me.ClientSize = New System.Drawing.Size(520, 107)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.txtPath)
        Me.Controls.Add(Me.txtName)
        Me.Name = "ImportTemplateView"
        Me.Text = "Šablono importas"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.txtPath, 0)
        Me.Controls.SetChildIndex(Me.btnSelect, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtPath As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents btnSelect As BCBaseViews.BCButton
End Class
