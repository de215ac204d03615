<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBRAccountPlanAccountBase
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
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtAccountClass = New BCBaseViews.BCTextBox(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTypeClass = New BCBaseViews.BCTextBox(Me.components)
        Me.txtName = New BCBaseViews.BCTextBox(Me.components)
        Me.grpAccountType = New System.Windows.Forms.GroupBox()
        Me.txtAccountNr = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAccountType = New BCBaseViews.BCTextBox(Me.components)
        Me.lvwProperty = New BCBaseViews.BCListView(Me.components)
        Me.txtAccountName = New BCBaseViews.BCTextBoxWithLabel()
        Me.GroupBox1.SuspendLayout()
        Me.grpAccountType.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtAccountClass)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtTypeClass)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 22)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(487, 56)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Klasė"
        '
        'txtAccountClass
        '
        Me.txtAccountClass.Location = New System.Drawing.Point(10, 20)
        Me.txtAccountClass.MaxLength = 2
        Me.txtAccountClass.Name = "txtAccountClass"
        Me.txtAccountClass.ReadOnly = True
        Me.txtAccountClass.Size = New System.Drawing.Size(22, 20)
        Me.txtAccountClass.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(34, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Klasė"
        '
        'txtTypeClass
        '
        Me.txtTypeClass.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTypeClass.InputFormat = ""
        Me.txtTypeClass.Location = New System.Drawing.Point(78, 20)
        Me.txtTypeClass.MaxLength = 1
        Me.txtTypeClass.Name = "txtTypeClass"
        Me.txtTypeClass.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTypeClass.ReadOnly = True
        Me.txtTypeClass.Size = New System.Drawing.Size(22, 20)
        Me.txtTypeClass.TabIndex = 11
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.InputFormat = ""
        Me.txtName.Location = New System.Drawing.Point(106, 20)
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.ReadOnly = True
        Me.txtName.Size = New System.Drawing.Size(375, 20)
        Me.txtName.TabIndex = 12
        '
        'grpAccountType
        '
        Me.grpAccountType.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAccountType.Controls.Add(Me.txtAccountNr)
        Me.grpAccountType.Controls.Add(Me.Label2)
        Me.grpAccountType.Controls.Add(Me.txtAccountType)
        Me.grpAccountType.Controls.Add(Me.lvwProperty)
        Me.grpAccountType.Controls.Add(Me.txtAccountName)
        Me.grpAccountType.Location = New System.Drawing.Point(4, 84)
        Me.grpAccountType.Name = "grpAccountType"
        Me.grpAccountType.Size = New System.Drawing.Size(487, 240)
        Me.grpAccountType.TabIndex = 6
        Me.grpAccountType.TabStop = False
        Me.grpAccountType.Text = "GroupBox2"
        '
        'txtAccountNr
        '
        Me.txtAccountNr.Location = New System.Drawing.Point(78, 22)
        Me.txtAccountNr.Name = "txtAccountNr"
        Me.txtAccountNr.Size = New System.Drawing.Size(108, 20)
        Me.txtAccountNr.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(21, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Nr."
        '
        'txtAccountType
        '
        Me.txtAccountType.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAccountType.InputFormat = ""
        Me.txtAccountType.Location = New System.Drawing.Point(192, 22)
        Me.txtAccountType.MaxLength = 1
        Me.txtAccountType.Name = "txtAccountType"
        Me.txtAccountType.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtAccountType.Size = New System.Drawing.Size(22, 20)
        Me.txtAccountType.TabIndex = 2
        '
        'lvwProperty
        '
        Me.lvwProperty.AllowDrop = True
        Me.lvwProperty.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwProperty.BCObjectUIO = Nothing
        Me.lvwProperty.CheckBoxes = True
        Me.lvwProperty.EnableColumnAutoResize = False
        Me.lvwProperty.EnableLineAutoNumeration = False
        Me.lvwProperty.EnableMenuToDeskTop = False
        Me.lvwProperty.EnablePrinting = True
        Me.lvwProperty.FullRowSelect = True
        Me.lvwProperty.GridLines = True
        Me.lvwProperty.Header = ""
        Me.lvwProperty.HideSelection = False
        Me.lvwProperty.LabelTotalColumnIndex = 1
        Me.lvwProperty.Location = New System.Drawing.Point(6, 76)
        Me.lvwProperty.Name = "lvwProperty"
        Me.lvwProperty.ShowTotalRow = False
        Me.lvwProperty.Size = New System.Drawing.Size(476, 156)
        Me.lvwProperty.TabIndex = 2
        Me.lvwProperty.UseCompatibleStateImageBehavior = False
        Me.lvwProperty.View = System.Windows.Forms.View.Details
        '
        'txtAccountName
        '
        Me.txtAccountName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAccountName.DefaultValue = ""
        Me.txtAccountName.InputFormat = ""
        Me.txtAccountName.InputType = BCBaseViews.BCTextBox.enumInputType.InputAll
        Me.txtAccountName.LabelText = "Pavadinimas"
        Me.txtAccountName.LeftMarginTextBox = 72
        Me.txtAccountName.Location = New System.Drawing.Point(6, 48)
        Me.txtAccountName.Name = "txtAccountName"
        Me.txtAccountName.ReadOnlyTextBox = False
        Me.txtAccountName.Size = New System.Drawing.Size(476, 20)
        Me.txtAccountName.TabIndex = 3
        Me.txtAccountName.TextMaxLength = 32767
        Me.txtAccountName.WithDecimals = True
        Me.txtAccountName.WithNegative = False
        '
        'frmBRAccountPlanAccountBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpAccountType)
        Me.Name = "frmBRAccountPlanAccountBase"
        Me.Controls.SetChildIndex(Me.grpAccountType, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpAccountType.ResumeLayout(False)
        Me.grpAccountType.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtAccountClass As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTypeClass As BCBaseViews.BCTextBox
    Friend WithEvents txtName As BCBaseViews.BCTextBox
    Friend WithEvents grpAccountType As System.Windows.Forms.GroupBox
    Friend WithEvents lvwProperty As BCBaseViews.BCListView
    Friend WithEvents txtAccountName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtAccountNr As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAccountType As BCBaseViews.BCTextBox

End Class
