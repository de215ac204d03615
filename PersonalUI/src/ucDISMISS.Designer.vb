<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucDISMISS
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
        Me.components = New System.ComponentModel.Container
        Me.dtpDateFrom = New BCBaseViews.BCDateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnRefreshDays = New BCViews.BCButton
        Me.txtDays = New BCBaseViews.BCTextBox(Me.components)
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateFrom.Location = New System.Drawing.Point(137, 3)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.ShowCheckBox = True
        Me.dtpDateFrom.Size = New System.Drawing.Size(109, 20)
        Me.dtpDateFrom.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Atleidimo data"
        '
        'btnRefreshDays
        '
        Me.btnRefreshDays.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.Refresh
        Me.btnRefreshDays.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnRefreshDays.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnRefreshDays.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.btnRefreshDays.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnRefreshDays.Location = New System.Drawing.Point(231, 25)
        Me.btnRefreshDays.Name = "btnRefreshDays"
        Me.btnRefreshDays.PenWidth = 2.0!
        Me.btnRefreshDays.Size = New System.Drawing.Size(22, 22)
        Me.btnRefreshDays.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnRefreshDays.TabIndex = 33
        Me.btnRefreshDays.UseVisualStyleBackColor = True
        '
        'txtDays
        '
        Me.txtDays.BackColor = System.Drawing.SystemColors.Window
        Me.txtDays.DefaultValue = "0"
        Me.txtDays.InputFormat = "{0:#0.0###}"
        Me.txtDays.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        Me.txtDays.IsCanBeEmpty = True
        Me.txtDays.IsValid = True
        Me.txtDays.Location = New System.Drawing.Point(137, 26)
        Me.txtDays.Name = "txtDays"
        Me.txtDays.NumericValue = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtDays.RangeMax = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtDays.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDays.Size = New System.Drawing.Size(93, 20)
        Me.txtDays.TabIndex = 32
        Me.txtDays.Text = "0,0"
        Me.txtDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(124, 13)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "Kompensuojamos dienos"
        '
        'ucDISMISS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnRefreshDays)
        Me.Controls.Add(Me.txtDays)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtpDateFrom)
        Me.Controls.Add(Me.Label1)
        Me.Name = "ucDISMISS"
        Me.Size = New System.Drawing.Size(318, 56)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnRefreshDays As BCViews.BCButton
    Friend WithEvents txtDays As BCBaseViews.BCTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
