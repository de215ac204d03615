<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBROperPaymentPlanItem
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
        Me.mnuPaymentPlan = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAddEndPayment = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.bcdtpData = New BCViews.BCDate
        Me.bctxtSuma = New BCBaseViews.BCTextBoxWithLabel
        Me.mnuPaymentPlan.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(121, 100)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(208, 100)
        '
        'mnuPaymentPlan
        '
        Me.mnuPaymentPlan.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdd, Me.mnuAddEndPayment, Me.mnuEdit, Me.ToolStripSeparator1, Me.mnuDelete})
        Me.mnuPaymentPlan.Name = "mnuPaymentPlan"
        Me.mnuPaymentPlan.Size = New System.Drawing.Size(152, 98)
        '
        'mnuAdd
        '
        Me.mnuAdd.Name = "mnuAdd"
        Me.mnuAdd.Size = New System.Drawing.Size(151, 22)
        Me.mnuAdd.Text = "Pridėti"
        '
        'mnuAddEndPayment
        '
        Me.mnuAddEndPayment.Name = "mnuAddEndPayment"
        Me.mnuAddEndPayment.Size = New System.Drawing.Size(151, 22)
        Me.mnuAddEndPayment.Text = "Pridėti galutini"
        '
        'mnuEdit
        '
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(151, 22)
        Me.mnuEdit.Text = "Redaguoti"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(148, 6)
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(151, 22)
        Me.mnuDelete.Text = "Panaikinti"
        '
        'bcdtpData
        '
        Me.bcdtpData.ConnectedBCDateType = BCViews.enumConnectedBCDateType.dterIgnore
        Me.bcdtpData.ConnectedDTP = Nothing
        Me.bcdtpData.LabelText = "Data"
        Me.bcdtpData.LabelTextType = BCViews.enumLabelTextType.ltCustomText
        Me.bcdtpData.LeftMarginDTP = 35
        Me.bcdtpData.Location = New System.Drawing.Point(4, 16)
        Me.bcdtpData.Name = "bcdtpData"
        Me.bcdtpData.Size = New System.Drawing.Size(162, 20)
        Me.bcdtpData.TabIndex = 102
        '
        'bctxtSuma
        '
        Me.bctxtSuma.DefaultValue = "0"
        Me.bctxtSuma.InputFormat = "{0:#0.00}"
        Me.bctxtSuma.InputType = BCBaseViews.BCTextBox.enumInputType.sitDecimal
        Me.bctxtSuma.LabelText = "Suma"
        Me.bctxtSuma.LeftMarginTextBox = 35
        Me.bctxtSuma.Location = New System.Drawing.Point(4, 44)
        Me.bctxtSuma.Name = "bctxtSuma"
        Me.bctxtSuma.ReadOnlyTextBox = False
        Me.bctxtSuma.Size = New System.Drawing.Size(162, 20)
        Me.bctxtSuma.TabIndex = 103
        Me.bctxtSuma.TextMaxLength = 10
        Me.bctxtSuma.WithDecimals = True
        Me.bctxtSuma.WithNegative = False
        '
        'frmBROperPaymentPlanItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(296, 127)
        Me.Controls.Add(Me.bctxtSuma)
        Me.Controls.Add(Me.bcdtpData)
        Me.Name = "frmBROperPaymentPlanItem"
        Me.Text = "Planuojamas mokėjimas"
        Me.Controls.SetChildIndex(Me.bcdtpData, 0)
        Me.Controls.SetChildIndex(Me.bctxtSuma, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.mnuPaymentPlan.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents mnuPaymentPlan As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddEndPayment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bcdtpData As BCViews.BCDate
    Friend WithEvents bctxtSuma As BCBaseViews.BCTextBoxWithLabel
End Class
