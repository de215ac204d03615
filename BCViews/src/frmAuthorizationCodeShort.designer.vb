<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAuthorizationCodeShort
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAuthorizationCodeShort))
        Me.lblModuleName = New System.Windows.Forms.Label()
        Me.lblComponentName = New System.Windows.Forms.Label()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.txtCode1 = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        '
        'lblModuleName
        '
        resources.ApplyResources(Me.lblModuleName, "lblModuleName")
        Me.lblModuleName.Name = "lblModuleName"
        '
        'lblComponentName
        '
        resources.ApplyResources(Me.lblComponentName, "lblComponentName")
        Me.lblComponentName.Name = "lblComponentName"
        '
        'txtCode
        '
        resources.ApplyResources(Me.txtCode, "txtCode")
        Me.txtCode.Name = "txtCode"
        '
        'txtCode1
        '
        resources.ApplyResources(Me.txtCode1, "txtCode1")
        Me.txtCode1.Name = "txtCode1"
        Me.txtCode1.ReadOnly = True
        '
        'frmAuthorizationCodeShort
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.txtCode1)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.lblComponentName)
        Me.Controls.Add(Me.lblModuleName)
        Me.Name = "frmAuthorizationCodeShort"
        Me.Controls.SetChildIndex(Me.lblModuleName, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.lblComponentName, 0)
        Me.Controls.SetChildIndex(Me.txtCode, 0)
        Me.Controls.SetChildIndex(Me.txtCode1, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblModuleName As System.Windows.Forms.Label
    Friend WithEvents lblComponentName As System.Windows.Forms.Label
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents txtCode1 As System.Windows.Forms.TextBox
End Class
