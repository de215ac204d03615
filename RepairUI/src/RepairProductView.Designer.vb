<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RepairProductView
    Inherits BCViews.BCBaseUC

    'UserControl overrides dispose to clean up the component list.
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
        components = New System.ComponentModel.Container()
        Me.txtName = New BCBaseViews.BCTextBoxWithLabel
        Me.SuspendLayout()
        '
        'txtName
        '
        Me.txtName.IsCanBeEmpty = False
        Me.txtName.LabelText = "Pavadinimas"
        Me.txtName.LeftMarginTextBox = 80
        Me.txtName.Location = New System.Drawing.Point(3, 25)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(489, 20)
        Me.txtName.TabIndex = 5
        Me.txtName.TextMaxLength = 200
        '
        'RepairProductView
        '
        Me.Controls.Add(Me.txtName)
        Me.Name = "RepairProductView"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents txtName As BCBaseViews.BCTextBoxWithLabel

End Class
