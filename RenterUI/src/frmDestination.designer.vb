<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDestination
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
        Me.components = New System.ComponentModel.Container
        Me.txtCode = New BCBaseViews.BCTextBoxWithLabel
        Me.txtName = New BCBaseViews.BCTextBoxWithLabel
        Me.SuspendLayout()
        '
        'txtCode
        '
        Me.txtCode.DefaultValue = ""
        Me.txtCode.InputFormat = ""
        Me.txtCode.InputType = BCBaseViews.BCTextBox.enumInputType.InputString
        Me.txtCode.LabelText = "Kodas"
        Me.txtCode.LeftMarginTextBox = 80
        Me.txtCode.Location = New System.Drawing.Point(4, 24)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCode.ReadOnlyTextBox = False
        Me.txtCode.Size = New System.Drawing.Size(192, 20)
        Me.txtCode.TabIndex = 5
        Me.txtCode.TextMaxLength = 50
        Me.txtCode.WithDecimals = True
        Me.txtCode.WithNegative = False
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.DefaultValue = ""
        Me.txtName.InputFormat = ""
        Me.txtName.InputType = BCBaseViews.BCTextBox.enumInputType.InputString
        Me.txtName.LabelText = "Pavadinimas"
        Me.txtName.LeftMarginTextBox = 80
        Me.txtName.Location = New System.Drawing.Point(4, 49)
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.ReadOnlyTextBox = False
        Me.txtName.Size = New System.Drawing.Size(486, 20)
        Me.txtName.TabIndex = 6
        Me.txtName.TextMaxLength = 32767
        Me.txtName.WithDecimals = True
        Me.txtName.WithNegative = False
        '
        'frmDestination
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.txtName)
        Me.Name = "frmDestination"
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.txtCode, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtCode As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtName As BCBaseViews.BCTextBoxWithLabel

End Class
