<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalScheduleRowTypeBreak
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
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpBreakTo = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpBreakFrom = New System.Windows.Forms.DateTimePicker()
        Me.chkWorkTimeIndication = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(92, 104)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(179, 104)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(58, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 109
        Me.Label3.Text = "pabaiga"
        '
        'dtpBreakTo
        '
        Me.dtpBreakTo.CustomFormat = "H:mm"
        Me.dtpBreakTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpBreakTo.Location = New System.Drawing.Point(117, 32)
        Me.dtpBreakTo.Name = "dtpBreakTo"
        Me.dtpBreakTo.ShowUpDown = True
        Me.dtpBreakTo.Size = New System.Drawing.Size(56, 20)
        Me.dtpBreakTo.TabIndex = 110
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 13)
        Me.Label2.TabIndex = 107
        Me.Label2.Text = "Pertraukos pradžia"
        '
        'dtpBreakFrom
        '
        Me.dtpBreakFrom.CustomFormat = "H:mm"
        Me.dtpBreakFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpBreakFrom.Location = New System.Drawing.Point(117, 10)
        Me.dtpBreakFrom.Name = "dtpBreakFrom"
        Me.dtpBreakFrom.ShowUpDown = True
        Me.dtpBreakFrom.Size = New System.Drawing.Size(56, 20)
        Me.dtpBreakFrom.TabIndex = 108
        '
        'chkWorkTimeIndication
        '
        Me.chkWorkTimeIndication.AutoSize = True
        Me.chkWorkTimeIndication.Location = New System.Drawing.Point(9, 63)
        Me.chkWorkTimeIndication.Name = "chkWorkTimeIndication"
        Me.chkWorkTimeIndication.Size = New System.Drawing.Size(131, 17)
        Me.chkWorkTimeIndication.TabIndex = 111
        Me.chkWorkTimeIndication.Text = "Įskaitoma į darbo laiką"
        Me.chkWorkTimeIndication.UseVisualStyleBackColor = True
        '
        'frmPersonalScheduleRowTypeBreak
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(267, 131)
        Me.Controls.Add(Me.chkWorkTimeIndication)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dtpBreakTo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtpBreakFrom)
        Me.Name = "frmPersonalScheduleRowTypeBreak"
        Me.Text = "Pertrauka darbe"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.dtpBreakFrom, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.dtpBreakTo, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.chkWorkTimeIndication, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpBreakTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpBreakFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkWorkTimeIndication As System.Windows.Forms.CheckBox
End Class
