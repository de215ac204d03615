Partial Class frmSWriterDocument
    Inherits BCViews.BCBaseUC

    'UserControl1 overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtSGroup = New BCViews.txtSelect
        Me.txtlName = New BCBaseViews.BCTextBoxWithLabel
        Me.SWriterControl = New BCCommonUI.SWriterControl
        Me.SuspendLayout()
        '
        'txtSGroup
        '
        Me.txtSGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.AdjustHWidthWithSelChanged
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
        Me.txtSGroup.HierarchyStartOIDR = Nothing
        Me.txtSGroup.IsValid = True
        Me.txtSGroup.LabelText = "Grupė"
        Me.txtSGroup.Location = New System.Drawing.Point(4, 3)
        Me.txtSGroup.MultiObject = False
        Me.txtSGroup.Name = "txtSGroup"
        Me.txtSGroup.NewObjectCloseAfterSave = True
        Me.txtSGroup.NewObjectCreateEnable = False
        Me.txtSGroup.Objects = Nothing
        Me.txtSGroup.ParentControl = Nothing
        Me.txtSGroup.SelectedRow = Nothing
        Me.txtSGroup.SelectEnable = True
        Me.txtSGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.ObjectTreeView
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
        Me.txtlName.InputType = BCBaseViews.BCTextBox.enumInputType.InputTypeStandard
        Me.txtlName.IsCanBeEmpty = False
        Me.txtlName.LabelText = "Pavadinimas"
        Me.txtlName.LeftMarginTextBox = 70
        Me.txtlName.Location = New System.Drawing.Point(4, 29)
        Me.txtlName.Name = "txtlName"
        Me.txtlName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtlName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtlName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtlName.ReadOnlyTextBox = False
        Me.txtlName.Size = New System.Drawing.Size(440, 20)
        Me.txtlName.TabIndex = 5
        Me.txtlName.TextMaxLength = 32767
        Me.txtlName.WithDecimals = True
        Me.txtlName.WithNegative = False
        '
        'SWriterControl
        '
        Me.SWriterControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SWriterControl.Location = New System.Drawing.Point(3, 55)
        Me.SWriterControl.Name = "SWriterControl"
        Me.SWriterControl.Size = New System.Drawing.Size(489, 269)
        Me.SWriterControl.TabIndex = 7
        '
        'frmSWriterDocument
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.SWriterControl)
        Me.Controls.Add(Me.txtSGroup)
        Me.Controls.Add(Me.txtlName)
        Me.Name = "frmSWriterDocument"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.txtlName, 0)
        Me.Controls.SetChildIndex(Me.txtSGroup, 0)
        Me.Controls.SetChildIndex(Me.SWriterControl, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtSGroup As BCViews.txtSelect
    Friend WithEvents txtlName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents SWriterControl As BCCommonUI.SWriterControl

End Class
