<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHistoryCenter
    Inherits BCViews.BCBaseUCSimple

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHistoryCenter))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.lvwClientHistory = New BCBaseViews.BCListView(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtSClient = New BCViews.txtSelect()
        Me.dtpValidTo = New BCViews.BCDate()
        Me.dtpValidFrom = New BCViews.BCDate()
        Me.tbClients = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.lvwClientHistoryDetails = New BCBaseViews.BCListView(Me.components)
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.lvwClientAreaDetails = New BCBaseViews.BCListView(Me.components)
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.lvwAreaHistory = New BCBaseViews.BCListView(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtSStreet = New BCViews.txtSelect()
        Me.dtpAreaTo = New BCViews.BCDate()
        Me.dtpAreaFrom = New BCViews.BCDate()
        Me.txtSRegions = New BCViews.txtSelect()
        Me.txtSEldership = New BCViews.txtSelect()
        Me.txtSMunicipality = New BCViews.txtSelect()
        Me.tbArea = New System.Windows.Forms.TabControl()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.lvwAreaDetails = New BCBaseViews.BCListView(Me.components)
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.lvwAreaTaxes = New BCBaseViews.BCListView(Me.components)
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.lvwAreaClients = New BCBaseViews.BCListView(Me.components)
        Me.btnFill = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.lvwHistoryCenter = New BCBaseViews.BCListView(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CntlPanel = New System.Windows.Forms.Panel()
        Me.txtSUser = New BCViews.txtSelect()
        Me.dtpTo = New BCViews.BCDate()
        Me.dtpFrom = New BCViews.BCDate()
        Me.cmbSelectType = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.mnuCenter = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCenterToDeskTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tbClients.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tbArea.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.mnuCenter.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.BackColor = System.Drawing.Color.Silver
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        resources.ApplyResources(Me.SplitContainer1.Panel1, "SplitContainer1.Panel1")
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.SystemColors.MenuBar
        Me.SplitContainer1.Panel1.Controls.Add(Me.lvwClientHistory)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
        '
        'SplitContainer1.Panel2
        '
        resources.ApplyResources(Me.SplitContainer1.Panel2, "SplitContainer1.Panel2")
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.SystemColors.MenuBar
        Me.SplitContainer1.Panel2.Controls.Add(Me.tbClients)
        '
        'lvwClientHistory
        '
        resources.ApplyResources(Me.lvwClientHistory, "lvwClientHistory")
        Me.lvwClientHistory.AllowDrop = True
        Me.lvwClientHistory.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwClientHistory.BackgroundTextX = 5
        Me.lvwClientHistory.BackgroundTextY = 50
        Me.lvwClientHistory.BCObjectUIO = Nothing
        Me.lvwClientHistory.DependentRowContextMenuStrip = Nothing
        Me.lvwClientHistory.DependentRowForingKey = Nothing
        Me.lvwClientHistory.DependentTableName = Nothing
        Me.lvwClientHistory.FullRowSelect = True
        Me.lvwClientHistory.GridLines = True
        Me.lvwClientHistory.HideSelection = False
        Me.lvwClientHistory.Name = "lvwClientHistory"
        Me.lvwClientHistory.RowKey = Nothing
        Me.lvwClientHistory.UseCompatibleStateImageBehavior = False
        Me.lvwClientHistory.View = System.Windows.Forms.View.Details
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.txtSClient)
        Me.GroupBox1.Controls.Add(Me.dtpValidTo)
        Me.GroupBox1.Controls.Add(Me.dtpValidFrom)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'txtSClient
        '
        resources.ApplyResources(Me.txtSClient, "txtSClient")
        Me.txtSClient.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.INHERIT
        Me.txtSClient.AllowNull = True
        Me.txtSClient.AutoComplete = False
        Me.txtSClient.AutoCompleteProcedure = ""
        Me.txtSClient.BCObjectUIO = Nothing
        Me.txtSClient.BindingObjectID = Nothing
        Me.txtSClient.BindingObjectIDDefault = Nothing
        Me.txtSClient.BindingObjectOID = ""
        Me.txtSClient.ColumnName = "ParentId"
        Me.txtSClient.ControlToAdjusting = Nothing
        Me.txtSClient.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSClient.HierarchyStartOIDR = Nothing
        Me.txtSClient.IsValid = True
        Me.txtSClient.MultiObject = False
        Me.txtSClient.Name = "txtSClient"
        Me.txtSClient.NewObjectCloseAfterSave = True
        Me.txtSClient.NewObjectCreateEnable = False
        Me.txtSClient.Objects = Nothing
        Me.txtSClient.ParentControl = Nothing
        Me.txtSClient.SelectedObject = Nothing
        Me.txtSClient.SelectedRow = Nothing
        Me.txtSClient.SelectEnable = True
        Me.txtSClient.SelectType = BCViews.txtSelect.enumTxtSelectType.StringSelect
        Me.txtSClient.ShowButtonAdd = False
        Me.txtSClient.ShowButtonClear = True
        Me.txtSClient.ShowButtonSelect = True
        Me.txtSClient.ShowCheckBox = False
        Me.txtSClient.ShowFullPath = False
        Me.txtSClient.ShowLabel = True
        Me.txtSClient.SQLCommandParameters = Nothing
        Me.txtSClient.SQLCommandText = Nothing
        '
        'dtpValidTo
        '
        resources.ApplyResources(Me.dtpValidTo, "dtpValidTo")
        Me.dtpValidTo.BindingDateValue = Nothing
        Me.dtpValidTo.Checked = True
        Me.dtpValidTo.ConnectedBCDateType = BCViews.enumConnectedBCDateType.UP
        Me.dtpValidTo.ConnectedDTP = Me.dtpValidFrom
        Me.dtpValidTo.CustomFormat = Nothing
        Me.dtpValidTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpValidTo.LabelTextType = BCViews.enumLabelTextType.ByText
        Me.dtpValidTo.Name = "dtpValidTo"
        Me.dtpValidTo.Value = New Date(2013, 11, 6, 17, 3, 2, 263)
        '
        'dtpValidFrom
        '
        resources.ApplyResources(Me.dtpValidFrom, "dtpValidFrom")
        Me.dtpValidFrom.BindingDateValue = Nothing
        Me.dtpValidFrom.Checked = True
        Me.dtpValidFrom.ConnectedBCDateType = BCViews.enumConnectedBCDateType.DOWN
        Me.dtpValidFrom.ConnectedDTP = Me.dtpValidTo
        Me.dtpValidFrom.CustomFormat = Nothing
        Me.dtpValidFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpValidFrom.LabelTextType = BCViews.enumLabelTextType.ByText
        Me.dtpValidFrom.Name = "dtpValidFrom"
        Me.dtpValidFrom.Value = New Date(2013, 11, 6, 17, 3, 2, 265)
        '
        'tbClients
        '
        resources.ApplyResources(Me.tbClients, "tbClients")
        Me.tbClients.Controls.Add(Me.TabPage3)
        Me.tbClients.Controls.Add(Me.TabPage4)
        Me.tbClients.Name = "tbClients"
        Me.tbClients.SelectedIndex = 0
        '
        'TabPage3
        '
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Controls.Add(Me.lvwClientHistoryDetails)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'lvwClientHistoryDetails
        '
        resources.ApplyResources(Me.lvwClientHistoryDetails, "lvwClientHistoryDetails")
        Me.lvwClientHistoryDetails.AllowDrop = True
        Me.lvwClientHistoryDetails.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwClientHistoryDetails.BackgroundTextX = 5
        Me.lvwClientHistoryDetails.BackgroundTextY = 50
        Me.lvwClientHistoryDetails.BCObjectUIO = Nothing
        Me.lvwClientHistoryDetails.DependentRowContextMenuStrip = Nothing
        Me.lvwClientHistoryDetails.DependentRowForingKey = Nothing
        Me.lvwClientHistoryDetails.DependentTableName = Nothing
        Me.lvwClientHistoryDetails.FullRowSelect = True
        Me.lvwClientHistoryDetails.GridLines = True
        Me.lvwClientHistoryDetails.HideSelection = False
        Me.lvwClientHistoryDetails.Name = "lvwClientHistoryDetails"
        Me.lvwClientHistoryDetails.RowKey = Nothing
        Me.lvwClientHistoryDetails.UseCompatibleStateImageBehavior = False
        Me.lvwClientHistoryDetails.View = System.Windows.Forms.View.Details
        '
        'TabPage4
        '
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.Controls.Add(Me.lvwClientAreaDetails)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'lvwClientAreaDetails
        '
        resources.ApplyResources(Me.lvwClientAreaDetails, "lvwClientAreaDetails")
        Me.lvwClientAreaDetails.AllowDrop = True
        Me.lvwClientAreaDetails.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwClientAreaDetails.BackgroundTextX = 5
        Me.lvwClientAreaDetails.BackgroundTextY = 50
        Me.lvwClientAreaDetails.BCObjectUIO = Nothing
        Me.lvwClientAreaDetails.DependentRowContextMenuStrip = Nothing
        Me.lvwClientAreaDetails.DependentRowForingKey = Nothing
        Me.lvwClientAreaDetails.DependentTableName = Nothing
        Me.lvwClientAreaDetails.FullRowSelect = True
        Me.lvwClientAreaDetails.GridLines = True
        Me.lvwClientAreaDetails.HideSelection = False
        Me.lvwClientAreaDetails.Name = "lvwClientAreaDetails"
        Me.lvwClientAreaDetails.RowKey = Nothing
        Me.lvwClientAreaDetails.UseCompatibleStateImageBehavior = False
        Me.lvwClientAreaDetails.View = System.Windows.Forms.View.Details
        '
        'SplitContainer2
        '
        resources.ApplyResources(Me.SplitContainer2, "SplitContainer2")
        Me.SplitContainer2.BackColor = System.Drawing.Color.Silver
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        resources.ApplyResources(Me.SplitContainer2.Panel1, "SplitContainer2.Panel1")
        Me.SplitContainer2.Panel1.BackColor = System.Drawing.SystemColors.MenuBar
        Me.SplitContainer2.Panel1.Controls.Add(Me.lvwAreaHistory)
        Me.SplitContainer2.Panel1.Controls.Add(Me.GroupBox2)
        '
        'SplitContainer2.Panel2
        '
        resources.ApplyResources(Me.SplitContainer2.Panel2, "SplitContainer2.Panel2")
        Me.SplitContainer2.Panel2.BackColor = System.Drawing.SystemColors.MenuBar
        Me.SplitContainer2.Panel2.Controls.Add(Me.tbArea)
        '
        'lvwAreaHistory
        '
        resources.ApplyResources(Me.lvwAreaHistory, "lvwAreaHistory")
        Me.lvwAreaHistory.AllowDrop = True
        Me.lvwAreaHistory.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwAreaHistory.BackgroundTextX = 5
        Me.lvwAreaHistory.BackgroundTextY = 50
        Me.lvwAreaHistory.BCObjectUIO = Nothing
        Me.lvwAreaHistory.DependentRowContextMenuStrip = Nothing
        Me.lvwAreaHistory.DependentRowForingKey = Nothing
        Me.lvwAreaHistory.DependentTableName = Nothing
        Me.lvwAreaHistory.FullRowSelect = True
        Me.lvwAreaHistory.GridLines = True
        Me.lvwAreaHistory.HideSelection = False
        Me.lvwAreaHistory.Name = "lvwAreaHistory"
        Me.lvwAreaHistory.RowKey = Nothing
        Me.lvwAreaHistory.UseCompatibleStateImageBehavior = False
        Me.lvwAreaHistory.View = System.Windows.Forms.View.Details
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.txtSStreet)
        Me.GroupBox2.Controls.Add(Me.dtpAreaTo)
        Me.GroupBox2.Controls.Add(Me.dtpAreaFrom)
        Me.GroupBox2.Controls.Add(Me.txtSRegions)
        Me.GroupBox2.Controls.Add(Me.txtSEldership)
        Me.GroupBox2.Controls.Add(Me.txtSMunicipality)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'txtSStreet
        '
        resources.ApplyResources(Me.txtSStreet, "txtSStreet")
        Me.txtSStreet.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.INHERIT
        Me.txtSStreet.AllowNull = True
        Me.txtSStreet.AutoComplete = False
        Me.txtSStreet.AutoCompleteProcedure = ""
        Me.txtSStreet.BCObjectUIO = Nothing
        Me.txtSStreet.BindingObjectID = Nothing
        Me.txtSStreet.BindingObjectIDDefault = Nothing
        Me.txtSStreet.BindingObjectOID = ""
        Me.txtSStreet.ColumnName = "ParentId"
        Me.txtSStreet.ControlToAdjusting = Nothing
        Me.txtSStreet.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSStreet.HierarchyStartOIDR = Nothing
        Me.txtSStreet.IsValid = True
        Me.txtSStreet.MultiObject = False
        Me.txtSStreet.Name = "txtSStreet"
        Me.txtSStreet.NewObjectCloseAfterSave = True
        Me.txtSStreet.NewObjectCreateEnable = False
        Me.txtSStreet.Objects = Nothing
        Me.txtSStreet.ParentControl = Nothing
        Me.txtSStreet.SelectedObject = Nothing
        Me.txtSStreet.SelectedRow = Nothing
        Me.txtSStreet.SelectEnable = True
        Me.txtSStreet.SelectType = BCViews.txtSelect.enumTxtSelectType.StringSelect
        Me.txtSStreet.ShowButtonAdd = False
        Me.txtSStreet.ShowButtonClear = True
        Me.txtSStreet.ShowButtonSelect = True
        Me.txtSStreet.ShowCheckBox = False
        Me.txtSStreet.ShowFullPath = False
        Me.txtSStreet.ShowLabel = True
        Me.txtSStreet.SQLCommandParameters = Nothing
        Me.txtSStreet.SQLCommandText = Nothing
        '
        'dtpAreaTo
        '
        resources.ApplyResources(Me.dtpAreaTo, "dtpAreaTo")
        Me.dtpAreaTo.BindingDateValue = Nothing
        Me.dtpAreaTo.Checked = True
        Me.dtpAreaTo.ConnectedBCDateType = BCViews.enumConnectedBCDateType.UP
        Me.dtpAreaTo.ConnectedDTP = Me.dtpAreaFrom
        Me.dtpAreaTo.CustomFormat = Nothing
        Me.dtpAreaTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpAreaTo.LabelTextType = BCViews.enumLabelTextType.ByText
        Me.dtpAreaTo.Name = "dtpAreaTo"
        Me.dtpAreaTo.Value = New Date(2013, 11, 6, 17, 3, 2, 388)
        '
        'dtpAreaFrom
        '
        resources.ApplyResources(Me.dtpAreaFrom, "dtpAreaFrom")
        Me.dtpAreaFrom.BindingDateValue = Nothing
        Me.dtpAreaFrom.Checked = True
        Me.dtpAreaFrom.ConnectedBCDateType = BCViews.enumConnectedBCDateType.DOWN
        Me.dtpAreaFrom.ConnectedDTP = Me.dtpAreaTo
        Me.dtpAreaFrom.CustomFormat = Nothing
        Me.dtpAreaFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpAreaFrom.LabelTextType = BCViews.enumLabelTextType.ByText
        Me.dtpAreaFrom.Name = "dtpAreaFrom"
        Me.dtpAreaFrom.Value = New Date(2013, 11, 6, 17, 3, 2, 390)
        '
        'txtSRegions
        '
        resources.ApplyResources(Me.txtSRegions, "txtSRegions")
        Me.txtSRegions.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.INHERIT
        Me.txtSRegions.AllowNull = True
        Me.txtSRegions.AutoComplete = False
        Me.txtSRegions.AutoCompleteProcedure = ""
        Me.txtSRegions.BCObjectUIO = Nothing
        Me.txtSRegions.BindingObjectID = Nothing
        Me.txtSRegions.BindingObjectIDDefault = Nothing
        Me.txtSRegions.BindingObjectOID = ""
        Me.txtSRegions.ColumnName = "ParentId"
        Me.txtSRegions.ControlToAdjusting = Nothing
        Me.txtSRegions.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSRegions.HierarchyStartOIDR = Nothing
        Me.txtSRegions.IsValid = True
        Me.txtSRegions.MultiObject = False
        Me.txtSRegions.Name = "txtSRegions"
        Me.txtSRegions.NewObjectCloseAfterSave = True
        Me.txtSRegions.NewObjectCreateEnable = False
        Me.txtSRegions.Objects = Nothing
        Me.txtSRegions.ParentControl = Nothing
        Me.txtSRegions.SelectedObject = Nothing
        Me.txtSRegions.SelectedRow = Nothing
        Me.txtSRegions.SelectEnable = True
        Me.txtSRegions.SelectType = BCViews.txtSelect.enumTxtSelectType.StringSelect
        Me.txtSRegions.ShowButtonAdd = False
        Me.txtSRegions.ShowButtonClear = True
        Me.txtSRegions.ShowButtonSelect = True
        Me.txtSRegions.ShowCheckBox = False
        Me.txtSRegions.ShowFullPath = False
        Me.txtSRegions.ShowLabel = True
        Me.txtSRegions.SQLCommandParameters = Nothing
        Me.txtSRegions.SQLCommandText = Nothing
        '
        'txtSEldership
        '
        resources.ApplyResources(Me.txtSEldership, "txtSEldership")
        Me.txtSEldership.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.INHERIT
        Me.txtSEldership.AllowNull = True
        Me.txtSEldership.AutoComplete = False
        Me.txtSEldership.AutoCompleteProcedure = ""
        Me.txtSEldership.BCObjectUIO = Nothing
        Me.txtSEldership.BindingObjectID = Nothing
        Me.txtSEldership.BindingObjectIDDefault = Nothing
        Me.txtSEldership.BindingObjectOID = ""
        Me.txtSEldership.ColumnName = "ParentId"
        Me.txtSEldership.ControlToAdjusting = Nothing
        Me.txtSEldership.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSEldership.HierarchyStartOIDR = Nothing
        Me.txtSEldership.IsValid = True
        Me.txtSEldership.MultiObject = False
        Me.txtSEldership.Name = "txtSEldership"
        Me.txtSEldership.NewObjectCloseAfterSave = True
        Me.txtSEldership.NewObjectCreateEnable = False
        Me.txtSEldership.Objects = Nothing
        Me.txtSEldership.ParentControl = Nothing
        Me.txtSEldership.SelectedObject = Nothing
        Me.txtSEldership.SelectedRow = Nothing
        Me.txtSEldership.SelectEnable = True
        Me.txtSEldership.SelectType = BCViews.txtSelect.enumTxtSelectType.StringSelect
        Me.txtSEldership.ShowButtonAdd = False
        Me.txtSEldership.ShowButtonClear = True
        Me.txtSEldership.ShowButtonSelect = True
        Me.txtSEldership.ShowCheckBox = False
        Me.txtSEldership.ShowFullPath = False
        Me.txtSEldership.ShowLabel = True
        Me.txtSEldership.SQLCommandParameters = Nothing
        Me.txtSEldership.SQLCommandText = Nothing
        '
        'txtSMunicipality
        '
        resources.ApplyResources(Me.txtSMunicipality, "txtSMunicipality")
        Me.txtSMunicipality.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.INHERIT
        Me.txtSMunicipality.AllowNull = True
        Me.txtSMunicipality.AutoComplete = False
        Me.txtSMunicipality.AutoCompleteProcedure = ""
        Me.txtSMunicipality.BCObjectUIO = Nothing
        Me.txtSMunicipality.BindingObjectID = Nothing
        Me.txtSMunicipality.BindingObjectIDDefault = Nothing
        Me.txtSMunicipality.BindingObjectOID = ""
        Me.txtSMunicipality.ColumnName = "ParentId"
        Me.txtSMunicipality.ControlToAdjusting = Nothing
        Me.txtSMunicipality.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSMunicipality.HierarchyStartOIDR = Nothing
        Me.txtSMunicipality.IsValid = True
        Me.txtSMunicipality.MultiObject = False
        Me.txtSMunicipality.Name = "txtSMunicipality"
        Me.txtSMunicipality.NewObjectCloseAfterSave = True
        Me.txtSMunicipality.NewObjectCreateEnable = False
        Me.txtSMunicipality.Objects = Nothing
        Me.txtSMunicipality.ParentControl = Nothing
        Me.txtSMunicipality.SelectedObject = Nothing
        Me.txtSMunicipality.SelectedRow = Nothing
        Me.txtSMunicipality.SelectEnable = True
        Me.txtSMunicipality.SelectType = BCViews.txtSelect.enumTxtSelectType.StringSelect
        Me.txtSMunicipality.ShowButtonAdd = False
        Me.txtSMunicipality.ShowButtonClear = True
        Me.txtSMunicipality.ShowButtonSelect = True
        Me.txtSMunicipality.ShowCheckBox = False
        Me.txtSMunicipality.ShowFullPath = False
        Me.txtSMunicipality.ShowLabel = True
        Me.txtSMunicipality.SQLCommandParameters = Nothing
        Me.txtSMunicipality.SQLCommandText = Nothing
        '
        'tbArea
        '
        resources.ApplyResources(Me.tbArea, "tbArea")
        Me.tbArea.Controls.Add(Me.TabPage5)
        Me.tbArea.Controls.Add(Me.TabPage6)
        Me.tbArea.Controls.Add(Me.TabPage7)
        Me.tbArea.Name = "tbArea"
        Me.tbArea.SelectedIndex = 0
        '
        'TabPage5
        '
        resources.ApplyResources(Me.TabPage5, "TabPage5")
        Me.TabPage5.Controls.Add(Me.lvwAreaDetails)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'lvwAreaDetails
        '
        resources.ApplyResources(Me.lvwAreaDetails, "lvwAreaDetails")
        Me.lvwAreaDetails.AllowDrop = True
        Me.lvwAreaDetails.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwAreaDetails.BackgroundTextX = 5
        Me.lvwAreaDetails.BackgroundTextY = 50
        Me.lvwAreaDetails.BCObjectUIO = Nothing
        Me.lvwAreaDetails.DependentRowContextMenuStrip = Nothing
        Me.lvwAreaDetails.DependentRowForingKey = Nothing
        Me.lvwAreaDetails.DependentTableName = Nothing
        Me.lvwAreaDetails.FullRowSelect = True
        Me.lvwAreaDetails.GridLines = True
        Me.lvwAreaDetails.HideSelection = False
        Me.lvwAreaDetails.Name = "lvwAreaDetails"
        Me.lvwAreaDetails.RowKey = Nothing
        Me.lvwAreaDetails.UseCompatibleStateImageBehavior = False
        Me.lvwAreaDetails.View = System.Windows.Forms.View.Details
        '
        'TabPage6
        '
        resources.ApplyResources(Me.TabPage6, "TabPage6")
        Me.TabPage6.Controls.Add(Me.lvwAreaTaxes)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'lvwAreaTaxes
        '
        resources.ApplyResources(Me.lvwAreaTaxes, "lvwAreaTaxes")
        Me.lvwAreaTaxes.AllowDrop = True
        Me.lvwAreaTaxes.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwAreaTaxes.BackgroundTextX = 5
        Me.lvwAreaTaxes.BackgroundTextY = 50
        Me.lvwAreaTaxes.BCObjectUIO = Nothing
        Me.lvwAreaTaxes.DependentRowContextMenuStrip = Nothing
        Me.lvwAreaTaxes.DependentRowForingKey = Nothing
        Me.lvwAreaTaxes.DependentTableName = Nothing
        Me.lvwAreaTaxes.FullRowSelect = True
        Me.lvwAreaTaxes.GridLines = True
        Me.lvwAreaTaxes.HideSelection = False
        Me.lvwAreaTaxes.Name = "lvwAreaTaxes"
        Me.lvwAreaTaxes.RowKey = Nothing
        Me.lvwAreaTaxes.UseCompatibleStateImageBehavior = False
        Me.lvwAreaTaxes.View = System.Windows.Forms.View.Details
        '
        'TabPage7
        '
        resources.ApplyResources(Me.TabPage7, "TabPage7")
        Me.TabPage7.Controls.Add(Me.lvwAreaClients)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'lvwAreaClients
        '
        resources.ApplyResources(Me.lvwAreaClients, "lvwAreaClients")
        Me.lvwAreaClients.AllowDrop = True
        Me.lvwAreaClients.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwAreaClients.BackgroundTextX = 5
        Me.lvwAreaClients.BackgroundTextY = 50
        Me.lvwAreaClients.BCObjectUIO = Nothing
        Me.lvwAreaClients.DependentRowContextMenuStrip = Nothing
        Me.lvwAreaClients.DependentRowForingKey = Nothing
        Me.lvwAreaClients.DependentTableName = Nothing
        Me.lvwAreaClients.FullRowSelect = True
        Me.lvwAreaClients.GridLines = True
        Me.lvwAreaClients.HideSelection = False
        Me.lvwAreaClients.Name = "lvwAreaClients"
        Me.lvwAreaClients.RowKey = Nothing
        Me.lvwAreaClients.UseCompatibleStateImageBehavior = False
        Me.lvwAreaClients.View = System.Windows.Forms.View.Details
        '
        'btnFill
        '
        resources.ApplyResources(Me.btnFill, "btnFill")
        Me.btnFill.Name = "btnFill"
        Me.btnFill.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage8
        '
        resources.ApplyResources(Me.TabPage8, "TabPage8")
        Me.TabPage8.Controls.Add(Me.lvwHistoryCenter)
        Me.TabPage8.Controls.Add(Me.GroupBox3)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'lvwHistoryCenter
        '
        resources.ApplyResources(Me.lvwHistoryCenter, "lvwHistoryCenter")
        Me.lvwHistoryCenter.AllowDrop = True
        Me.lvwHistoryCenter.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwHistoryCenter.BackgroundTextX = 5
        Me.lvwHistoryCenter.BackgroundTextY = 50
        Me.lvwHistoryCenter.BCObjectUIO = Nothing
        Me.lvwHistoryCenter.DependentRowContextMenuStrip = Nothing
        Me.lvwHistoryCenter.DependentRowForingKey = Nothing
        Me.lvwHistoryCenter.DependentTableName = Nothing
        Me.lvwHistoryCenter.EnableMenuToDeskTop = True
        Me.lvwHistoryCenter.FullRowSelect = True
        Me.lvwHistoryCenter.GridLines = True
        Me.lvwHistoryCenter.HideSelection = False
        Me.lvwHistoryCenter.Name = "lvwHistoryCenter"
        Me.lvwHistoryCenter.RowKey = Nothing
        Me.lvwHistoryCenter.UseCompatibleStateImageBehavior = False
        Me.lvwHistoryCenter.View = System.Windows.Forms.View.Details
        '
        'GroupBox3
        '
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Controls.Add(Me.CntlPanel)
        Me.GroupBox3.Controls.Add(Me.txtSUser)
        Me.GroupBox3.Controls.Add(Me.dtpTo)
        Me.GroupBox3.Controls.Add(Me.dtpFrom)
        Me.GroupBox3.Controls.Add(Me.cmbSelectType)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'CntlPanel
        '
        resources.ApplyResources(Me.CntlPanel, "CntlPanel")
        Me.CntlPanel.Name = "CntlPanel"
        '
        'txtSUser
        '
        resources.ApplyResources(Me.txtSUser, "txtSUser")
        Me.txtSUser.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.INHERIT
        Me.txtSUser.AllowNull = True
        Me.txtSUser.AutoComplete = False
        Me.txtSUser.AutoCompleteProcedure = ""
        Me.txtSUser.BCObjectUIO = Nothing
        Me.txtSUser.BindingObjectID = Nothing
        Me.txtSUser.BindingObjectIDDefault = Nothing
        Me.txtSUser.BindingObjectOID = ""
        Me.txtSUser.ColumnName = "ParentId"
        Me.txtSUser.ControlToAdjusting = Nothing
        Me.txtSUser.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSUser.HierarchyStartOIDR = Nothing
        Me.txtSUser.IsValid = True
        Me.txtSUser.MultiObject = False
        Me.txtSUser.Name = "txtSUser"
        Me.txtSUser.NewObjectCloseAfterSave = True
        Me.txtSUser.NewObjectCreateEnable = False
        Me.txtSUser.Objects = Nothing
        Me.txtSUser.ParentControl = Me
        Me.txtSUser.SelectedObject = Nothing
        Me.txtSUser.SelectedRow = Nothing
        Me.txtSUser.SelectEnable = True
        Me.txtSUser.SelectType = BCViews.txtSelect.enumTxtSelectType.StringSelect
        Me.txtSUser.ShowButtonAdd = False
        Me.txtSUser.ShowButtonClear = True
        Me.txtSUser.ShowButtonSelect = True
        Me.txtSUser.ShowCheckBox = False
        Me.txtSUser.ShowFullPath = False
        Me.txtSUser.ShowLabel = True
        Me.txtSUser.SQLCommandParameters = Nothing
        Me.txtSUser.SQLCommandText = Nothing
        '
        'dtpTo
        '
        resources.ApplyResources(Me.dtpTo, "dtpTo")
        Me.dtpTo.BindingDateValue = Nothing
        Me.dtpTo.Checked = True
        Me.dtpTo.ConnectedBCDateType = BCViews.enumConnectedBCDateType.UP
        Me.dtpTo.ConnectedDTP = Me.dtpFrom
        Me.dtpTo.CustomFormat = Nothing
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpTo.LabelTextType = BCViews.enumLabelTextType.ByText
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Value = New Date(2013, 11, 6, 17, 3, 2, 528)
        '
        'dtpFrom
        '
        resources.ApplyResources(Me.dtpFrom, "dtpFrom")
        Me.dtpFrom.BindingDateValue = Nothing
        Me.dtpFrom.Checked = True
        Me.dtpFrom.ConnectedBCDateType = BCViews.enumConnectedBCDateType.DOWN
        Me.dtpFrom.ConnectedDTP = Me.dtpTo
        Me.dtpFrom.CustomFormat = Nothing
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFrom.LabelTextType = BCViews.enumLabelTextType.ByText
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Value = New Date(2013, 11, 6, 17, 3, 2, 531)
        '
        'cmbSelectType
        '
        resources.ApplyResources(Me.cmbSelectType, "cmbSelectType")
        Me.cmbSelectType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSelectType.FormattingEnabled = True
        Me.cmbSelectType.Items.AddRange(New Object() {resources.GetString("cmbSelectType.Items"), resources.GetString("cmbSelectType.Items1"), resources.GetString("cmbSelectType.Items2"), resources.GetString("cmbSelectType.Items3")})
        Me.cmbSelectType.Name = "cmbSelectType"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'TabPage1
        '
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.BackColor = System.Drawing.SystemColors.MenuBar
        Me.TabPage1.Controls.Add(Me.SplitContainer1)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.BackColor = System.Drawing.SystemColors.MenuBar
        Me.TabPage2.Controls.Add(Me.SplitContainer2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'mnuCenter
        '
        resources.ApplyResources(Me.mnuCenter, "mnuCenter")
        Me.mnuCenter.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCenterToDeskTop})
        Me.mnuCenter.Name = "mnuCenter"
        '
        'mnuCenterToDeskTop
        '
        resources.ApplyResources(Me.mnuCenterToDeskTop, "mnuCenterToDeskTop")
        Me.mnuCenterToDeskTop.Name = "mnuCenterToDeskTop"
        '
        'frmHistoryCenter
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnFill)
        Me.Name = "frmHistoryCenter"
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnFill, 0)
        Me.Controls.SetChildIndex(Me.TabControl1, 0)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.tbClients.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.tbArea.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.mnuCenter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnFill As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents lvwClientHistory As BCBaseViews.BCListView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpValidTo As BCViews.BCDate
    Friend WithEvents dtpValidFrom As BCViews.BCDate
    Friend WithEvents txtSClient As BCViews.txtSelect
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSStreet As BCViews.txtSelect
    Friend WithEvents dtpAreaTo As BCViews.BCDate
    Friend WithEvents dtpAreaFrom As BCViews.BCDate
    Friend WithEvents txtSRegions As BCViews.txtSelect
    Friend WithEvents txtSEldership As BCViews.txtSelect
    Friend WithEvents txtSMunicipality As BCViews.txtSelect
    Friend WithEvents lvwAreaHistory As BCBaseViews.BCListView
    Friend WithEvents tbClients As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents lvwClientHistoryDetails As BCBaseViews.BCListView
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents lvwClientAreaDetails As BCBaseViews.BCListView
    Friend WithEvents tbArea As System.Windows.Forms.TabControl
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents lvwAreaDetails As BCBaseViews.BCListView
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents lvwAreaTaxes As BCBaseViews.BCListView
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents lvwAreaClients As BCBaseViews.BCListView
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpFrom As BCViews.BCDate
    Friend WithEvents cmbSelectType As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSUser As BCViews.txtSelect
    Friend WithEvents dtpTo As BCViews.BCDate
    Friend WithEvents CntlPanel As System.Windows.Forms.Panel
    Friend WithEvents lvwHistoryCenter As BCBaseViews.BCListView
    Friend WithEvents mnuCenter As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCenterToDeskTop As System.Windows.Forms.ToolStripMenuItem
End Class
