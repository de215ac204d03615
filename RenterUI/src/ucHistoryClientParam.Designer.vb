<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucHistoryClientParam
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
        Me.chkIsExist = New System.Windows.Forms.CheckBox
        Me.chkIsDeleted = New System.Windows.Forms.CheckBox
        Me.chkActionUpdate = New System.Windows.Forms.CheckBox
        Me.chkActionDelete = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSClient = New BCViews.txtSelect
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'chkIsExist
        '
        Me.chkIsExist.AutoSize = True
        Me.chkIsExist.Checked = True
        Me.chkIsExist.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIsExist.Location = New System.Drawing.Point(78, 26)
        Me.chkIsExist.Name = "chkIsExist"
        Me.chkIsExist.Size = New System.Drawing.Size(84, 17)
        Me.chkIsExist.TabIndex = 0
        Me.chkIsExist.Text = "Egzistojantis"
        Me.chkIsExist.UseVisualStyleBackColor = True
        '
        'chkIsDeleted
        '
        Me.chkIsDeleted.AutoSize = True
        Me.chkIsDeleted.Location = New System.Drawing.Point(291, 26)
        Me.chkIsDeleted.Name = "chkIsDeleted"
        Me.chkIsDeleted.Size = New System.Drawing.Size(81, 17)
        Me.chkIsDeleted.TabIndex = 1
        Me.chkIsDeleted.Text = "Panaikintas"
        Me.chkIsDeleted.UseVisualStyleBackColor = True
        '
        'chkActionUpdate
        '
        Me.chkActionUpdate.AutoSize = True
        Me.chkActionUpdate.Checked = True
        Me.chkActionUpdate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActionUpdate.Location = New System.Drawing.Point(78, 46)
        Me.chkActionUpdate.Name = "chkActionUpdate"
        Me.chkActionUpdate.Size = New System.Drawing.Size(77, 17)
        Me.chkActionUpdate.TabIndex = 2
        Me.chkActionUpdate.Text = "Pakeitimas"
        Me.chkActionUpdate.UseVisualStyleBackColor = True
        '
        'chkActionDelete
        '
        Me.chkActionDelete.AutoSize = True
        Me.chkActionDelete.Location = New System.Drawing.Point(291, 46)
        Me.chkActionDelete.Name = "chkActionDelete"
        Me.chkActionDelete.Size = New System.Drawing.Size(88, 17)
        Me.chkActionDelete.TabIndex = 3
        Me.chkActionDelete.Text = "Panaikinimas"
        Me.chkActionDelete.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(0, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Veiksmas"
        '
        'txtSClient
        '
        Me.txtSClient.AccessibleDescription = "I"
        Me.txtSClient.Adjusting = CType(2, BCViews.BCSelect.enumBCSelectAdjusting)
        Me.txtSClient.AllowNull = True
        Me.txtSClient.AutoComplete = False
        Me.txtSClient.AutoCompleteProcedure = ""
        Me.txtSClient.BCObjectUIO = Nothing
        Me.txtSClient.ColumnName = "ParentId"
        Me.txtSClient.LabelText = "Klientas/Grupė"
        Me.txtSClient.Location = New System.Drawing.Point(0, 0)
        Me.txtSClient.MultiObject = False
        Me.txtSClient.Name = "txtSClient"
        Me.txtSClient.NewObjectCloseAfterSave = True
        Me.txtSClient.NewObjectCreateEnable = False
        Me.txtSClient.Objects = Nothing
        Me.txtSClient.ParentControl = Nothing
        Me.txtSClient.SelectEnable = True
        Me.txtSClient.SelectType = BCViews.txtSelect.enumTxtSelectType._01_Normal
        Me.txtSClient.ShowButtonAdd = False
        Me.txtSClient.ShowButtonClear = True
        Me.txtSClient.ShowButtonSelect = True
        Me.txtSClient.ShowCheckBox = False
        Me.txtSClient.ShowFullPath = False
        Me.txtSClient.ShowLabel = True
        Me.txtSClient.Size = New System.Drawing.Size(500, 20)
        Me.txtSClient.SQLCommandParameters = Nothing
        Me.txtSClient.SQLCommandText = Nothing
        Me.txtSClient.TabIndex = 4
        Me.txtSClient.TextBoxLeftMargin = 79
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(0, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Būsena"
        '
        'ucHistoryClientParam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtSClient)
        Me.Controls.Add(Me.chkActionDelete)
        Me.Controls.Add(Me.chkActionUpdate)
        Me.Controls.Add(Me.chkIsDeleted)
        Me.Controls.Add(Me.chkIsExist)
        Me.Name = "ucHistoryClientParam"
        Me.Size = New System.Drawing.Size(552, 64)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkIsExist As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsDeleted As System.Windows.Forms.CheckBox
    Friend WithEvents chkActionUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents chkActionDelete As System.Windows.Forms.CheckBox
    Friend WithEvents txtSClient As BCViews.txtSelect
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
