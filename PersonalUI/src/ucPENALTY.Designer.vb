Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPENALTY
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
        Me.gbSF = New System.Windows.Forms.GroupBox
        Me.txtSFMonths = New BCBaseViews.BCTextBox(Me.components)
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtpSFDateFrom = New BCBaseViews.BCDateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.gbSF.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbSF
        '
        Me.gbSF.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbSF.Controls.Add(Me.txtSFMonths)
        Me.gbSF.Controls.Add(Me.Label2)
        Me.gbSF.Controls.Add(Me.dtpSFDateFrom)
        Me.gbSF.Controls.Add(Me.Label1)
        Me.gbSF.Location = New System.Drawing.Point(2, 4)
        Me.gbSF.Name = "gbSF"
        Me.gbSF.Size = New System.Drawing.Size(423, 48)
        Me.gbSF.TabIndex = 0
        Me.gbSF.TabStop = False
        Me.gbSF.Text = "Soc. lėšų kaupimo sustabdymo laikotarpis"
        '
        'txtSFMonths
        '
        Me.txtSFMonths.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSFMonths.DefaultValue = "0"
        Me.txtSFMonths.Enabled = False
        Me.txtSFMonths.InputFormat = "{0:#0}"
        Me.txtSFMonths.InputType = BCBaseViews.BCTextBox.enumInputType.IsNumber
        Me.txtSFMonths.IsCanBeEmpty = True
        Me.txtSFMonths.IsValid = False
        Me.txtSFMonths.Location = New System.Drawing.Point(355, 18)
        Me.txtSFMonths.Name = "txtSFMonths"
        Me.txtSFMonths.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSFMonths.RangeMax = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtSFMonths.RangeMin = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtSFMonths.Size = New System.Drawing.Size(33, 20)
        Me.txtSFMonths.TabIndex = 29
        Me.txtSFMonths.Text = "0"
        Me.txtSFMonths.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSFMonths.WithDecimals = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(198, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(148, 13)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "Sustabdymo mėnesių skaičius"
        '
        'dtpSFDateFrom
        '
        Me.dtpSFDateFrom.Checked = False
        Me.dtpSFDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpSFDateFrom.Location = New System.Drawing.Point(82, 18)
        Me.dtpSFDateFrom.Name = "dtpSFDateFrom"
        Me.dtpSFDateFrom.ShowCheckBox = True
        Me.dtpSFDateFrom.Size = New System.Drawing.Size(109, 20)
        Me.dtpSFDateFrom.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Pradžios data"
        '
        'ucPENALTY
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbSF)
        Me.Name = "ucPENALTY"
        Me.Size = New System.Drawing.Size(428, 57)
        Me.gbSF.ResumeLayout(False)
        Me.gbSF.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbSF As System.Windows.Forms.GroupBox
    Friend WithEvents dtpSFDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSFMonths As BCBaseViews.BCTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
