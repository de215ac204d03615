<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBCReportFind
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
        Me.txtFind = New System.Windows.Forms.TextBox
        Me.optFromTop = New System.Windows.Forms.RadioButton
        Me.optFromNext = New System.Windows.Forms.RadioButton
        Me.lblComment = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(172, 112)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "Ieškoti"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(259, 112)
        Me.btnCancel.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(140, 13)
        Me.Label1.TabIndex = 101
        Me.Label1.Text = "Paieškos teksto fragmentas:"
        '
        'txtFind
        '
        Me.txtFind.Location = New System.Drawing.Point(5, 25)
        Me.txtFind.Name = "txtFind"
        Me.txtFind.Size = New System.Drawing.Size(338, 20)
        Me.txtFind.TabIndex = 0
        '
        'optFromTop
        '
        Me.optFromTop.AutoSize = True
        Me.optFromTop.Checked = True
        Me.optFromTop.Location = New System.Drawing.Point(10, 55)
        Me.optFromTop.Name = "optFromTop"
        Me.optFromTop.Size = New System.Drawing.Size(175, 17)
        Me.optFromTop.TabIndex = 1
        Me.optFromTop.TabStop = True
        Me.optFromTop.Text = "Ieškoti nuo dokumento pradžios"
        Me.optFromTop.UseVisualStyleBackColor = True
        '
        'optFromNext
        '
        Me.optFromNext.AutoSize = True
        Me.optFromNext.Location = New System.Drawing.Point(10, 77)
        Me.optFromNext.Name = "optFromNext"
        Me.optFromNext.Size = New System.Drawing.Size(195, 17)
        Me.optFromNext.TabIndex = 2
        Me.optFromNext.Text = "Tęsti paieška nuo pažymėtos eilutės"
        Me.optFromNext.UseVisualStyleBackColor = True
        '
        'lblComment
        '
        Me.lblComment.AutoSize = True
        Me.lblComment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.lblComment.ForeColor = System.Drawing.Color.Brown
        Me.lblComment.Location = New System.Drawing.Point(62, 116)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(56, 13)
        Me.lblComment.TabIndex = 105
        Me.lblComment.Text = "Nerasta!..."
        Me.lblComment.Visible = False
        '
        'frmBCReportFind
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(347, 139)
        Me.Controls.Add(Me.optFromNext)
        Me.Controls.Add(Me.optFromTop)
        Me.Controls.Add(Me.lblComment)
        Me.Controls.Add(Me.txtFind)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmBCReportFind"
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtFind, 0)
        Me.Controls.SetChildIndex(Me.lblComment, 0)
        Me.Controls.SetChildIndex(Me.optFromTop, 0)
        Me.Controls.SetChildIndex(Me.optFromNext, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFind As System.Windows.Forms.TextBox
    Friend WithEvents optFromTop As System.Windows.Forms.RadioButton
    Friend WithEvents optFromNext As System.Windows.Forms.RadioButton
    Friend WithEvents lblComment As System.Windows.Forms.Label
End Class
