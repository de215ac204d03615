<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ContractTypeView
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
        Me.txtName = New BCBaseViews.BCTextBoxWithLabel
        Me.txtGroup = New BCViews.txtSelect
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtObject = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ucAutoNumber = New BCViews.BCAutoNumber
        Me.gbData = New System.Windows.Forms.GroupBox
        Me.txtSTemplatesGroup = New BCViews.txtSelect
        Me.txtSDocumentsGroup = New BCViews.txtSelect
        Me.txtSTemplate = New BCViews.txtSelect
        Me.GroupBox1.SuspendLayout()
        Me.gbData.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(530, 0)
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(508, 0)
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(3, 472)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(90, 472)
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.DefaultValue = ""
        Me.txtName.InputFormat = ""
        Me.txtName.InputType = BCBaseViews.BCTextBox.enumInputType.TextBox
        Me.txtName.IsCanBeEmpty = True
        Me.txtName.LabelText = "Pavadinimas"
        Me.txtName.LeftMarginTextBox = 90
        Me.txtName.Location = New System.Drawing.Point(4, 40)
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.ReadOnlyTextBox = False
        Me.txtName.Size = New System.Drawing.Size(548, 20)
        Me.txtName.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.AZaz_
        Me.txtName.StringInputValidationCustomPattern = ""
        Me.txtName.TabIndex = 5
        Me.txtName.TextMaxLength = 32767
        Me.txtName.WithDecimals = True
        Me.txtName.WithNegative = False
        '
        'txtGroup
        '
        Me.txtGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.All
        Me.txtGroup.AllowNull = True
        Me.txtGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGroup.AutoComplete = False
        Me.txtGroup.AutoCompleteProcedure = ""
        Me.txtGroup.BCObjectUIO = Nothing
        Me.txtGroup.BindingObjectID = Nothing
        Me.txtGroup.BindingObjectIDDefault = Nothing
        Me.txtGroup.BindingObjectOID = ""
        Me.txtGroup.ColumnName = "ParentId"
        Me.txtGroup.ControlToAdjusting = Nothing
        Me.txtGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtGroup.HierarchyStartOIDR = Nothing
        Me.txtGroup.IsValid = True
        Me.txtGroup.LabelText = "Grupė"
        Me.txtGroup.Location = New System.Drawing.Point(4, 2)
        Me.txtGroup.MultiObject = False
        Me.txtGroup.Name = "txtGroup"
        Me.txtGroup.NewObjectCloseAfterSave = True
        Me.txtGroup.NewObjectCreateEnable = False
        Me.txtGroup.Objects = Nothing
        Me.txtGroup.ParentControl = Nothing
        Me.txtGroup.SelectedObject = Nothing
        Me.txtGroup.SelectedRow = Nothing
        Me.txtGroup.SelectEnable = True
        Me.txtGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.Select
        Me.txtGroup.ShowButtonAdd = False
        Me.txtGroup.ShowButtonClear = True
        Me.txtGroup.ShowButtonSelect = True
        Me.txtGroup.ShowCheckBox = False
        Me.txtGroup.ShowFullPath = False
        Me.txtGroup.ShowLabel = True
        Me.txtGroup.Size = New System.Drawing.Size(498, 20)
        Me.txtGroup.SQLCommandParameters = Nothing
        Me.txtGroup.SQLCommandText = Nothing
        Me.txtGroup.TabIndex = 6
        Me.txtGroup.TextBoxLeftMargin = 90
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 66)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Sutarties dalykas"
        '
        'txtObject
        '
        Me.txtObject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtObject.Location = New System.Drawing.Point(94, 64)
        Me.txtObject.Multiline = True
        Me.txtObject.Name = "txtObject"
        Me.txtObject.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtObject.Size = New System.Drawing.Size(456, 57)
        Me.txtObject.TabIndex = 9
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.ucAutoNumber)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 237)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(548, 188)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Auto-numeris"
        '
        'ucAutoNumber
        '
        Me.ucAutoNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucAutoNumber.ANCycle = Nothing
        Me.ucAutoNumber.ANDateFormat = Nothing
        Me.ucAutoNumber.ANDateFrom = New Date(2013, 10, 10, 10, 15, 14, 995)
        Me.ucAutoNumber.ANGroupBy = 0
        Me.ucAutoNumber.ANMask = ""
        Me.ucAutoNumber.ANMinimal = "0"
        Me.ucAutoNumber.ANPrefix = ""
        Me.ucAutoNumber.ANTemplate = "0"
        Me.ucAutoNumber.Location = New System.Drawing.Point(6, 16)
        Me.ucAutoNumber.Name = "ucAutoNumber"
        Me.ucAutoNumber.Size = New System.Drawing.Size(534, 162)
        Me.ucAutoNumber.TabIndex = 0
        Me.ucAutoNumber.VisibleDTPDateFrom = False
        Me.ucAutoNumber.VisibleUserCode = False
        '
        'gbData
        '
        Me.gbData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbData.Controls.Add(Me.txtSTemplatesGroup)
        Me.gbData.Controls.Add(Me.txtSDocumentsGroup)
        Me.gbData.Controls.Add(Me.txtSTemplate)
        Me.gbData.Location = New System.Drawing.Point(4, 127)
        Me.gbData.Name = "gbData"
        Me.gbData.Size = New System.Drawing.Size(545, 104)
        Me.gbData.TabIndex = 30
        Me.gbData.TabStop = False
        Me.gbData.Text = "Spausdintiniai dokumentai"
        '
        'txtSTemplatesGroup
        '
        Me.txtSTemplatesGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.All
        Me.txtSTemplatesGroup.AllowNull = True
        Me.txtSTemplatesGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSTemplatesGroup.AutoComplete = False
        Me.txtSTemplatesGroup.AutoCompleteProcedure = ""
        Me.txtSTemplatesGroup.BCObjectUIO = Nothing
        Me.txtSTemplatesGroup.BindingObjectID = Nothing
        Me.txtSTemplatesGroup.BindingObjectIDDefault = Nothing
        Me.txtSTemplatesGroup.BindingObjectOID = ""
        Me.txtSTemplatesGroup.ColumnName = "ParentId"
        Me.txtSTemplatesGroup.ControlToAdjusting = Nothing
        Me.txtSTemplatesGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSTemplatesGroup.HierarchyStartOIDR = Nothing
        Me.txtSTemplatesGroup.IsValid = True
        Me.txtSTemplatesGroup.LabelText = "Šablonų grupė"
        Me.txtSTemplatesGroup.Location = New System.Drawing.Point(6, 19)
        Me.txtSTemplatesGroup.MultiObject = False
        Me.txtSTemplatesGroup.Name = "txtSTemplatesGroup"
        Me.txtSTemplatesGroup.NewObjectCloseAfterSave = True
        Me.txtSTemplatesGroup.NewObjectCreateEnable = False
        Me.txtSTemplatesGroup.Objects = Nothing
        Me.txtSTemplatesGroup.ParentControl = Nothing
        Me.txtSTemplatesGroup.SelectedObject = Nothing
        Me.txtSTemplatesGroup.SelectedRow = Nothing
        Me.txtSTemplatesGroup.SelectEnable = True
        Me.txtSTemplatesGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.Select
        Me.txtSTemplatesGroup.ShowButtonAdd = False
        Me.txtSTemplatesGroup.ShowButtonClear = True
        Me.txtSTemplatesGroup.ShowButtonSelect = True
        Me.txtSTemplatesGroup.ShowCheckBox = False
        Me.txtSTemplatesGroup.ShowFullPath = True
        Me.txtSTemplatesGroup.ShowLabel = True
        Me.txtSTemplatesGroup.Size = New System.Drawing.Size(533, 20)
        Me.txtSTemplatesGroup.SQLCommandParameters = Nothing
        Me.txtSTemplatesGroup.SQLCommandText = Nothing
        Me.txtSTemplatesGroup.TabIndex = 7
        Me.txtSTemplatesGroup.TextBoxLeftMargin = 140
        '
        'txtSDocumentsGroup
        '
        Me.txtSDocumentsGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.All
        Me.txtSDocumentsGroup.AllowNull = True
        Me.txtSDocumentsGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSDocumentsGroup.AutoComplete = False
        Me.txtSDocumentsGroup.AutoCompleteProcedure = ""
        Me.txtSDocumentsGroup.BCObjectUIO = Nothing
        Me.txtSDocumentsGroup.BindingObjectID = Nothing
        Me.txtSDocumentsGroup.BindingObjectIDDefault = Nothing
        Me.txtSDocumentsGroup.BindingObjectOID = ""
        Me.txtSDocumentsGroup.ColumnName = "ParentId"
        Me.txtSDocumentsGroup.ControlToAdjusting = Nothing
        Me.txtSDocumentsGroup.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSDocumentsGroup.HierarchyStartOIDR = Nothing
        Me.txtSDocumentsGroup.IsValid = True
        Me.txtSDocumentsGroup.LabelText = "Saugomų dokumentų grupė"
        Me.txtSDocumentsGroup.Location = New System.Drawing.Point(6, 71)
        Me.txtSDocumentsGroup.MultiObject = False
        Me.txtSDocumentsGroup.Name = "txtSDocumentsGroup"
        Me.txtSDocumentsGroup.NewObjectCloseAfterSave = True
        Me.txtSDocumentsGroup.NewObjectCreateEnable = False
        Me.txtSDocumentsGroup.Objects = Nothing
        Me.txtSDocumentsGroup.ParentControl = Nothing
        Me.txtSDocumentsGroup.SelectedObject = Nothing
        Me.txtSDocumentsGroup.SelectedRow = Nothing
        Me.txtSDocumentsGroup.SelectEnable = True
        Me.txtSDocumentsGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.Select
        Me.txtSDocumentsGroup.ShowButtonAdd = False
        Me.txtSDocumentsGroup.ShowButtonClear = True
        Me.txtSDocumentsGroup.ShowButtonSelect = True
        Me.txtSDocumentsGroup.ShowCheckBox = False
        Me.txtSDocumentsGroup.ShowFullPath = True
        Me.txtSDocumentsGroup.ShowLabel = True
        Me.txtSDocumentsGroup.Size = New System.Drawing.Size(533, 20)
        Me.txtSDocumentsGroup.SQLCommandParameters = Nothing
        Me.txtSDocumentsGroup.SQLCommandText = Nothing
        Me.txtSDocumentsGroup.TabIndex = 7
        Me.txtSDocumentsGroup.TextBoxLeftMargin = 140
        '
        'txtSTemplate
        '
        Me.txtSTemplate.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.All
        Me.txtSTemplate.AllowNull = True
        Me.txtSTemplate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSTemplate.AutoComplete = False
        Me.txtSTemplate.AutoCompleteProcedure = ""
        Me.txtSTemplate.BCObjectUIO = Nothing
        Me.txtSTemplate.BindingObjectID = Nothing
        Me.txtSTemplate.BindingObjectIDDefault = Nothing
        Me.txtSTemplate.BindingObjectOID = ""
        Me.txtSTemplate.ColumnName = "ParentId"
        Me.txtSTemplate.ControlToAdjusting = Nothing
        Me.txtSTemplate.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSTemplate.HierarchyShow = True
        Me.txtSTemplate.HierarchyStartOIDR = Nothing
        Me.txtSTemplate.IsValid = True
        Me.txtSTemplate.LabelText = "Pagrindinis šablonas"
        Me.txtSTemplate.Location = New System.Drawing.Point(6, 45)
        Me.txtSTemplate.MultiObject = False
        Me.txtSTemplate.Name = "txtSTemplate"
        Me.txtSTemplate.NewObjectCloseAfterSave = True
        Me.txtSTemplate.NewObjectCreateEnable = False
        Me.txtSTemplate.Objects = Nothing
        Me.txtSTemplate.ParentControl = Nothing
        Me.txtSTemplate.SelectedObject = Nothing
        Me.txtSTemplate.SelectedRow = Nothing
        Me.txtSTemplate.SelectEnable = True
        Me.txtSTemplate.SelectType = BCViews.txtSelect.enumTxtSelectType.Select
        Me.txtSTemplate.ShowButtonAdd = False
        Me.txtSTemplate.ShowButtonClear = True
        Me.txtSTemplate.ShowButtonSelect = True
        Me.txtSTemplate.ShowCheckBox = False
        Me.txtSTemplate.ShowFullPath = True
        Me.txtSTemplate.ShowLabel = True
        Me.txtSTemplate.Size = New System.Drawing.Size(533, 20)
        Me.txtSTemplate.SQLCommandParameters = Nothing
        Me.txtSTemplate.SQLCommandText = Nothing
        Me.txtSTemplate.TabIndex = 7
        Me.txtSTemplate.TextBoxLeftMargin = 140
        '
        'ContractTypeView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.gbData)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtGroup)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtObject)
        Me.Controls.Add(Me.txtName)
        Me.Name = "ContractTypeView"
        Me.Size = New System.Drawing.Size(553, 498)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.txtObject, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtGroup, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.gbData, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.gbData.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtGroup As BCViews.txtSelect
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtObject As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ucAutoNumber As BCViews.BCAutoNumber
    Friend WithEvents gbData As System.Windows.Forms.GroupBox
    Friend WithEvents txtSTemplatesGroup As BCViews.txtSelect
    Friend WithEvents txtSDocumentsGroup As BCViews.txtSelect
    Friend WithEvents txtSTemplate As BCViews.txtSelect

End Class
