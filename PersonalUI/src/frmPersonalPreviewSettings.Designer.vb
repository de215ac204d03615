<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalPreviewSettings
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
        Me.btnWrite = New System.Windows.Forms.Button
        Me.dtpTo = New BCViews.BCDate
        Me.dtpFrom = New BCViews.BCDate
        Me.rdbByGroup = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.rdbByDepartment = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(92, 163)
        Me.btnSave.Text = "Gerai"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(179, 163)
        '
        'btnWrite
        '
        Me.btnWrite.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnWrite.Location = New System.Drawing.Point(2, 163)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(86, 25)
        Me.btnWrite.TabIndex = 104
        Me.btnWrite.Text = "Išsaugoti"
        Me.btnWrite.UseVisualStyleBackColor = True
        '
        'dtpTo
        '
        Me.dtpTo.ConnectedBCDateType = BCViews.enumConnectedBCDateType.None
        Me.dtpTo.ConnectedDTP = Me.dtpFrom
        Me.dtpTo.DateDayType = BCViews.enumDateDayType.None
        Me.dtpTo.LabelText = "Iki"
        Me.dtpTo.LabelTextType = BCViews.enumLabelTextType.Left
        Me.dtpTo.LeftMarginDTP = 25
        Me.dtpTo.Location = New System.Drawing.Point(133, 41)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(114, 20)
        Me.dtpTo.TabIndex = 2
        '
        'dtpFrom
        '
        Me.dtpFrom.ConnectedBCDateType = BCViews.enumConnectedBCDateType.ConnectedDTPTypeDateTo
        Me.dtpFrom.ConnectedDTP = Me.dtpTo
        Me.dtpFrom.DateDayType = BCViews.enumDateDayType.None
        Me.dtpFrom.LabelText = "Nuo"
        Me.dtpFrom.LabelTextType = BCViews.enumLabelTextType.Left
        Me.dtpFrom.LeftMarginDTP = 30
        Me.dtpFrom.Location = New System.Drawing.Point(6, 41)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(121, 20)
        Me.dtpFrom.TabIndex = 1
        '
        'rdbByGroup
        '
        Me.rdbByGroup.AutoSize = True
        Me.rdbByGroup.Location = New System.Drawing.Point(9, 44)
        Me.rdbByGroup.Name = "rdbByGroup"
        Me.rdbByGroup.Size = New System.Drawing.Size(136, 17)
        Me.rdbByGroup.TabIndex = 1
        Me.rdbByGroup.TabStop = True
        Me.rdbByGroup.Text = "Pagal personalo grupes"
        Me.rdbByGroup.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.dtpTo)
        Me.GroupBox2.Controls.Add(Me.dtpFrom)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(1, 85)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(263, 73)
        Me.GroupBox2.TabIndex = 106
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Atleistų darbuotojų atranka"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(141, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Rodyti atleistus per laikotarpį"
        '
        'rdbByDepartment
        '
        Me.rdbByDepartment.AutoSize = True
        Me.rdbByDepartment.Location = New System.Drawing.Point(9, 20)
        Me.rdbByDepartment.Name = "rdbByDepartment"
        Me.rdbByDepartment.Size = New System.Drawing.Size(87, 17)
        Me.rdbByDepartment.TabIndex = 0
        Me.rdbByDepartment.TabStop = True
        Me.rdbByDepartment.Text = "Pagal skyrius"
        Me.rdbByDepartment.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.rdbByGroup)
        Me.GroupBox1.Controls.Add(Me.rdbByDepartment)
        Me.GroupBox1.Location = New System.Drawing.Point(1, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(263, 76)
        Me.GroupBox1.TabIndex = 105
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Personalo grupavimas"
        '
        'frmPersonalPreviewSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(267, 190)
        Me.Controls.Add(Me.btnWrite)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmPersonalPreviewSettings"
        Me.Text = "Peržiūros nustatymai"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.btnWrite, 0)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents dtpTo As BCViews.BCDate
    Friend WithEvents dtpFrom As BCViews.BCDate
    Friend WithEvents rdbByGroup As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rdbByDepartment As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
