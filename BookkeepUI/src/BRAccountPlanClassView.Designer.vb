<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BRAccountPlanClassView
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
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'txtAccountClass
        '
        Me.txtAccountClass.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAccountClass.InputFormat = ""
        Me.txtAccountClass.InputType = BCBaseViews.BCTextBox.enumInputType.NumericInput
        Me.txtAccountClass.IsCanBeEmpty = False
        Me.txtAccountClass.IsValid = False
        Me.txtAccountClass.Location = New System.Drawing.Point(80, 27)
        Me.txtAccountClass.MaxLength = 2
        Me.txtAccountClass.Name = "txtAccountClass"
        Me.txtAccountClass.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtAccountClass.RangeMax = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtAccountClass.RangeMin = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtAccountClass.Size = New System.Drawing.Size(20, 20)
        Me.txtAccountClass.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtAccountClass.StringInputValidationCustomPattern = ""
        Me.txtAccountClass.TabIndex = 5
        Me.txtAccountClass.Text = "0"
        Me.txtAccountClass.WaterMark = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Klasė"
        '
        'txtTypeClass
        '
        Me.txtTypeClass.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTypeClass.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTypeClass.InputFormat = ""
        Me.txtTypeClass.IsCanBeEmpty = False
        Me.txtTypeClass.IsValid = False
        Me.txtTypeClass.Location = New System.Drawing.Point(80, 53)
        Me.txtTypeClass.MaxLength = 1
        Me.txtTypeClass.Name = "txtTypeClass"
        Me.txtTypeClass.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTypeClass.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtTypeClass.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTypeClass.Size = New System.Drawing.Size(20, 20)
        Me.txtTypeClass.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtTypeClass.StringInputValidationCustomPattern = ""
        Me.txtTypeClass.TabIndex = 7
        Me.txtTypeClass.WaterMark = ""
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtName.InputFormat = ""
        Me.txtName.IsCanBeEmpty = False
        Me.txtName.IsValid = False
        Me.txtName.Location = New System.Drawing.Point(80, 79)
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.Size = New System.Drawing.Size(386, 20)
        Me.txtName.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtName.StringInputValidationCustomPattern = ""
        Me.txtName.TabIndex = 8
        Me.txtName.WaterMark = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 82)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Pavadinimas"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(33, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Tipas"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(111, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "(D/K)"
        '
        'BRAccountPlanClassView
        '
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtAccountClass)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtTypeClass)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label2)
        Me.Name = "BRAccountPlanClassView"
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.txtTypeClass, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtAccountClass, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTypeClass As BCBaseViews.BCTextBox
    Friend WithEvents txtName As BCBaseViews.BCTextBox
    Friend WithEvents txtAccountClass As BCBaseViews.BCTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
