<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalExtraHolidays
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
        Me.txtComment = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDays = New BCBaseViews.BCTextBox(Me.components)
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtNumberFrom = New BCBaseViews.BCTextBox(Me.components)
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtNumberTo = New BCBaseViews.BCTextBox(Me.components)
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(215, 99)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(302, 99)
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(85, 56)
        Me.txtComment.Multiline = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(300, 34)
        Me.txtComment.TabIndex = 118
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 117
        Me.Label3.Text = "Komentaras"
        '
        'txtDays
        '
        Me.txtDays.DefaultValue = "0"
        Me.txtDays.InputFormat = ""
        Me.txtDays.InputType = BCBaseViews.BCTextBox.enumInputType.NumericValue
        Me.txtDays.Location = New System.Drawing.Point(180, 30)
        Me.txtDays.MaxLength = 2
        Me.txtDays.Name = "txtDays"
        Me.txtDays.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDays.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.txtDays.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDays.Size = New System.Drawing.Size(25, 20)
        Me.txtDays.TabIndex = 116
        Me.txtDays.Text = "0"
        Me.txtDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDays.WithDecimals = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(170, 13)
        Me.Label2.TabIndex = 115
        Me.Label2.Text = "Papildomų atostogų dienų skaičius"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(170, 13)
        Me.Label1.TabIndex = 114
        Me.Label1.Text = "Darbo metų eilės numeriai:       nuo"
        '
        'txtNumberFrom
        '
        Me.txtNumberFrom.DefaultValue = "0"
        Me.txtNumberFrom.InputFormat = ""
        Me.txtNumberFrom.InputType = BCBaseViews.BCTextBox.enumInputType.NumericValue
        Me.txtNumberFrom.Location = New System.Drawing.Point(180, 3)
        Me.txtNumberFrom.MaxLength = 2
        Me.txtNumberFrom.Name = "txtNumberFrom"
        Me.txtNumberFrom.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNumberFrom.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.txtNumberFrom.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNumberFrom.Size = New System.Drawing.Size(25, 20)
        Me.txtNumberFrom.TabIndex = 119
        Me.txtNumberFrom.Text = "0"
        Me.txtNumberFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNumberFrom.WithDecimals = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(217, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 13)
        Me.Label4.TabIndex = 120
        Me.Label4.Text = "iki"
        '
        'txtNumberTo
        '
        Me.txtNumberTo.DefaultValue = "0"
        Me.txtNumberTo.InputFormat = ""
        Me.txtNumberTo.InputType = BCBaseViews.BCTextBox.enumInputType.NumericValue
        Me.txtNumberTo.Location = New System.Drawing.Point(244, 3)
        Me.txtNumberTo.MaxLength = 2
        Me.txtNumberTo.Name = "txtNumberTo"
        Me.txtNumberTo.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNumberTo.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.txtNumberTo.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNumberTo.Size = New System.Drawing.Size(25, 20)
        Me.txtNumberTo.TabIndex = 121
        Me.txtNumberTo.Text = "0"
        Me.txtNumberTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNumberTo.WithDecimals = False
        '
        'frmPersonalExtraHolidays
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(390, 126)
        Me.Controls.Add(Me.txtNumberTo)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtNumberFrom)
        Me.Controls.Add(Me.txtComment)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtDays)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmPersonalExtraHolidays"
        Me.Text = "Papildomų atostogų dienos"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.txtDays, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.txtComment, 0)
        Me.Controls.SetChildIndex(Me.txtNumberFrom, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.txtNumberTo, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDays As BCBaseViews.BCTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNumberFrom As BCBaseViews.BCTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNumberTo As BCBaseViews.BCTextBox
End Class
