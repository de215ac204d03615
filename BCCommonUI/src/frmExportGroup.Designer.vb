<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportGroup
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
        Me.txtSGroup = New BCViews.txtSelect
        Me.txtlName = New BCBaseViews.BCTextBoxWithLabel
        Me.SuspendLayout()
        '
        'txtSGroup
        '
        Me.txtSGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.DialogWidthAdjusting
        Me.txtSGroup.AllowNull = True
        Me.txtSGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSGroup.AutoComplete = False
        Me.txtSGroup.AutoCompleteProcedure = ""
        Me.txtSGroup.BCObjectUIO = Nothing
        Me.txtSGroup.BindingObjectID = Nothing
        Me.txtSGroup.BindingObjectIDDefault = Nothing
        Me.txtSGroup.BindingObjectOID = ""
        Me.txtSGroup.ColumnName = "ParentId"
        Me.txtSGroup.ControlToAdjusting = Nothing
        Me.txtSGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSGroup.HierarchyShow = True
        Me.txtSGroup.HierarchyStartOIDR = Nothing
        Me.txtSGroup.IsValid = True
        Me.txtSGroup.LabelText = "Grupė"
        Me.txtSGroup.Location = New System.Drawing.Point(0, 3)
        Me.txtSGroup.MultiObject = False
        Me.txtSGroup.Name = "txtSGroup"
        Me.txtSGroup.NewObjectCloseAfterSave = True
        Me.txtSGroup.NewObjectCreateEnable = False
        Me.txtSGroup.Objects = Nothing
        Me.txtSGroup.ParentControl = Nothing
        Me.txtSGroup.SelectedObject = Nothing
        Me.txtSGroup.SelectedRow = Nothing
        Me.txtSGroup.SelectEnable = True
        Me.txtSGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.Group
        Me.txtSGroup.ShowButtonAdd = False
        Me.txtSGroup.ShowButtonClear = True
        Me.txtSGroup.ShowButtonSelect = True
        Me.txtSGroup.ShowCheckBox = False
        Me.txtSGroup.ShowFullPath = False
        Me.txtSGroup.ShowLabel = True
        Me.txtSGroup.Size = New System.Drawing.Size(440, 20)
        Me.txtSGroup.SQLCommandParameters = Nothing
        Me.txtSGroup.SQLCommandText = Nothing
        Me.txtSGroup.TabIndex = 6
        Me.txtSGroup.TextBoxLeftMargin = 70
        '
        'txtlName
        '
        Me.txtlName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtlName.DefaultValue = ""
        Me.txtlName.InputFormat = ""
        Me.txtlName.InputType = BCBaseViews.BCTextBox.enumInputType.Text
        Me.txtlName.IsCanBeEmpty = False
        Me.txtlName.LabelText = "Pavadinimas"
        Me.txtlName.LeftMarginTextBox = 70
        Me.txtlName.Location = New System.Drawing.Point(0, 29)
        Me.txtlName.Name = "txtlName"
        Me.txtlName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtlName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtlName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtlName.ReadOnlyTextBox = False
        Me.txtlName.Size = New System.Drawing.Size(440, 20)
        Me.txtlName.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.AllCharacters
        Me.txtlName.StringInputValidationCustomPattern = ""
        Me.txtlName.TabIndex = 5
        Me.txtlName.TextMaxLength = 32767
        Me.txtlName.WithDecimals = True
        Me.txtlName.WithNegative = False
        '
        'frmExportGroup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.txtSGroup)
        Me.Controls.Add(Me.txtlName)
        Me.Name = "frmExportGroup"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.txtlName, 0)
        Me.Controls.SetChildIndex(Me.txtSGroup, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtSGroup As BCViews.txtSelect
    Friend WithEvents txtlName As BCBaseViews.BCTextBoxWithLabel

End Class
