<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ContractSideView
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
        Me.components = New System.ComponentModel.Container
        Me.txtSClient = New BCViews.txtSelect
        Me.txtSResponsible = New BCViews.txtSelect
        Me.txtResponsible = New BCBaseViews.BCTextBox(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(304, 71)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(391, 71)
        '
        'txtSClient
        '
        Me.txtSClient.Adjusting = CType(2, BCViews.BCSelect.enumBCSelectAdjusting)
        Me.txtSClient.AllowNull = True
        Me.txtSClient.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSClient.AutoComplete = True
        Me.txtSClient.AutoCompleteProcedure = ""
        Me.txtSClient.BCObjectUIO = Nothing
        Me.txtSClient.BindingObjectID = Nothing
        Me.txtSClient.BindingObjectIDDefault = Nothing
        Me.txtSClient.BindingObjectOID = ""
        Me.txtSClient.ColumnName = "ParentId"
        Me.txtSClient.ControlToAdjusting = Nothing
        Me.txtSClient.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSClient.HierarchyStartOIDR = Nothing
        Me.txtSClient.IsValid = False
        Me.txtSClient.LabelText = ""
        Me.txtSClient.Location = New System.Drawing.Point(4, 8)
        Me.txtSClient.MultiObject = False
        Me.txtSClient.Name = "txtSClient"
        Me.txtSClient.NewObjectCloseAfterSave = True
        Me.txtSClient.NewObjectCreateEnable = False
        Me.txtSClient.Objects = Nothing
        Me.txtSClient.ParentControl = Nothing
        Me.txtSClient.SelectedObject = Nothing
        Me.txtSClient.SelectedRow = Nothing
        Me.txtSClient.SelectEnable = True
        Me.txtSClient.SelectType = 0
        Me.txtSClient.ShowButtonAdd = False
        Me.txtSClient.ShowButtonClear = False
        Me.txtSClient.ShowButtonSelect = True
        Me.txtSClient.ShowCheckBox = False
        Me.txtSClient.ShowFullPath = False
        Me.txtSClient.ShowLabel = True
        Me.txtSClient.Size = New System.Drawing.Size(473, 20)
        Me.txtSClient.SQLCommandParameters = Nothing
        Me.txtSClient.SQLCommandText = Nothing
        Me.txtSClient.TabIndex = 101
        Me.txtSClient.TextBoxLeftMargin = 96
        '
        'txtSResponsible
        '
        Me.txtSResponsible.Adjusting = CType(5, BCViews.BCSelect.enumBCSelectAdjusting)
        Me.txtSResponsible.AllowNull = True
        Me.txtSResponsible.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSResponsible.AutoComplete = False
        Me.txtSResponsible.AutoCompleteProcedure = ""
        Me.txtSResponsible.BCObjectUIO = Nothing
        Me.txtSResponsible.BindingObjectID = Nothing
        Me.txtSResponsible.BindingObjectIDDefault = Nothing
        Me.txtSResponsible.BindingObjectOID = ""
        Me.txtSResponsible.ColumnName = "ParentId"
        Me.txtSResponsible.ControlToAdjusting = Me.txtResponsible
        Me.txtSResponsible.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSResponsible.HierarchyStartOIDR = Nothing
        Me.txtSResponsible.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtSResponsible.IsValid = True
        Me.txtSResponsible.LabelText = ""
        Me.txtSResponsible.Location = New System.Drawing.Point(436, 34)
        Me.txtSResponsible.MultiObject = False
        Me.txtSResponsible.Name = "txtSResponsible"
        Me.txtSResponsible.NewObjectCloseAfterSave = True
        Me.txtSResponsible.NewObjectCreateEnable = False
        Me.txtSResponsible.Objects = Nothing
        Me.txtSResponsible.ParentControl = Nothing
        Me.txtSResponsible.SelectedObject = Nothing
        Me.txtSResponsible.SelectedRow = Nothing
        Me.txtSResponsible.SelectEnable = True
        Me.txtSResponsible.SelectType = 0
        Me.txtSResponsible.ShowButtonAdd = False
        Me.txtSResponsible.ShowButtonClear = True
        Me.txtSResponsible.ShowButtonSelect = True
        Me.txtSResponsible.ShowCheckBox = False
        Me.txtSResponsible.ShowFullPath = False
        Me.txtSResponsible.ShowLabel = False
        Me.txtSResponsible.Size = New System.Drawing.Size(41, 20)
        Me.txtSResponsible.SQLCommandParameters = Nothing
        Me.txtSResponsible.SQLCommandText = Nothing
        Me.txtSResponsible.TabIndex = 103
        Me.txtSResponsible.TextBoxLeftMargin = 0
        '
        'txtResponsible
        '
        Me.txtResponsible.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtResponsible.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtResponsible.InputFormat = ""
        Me.txtResponsible.IsCanBeEmpty = False
        Me.txtResponsible.IsValid = False
        Me.txtResponsible.Location = New System.Drawing.Point(100, 34)
        Me.txtResponsible.Name = "txtResponsible"
        Me.txtResponsible.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtResponsible.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtResponsible.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtResponsible.Size = New System.Drawing.Size(333, 20)
        Me.txtResponsible.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.All
        Me.txtResponsible.StringInputValidationCustomPattern = ""
        Me.txtResponsible.TabIndex = 105
        Me.txtResponsible.WaterMark = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 13)
        Me.Label1.TabIndex = 104
        Me.Label1.Text = "Atsakingas asmuo"
        '
        'ContractSideView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(479, 98)
        Me.Controls.Add(Me.txtSClient)
        Me.Controls.Add(Me.txtSResponsible)
        Me.Controls.Add(Me.txtResponsible)
        Me.Controls.Add(Me.Label1)
        Me.Name = "ContractSideView"
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtResponsible, 0)
        Me.Controls.SetChildIndex(Me.txtSResponsible, 0)
        Me.Controls.SetChildIndex(Me.txtSClient, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSClient As BCViews.txtSelect
    Friend WithEvents txtSResponsible As BCViews.txtSelect
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtResponsible As BCBaseViews.BCTextBox
End Class
