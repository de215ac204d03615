Imports BCBaseViews
Imports BCSystem2007
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AuthorizationCodeShortView
    Inherits BCBaseViews.BCDialog

    'Форма переопределяет метод Dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AuthorizationCodeShortView))
        Me.lblModuleName = New System.Windows.Forms.Label()
        Me.lblComponentName = New System.Windows.Forms.Label()
        Me.txtCode = New BCBaseViews.BCTextBox()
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
        'AuthorizationCodeShortView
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
    Friend WithEvents txtCode As BCBaseViews.BCTextBox
    Friend WithEvents txtCode1 As System.Windows.Forms.TextBox
End Class
