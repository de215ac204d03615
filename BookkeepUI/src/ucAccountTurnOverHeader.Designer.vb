<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucAccountTurnOverHeader
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtName = New BCBaseViews.BCTextBoxWithLabel()
        Me.bcPeriod = New BCBaseViews.BCPeriod()
        Me.SuspendLayout()
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.DefaultValue = ""
        Me.txtName.InputFormat = ""
        Me.txtName.InputType = BCBaseViews.BCTextBox.enumInputType.InputString
        Me.txtName.IsCanBeEmpty = True
        Me.txtName.LabelText = "Pavadinimas"
        Me.txtName.LeftMarginTextBox = 0
        Me.txtName.Location = New System.Drawing.Point(0, 0)
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.ReadOnlyTextBox = False
        Me.txtName.Size = New System.Drawing.Size(516, 20)
        Me.txtName.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtName.StringInputValidationCustomPattern = ""
        Me.txtName.TabIndex = 10
        Me.txtName.TextMaxLength = 32767
        Me.txtName.WithDecimals = True
        Me.txtName.WithNegative = False
        '
        'bcPeriod
        '
        Me.bcPeriod.DateFrom = New Date(2015, 5, 22, 0, 0, 0, 0)
        Me.bcPeriod.DateTo = New Date(2015, 5, 22, 0, 0, 0, 0)
        Me.bcPeriod.IsAvailableOneDateMode = True
        Me.bcPeriod.IsStandAlone = False
        Me.bcPeriod.KeySettingsName = ""
        Me.bcPeriod.LabelTextFrom = "Laikotarpis"
        Me.bcPeriod.LabelTextTo = "iki"
        Me.bcPeriod.LeftMarginCaptionDateFrom = 0
        Me.bcPeriod.LeftMarginDateFrom = 90
        Me.bcPeriod.LeftMarginDateTo = 195
        Me.bcPeriod.LeftMarginInternalDateTo = 25
        Me.bcPeriod.Location = New System.Drawing.Point(0, 23)
        Me.bcPeriod.Margin = New System.Windows.Forms.Padding(0)
        Me.bcPeriod.Name = "bcPeriod"
        Me.bcPeriod.PeriodType = DalriVan.enumPeriod.todate
        Me.bcPeriod.Size = New System.Drawing.Size(354, 22)
        Me.bcPeriod.TabIndex = 11
        '
        'ucAccountTurnOverHeader
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.bcPeriod)
        Me.Controls.Add(Me.txtName)
        Me.Name = "ucAccountTurnOverHeader"
        Me.Size = New System.Drawing.Size(519, 51)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents bcPeriod As BCBaseViews.BCPeriod

End Class
