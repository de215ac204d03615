<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucHistoryInvoiceParam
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
        Me.components = New System.ComponentModel.Container
        Me.chkChecked = New System.Windows.Forms.CheckBox
        Me.chkUnchecked = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkFirms = New System.Windows.Forms.CheckBox
        Me.chkUsers = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtSInvoiceClient = New BCViews.txtSelect
        Me.SuspendLayout()
        '
        'chkChecked
        '
        Me.chkChecked.AutoSize = True
        Me.chkChecked.Location = New System.Drawing.Point(78, 45)
        Me.chkChecked.Name = "chkChecked"
        Me.chkChecked.Size = New System.Drawing.Size(131, 17)
        Me.chkChecked.TabIndex = 0
        Me.chkChecked.Text = "Pažymėti spausdinimui"
        Me.chkChecked.UseVisualStyleBackColor = True
        '
        'chkUnchecked
        '
        Me.chkUnchecked.AutoSize = True
        Me.chkUnchecked.Checked = True
        Me.chkUnchecked.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUnchecked.Location = New System.Drawing.Point(291, 45)
        Me.chkUnchecked.Name = "chkUnchecked"
        Me.chkUnchecked.Size = New System.Drawing.Size(144, 17)
        Me.chkUnchecked.TabIndex = 1
        Me.chkUnchecked.Text = "Nepažymėti spausdinimui"
        Me.chkUnchecked.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(0, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Raginimai"
        '
        'chkFirms
        '
        Me.chkFirms.AutoSize = True
        Me.chkFirms.Location = New System.Drawing.Point(78, 28)
        Me.chkFirms.Name = "chkFirms"
        Me.chkFirms.Size = New System.Drawing.Size(60, 17)
        Me.chkFirms.TabIndex = 3
        Me.chkFirms.Text = "Įmonės"
        Me.chkFirms.UseVisualStyleBackColor = True
        '
        'chkUsers
        '
        Me.chkUsers.AutoSize = True
        Me.chkUsers.Checked = True
        Me.chkUsers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUsers.Location = New System.Drawing.Point(291, 28)
        Me.chkUsers.Name = "chkUsers"
        Me.chkUsers.Size = New System.Drawing.Size(101, 17)
        Me.chkUsers.TabIndex = 4
        Me.chkUsers.Text = "Fiziniai asmenys"
        Me.chkUsers.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(0, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Klientai"
        Me.Label2.Visible = False
        '
        'txtSInvoiceClient
        '
        Me.txtSInvoiceClient.Adjusting = CType(2, BCViews.BCSelect.enumBCSelectAdjusting)
        Me.txtSInvoiceClient.AllowNull = True
        Me.txtSInvoiceClient.AutoComplete = False
        Me.txtSInvoiceClient.AutoCompleteProcedure = ""
        Me.txtSInvoiceClient.BCObjectUIO = Nothing
        Me.txtSInvoiceClient.ColumnName = "ParentId"
        Me.txtSInvoiceClient.LabelText = "Klientas/Grupė"
        Me.txtSInvoiceClient.Location = New System.Drawing.Point(0, 0)
        Me.txtSInvoiceClient.MultiObject = False
        Me.txtSInvoiceClient.Name = "txtSInvoiceClient"
        Me.txtSInvoiceClient.NewObjectCloseAfterSave = True
        Me.txtSInvoiceClient.NewObjectCreateEnable = False
        Me.txtSInvoiceClient.Objects = Nothing
        Me.txtSInvoiceClient.ParentControl = Nothing
        Me.txtSInvoiceClient.SelectEnable = True
        Me.txtSInvoiceClient.SelectType = BCViews.txtSelect.enumTxtSelectType._01_Normal
        Me.txtSInvoiceClient.ShowButtonAdd = False
        Me.txtSInvoiceClient.ShowButtonClear = True
        Me.txtSInvoiceClient.ShowButtonSelect = True
        Me.txtSInvoiceClient.ShowCheckBox = False
        Me.txtSInvoiceClient.ShowFullPath = False
        Me.txtSInvoiceClient.ShowLabel = True
        Me.txtSInvoiceClient.Size = New System.Drawing.Size(500, 20)
        Me.txtSInvoiceClient.SQLCommandParameters = Nothing
        Me.txtSInvoiceClient.SQLCommandText = Nothing
        Me.txtSInvoiceClient.TabIndex = 6
        Me.txtSInvoiceClient.TextBoxLeftMargin = 79
        '
        'ucHistoryInvoiceParam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtSInvoiceClient)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkUsers)
        Me.Controls.Add(Me.chkFirms)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkUnchecked)
        Me.Controls.Add(Me.chkChecked)
        Me.Name = "ucHistoryInvoiceParam"
        Me.Size = New System.Drawing.Size(541, 64)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkChecked As System.Windows.Forms.CheckBox
    Friend WithEvents chkUnchecked As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkFirms As System.Windows.Forms.CheckBox
    Friend WithEvents chkUsers As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSInvoiceClient As BCViews.txtSelect

End Class
