<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProtocol
#Region " Windows Form Designer generated code "
    Inherits BCBaseViews.BCDialog
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblUserCreated = New System.Windows.Forms.Label
        Me.lblDateCreated = New System.Windows.Forms.Label
        Me.lblUserUpdate = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblUserCreatedName = New System.Windows.Forms.Label
        Me.lblUpdateUserName = New System.Windows.Forms.Label
        Me.lblCreateDateText = New System.Windows.Forms.Label
        Me.lblUpdateDateText = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lvwBRLog = New BCBaseViews.BCListView(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(152, 307)
        Me.btnSave.Text = ""
        Me.btnSave.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(239, 307)
        Me.btnCancel.Text = "Uždaryti"
        '
        'lblUserCreated
        '
        Me.lblUserCreated.AutoSize = True
        Me.lblUserCreated.Location = New System.Drawing.Point(4, 10)
        Me.lblUserCreated.Name = "lblUserCreated"
        Me.lblUserCreated.Size = New System.Drawing.Size(90, 13)
        Me.lblUserCreated.TabIndex = 101
        Me.lblUserCreated.Text = "Operaciją sukūrė:"
        '
        'lblDateCreated
        '
        Me.lblDateCreated.AutoSize = True
        Me.lblDateCreated.Location = New System.Drawing.Point(4, 30)
        Me.lblDateCreated.Name = "lblDateCreated"
        Me.lblDateCreated.Size = New System.Drawing.Size(78, 13)
        Me.lblDateCreated.TabIndex = 102
        Me.lblDateCreated.Text = "Sukūrimo data:"
        '
        'lblUserUpdate
        '
        Me.lblUserUpdate.AutoSize = True
        Me.lblUserUpdate.Location = New System.Drawing.Point(4, 60)
        Me.lblUserUpdate.Name = "lblUserUpdate"
        Me.lblUserUpdate.Size = New System.Drawing.Size(128, 13)
        Me.lblUserUpdate.TabIndex = 103
        Me.lblUserUpdate.Text = "Paskutinį kartą koregavo:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 78)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 104
        Me.Label1.Text = "Koregavimo data:"
        '
        'lblUserCreatedName
        '
        Me.lblUserCreatedName.AutoSize = True
        Me.lblUserCreatedName.Location = New System.Drawing.Point(134, 10)
        Me.lblUserCreatedName.Name = "lblUserCreatedName"
        Me.lblUserCreatedName.Size = New System.Drawing.Size(108, 13)
        Me.lblUserCreatedName.TabIndex = 105
        Me.lblUserCreatedName.Text = "Jonas Petraitis"
        '
        'lblUpdateUserName
        '
        Me.lblUpdateUserName.AutoSize = True
        Me.lblUpdateUserName.Location = New System.Drawing.Point(134, 60)
        Me.lblUpdateUserName.Name = "lblUpdateUserName"
        Me.lblUpdateUserName.Size = New System.Drawing.Size(108, 13)
        Me.lblUpdateUserName.TabIndex = 106
        Me.lblUpdateUserName.Text = "Jonas Petraitis"
        '
        'lblCreateDateText
        '
        Me.lblCreateDateText.AutoSize = True
        Me.lblCreateDateText.Location = New System.Drawing.Point(134, 30)
        Me.lblCreateDateText.Name = "lblCreateDateText"
        Me.lblCreateDateText.Size = New System.Drawing.Size(106, 13)
        Me.lblCreateDateText.TabIndex = 107
        Me.lblCreateDateText.Text = "2003.01.01 00:00:00"
        '
        'lblUpdateDateText
        '
        Me.lblUpdateDateText.AutoSize = True
        Me.lblUpdateDateText.Location = New System.Drawing.Point(136, 78)
        Me.lblUpdateDateText.Name = "lblUpdateDateText"
        Me.lblUpdateDateText.Size = New System.Drawing.Size(106, 13)
        Me.lblUpdateDateText.TabIndex = 108
        Me.lblUpdateDateText.Text = "2003.01.01 00:00:00"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lvwBRLog)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 100)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(315, 199)
        Me.GroupBox1.TabIndex = 109
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Koregavimų registras"
        '
        'lvwBRLog
        '
        Me.lvwBRLog.AllowDrop = True
        Me.lvwBRLog.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvwBRLog.BCObjectUIO = Nothing
        Me.lvwBRLog.EnableColumnAutoResize = False
        Me.lvwBRLog.EnableLineAutoNumeration = False
        Me.lvwBRLog.EnableMenuToDeskTop = False
        Me.lvwBRLog.EnablePrinting = True
        Me.lvwBRLog.FullRowSelect = True
        Me.lvwBRLog.GridLines = True
        Me.lvwBRLog.Header = ""
        Me.lvwBRLog.HideSelection = False
        Me.lvwBRLog.LabelTotalColumnIndex = 1
        Me.lvwBRLog.Location = New System.Drawing.Point(8, 18)
        Me.lvwBRLog.Name = "lvwBRLog"
        Me.lvwBRLog.ShowTotalRow = False
        Me.lvwBRLog.Size = New System.Drawing.Size(300, 174)
        Me.lvwBRLog.TabIndex = 0
        Me.lvwBRLog.UseCompatibleStateImageBehavior = False
        Me.lvwBRLog.View = System.Windows.Forms.View.Details
        '
        'frmProtocol
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(327, 334)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblUpdateDateText)
        Me.Controls.Add(Me.lblDateCreated)
        Me.Controls.Add(Me.lblUserCreated)
        Me.Controls.Add(Me.lblCreateDateText)
        Me.Controls.Add(Me.lblUpdateUserName)
        Me.Controls.Add(Me.lblUserCreatedName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblUserUpdate)
        Me.Name = "frmProtocol"
        Me.Text = "Protokolas"
        Me.Controls.SetChildIndex(Me.lblUserUpdate, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.lblUserCreatedName, 0)
        Me.Controls.SetChildIndex(Me.lblUpdateUserName, 0)
        Me.Controls.SetChildIndex(Me.lblCreateDateText, 0)
        Me.Controls.SetChildIndex(Me.lblUserCreated, 0)
        Me.Controls.SetChildIndex(Me.lblDateCreated, 0)
        Me.Controls.SetChildIndex(Me.lblUpdateDateText, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblUserCreated As System.Windows.Forms.Label
    Friend WithEvents lblDateCreated As System.Windows.Forms.Label
    Friend WithEvents lblUserUpdate As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblUserCreatedName As System.Windows.Forms.Label
    Friend WithEvents lblUpdateUserName As System.Windows.Forms.Label
    Friend WithEvents lblCreateDateText As System.Windows.Forms.Label
    Friend WithEvents lblUpdateDateText As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lvwBRLog As BCBaseViews.BCListView
#End Region

End Class
