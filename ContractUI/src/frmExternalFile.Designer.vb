<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExternalFile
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
        Me.txtFileName = New BCBaseViews.BCTextBox(Me.components)
        Me.txtDescription = New BCBaseViews.BCTextBox(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.btnSelect = New BCViews.BCButton
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(282, 104)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(369, 104)
        '
        'txtFileName
        '
        Me.txtFileName.InputFormat = ""
        Me.txtFileName.Location = New System.Drawing.Point(4, 22)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtFileName.Size = New System.Drawing.Size(426, 20)
        Me.txtFileName.TabIndex = 101
        '
        'txtDescription
        '
        Me.txtDescription.InputFormat = ""
        Me.txtDescription.Location = New System.Drawing.Point(4, 68)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDescription.Size = New System.Drawing.Size(450, 20)
        Me.txtDescription.TabIndex = 103
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(0, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 13)
        Me.Label1.TabIndex = 105
        Me.Label1.Text = "Trumpas aprašymas"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 106
        Me.Label2.Text = "Failas"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'btnSelect
        '
        Me.btnSelect.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.Custom
        Me.btnSelect.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnSelect.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnSelect.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnSelect.Location = New System.Drawing.Point(432, 22)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.PenWidth = 2.0!
        Me.btnSelect.Size = New System.Drawing.Size(22, 20)
        Me.btnSelect.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnSelect.TabIndex = 104
        Me.btnSelect.UseVisualStyleBackColor = True
        '
        'frmExternalFile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(457, 131)
        Me.Controls.Add(Me.txtFileName)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSelect)
        Me.Name = "frmExternalFile"
        Me.Controls.SetChildIndex(Me.btnSelect, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.txtDescription, 0)
        Me.Controls.SetChildIndex(Me.txtFileName, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtFileName As BCBaseViews.BCTextBox
    Friend WithEvents txtDescription As BCBaseViews.BCTextBox
    Friend WithEvents btnSelect As BCViews.BCButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
