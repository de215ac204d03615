<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalMonthWorkTimeNorms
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
        Me.components = New System.ComponentModel.Container
        Me.lblDays = New System.Windows.Forms.Label
        Me.lblHours = New System.Windows.Forms.Label
        Me.txtHours = New BCBaseViews.BCTextBox(Me.components)
        Me.txtDays = New BCBaseViews.BCTextBox(Me.components)
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(90, 88)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(177, 88)
        '
        'lblDays
        '
        Me.lblDays.AutoSize = True
        Me.lblDays.Location = New System.Drawing.Point(12, 37)
        Me.lblDays.Name = "lblDays"
        Me.lblDays.Size = New System.Drawing.Size(40, 13)
        Me.lblDays.TabIndex = 102
        Me.lblDays.Text = "Dienos"
        '
        'lblHours
        '
        Me.lblHours.AutoSize = True
        Me.lblHours.Location = New System.Drawing.Point(143, 38)
        Me.lblHours.Name = "lblHours"
        Me.lblHours.Size = New System.Drawing.Size(51, 13)
        Me.lblHours.TabIndex = 103
        Me.lblHours.Text = "Valandos"
        '
        'txtHours
        '
        Me.txtHours.BackColor = System.Drawing.SystemColors.Window
        Me.txtHours.DefaultValue = "176"
        Me.txtHours.InputFormat = ""
        Me.txtHours.InputType = BCBaseViews.BCTextBox.enumInputType.sttNumeric
        Me.txtHours.IsCanBeEmpty = False
        Me.txtHours.IsValid = True
        Me.txtHours.Location = New System.Drawing.Point(201, 35)
        Me.txtHours.MaxLength = 3
        Me.txtHours.Name = "txtHours"
        Me.txtHours.NumericValue = New Decimal(New Integer() {176, 0, 0, 0})
        Me.txtHours.RangeMax = New Decimal(New Integer() {200, 0, 0, 0})
        Me.txtHours.RangeMin = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtHours.Size = New System.Drawing.Size(38, 20)
        Me.txtHours.TabIndex = 1
        Me.txtHours.Text = "176"
        Me.txtHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHours.WithDecimals = False
        '
        'txtDays
        '
        Me.txtDays.BackColor = System.Drawing.SystemColors.Window
        Me.txtDays.DefaultValue = "22"
        Me.txtDays.InputFormat = ""
        Me.txtDays.InputType = BCBaseViews.BCTextBox.enumInputType.sttNumeric
        Me.txtDays.IsCanBeEmpty = False
        Me.txtDays.IsValid = True
        Me.txtDays.Location = New System.Drawing.Point(58, 34)
        Me.txtDays.MaxLength = 2
        Me.txtDays.Name = "txtDays"
        Me.txtDays.NumericValue = New Decimal(New Integer() {22, 0, 0, 0})
        Me.txtDays.RangeMax = New Decimal(New Integer() {31, 0, 0, 0})
        Me.txtDays.RangeMin = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtDays.Size = New System.Drawing.Size(38, 20)
        Me.txtDays.TabIndex = 0
        Me.txtDays.Text = "22"
        Me.txtDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDays.WithDecimals = False
        '
        'frmPersonalMonthWorkTimeNorms
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(265, 115)
        Me.Controls.Add(Me.lblDays)
        Me.Controls.Add(Me.lblHours)
        Me.Controls.Add(Me.txtHours)
        Me.Controls.Add(Me.txtDays)
        Me.Name = "frmPersonalMonthWorkTimeNorms"
        Me.Text = "Mėnesio darbo laikas"
        Me.Controls.SetChildIndex(Me.txtDays, 0)
        Me.Controls.SetChildIndex(Me.txtHours, 0)
        Me.Controls.SetChildIndex(Me.lblHours, 0)
        Me.Controls.SetChildIndex(Me.lblDays, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDays As System.Windows.Forms.Label
    Friend WithEvents lblHours As System.Windows.Forms.Label
    Friend WithEvents txtHours As BCBaseViews.BCTextBox
    Friend WithEvents txtDays As BCBaseViews.BCTextBox
End Class
