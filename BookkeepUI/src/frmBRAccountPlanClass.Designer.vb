<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBRAccountPlanClass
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
        Me.txtAccountClass = New BCBaseViews.BCTextBox(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtTypeClass = New BCBaseViews.BCTextBox(Me.components)
        Me.txtName = New BCBaseViews.BCTextBox(Me.components)
        Me.SuspendLayout()
        '
        'txtAccountClass
        '
        Me.txtAccountClass.InputFormat = ""
        Me.txtAccountClass.Location = New System.Drawing.Point(10, 30)
        Me.txtAccountClass.MaxLength = 2
        Me.txtAccountClass.Name = "txtAccountClass"
        Me.txtAccountClass.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtAccountClass.Size = New System.Drawing.Size(20, 20)
        Me.txtAccountClass.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(32, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Klasė"
        '
        'txtTypeClass
        '
        Me.txtTypeClass.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTypeClass.InputFormat = ""
        Me.txtTypeClass.Location = New System.Drawing.Point(80, 30)
        Me.txtTypeClass.MaxLength = 1
        Me.txtTypeClass.Name = "txtTypeClass"
        Me.txtTypeClass.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTypeClass.Size = New System.Drawing.Size(20, 20)
        Me.txtTypeClass.TabIndex = 7
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.InputFormat = ""
        Me.txtName.Location = New System.Drawing.Point(106, 30)
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.Size = New System.Drawing.Size(386, 20)
        Me.txtName.TabIndex = 8
        '
        'frmBRAccountPlanClass
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.txtAccountClass)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtTypeClass)
        Me.Controls.Add(Me.txtName)
        Me.Name = "frmBRAccountPlanClass"
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.txtTypeClass, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtAccountClass, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTypeClass As BCBaseViews.BCTextBox
    Friend WithEvents txtName As BCBaseViews.BCTextBox
    Friend WithEvents txtAccountClass As BCBaseViews.BCTextBox

End Class
