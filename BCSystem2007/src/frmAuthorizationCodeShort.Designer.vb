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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAuthorizationCodeShort))
        Me.lblModuleName = New System.Windows.Forms.Label()
        Me.lblComponentName = New System.Windows.Forms.Label()
        Me.txtCode = New BCBaseViews.BCTextBox(Me.components)
        Me.txtCode1 = New System.Windows.Forms.TextBox()
        Me.btnOnlineRegistration = New System.Windows.Forms.Button()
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
        Me.txtCode.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtCode, "txtCode")
        Me.txtCode.InputFormat = ""
        Me.txtCode.IsCanBeEmpty = True
        Me.txtCode.IsValid = True
        Me.txtCode.Name = "txtCode"
        Me.txtCode.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCode.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtCode.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCode.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtCode.StringInputValidationCustomPattern = ""
        Me.txtCode.WaterMark = ""
        '
        'txtCode1
        '
        resources.ApplyResources(Me.txtCode1, "txtCode1")
        Me.txtCode1.Name = "txtCode1"
        Me.txtCode1.ReadOnly = True
        Me.txtCode1.TabStop = False
        '
        'btnOnlineRegistration
        '
        resources.ApplyResources(Me.btnOnlineRegistration, "btnOnlineRegistration")
        Me.btnOnlineRegistration.Name = "btnOnlineRegistration"
        Me.btnOnlineRegistration.UseVisualStyleBackColor = True
        '
        'frmAuthorizationCodeShort
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.btnOnlineRegistration)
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
        Me.Controls.SetChildIndex(Me.btnOnlineRegistration, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblModuleName As System.Windows.Forms.Label
    Friend WithEvents lblComponentName As System.Windows.Forms.Label
    Friend WithEvents txtCode As BCBaseViews.BCTextBox
    Friend WithEvents txtCode1 As System.Windows.Forms.TextBox
    Friend WithEvents btnOnlineRegistration As System.Windows.Forms.Button
End Class
