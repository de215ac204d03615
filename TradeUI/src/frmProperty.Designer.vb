<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProperty
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.txtSProperty = New BCViews.txtSelect
        Me.txtOrder = New BCBaseViews.BCTextBox(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCancel.Location = New System.Drawing.Point(348, 90)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(86, 25)
        Me.btnCancel.TabIndex = 100
        Me.btnCancel.TabStop = False
        Me.btnCancel.Text = "Atšaukti"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Enabled = False
        Me.btnSave.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSave.Location = New System.Drawing.Point(261, 90)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(86, 25)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "Įrašyti"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'txtSProperty
        '
        Me.txtSProperty.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.byTextBox
        Me.txtSProperty.AllowNull = True
        Me.txtSProperty.AutoComplete = False
        Me.txtSProperty.AutoCompleteProcedure = ""
        Me.txtSProperty.BCObjectUIO = Nothing
        Me.txtSProperty.LabelText = "Dokumentų savybė"
        Me.txtSProperty.Location = New System.Drawing.Point(4, 13)
        Me.txtSProperty.MultiObject = False
        Me.txtSProperty.Name = "txtSProperty"
        Me.txtSProperty.NewObjectCloseAfterSave = True
        Me.txtSProperty.NewObjectCreateEnable = False
        Me.txtSProperty.Objects = Nothing
        Me.txtSProperty.ParentControl = Nothing
        Me.txtSProperty.SelectEnable = True
        Me.txtSProperty.SelectType = BCViews.txtSelect.enumTxtSelectType.Objects
        Me.txtSProperty.ShowButtonAdd = False
        Me.txtSProperty.ShowButtonClear = True
        Me.txtSProperty.ShowButtonSelect = True
        Me.txtSProperty.ShowCheckBox = False
        Me.txtSProperty.ShowFullPath = False
        Me.txtSProperty.ShowLabel = True
        Me.txtSProperty.Size = New System.Drawing.Size(426, 20)
        Me.txtSProperty.SQLCommandParameters = Nothing
        Me.txtSProperty.SQLCommandText = Nothing
        Me.txtSProperty.TabIndex = 101
        Me.txtSProperty.TextBoxLeftMargin = 100
        '
        'txtOrder
        '
        Me.txtOrder.DefaultValue = ""
        Me.txtOrder.InputFormat = ""
        Me.txtOrder.InputType = BCBaseViews.BCTextBox.enumInputType.Currency
        Me.txtOrder.Location = New System.Drawing.Point(104, 40)
        Me.txtOrder.Name = "txtOrder"
        Me.txtOrder.Size = New System.Drawing.Size(89, 20)
        Me.txtOrder.TabIndex = 102
        Me.txtOrder.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOrder.WithDecimals = True
        Me.txtOrder.WithNegative = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 103
        Me.Label1.Text = "Eiliškumas"
        '
        'frmProperty
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(436, 117)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtOrder)
        Me.Controls.Add(Me.txtSProperty)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProperty"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Dokumentų savybė"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents btnSave As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtSProperty As BCViews.txtSelect
    Friend WithEvents txtOrder As BCBaseViews.BCTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
