<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPriceChange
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
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtPrice = New BCBaseViews.BCTextBox(Me.components)
        Me.rbtDown = New System.Windows.Forms.RadioButton()
        Me.rbtUp = New System.Windows.Forms.RadioButton()
        Me.chkWithSubgroup = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(89, 125)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(176, 125)
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtPrice)
        Me.GroupBox1.Controls.Add(Me.rbtDown)
        Me.GroupBox1.Controls.Add(Me.rbtUp)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(256, 88)
        Me.GroupBox1.TabIndex = 101
        Me.GroupBox1.TabStop = False
        '
        'txtPrice
        '
        Me.txtPrice.DefaultValue = ""
        Me.txtPrice.InputFormat = ""
        Me.txtPrice.InputType = BCBaseViews.BCTextBox.enumInputType.NumberType
        Me.txtPrice.Location = New System.Drawing.Point(155, 38)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(62, 20)
        Me.txtPrice.TabIndex = 2
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPrice.WithDecimals = True
        Me.txtPrice.WithNegative = False
        '
        'rbtDown
        '
        Me.rbtDown.AutoSize = True
        Me.rbtDown.Location = New System.Drawing.Point(9, 53)
        Me.rbtDown.Name = "rbtDown"
        Me.rbtDown.Size = New System.Drawing.Size(58, 17)
        Me.rbtDown.TabIndex = 1
        Me.rbtDown.TabStop = True
        Me.rbtDown.Text = "Mažinti"
        Me.rbtDown.UseVisualStyleBackColor = True
        '
        'rbtUp
        '
        Me.rbtUp.AutoSize = True
        Me.rbtUp.Location = New System.Drawing.Point(9, 19)
        Me.rbtUp.Name = "rbtUp"
        Me.rbtUp.Size = New System.Drawing.Size(54, 17)
        Me.rbtUp.TabIndex = 0
        Me.rbtUp.TabStop = True
        Me.rbtUp.Text = "Didinti"
        Me.rbtUp.UseVisualStyleBackColor = True
        '
        'chkWithSubgroup
        '
        Me.chkWithSubgroup.AutoSize = True
        Me.chkWithSubgroup.Location = New System.Drawing.Point(4, 95)
        Me.chkWithSubgroup.Name = "chkWithSubgroup"
        Me.chkWithSubgroup.Size = New System.Drawing.Size(120, 17)
        Me.chkWithSubgroup.TabIndex = 102
        Me.chkWithSubgroup.Text = "Keisti ir pogrupiuose"
        Me.chkWithSubgroup.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(102, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Keitimas"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(223, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(15, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "%"
        '
        'frmPriceChange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(264, 152)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chkWithSubgroup)
        Me.Name = "frmPriceChange"
        Me.Text = "Pardavimo kainų keitimas"
        Me.Controls.SetChildIndex(Me.chkWithSubgroup, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPrice As BCBaseViews.BCTextBox
    Friend WithEvents rbtDown As System.Windows.Forms.RadioButton
    Friend WithEvents rbtUp As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkWithSubgroup As System.Windows.Forms.CheckBox

End Class
