<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStaffItemCopying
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtCount = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtTitleName = New System.Windows.Forms.TextBox
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(187, 79)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(274, 79)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 13)
        Me.Label1.TabIndex = 101
        Me.Label1.Text = "Kiek kopijų sukurti"
        '
        'txtCount
        '
        Me.txtCount.Location = New System.Drawing.Point(110, 31)
        Me.txtCount.MaxLength = 2
        Me.txtCount.Name = "txtCount"
        Me.txtCount.Size = New System.Drawing.Size(30, 20)
        Me.txtCount.TabIndex = 102
        Me.txtCount.Text = "0"
        Me.txtCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 13)
        Me.Label2.TabIndex = 103
        Me.Label2.Text = "Pavadinimas"
        '
        'txtTitleName
        '
        Me.txtTitleName.Enabled = False
        Me.txtTitleName.Location = New System.Drawing.Point(110, 7)
        Me.txtTitleName.Name = "txtTitleName"
        Me.txtTitleName.Size = New System.Drawing.Size(250, 20)
        Me.txtTitleName.TabIndex = 104
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(7, 56)
        Me.ProgressBar.Minimum = 1
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(351, 17)
        Me.ProgressBar.Step = 1
        Me.ProgressBar.TabIndex = 105
        Me.ProgressBar.Value = 1
        Me.ProgressBar.Visible = False
        '
        'frmPersonalStaffItemCopying
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(362, 106)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.txtTitleName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtCount)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmPersonalStaffItemCopying"
        Me.Text = "Etatų sąrašo pareigybės kopijavimas"
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.txtCount, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.txtTitleName, 0)
        Me.Controls.SetChildIndex(Me.ProgressBar, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCount As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTitleName As System.Windows.Forms.TextBox
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
End Class
