<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGoodGaranty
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
        Me.txtGaranty = New BCBaseViews.BCTextBox(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkWithSubGroups = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(99, 89)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(186, 89)
        '
        'txtGaranty
        '
        Me.txtGaranty.InputFormat = ""
        Me.txtGaranty.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric_Valid
        Me.txtGaranty.Location = New System.Drawing.Point(112, 16)
        Me.txtGaranty.Name = "txtGaranty"
        Me.txtGaranty.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtGaranty.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtGaranty.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtGaranty.Size = New System.Drawing.Size(59, 20)
        Me.txtGaranty.TabIndex = 101
        Me.txtGaranty.Text = "0"
        Me.txtGaranty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 13)
        Me.Label1.TabIndex = 102
        Me.Label1.Text = "Garantija, mėn"
        '
        'chkWithSubGroups
        '
        Me.chkWithSubGroups.AutoSize = True
        Me.chkWithSubGroups.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkWithSubGroups.Location = New System.Drawing.Point(2, 51)
        Me.chkWithSubGroups.Name = "chkWithSubGroups"
        Me.chkWithSubGroups.Size = New System.Drawing.Size(124, 17)
        Me.chkWithSubGroups.TabIndex = 103
        Me.chkWithSubGroups.Text = "Pridėti ir pogrupiuose"
        Me.chkWithSubGroups.UseVisualStyleBackColor = True
        '
        'frmGoodGaranty
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(274, 116)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkWithSubGroups)
        Me.Controls.Add(Me.txtGaranty)
        Me.Name = "frmGoodGaranty"
        Me.Text = "Garantijos pridėjimas"
        Me.Controls.SetChildIndex(Me.txtGaranty, 0)
        Me.Controls.SetChildIndex(Me.chkWithSubGroups, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtGaranty As BCBaseViews.BCTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkWithSubGroups As System.Windows.Forms.CheckBox
End Class
