<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SalaryPersonalExtraChargeRowView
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
        Me.lblUserPreview = New System.Windows.Forms.Label
        Me.txtValue = New BCBaseViews.BCTextBoxWithLabel
        Me.dtpDatefrom = New BCViews.BCDate
        Me.dtpDateTo = New BCViews.BCDate
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(188, 127)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(275, 127)
        '
        'lblUserPreview
        '
        Me.lblUserPreview.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUserPreview.Location = New System.Drawing.Point(12, 13)
        Me.lblUserPreview.Name = "lblUserPreview"
        Me.lblUserPreview.Size = New System.Drawing.Size(339, 23)
        Me.lblUserPreview.TabIndex = 101
        Me.lblUserPreview.Text = "lblUserPreview"
        Me.lblUserPreview.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtValue
        '
        Me.txtValue.DefaultValue = "0"
        Me.txtValue.InputFormat = "{0:#0.00##}"
        Me.txtValue.InputType = BCBaseViews.BCTextBox.enumInputType.Double
        Me.txtValue.IsCanBeEmpty = True
        Me.txtValue.LabelText = "Koeficientas"
        Me.txtValue.LeftMarginTextBox = 0
        Me.txtValue.Location = New System.Drawing.Point(8, 40)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.NumericValue = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.txtValue.RangeMax = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.txtValue.RangeMin = New Decimal(New Integer() {1, 0, 0, 262144})
        Me.txtValue.ReadOnlyTextBox = False
        Me.txtValue.Size = New System.Drawing.Size(164, 20)
        Me.txtValue.TabIndex = 102
        Me.txtValue.TextMaxLength = 32767
        Me.txtValue.WithDecimals = True
        Me.txtValue.WithNegative = False
        '
        'dtpDatefrom
        '
        Me.dtpDatefrom.BindingDateValue = Nothing
        Me.dtpDatefrom.Checked = True
        Me.dtpDatefrom.ConnectedBCDateType = BCViews.enumConnectedBCDateType.BeginOfPeriod
        Me.dtpDatefrom.ConnectedDTP = Me.dtpDateTo
        Me.dtpDatefrom.LabelText = "Galioja nuo"
        Me.dtpDatefrom.LabelTextType = BCViews.enumLabelTextType.LeftText
        Me.dtpDatefrom.LeftMarginDTP = 70
        Me.dtpDatefrom.Location = New System.Drawing.Point(8, 75)
        Me.dtpDatefrom.Name = "dtpDatefrom"
        Me.dtpDatefrom.Size = New System.Drawing.Size(164, 20)
        Me.dtpDatefrom.TabIndex = 103
        Me.dtpDatefrom.Value = New Date(2012, 6, 19, 16, 42, 15, 780)
        '
        'dtpDateTo
        '
        Me.dtpDateTo.BindingDateValue = Nothing
        Me.dtpDateTo.Checked = True
        Me.dtpDateTo.ConnectedBCDateType = BCViews.enumConnectedBCDateType.EndOfPeriod
        Me.dtpDateTo.ConnectedDTP = Nothing
        Me.dtpDateTo.LabelText = "Galioja iki"
        Me.dtpDateTo.LabelTextType = BCViews.enumLabelTextType.TopText
        Me.dtpDateTo.LeftMarginDTP = 60
        Me.dtpDateTo.Location = New System.Drawing.Point(190, 75)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.ShowCheckBox = True
        Me.dtpDateTo.Size = New System.Drawing.Size(164, 20)
        Me.dtpDateTo.TabIndex = 104
        Me.dtpDateTo.Value = New Date(2012, 6, 19, 16, 44, 14, 23)
        '
        'SalaryPersonalExtraChargeRowView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(363, 154)
        Me.Controls.Add(Me.dtpDateTo)
        Me.Controls.Add(Me.dtpDatefrom)
        Me.Controls.Add(Me.txtValue)
        Me.Controls.Add(Me.lblUserPreview)
        Me.Name = "SalaryPersonalExtraChargeRowView"
        Me.Text = "Personalinës priemokos nustatymai"
        Me.Controls.SetChildIndex(Me.lblUserPreview, 0)
        Me.Controls.SetChildIndex(Me.txtValue, 0)
        Me.Controls.SetChildIndex(Me.dtpDatefrom, 0)
        Me.Controls.SetChildIndex(Me.dtpDateTo, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblUserPreview As System.Windows.Forms.Label
    Friend WithEvents txtValue As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents dtpDatefrom As BCViews.BCDate
    Friend WithEvents dtpDateTo As BCViews.BCDate

End Class
