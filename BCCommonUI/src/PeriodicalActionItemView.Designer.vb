<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PeriodicalActionItemView
    Inherits BCBaseViews.BCDialog

    'Dialog overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents dtpFirstRunOn As BCViews.BCDate
    Friend WithEvents chkIsRepeatable As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsEnabled As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkIsRepeatable = New System.Windows.Forms.CheckBox
        Me.chkIsEnabled = New System.Windows.Forms.CheckBox
        Me.dtpFirstRunOn = New BCViews.BCDate
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(104, 92)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(191, 92)
        '
        'chkIsRepeatable
        '
        Me.chkIsRepeatable.AutoSize = True
        Me.chkIsRepeatable.Location = New System.Drawing.Point(111, 39)
        Me.chkIsRepeatable.Name = "chkIsRepeatable"
        Me.chkIsRepeatable.Size = New System.Drawing.Size(134, 17)
        Me.chkIsRepeatable.TabIndex = 102
        Me.chkIsRepeatable.Text = "Kartoti kiekvieną dieną"
        Me.chkIsRepeatable.UseVisualStyleBackColor = True
        '
        'chkIsEnabled
        '
        Me.chkIsEnabled.AutoSize = True
        Me.chkIsEnabled.Location = New System.Drawing.Point(111, 62)
        Me.chkIsEnabled.Name = "chkIsEnabled"
        Me.chkIsEnabled.Size = New System.Drawing.Size(74, 17)
        Me.chkIsEnabled.TabIndex = 102
        Me.chkIsEnabled.Text = "Aktyvuota"
        Me.chkIsEnabled.UseVisualStyleBackColor = True
        '
        'dtpFirstRunOn
        '
        Me.dtpFirstRunOn.BindingDateValue = Nothing
        Me.dtpFirstRunOn.Checked = True
        Me.dtpFirstRunOn.ConnectedBCDateType = BCViews.enumConnectedBCDateType.None
        Me.dtpFirstRunOn.ConnectedDTP = Nothing
        Me.dtpFirstRunOn.CustomFormat = "yyyy.MM.dd HH:mm"
        Me.dtpFirstRunOn.DateDayType = BCViews.enumDateDayType.None
        Me.dtpFirstRunOn.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFirstRunOn.LabelText = "Pirmas paleidimas"
        Me.dtpFirstRunOn.LabelTextType = BCViews.enumLabelTextType.NewValue
        Me.dtpFirstRunOn.LeftMarginDTP = 100
        Me.dtpFirstRunOn.Location = New System.Drawing.Point(12, 12)
        Me.dtpFirstRunOn.Name = "dtpFirstRunOn"
        Me.dtpFirstRunOn.ShowCheckBox = True
        Me.dtpFirstRunOn.Size = New System.Drawing.Size(241, 20)
        Me.dtpFirstRunOn.TabIndex = 101
        Me.dtpFirstRunOn.Value = New Date(2013, 1, 25, 10, 12, 57, 311)
        '
        'PeriodicalActionItemView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(279, 119)
        Me.Controls.Add(Me.chkIsEnabled)
        Me.Controls.Add(Me.chkIsRepeatable)
        Me.Controls.Add(Me.dtpFirstRunOn)
        Me.Name = "PeriodicalActionItemView"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.dtpFirstRunOn, 0)
        Me.Controls.SetChildIndex(Me.chkIsRepeatable, 0)
        Me.Controls.SetChildIndex(Me.chkIsEnabled, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
