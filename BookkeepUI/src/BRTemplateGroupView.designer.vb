<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BRTemplateGroupView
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
        Me.lvwGroupClients = New BCBaseViews.BCListView(Me.components)
        Me.BcLineWithLabel1 = New BCBaseViews.BCLineWithLabel
        Me.txtName = New BCBaseViews.BCTextBoxWithLabel
        Me.txtSGroup = New BCViews.txtSelect
        Me.SuspendLayout()
        '
        'lvwGroupClients
        '
        Me.lvwGroupClients.AllowDrop = True
        Me.lvwGroupClients.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwGroupClients.BackgroundText = ""
        Me.lvwGroupClients.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwGroupClients.BackgroundTextX = 5
        Me.lvwGroupClients.BackgroundTextY = 50
        Me.lvwGroupClients.BCObjectUIO = Nothing
        Me.lvwGroupClients.DependentRowContextMenuStrip = Nothing
        Me.lvwGroupClients.DependentRowForingKey = Nothing
        Me.lvwGroupClients.DependentTableName = Nothing
        Me.lvwGroupClients.FullRowSelect = True
        Me.lvwGroupClients.GridLines = True
        Me.lvwGroupClients.HideSelection = False
        Me.lvwGroupClients.Location = New System.Drawing.Point(3, 75)
        Me.lvwGroupClients.Name = "lvwGroupClients"
        Me.lvwGroupClients.RowKey = Nothing
        Me.lvwGroupClients.Size = New System.Drawing.Size(489, 250)
        Me.lvwGroupClients.TabIndex = 12
        Me.lvwGroupClients.UseCompatibleStateImageBehavior = False
        Me.lvwGroupClients.View = System.Windows.Forms.View.Details
        Me.lvwGroupClients.Visible = False
        '
        'BcLineWithLabel1
        '
        Me.BcLineWithLabel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel1.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.ToTheLeft
        Me.BcLineWithLabel1.LabelMargin = 5
        Me.BcLineWithLabel1.LabelText = "Klientai"
        Me.BcLineWithLabel1.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel1.LineMargin = 3
        Me.BcLineWithLabel1.Location = New System.Drawing.Point(3, 56)
        Me.BcLineWithLabel1.Name = "BcLineWithLabel1"
        Me.BcLineWithLabel1.Size = New System.Drawing.Size(489, 13)
        Me.BcLineWithLabel1.TabIndex = 11
        Me.BcLineWithLabel1.Visible = False
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.DefaultValue = ""
        Me.txtName.InputFormat = ""
        Me.txtName.InputType = BCBaseViews.BCTextBox.enumInputType.StringInput
        Me.txtName.IsCanBeEmpty = False
        Me.txtName.LabelText = "Pavadimimas"
        Me.txtName.LeftMarginTextBox = 120
        Me.txtName.Location = New System.Drawing.Point(3, 26)
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.ReadOnlyTextBox = False
        Me.txtName.Size = New System.Drawing.Size(397, 20)
        Me.txtName.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtName.StringInputValidationCustomPattern = ""
        Me.txtName.TabIndex = 10
        Me.txtName.TextMaxLength = 32767
        Me.txtName.WithDecimals = True
        Me.txtName.WithNegative = False
        '
        'txtSGroup
        '
        Me.txtSGroup.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.ParentControlRightSiblingLeft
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
        Me.txtSGroup.LabelText = "Aukštesnio lygio grupė"
        Me.txtSGroup.Location = New System.Drawing.Point(3, 3)
        Me.txtSGroup.MultiObject = False
        Me.txtSGroup.Name = "txtSGroup"
        Me.txtSGroup.NewObjectCloseAfterSave = True
        Me.txtSGroup.NewObjectCreateEnable = False
        Me.txtSGroup.Objects = Nothing
        Me.txtSGroup.ParentControl = Nothing
        Me.txtSGroup.SelectedObject = Nothing
        Me.txtSGroup.SelectedRow = Nothing
        Me.txtSGroup.SelectEnable = True
        Me.txtSGroup.SelectType = BCViews.txtSelect.enumTxtSelectType.oneCriteriaContains
        Me.txtSGroup.ShowButtonAdd = False
        Me.txtSGroup.ShowButtonClear = True
        Me.txtSGroup.ShowButtonSelect = True
        Me.txtSGroup.ShowCheckBox = False
        Me.txtSGroup.ShowFullPath = False
        Me.txtSGroup.ShowLabel = True
        Me.txtSGroup.Size = New System.Drawing.Size(441, 20)
        Me.txtSGroup.SQLCommandParameters = Nothing
        Me.txtSGroup.SQLCommandText = Nothing
        Me.txtSGroup.TabIndex = 9
        Me.txtSGroup.TextBoxLeftMargin = 120
        '
        'BRTemplateGroupView
        '
        Me.Controls.Add(Me.lvwGroupClients)
        Me.Controls.Add(Me.BcLineWithLabel1)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtSGroup)
        Me.Name = "BRTemplateGroupView"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.txtSGroup, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.BcLineWithLabel1, 0)
        Me.Controls.SetChildIndex(Me.lvwGroupClients, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwGroupClients As BCBaseViews.BCListView
    Friend WithEvents BcLineWithLabel1 As BCBaseViews.BCLineWithLabel
    Friend WithEvents txtName As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtSGroup As BCViews.txtSelect
End Class
