<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTemplateSelect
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
        Me.trvTemplatesList = New System.Windows.Forms.TreeView
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtSelectedTemplate = New System.Windows.Forms.TextBox
        Me.txtSum = New BCBaseViews.BCTextBoxWithLabel
        Me.lblCurrCode = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(275, 415)
        Me.btnSave.Text = "Gerai"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(362, 415)
        '
        'trvTemplatesList
        '
        Me.trvTemplatesList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.trvTemplatesList.Location = New System.Drawing.Point(4, 22)
        Me.trvTemplatesList.Name = "trvTemplatesList"
        Me.trvTemplatesList.Size = New System.Drawing.Size(442, 338)
        Me.trvTemplatesList.TabIndex = 101
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 13)
        Me.Label1.TabIndex = 102
        Me.Label1.Text = "Pasirinkite šabloną"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(2, 366)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 13)
        Me.Label2.TabIndex = 103
        Me.Label2.Text = "Pasirinktas šablonas"
        '
        'txtSelectedTemplate
        '
        Me.txtSelectedTemplate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSelectedTemplate.Location = New System.Drawing.Point(110, 364)
        Me.txtSelectedTemplate.Name = "txtSelectedTemplate"
        Me.txtSelectedTemplate.ReadOnly = True
        Me.txtSelectedTemplate.Size = New System.Drawing.Size(336, 20)
        Me.txtSelectedTemplate.TabIndex = 104
        '
        'txtSum
        '
        Me.txtSum.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtSum.DefaultValue = "0"
        Me.txtSum.InputFormat = "{0:#0.00}"
        Me.txtSum.InputType = BCBaseViews.BCTextBox.enumInputType.iMoney
        Me.txtSum.LabelText = "Operacijos suma"
        Me.txtSum.LeftMarginTextBox = 108
        Me.txtSum.Location = New System.Drawing.Point(2, 388)
        Me.txtSum.Name = "txtSum"
        Me.txtSum.ReadOnlyTextBox = False
        Me.txtSum.Size = New System.Drawing.Size(204, 20)
        Me.txtSum.TabIndex = 105
        Me.txtSum.TextMaxLength = 32767
        Me.txtSum.WithDecimals = True
        Me.txtSum.WithNegative = False
        '
        'lblCurrCode
        '
        Me.lblCurrCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCurrCode.AutoSize = True
        Me.lblCurrCode.Location = New System.Drawing.Point(208, 392)
        Me.lblCurrCode.Name = "lblCurrCode"
        Me.lblCurrCode.Size = New System.Drawing.Size(19, 13)
        Me.lblCurrCode.TabIndex = 106
        Me.lblCurrCode.Text = "Lt."
        '
        'frmTemplateSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(450, 442)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.trvTemplatesList)
        Me.Controls.Add(Me.lblCurrCode)
        Me.Controls.Add(Me.txtSelectedTemplate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtSum)
        Me.Name = "frmTemplateSelect"
        Me.Text = " Operacijos šablonai"
        Me.Controls.SetChildIndex(Me.txtSum, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.txtSelectedTemplate, 0)
        Me.Controls.SetChildIndex(Me.lblCurrCode, 0)
        Me.Controls.SetChildIndex(Me.trvTemplatesList, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents trvTemplatesList As System.Windows.Forms.TreeView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSelectedTemplate As System.Windows.Forms.TextBox
    Friend WithEvents txtSum As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents lblCurrCode As System.Windows.Forms.Label

End Class
