<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BCSelect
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
    'It can be modified using the Windows Form Designer.  Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BCSelect))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.txtSelect = New System.Windows.Forms.TextBox()
        Me.BCSelectView = New BCViews.BCSideView()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSelect
        '
        resources.ApplyResources(Me.btnSelect, "btnSelect")
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.UseVisualStyleBackColor = True
        '
        'txtSelect
        '
        resources.ApplyResources(Me.txtSelect, "txtSelect")
        Me.txtSelect.Name = "txtSelect"
        Me.txtSelect.ReadOnly = True
        Me.txtSelect.TabStop = False
        '
        'BCSelectView
        '
        resources.ApplyResources(Me.BCSelectView, "BCSelectView")
        Me.BCSelectView.BCMainUI = Nothing
        Me.BCSelectView.BCSideItemMenuBehavior = enumBCSideItemMenuBehavior.MenuList
        Me.BCSelectView.CheckBoxes = False
        Me.BCSelectView.IsCanGroupCheck = True
        Me.BCSelectView.IsCanItemCheck = True
        Me.BCSelectView.Mode = BCViews.BCSideView.ViewMode.ViewModeBCSelect
        Me.BCSelectView.Name = "BCSelectView"
        Me.BCSelectView.StateImageList = Nothing
        '
        'BCSelect
        '
        Me.AcceptButton = Me.btnSelect
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.btnCancel
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.txtSelect)
        Me.Controls.Add(Me.BCSelectView)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSelect)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BCSelect"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents BCSelectView As BCViews.BCSideView
    Friend WithEvents txtSelect As System.Windows.Forms.TextBox
End Class
