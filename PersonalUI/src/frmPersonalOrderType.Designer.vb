<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalOrderType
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
        Me.txtGroup = New BCViews.txtSelect
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.gbData = New System.Windows.Forms.GroupBox
        Me.txtSTemplatesGroup = New BCViews.txtSelect
        Me.txtSDocumentsGroup = New BCViews.txtSelect
        Me.txtSTemplate = New BCViews.txtSelect
        Me.cmbOrderCategories = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.BcAutoNumber = New BCViews.BCAutoNumber
        Me.gbAutoNumber = New System.Windows.Forms.GroupBox
        Me.gbData.SuspendLayout()
        Me.gbAutoNumber.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(531, 0)
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(509, 0)
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(3, 434)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(90, 434)
        '
        'txtGroup
        '
        Me.txtGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.None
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
        Me.txtGroup.LabelText = "Grupė"
        Me.txtGroup.Location = New System.Drawing.Point(3, 24)
        Me.txtGroup.MultiObject = False
        Me.txtGroup.Name = "txtGroup"
        Me.txtGroup.NewObjectCloseAfterSave = True
        Me.txtGroup.NewObjectCreateEnable = False
        Me.txtGroup.Objects = Nothing
        Me.txtGroup.ParentControl = Nothing
        Me.txtGroup.SelectEnable = True
        Me.txtGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.OneOfAll
        Me.txtGroup.ShowButtonAdd = False
        Me.txtGroup.ShowButtonClear = True
        Me.txtGroup.ShowButtonSelect = True
        Me.txtGroup.ShowCheckBox = False
        Me.txtGroup.ShowFullPath = True
        Me.txtGroup.ShowLabel = True
        Me.txtGroup.Size = New System.Drawing.Size(548, 20)
        Me.txtGroup.SQLCommandParameters = Nothing
        Me.txtGroup.SQLCommandText = Nothing
        Me.txtGroup.TabIndex = 6
        Me.txtGroup.TextBoxLeftMargin = 79
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(82, 48)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(469, 20)
        Me.txtName.TabIndex = 28
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 13)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Pavadinimas"
        '
        'gbData
        '
        Me.gbData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbData.Controls.Add(Me.txtSTemplatesGroup)
        Me.gbData.Controls.Add(Me.txtSDocumentsGroup)
        Me.gbData.Controls.Add(Me.txtSTemplate)
        Me.gbData.Location = New System.Drawing.Point(6, 101)
        Me.gbData.Name = "gbData"
        Me.gbData.Size = New System.Drawing.Size(545, 104)
        Me.gbData.TabIndex = 29
        Me.gbData.TabStop = False
        Me.gbData.Text = "Spausdintiniai dokumentai"
        '
        'txtSTemplatesGroup
        '
        Me.txtSTemplatesGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.None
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
        Me.txtSTemplatesGroup.LabelText = "Šablonų grupė"
        Me.txtSTemplatesGroup.Location = New System.Drawing.Point(6, 19)
        Me.txtSTemplatesGroup.MultiObject = False
        Me.txtSTemplatesGroup.Name = "txtSTemplatesGroup"
        Me.txtSTemplatesGroup.NewObjectCloseAfterSave = True
        Me.txtSTemplatesGroup.NewObjectCreateEnable = False
        Me.txtSTemplatesGroup.Objects = Nothing
        Me.txtSTemplatesGroup.ParentControl = Nothing
        Me.txtSTemplatesGroup.SelectEnable = True
        Me.txtSTemplatesGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.OneOfAll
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
        Me.txtSDocumentsGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.None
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
        Me.txtSDocumentsGroup.LabelText = "Saugomų dokumentų grupė"
        Me.txtSDocumentsGroup.Location = New System.Drawing.Point(6, 71)
        Me.txtSDocumentsGroup.MultiObject = False
        Me.txtSDocumentsGroup.Name = "txtSDocumentsGroup"
        Me.txtSDocumentsGroup.NewObjectCloseAfterSave = True
        Me.txtSDocumentsGroup.NewObjectCreateEnable = False
        Me.txtSDocumentsGroup.Objects = Nothing
        Me.txtSDocumentsGroup.ParentControl = Nothing
        Me.txtSDocumentsGroup.SelectEnable = True
        Me.txtSDocumentsGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.OneOfAll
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
        Me.txtSTemplate.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.None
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
        Me.txtSTemplate.LabelText = "Pagrindinis šablonas"
        Me.txtSTemplate.Location = New System.Drawing.Point(6, 45)
        Me.txtSTemplate.MultiObject = False
        Me.txtSTemplate.Name = "txtSTemplate"
        Me.txtSTemplate.NewObjectCloseAfterSave = True
        Me.txtSTemplate.NewObjectCreateEnable = False
        Me.txtSTemplate.Objects = Nothing
        Me.txtSTemplate.ParentControl = Nothing
        Me.txtSTemplate.SelectEnable = True
        Me.txtSTemplate.SelectType = BCViews.txtSelect.enumTxtSelectType.OneOfAll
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
        'cmbOrderCategories
        '
        Me.cmbOrderCategories.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbOrderCategories.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOrderCategories.FormattingEnabled = True
        Me.cmbOrderCategories.Location = New System.Drawing.Point(82, 74)
        Me.cmbOrderCategories.Name = "cmbOrderCategories"
        Me.cmbOrderCategories.Size = New System.Drawing.Size(469, 21)
        Me.cmbOrderCategories.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 77)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Pagrindas"
        '
        'BcAutoNumber
        '
        Me.BcAutoNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcAutoNumber.ANCycle = Nothing
        Me.BcAutoNumber.ANDateFormat = Nothing
        Me.BcAutoNumber.ANDateFrom = New Date(2011, 8, 1, 15, 0, 45, 322)
        Me.BcAutoNumber.ANGroupBy = 0
        Me.BcAutoNumber.ANMask = ""
        Me.BcAutoNumber.ANMinimal = "0"
        Me.BcAutoNumber.ANPrefix = ""
        Me.BcAutoNumber.ANTemplate = "0"
        Me.BcAutoNumber.Location = New System.Drawing.Point(4, 16)
        Me.BcAutoNumber.Name = "BcAutoNumber"
        Me.BcAutoNumber.Size = New System.Drawing.Size(535, 181)
        Me.BcAutoNumber.TabIndex = 30
        Me.BcAutoNumber.VisibleUserCode = False
        '
        'gbAutoNumber
        '
        Me.gbAutoNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbAutoNumber.Controls.Add(Me.BcAutoNumber)
        Me.gbAutoNumber.Location = New System.Drawing.Point(6, 209)
        Me.gbAutoNumber.Name = "gbAutoNumber"
        Me.gbAutoNumber.Size = New System.Drawing.Size(545, 201)
        Me.gbAutoNumber.TabIndex = 31
        Me.gbAutoNumber.TabStop = False
        Me.gbAutoNumber.Text = "Įsakymų autonumeracijos nustatymai"
        '
        'frmPersonalOrderType
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.gbAutoNumber)
        Me.Controls.Add(Me.gbData)
        Me.Controls.Add(Me.cmbOrderCategories)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtGroup)
        Me.Name = "frmPersonalOrderType"
        Me.Size = New System.Drawing.Size(554, 460)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.txtGroup, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.cmbOrderCategories, 0)
        Me.Controls.SetChildIndex(Me.gbData, 0)
        Me.Controls.SetChildIndex(Me.gbAutoNumber, 0)
        Me.gbData.ResumeLayout(False)
        Me.gbAutoNumber.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtGroup As BCViews.txtSelect
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents gbData As System.Windows.Forms.GroupBox
    Friend WithEvents txtSTemplate As BCViews.txtSelect
    Friend WithEvents cmbOrderCategories As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSTemplatesGroup As BCViews.txtSelect
    Friend WithEvents txtSDocumentsGroup As BCViews.txtSelect
    Friend WithEvents BcAutoNumber As BCViews.BCAutoNumber
    Friend WithEvents gbAutoNumber As System.Windows.Forms.GroupBox

End Class
