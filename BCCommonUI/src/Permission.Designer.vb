<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Permission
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
        Me.grpBox = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.chkDeleteDeny = New System.Windows.Forms.CheckBox
        Me.chkInsertDeny = New System.Windows.Forms.CheckBox
        Me.chkUpdateDeny = New System.Windows.Forms.CheckBox
        Me.chkSelectDeny = New System.Windows.Forms.CheckBox
        Me.chkDelete = New System.Windows.Forms.CheckBox
        Me.chkInsert = New System.Windows.Forms.CheckBox
        Me.chkUpdate = New System.Windows.Forms.CheckBox
        Me.lblDelete = New System.Windows.Forms.Label
        Me.lblInsert = New System.Windows.Forms.Label
        Me.lblUpdate = New System.Windows.Forms.Label
        Me.lblSelect = New System.Windows.Forms.Label
        Me.chkSelect = New System.Windows.Forms.CheckBox
        Me.grpBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpBox
        '
        Me.grpBox.BackColor = System.Drawing.SystemColors.Window
        Me.grpBox.Controls.Add(Me.Label6)
        Me.grpBox.Controls.Add(Me.Label5)
        Me.grpBox.Controls.Add(Me.chkDeleteDeny)
        Me.grpBox.Controls.Add(Me.chkInsertDeny)
        Me.grpBox.Controls.Add(Me.chkUpdateDeny)
        Me.grpBox.Controls.Add(Me.chkSelectDeny)
        Me.grpBox.Controls.Add(Me.chkDelete)
        Me.grpBox.Controls.Add(Me.chkInsert)
        Me.grpBox.Controls.Add(Me.chkUpdate)
        Me.grpBox.Controls.Add(Me.lblDelete)
        Me.grpBox.Controls.Add(Me.lblInsert)
        Me.grpBox.Controls.Add(Me.lblUpdate)
        Me.grpBox.Controls.Add(Me.lblSelect)
        Me.grpBox.Controls.Add(Me.chkSelect)
        Me.grpBox.Location = New System.Drawing.Point(2, 0)
        Me.grpBox.Name = "grpBox"
        Me.grpBox.Size = New System.Drawing.Size(142, 119)
        Me.grpBox.TabIndex = 0
        Me.grpBox.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(108, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(21, 13)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Ne"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(74, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(28, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Taip"
        '
        'chkDeleteDeny
        '
        Me.chkDeleteDeny.AutoSize = True
        Me.chkDeleteDeny.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDeleteDeny.Location = New System.Drawing.Point(111, 96)
        Me.chkDeleteDeny.Name = "chkDeleteDeny"
        Me.chkDeleteDeny.Size = New System.Drawing.Size(15, 14)
        Me.chkDeleteDeny.TabIndex = 14
        Me.chkDeleteDeny.UseVisualStyleBackColor = True
        '
        'chkInsertDeny
        '
        Me.chkInsertDeny.AutoSize = True
        Me.chkInsertDeny.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkInsertDeny.Location = New System.Drawing.Point(111, 72)
        Me.chkInsertDeny.Name = "chkInsertDeny"
        Me.chkInsertDeny.Size = New System.Drawing.Size(15, 14)
        Me.chkInsertDeny.TabIndex = 13
        Me.chkInsertDeny.UseVisualStyleBackColor = True
        '
        'chkUpdateDeny
        '
        Me.chkUpdateDeny.AutoSize = True
        Me.chkUpdateDeny.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUpdateDeny.Location = New System.Drawing.Point(111, 48)
        Me.chkUpdateDeny.Name = "chkUpdateDeny"
        Me.chkUpdateDeny.Size = New System.Drawing.Size(15, 14)
        Me.chkUpdateDeny.TabIndex = 12
        Me.chkUpdateDeny.UseVisualStyleBackColor = True
        '
        'chkSelectDeny
        '
        Me.chkSelectDeny.AutoSize = True
        Me.chkSelectDeny.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSelectDeny.Location = New System.Drawing.Point(111, 24)
        Me.chkSelectDeny.Name = "chkSelectDeny"
        Me.chkSelectDeny.Size = New System.Drawing.Size(15, 14)
        Me.chkSelectDeny.TabIndex = 11
        Me.chkSelectDeny.UseVisualStyleBackColor = True
        '
        'chkDelete
        '
        Me.chkDelete.AutoSize = True
        Me.chkDelete.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDelete.Location = New System.Drawing.Point(77, 96)
        Me.chkDelete.Name = "chkDelete"
        Me.chkDelete.Size = New System.Drawing.Size(15, 14)
        Me.chkDelete.TabIndex = 10
        Me.chkDelete.UseVisualStyleBackColor = True
        '
        'chkInsert
        '
        Me.chkInsert.AutoSize = True
        Me.chkInsert.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkInsert.Location = New System.Drawing.Point(77, 72)
        Me.chkInsert.Name = "chkInsert"
        Me.chkInsert.Size = New System.Drawing.Size(15, 14)
        Me.chkInsert.TabIndex = 9
        Me.chkInsert.UseVisualStyleBackColor = True
        '
        'chkUpdate
        '
        Me.chkUpdate.AutoSize = True
        Me.chkUpdate.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUpdate.Location = New System.Drawing.Point(77, 48)
        Me.chkUpdate.Name = "chkUpdate"
        Me.chkUpdate.Size = New System.Drawing.Size(15, 14)
        Me.chkUpdate.TabIndex = 8
        Me.chkUpdate.UseVisualStyleBackColor = True
        '
        'lblDelete
        '
        Me.lblDelete.AutoSize = True
        Me.lblDelete.Location = New System.Drawing.Point(7, 96)
        Me.lblDelete.Name = "lblDelete"
        Me.lblDelete.Size = New System.Drawing.Size(53, 13)
        Me.lblDelete.TabIndex = 7
        Me.lblDelete.Text = "Išmetimas"
        '
        'lblInsert
        '
        Me.lblInsert.AutoSize = True
        Me.lblInsert.Location = New System.Drawing.Point(7, 72)
        Me.lblInsert.Name = "lblInsert"
        Me.lblInsert.Size = New System.Drawing.Size(48, 13)
        Me.lblInsert.TabIndex = 6
        Me.lblInsert.Text = "Pildymas"
        '
        'lblUpdate
        '
        Me.lblUpdate.AutoSize = True
        Me.lblUpdate.Location = New System.Drawing.Point(7, 49)
        Me.lblUpdate.Name = "lblUpdate"
        Me.lblUpdate.Size = New System.Drawing.Size(46, 13)
        Me.lblUpdate.TabIndex = 5
        Me.lblUpdate.Text = "Keitimas"
        '
        'lblSelect
        '
        Me.lblSelect.AutoSize = True
        Me.lblSelect.Location = New System.Drawing.Point(7, 25)
        Me.lblSelect.Name = "lblSelect"
        Me.lblSelect.Size = New System.Drawing.Size(45, 13)
        Me.lblSelect.TabIndex = 4
        Me.lblSelect.Text = "Peržiūra"
        '
        'chkSelect
        '
        Me.chkSelect.AutoSize = True
        Me.chkSelect.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSelect.Location = New System.Drawing.Point(77, 24)
        Me.chkSelect.Name = "chkSelect"
        Me.chkSelect.Size = New System.Drawing.Size(15, 14)
        Me.chkSelect.TabIndex = 0
        Me.chkSelect.UseVisualStyleBackColor = True
        '
        'Permission
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.grpBox)
        Me.Name = "Permission"
        Me.Size = New System.Drawing.Size(148, 123)
        Me.grpBox.ResumeLayout(False)
        Me.grpBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpBox As System.Windows.Forms.GroupBox
    Friend WithEvents chkSelect As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkDeleteDeny As System.Windows.Forms.CheckBox
    Friend WithEvents chkInsertDeny As System.Windows.Forms.CheckBox
    Friend WithEvents chkUpdateDeny As System.Windows.Forms.CheckBox
    Friend WithEvents chkSelectDeny As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelete As System.Windows.Forms.CheckBox
    Friend WithEvents chkInsert As System.Windows.Forms.CheckBox
    Friend WithEvents chkUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents lblDelete As System.Windows.Forms.Label
    Friend WithEvents lblInsert As System.Windows.Forms.Label
    Friend WithEvents lblUpdate As System.Windows.Forms.Label
    Friend WithEvents lblSelect As System.Windows.Forms.Label

End Class
