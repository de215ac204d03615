<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContactAttachment
    Inherits BCBaseViews.BCDialog

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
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
        Me.txtFileName = New BCBaseViews.BCTextBoxWithLabel
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnSelectFile = New BCViews.BCButton
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(328, 196)
        Me.btnSave.TabIndex = 3
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(415, 196)
        Me.btnCancel.TabIndex = 4
        '
        'txtFileName
        '
        Me.txtFileName.DefaultValue = ""
        Me.txtFileName.InputFormat = ""
        Me.txtFileName.InputType = BCBaseViews.BCTextBox.enumInputType.InputStringType
        Me.txtFileName.IsCanBeEmpty = False
        Me.txtFileName.LabelText = "Failas"
        Me.txtFileName.LeftMarginTextBox = 80
        Me.txtFileName.Location = New System.Drawing.Point(12, 6)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtFileName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtFileName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtFileName.ReadOnlyTextBox = True
        Me.txtFileName.Size = New System.Drawing.Size(456, 20)
        Me.txtFileName.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NoCheck
        Me.txtFileName.StringInputValidationCustomPattern = ""
        Me.txtFileName.TabIndex = 101
        Me.txtFileName.TextMaxLength = 32767
        Me.txtFileName.WithDecimals = True
        Me.txtFileName.WithNegative = False
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(92, 32)
        Me.txtNote.MaxLength = 500
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(399, 149)
        Me.txtNote.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(12, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 105
        Me.Label1.Text = "Pastaba"
        '
        'btnSelectFile
        '
        Me.btnSelectFile.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.Add
        Me.btnSelectFile.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnSelectFile.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnSelectFile.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnSelectFile.Location = New System.Drawing.Point(468, 4)
        Me.btnSelectFile.Name = "btnSelectFile"
        Me.btnSelectFile.PenWidth = 2.0!
        Me.btnSelectFile.Size = New System.Drawing.Size(23, 23)
        Me.btnSelectFile.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnSelectFile.TabIndex = 1
        Me.btnSelectFile.UseVisualStyleBackColor = True
        '
        'frmContactAttachment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(503, 223)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtNote)
        Me.Controls.Add(Me.btnSelectFile)
        Me.Controls.Add(Me.txtFileName)
        Me.Name = "frmContactAttachment"
        Me.Text = "Prisegtas dokumentas"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.txtFileName, 0)
        Me.Controls.SetChildIndex(Me.btnSelectFile, 0)
        Me.Controls.SetChildIndex(Me.txtNote, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtFileName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents btnSelectFile As BCViews.BCButton
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
