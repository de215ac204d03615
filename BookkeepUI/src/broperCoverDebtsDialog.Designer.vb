<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class broperCoverDebtsDialog
    Inherits BookkeepUI.broperDocumentDebtsDialog

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Me.txtSCorrespoondentAccout = New BCViews.txtSelect()
        Me.txtComment = New BCBaseViews.BCTextBoxWithLabel()
        Me.SuspendLayout()
        '
        'txtSCorrespoondentAccout
        '
        Me.txtSCorrespoondentAccout.Adjusting = CType(2, BCViews.BCSelect.enumBCSelectAdjusting)
        Me.txtSCorrespoondentAccout.AllowNull = False
        Me.txtSCorrespoondentAccout.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSCorrespoondentAccout.AutoComplete = False
        Me.txtSCorrespoondentAccout.AutoCompleteProcedure = ""
        Me.txtSCorrespoondentAccout.BCObjectUIO = Nothing
        Me.txtSCorrespoondentAccout.BindingObjectID = CType(Nothing,System.Nullable(Of Integer))
        Me.txtSCorrespoondentAccout.BindingObjectIDDefault = CType(Nothing,System.Nullable(Of Integer))
        Me.txtSCorrespoondentAccout.BindingObjectOID = ""
        Me.txtSCorrespoondentAccout.ColumnName = "ParentId"
        Me.txtSCorrespoondentAccout.ControlToAdjusting = Nothing
        Me.txtSCorrespoondentAccout.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSCorrespoondentAccout.HierarchyStartOIDR = Nothing
        Me.txtSCorrespoondentAccout.IsValid = False
        Me.txtSCorrespoondentAccout.LabelText = "Korespondentinė sąskaita"
        Me.txtSCorrespoondentAccout.Location = New System.Drawing.Point(304, 3)
        Me.txtSCorrespoondentAccout.MultiObject = False
        Me.txtSCorrespoondentAccout.Name = "txtSCorrespoondentAccout"
        Me.txtSCorrespoondentAccout.NewObjectCloseAfterSave = True
        Me.txtSCorrespoondentAccout.NewObjectCreateEnable = False
        Me.txtSCorrespoondentAccout.Objects = Nothing
        Me.txtSCorrespoondentAccout.ParentControl = Nothing
        Me.txtSCorrespoondentAccout.SelectedObject = Nothing
        Me.txtSCorrespoondentAccout.SelectedRow = Nothing
        Me.txtSCorrespoondentAccout.SelectEnable = True
        Me.txtSCorrespoondentAccout.SelectType = BCViews.txtSelect.enumTxtSelectType.conSelectFromCustomDialog
        Me.txtSCorrespoondentAccout.ShowButtonAdd = False
        Me.txtSCorrespoondentAccout.ShowButtonClear = True
        Me.txtSCorrespoondentAccout.ShowButtonSelect = True
        Me.txtSCorrespoondentAccout.ShowCheckBox = False
        Me.txtSCorrespoondentAccout.ShowFullPath = False
        Me.txtSCorrespoondentAccout.ShowLabel = True
        Me.txtSCorrespoondentAccout.Size = New System.Drawing.Size(560, 20)
        Me.txtSCorrespoondentAccout.SQLCommandParameters = Nothing
        Me.txtSCorrespoondentAccout.SQLCommandText = Nothing
        Me.txtSCorrespoondentAccout.TabIndex = 110
        Me.txtSCorrespoondentAccout.TextBoxLeftMargin = 0
        '
        'txtComment
        '
        Me.txtComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComment.DefaultValue = ""
        Me.txtComment.InputFormat = ""
        Me.txtComment.InputType = BCBaseViews.BCTextBox.enumInputType.conInputFromDefault
        Me.txtComment.IsCanBeEmpty = True
        Me.txtComment.LabelText = "Komentaras"
        Me.txtComment.LeftMarginTextBox = 0
        Me.txtComment.Location = New System.Drawing.Point(367, 24)
        Me.txtComment.Name = "txtComment"
        Me.txtComment.NumericValue = New Decimal(0)
        Me.txtComment.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtComment.RangeMin = New Decimal(0)
        Me.txtComment.ReadOnlyTextBox = False
        Me.txtComment.Size = New System.Drawing.Size(499, 20)
        Me.txtComment.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.allowAll
        Me.txtComment.StringInputValidationCustomPattern = ""
        Me.txtComment.TabIndex = 111
        Me.txtComment.TextMaxLength = 32767
        Me.txtComment.WithDecimals = True
        Me.txtComment.WithNegative = False
        '
        'broperCoverDebtsDialog
        '
        Me.ClientSize = New System.Drawing.Size(867, 490)
        Me.Controls.Add(Me.txtComment)
        Me.Controls.Add(Me.txtSCorrespoondentAccout)
        Me.Name = "broperCoverDebtsDialog"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.txtSCorrespoondentAccout, 0)
        Me.Controls.SetChildIndex(Me.txtComment, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSCorrespoondentAccout As BCViews.txtSelect
    Friend WithEvents txtComment As BCBaseViews.BCTextBoxWithLabel
End Class
