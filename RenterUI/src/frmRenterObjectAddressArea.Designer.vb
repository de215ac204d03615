<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRenterObjectAddressArea
  Inherits BCViews.BCBaseUC

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRenterObjectAddressArea))
    Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
    Me.GroupBox2 = New System.Windows.Forms.GroupBox
    Me.rbTaxByClientAll = New System.Windows.Forms.RadioButton
    Me.rbTaxByClientOnlyValid = New System.Windows.Forms.RadioButton
    Me.lvwTaxByClient = New BCBaseViews.BCListView(Me.components)
    Me.ColumnHeader41 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader31 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader42 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader32 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader33 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader34 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader35 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader36 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader37 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader38 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader39 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader40 = New System.Windows.Forms.ColumnHeader
    Me.mnuClients = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.mnuNewClient = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuNewTaxFromClient = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
    Me.mnuNewClientWithClose = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuNewClientWithTax = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
    Me.mnuToDesktopClient = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuEditClient = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
    Me.mnuClientCancel = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
    Me.mnuDeleteClient = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuTaxes = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.mnuNewTax = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuNewTaxFromOther = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuChangeTax = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
    Me.mnuNewTaxBuilding = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
    Me.mnuNewGroup = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
    Me.mnuToDesktopTax = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuEditTax = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
    Me.mnuCancelTax = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
    Me.mnuDeleteTax = New System.Windows.Forms.ToolStripMenuItem
    Me.dtpDateTaxByClient = New BCViews.BCDate
    Me.btnTaxByClient_Refresh = New BCViews.BCButton
    Me.GroupBox4 = New System.Windows.Forms.GroupBox
    Me.lvwRegistredPersons = New BCBaseViews.BCListView(Me.components)
    Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader15 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader16 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader17 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader27 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader28 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader29 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader30 = New System.Windows.Forms.ColumnHeader
    Me.mnuRegisteregPerson = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.mnuNewPerson = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuEditPerson = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
    Me.mnuDeletePerson = New System.Windows.Forms.ToolStripMenuItem
    Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
    Me.lvwGroupHistory = New BCBaseViews.BCListView(Me.components)
    Me.ColumnHeader25 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader26 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader24 = New System.Windows.Forms.ColumnHeader
    Me.cmbTab = New System.Windows.Forms.ComboBox
    Me.Label6 = New System.Windows.Forms.Label
    Me.lvwHistory = New BCBaseViews.BCListView(Me.components)
    Me.tabMain = New System.Windows.Forms.TabControl
    Me.TabPage1 = New System.Windows.Forms.TabPage
    Me.btnNoAcion = New System.Windows.Forms.Button
    Me.lblAction = New System.Windows.Forms.Label
    Me.btnActions = New System.Windows.Forms.Button
    Me.txtKadastrasInfo = New System.Windows.Forms.TextBox
    Me.mnuKadastras = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.mnuKadastrasShow = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuKadastrasCreate = New System.Windows.Forms.ToolStripMenuItem
    Me.Label9 = New System.Windows.Forms.Label
    Me.Label8 = New System.Windows.Forms.Label
    Me.txtSDestination = New BCViews.txtSelect
    Me.dtpValidFrom = New BCViews.BCDate
    Me.dtpValidTo = New BCViews.BCDate
    Me.lblKadastras1 = New System.Windows.Forms.Label
    Me.txtCommonArea = New BCBaseViews.BCTextBox(Me.components)
    Me.txtClientArea = New BCBaseViews.BCTextBox(Me.components)
    Me.txtValidToDescription = New BCBaseViews.BCTextBox(Me.components)
    Me.txtDescription = New BCBaseViews.BCTextBox(Me.components)
    Me.txtNumber = New BCBaseViews.BCTextBox(Me.components)
    Me.Label4 = New System.Windows.Forms.Label
    Me.Label3 = New System.Windows.Forms.Label
    Me.Label5 = New System.Windows.Forms.Label
    Me.Label1 = New System.Windows.Forms.Label
    Me.Label2 = New System.Windows.Forms.Label
    Me.TabPage2 = New System.Windows.Forms.TabPage
    Me.tbpHistory = New System.Windows.Forms.TabPage
    Me.Label7 = New System.Windows.Forms.Label
    Me.txtBuilding = New BCBaseViews.BCTextBox(Me.components)
    Me.mnuKadastrasLink = New System.Windows.Forms.ToolStripMenuItem
    Me.SplitContainer2.Panel1.SuspendLayout()
    Me.SplitContainer2.Panel2.SuspendLayout()
    Me.SplitContainer2.SuspendLayout()
    Me.GroupBox2.SuspendLayout()
    Me.mnuClients.SuspendLayout()
    Me.mnuTaxes.SuspendLayout()
    Me.GroupBox4.SuspendLayout()
    Me.mnuRegisteregPerson.SuspendLayout()
    Me.SplitContainer1.Panel1.SuspendLayout()
    Me.SplitContainer1.Panel2.SuspendLayout()
    Me.SplitContainer1.SuspendLayout()
    Me.tabMain.SuspendLayout()
    Me.TabPage1.SuspendLayout()
    Me.mnuKadastras.SuspendLayout()
    Me.TabPage2.SuspendLayout()
    Me.tbpHistory.SuspendLayout()
    Me.SuspendLayout()
    '
    'btnClose
    '
    resources.ApplyResources(Me.btnClose, "btnClose")
    '
    'btnNew
    '
    resources.ApplyResources(Me.btnNew, "btnNew")
    '
    'btnSave
    '
    resources.ApplyResources(Me.btnSave, "btnSave")
    '
    'btnCancel
    '
    resources.ApplyResources(Me.btnCancel, "btnCancel")
    '
    'SplitContainer2
    '
    resources.ApplyResources(Me.SplitContainer2, "SplitContainer2")
    Me.SplitContainer2.Name = "SplitContainer2"
    '
    'SplitContainer2.Panel1
    '
    Me.SplitContainer2.Panel1.Controls.Add(Me.GroupBox2)
    resources.ApplyResources(Me.SplitContainer2.Panel1, "SplitContainer2.Panel1")
    '
    'SplitContainer2.Panel2
    '
    Me.SplitContainer2.Panel2.Controls.Add(Me.GroupBox4)
    resources.ApplyResources(Me.SplitContainer2.Panel2, "SplitContainer2.Panel2")
    '
    'GroupBox2
    '
    Me.GroupBox2.Controls.Add(Me.rbTaxByClientAll)
    Me.GroupBox2.Controls.Add(Me.rbTaxByClientOnlyValid)
    Me.GroupBox2.Controls.Add(Me.lvwTaxByClient)
    Me.GroupBox2.Controls.Add(Me.dtpDateTaxByClient)
    Me.GroupBox2.Controls.Add(Me.btnTaxByClient_Refresh)
    resources.ApplyResources(Me.GroupBox2, "GroupBox2")
    Me.GroupBox2.Name = "GroupBox2"
    Me.GroupBox2.TabStop = False
    '
    'rbTaxByClientAll
    '
    resources.ApplyResources(Me.rbTaxByClientAll, "rbTaxByClientAll")
    Me.rbTaxByClientAll.Checked = True
    Me.rbTaxByClientAll.Name = "rbTaxByClientAll"
    Me.rbTaxByClientAll.TabStop = True
    Me.rbTaxByClientAll.UseVisualStyleBackColor = True
    '
    'rbTaxByClientOnlyValid
    '
    resources.ApplyResources(Me.rbTaxByClientOnlyValid, "rbTaxByClientOnlyValid")
    Me.rbTaxByClientOnlyValid.Name = "rbTaxByClientOnlyValid"
    Me.rbTaxByClientOnlyValid.UseVisualStyleBackColor = True
    '
    'lvwTaxByClient
    '
    Me.lvwTaxByClient.AllowDrop = True
    resources.ApplyResources(Me.lvwTaxByClient, "lvwTaxByClient")
    Me.lvwTaxByClient.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
    Me.lvwTaxByClient.BackgroundTextX = 5
    Me.lvwTaxByClient.BackgroundTextY = 50
    Me.lvwTaxByClient.BCObjectUIO = Nothing
    Me.lvwTaxByClient.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader41, Me.ColumnHeader31, Me.ColumnHeader42, Me.ColumnHeader32, Me.ColumnHeader33, Me.ColumnHeader34, Me.ColumnHeader35, Me.ColumnHeader36, Me.ColumnHeader37, Me.ColumnHeader38, Me.ColumnHeader39, Me.ColumnHeader40})
    Me.lvwTaxByClient.ContextMenuStrip = Me.mnuClients
    Me.lvwTaxByClient.DependentRowContextMenuStrip = Me.mnuTaxes
    Me.lvwTaxByClient.DependentRowForingKey = Nothing
    Me.lvwTaxByClient.DependentTableName = Nothing
    Me.lvwTaxByClient.FullRowSelect = True
    Me.lvwTaxByClient.GridLines = True
    Me.lvwTaxByClient.HideSelection = False
    Me.lvwTaxByClient.Name = "lvwTaxByClient"
    Me.lvwTaxByClient.RowKey = Nothing
    Me.lvwTaxByClient.UseCompatibleStateImageBehavior = False
    Me.lvwTaxByClient.View = System.Windows.Forms.View.Details
    '
    'ColumnHeader41
    '
    resources.ApplyResources(Me.ColumnHeader41, "ColumnHeader41")
    '
    'ColumnHeader31
    '
    resources.ApplyResources(Me.ColumnHeader31, "ColumnHeader31")
    '
    'ColumnHeader42
    '
    resources.ApplyResources(Me.ColumnHeader42, "ColumnHeader42")
    '
    'ColumnHeader32
    '
    resources.ApplyResources(Me.ColumnHeader32, "ColumnHeader32")
    '
    'ColumnHeader33
    '
    resources.ApplyResources(Me.ColumnHeader33, "ColumnHeader33")
    '
    'ColumnHeader34
    '
    resources.ApplyResources(Me.ColumnHeader34, "ColumnHeader34")
    '
    'ColumnHeader35
    '
    resources.ApplyResources(Me.ColumnHeader35, "ColumnHeader35")
    '
    'ColumnHeader36
    '
    resources.ApplyResources(Me.ColumnHeader36, "ColumnHeader36")
    '
    'ColumnHeader37
    '
    resources.ApplyResources(Me.ColumnHeader37, "ColumnHeader37")
    '
    'ColumnHeader38
    '
    resources.ApplyResources(Me.ColumnHeader38, "ColumnHeader38")
    '
    'ColumnHeader39
    '
    resources.ApplyResources(Me.ColumnHeader39, "ColumnHeader39")
    '
    'ColumnHeader40
    '
    resources.ApplyResources(Me.ColumnHeader40, "ColumnHeader40")
    '
    'mnuClients
    '
    Me.mnuClients.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewClient, Me.mnuNewTaxFromClient, Me.ToolStripSeparator9, Me.mnuNewClientWithClose, Me.mnuNewClientWithTax, Me.ToolStripSeparator8, Me.mnuToDesktopClient, Me.mnuEditClient, Me.ToolStripSeparator2, Me.mnuClientCancel, Me.ToolStripSeparator6, Me.mnuDeleteClient})
    Me.mnuClients.Name = "mnuClients"
    resources.ApplyResources(Me.mnuClients, "mnuClients")
    '
    'mnuNewClient
    '
    Me.mnuNewClient.Name = "mnuNewClient"
    resources.ApplyResources(Me.mnuNewClient, "mnuNewClient")
    '
    'mnuNewTaxFromClient
    '
    Me.mnuNewTaxFromClient.Name = "mnuNewTaxFromClient"
    resources.ApplyResources(Me.mnuNewTaxFromClient, "mnuNewTaxFromClient")
    '
    'ToolStripSeparator9
    '
    Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
    resources.ApplyResources(Me.ToolStripSeparator9, "ToolStripSeparator9")
    '
    'mnuNewClientWithClose
    '
    Me.mnuNewClientWithClose.Name = "mnuNewClientWithClose"
    resources.ApplyResources(Me.mnuNewClientWithClose, "mnuNewClientWithClose")
    '
    'mnuNewClientWithTax
    '
    Me.mnuNewClientWithTax.Name = "mnuNewClientWithTax"
    resources.ApplyResources(Me.mnuNewClientWithTax, "mnuNewClientWithTax")
    '
    'ToolStripSeparator8
    '
    Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
    resources.ApplyResources(Me.ToolStripSeparator8, "ToolStripSeparator8")
    '
    'mnuToDesktopClient
    '
    Me.mnuToDesktopClient.Name = "mnuToDesktopClient"
    resources.ApplyResources(Me.mnuToDesktopClient, "mnuToDesktopClient")
    '
    'mnuEditClient
    '
    Me.mnuEditClient.Name = "mnuEditClient"
    resources.ApplyResources(Me.mnuEditClient, "mnuEditClient")
    '
    'ToolStripSeparator2
    '
    Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
    resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
    '
    'mnuClientCancel
    '
    Me.mnuClientCancel.Name = "mnuClientCancel"
    resources.ApplyResources(Me.mnuClientCancel, "mnuClientCancel")
    '
    'ToolStripSeparator6
    '
    Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
    resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
    '
    'mnuDeleteClient
    '
    Me.mnuDeleteClient.Name = "mnuDeleteClient"
    resources.ApplyResources(Me.mnuDeleteClient, "mnuDeleteClient")
    '
    'mnuTaxes
    '
    Me.mnuTaxes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewTax, Me.mnuNewTaxFromOther, Me.mnuChangeTax, Me.ToolStripSeparator7, Me.mnuNewTaxBuilding, Me.ToolStripSeparator4, Me.mnuNewGroup, Me.ToolStripSeparator3, Me.mnuToDesktopTax, Me.mnuEditTax, Me.ToolStripSeparator1, Me.mnuCancelTax, Me.ToolStripSeparator5, Me.mnuDeleteTax})
    Me.mnuTaxes.Name = "mnuTaxes"
    resources.ApplyResources(Me.mnuTaxes, "mnuTaxes")
    '
    'mnuNewTax
    '
    Me.mnuNewTax.Name = "mnuNewTax"
    resources.ApplyResources(Me.mnuNewTax, "mnuNewTax")
    '
    'mnuNewTaxFromOther
    '
    Me.mnuNewTaxFromOther.Name = "mnuNewTaxFromOther"
    resources.ApplyResources(Me.mnuNewTaxFromOther, "mnuNewTaxFromOther")
    '
    'mnuChangeTax
    '
    Me.mnuChangeTax.Name = "mnuChangeTax"
    resources.ApplyResources(Me.mnuChangeTax, "mnuChangeTax")
    '
    'ToolStripSeparator7
    '
    Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
    resources.ApplyResources(Me.ToolStripSeparator7, "ToolStripSeparator7")
    '
    'mnuNewTaxBuilding
    '
    Me.mnuNewTaxBuilding.Name = "mnuNewTaxBuilding"
    resources.ApplyResources(Me.mnuNewTaxBuilding, "mnuNewTaxBuilding")
    '
    'ToolStripSeparator4
    '
    Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
    resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
    '
    'mnuNewGroup
    '
    Me.mnuNewGroup.Name = "mnuNewGroup"
    resources.ApplyResources(Me.mnuNewGroup, "mnuNewGroup")
    '
    'ToolStripSeparator3
    '
    Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
    resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
    '
    'mnuToDesktopTax
    '
    Me.mnuToDesktopTax.Name = "mnuToDesktopTax"
    resources.ApplyResources(Me.mnuToDesktopTax, "mnuToDesktopTax")
    '
    'mnuEditTax
    '
    Me.mnuEditTax.Name = "mnuEditTax"
    resources.ApplyResources(Me.mnuEditTax, "mnuEditTax")
    '
    'ToolStripSeparator1
    '
    Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
    resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
    '
    'mnuCancelTax
    '
    Me.mnuCancelTax.Name = "mnuCancelTax"
    resources.ApplyResources(Me.mnuCancelTax, "mnuCancelTax")
    '
    'ToolStripSeparator5
    '
    Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
    resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
    '
    'mnuDeleteTax
    '
    Me.mnuDeleteTax.Name = "mnuDeleteTax"
    resources.ApplyResources(Me.mnuDeleteTax, "mnuDeleteTax")
    '
    'dtpDateTaxByClient
    '
    Me.dtpDateTaxByClient.BindingDateValue = Nothing
    Me.dtpDateTaxByClient.Checked = True
    Me.dtpDateTaxByClient.ConnectedBCDateType = BCViews.enumConnectedBCDateType.None
    Me.dtpDateTaxByClient.ConnectedDTP = Nothing
    Me.dtpDateTaxByClient.CustomFormat = Nothing
    Me.dtpDateTaxByClient.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    resources.ApplyResources(Me.dtpDateTaxByClient, "dtpDateTaxByClient")
    Me.dtpDateTaxByClient.LabelTextType = BCViews.enumLabelTextType.EndDate
    Me.dtpDateTaxByClient.Name = "dtpDateTaxByClient"
    Me.dtpDateTaxByClient.Value = New Date(2012, 6, 28, 13, 39, 5, 56)
    '
    'btnTaxByClient_Refresh
    '
    Me.btnTaxByClient_Refresh.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.Refresh
    Me.btnTaxByClient_Refresh.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
    Me.btnTaxByClient_Refresh.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
    Me.btnTaxByClient_Refresh.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
    resources.ApplyResources(Me.btnTaxByClient_Refresh, "btnTaxByClient_Refresh")
    Me.btnTaxByClient_Refresh.Name = "btnTaxByClient_Refresh"
    Me.btnTaxByClient_Refresh.PenWidth = 2.0!
    Me.btnTaxByClient_Refresh.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
    Me.btnTaxByClient_Refresh.UseVisualStyleBackColor = True
    '
    'GroupBox4
    '
    Me.GroupBox4.Controls.Add(Me.lvwRegistredPersons)
    resources.ApplyResources(Me.GroupBox4, "GroupBox4")
    Me.GroupBox4.Name = "GroupBox4"
    Me.GroupBox4.TabStop = False
    '
    'lvwRegistredPersons
    '
    Me.lvwRegistredPersons.AllowDrop = True
    Me.lvwRegistredPersons.BackColor = System.Drawing.Color.White
    resources.ApplyResources(Me.lvwRegistredPersons, "lvwRegistredPersons")
    Me.lvwRegistredPersons.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
    Me.lvwRegistredPersons.BackgroundTextX = 5
    Me.lvwRegistredPersons.BackgroundTextY = 50
    Me.lvwRegistredPersons.BCObjectUIO = Nothing
    Me.lvwRegistredPersons.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader13, Me.ColumnHeader15, Me.ColumnHeader14, Me.ColumnHeader16, Me.ColumnHeader17, Me.ColumnHeader27, Me.ColumnHeader28, Me.ColumnHeader29, Me.ColumnHeader30})
    Me.lvwRegistredPersons.ContextMenuStrip = Me.mnuRegisteregPerson
    Me.lvwRegistredPersons.DependentRowContextMenuStrip = Nothing
    Me.lvwRegistredPersons.DependentRowForingKey = Nothing
    Me.lvwRegistredPersons.DependentTableName = Nothing
    Me.lvwRegistredPersons.FullRowSelect = True
    Me.lvwRegistredPersons.GridLines = True
    Me.lvwRegistredPersons.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
    Me.lvwRegistredPersons.HideSelection = False
    Me.lvwRegistredPersons.Name = "lvwRegistredPersons"
    Me.lvwRegistredPersons.RowKey = Nothing
    Me.lvwRegistredPersons.UseCompatibleStateImageBehavior = False
    Me.lvwRegistredPersons.View = System.Windows.Forms.View.Details
    '
    'ColumnHeader13
    '
    resources.ApplyResources(Me.ColumnHeader13, "ColumnHeader13")
    '
    'ColumnHeader15
    '
    resources.ApplyResources(Me.ColumnHeader15, "ColumnHeader15")
    '
    'ColumnHeader14
    '
    resources.ApplyResources(Me.ColumnHeader14, "ColumnHeader14")
    '
    'ColumnHeader16
    '
    resources.ApplyResources(Me.ColumnHeader16, "ColumnHeader16")
    '
    'ColumnHeader17
    '
    resources.ApplyResources(Me.ColumnHeader17, "ColumnHeader17")
    '
    'ColumnHeader27
    '
    resources.ApplyResources(Me.ColumnHeader27, "ColumnHeader27")
    '
    'ColumnHeader28
    '
    resources.ApplyResources(Me.ColumnHeader28, "ColumnHeader28")
    '
    'ColumnHeader29
    '
    resources.ApplyResources(Me.ColumnHeader29, "ColumnHeader29")
    '
    'ColumnHeader30
    '
    resources.ApplyResources(Me.ColumnHeader30, "ColumnHeader30")
    '
    'mnuRegisteregPerson
    '
    Me.mnuRegisteregPerson.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewPerson, Me.mnuEditPerson, Me.ToolStripMenuItem1, Me.mnuDeletePerson})
    Me.mnuRegisteregPerson.Name = "mnuRegisteregPerson"
    resources.ApplyResources(Me.mnuRegisteregPerson, "mnuRegisteregPerson")
    '
    'mnuNewPerson
    '
    Me.mnuNewPerson.Name = "mnuNewPerson"
    resources.ApplyResources(Me.mnuNewPerson, "mnuNewPerson")
    '
    'mnuEditPerson
    '
    Me.mnuEditPerson.Name = "mnuEditPerson"
    resources.ApplyResources(Me.mnuEditPerson, "mnuEditPerson")
    '
    'ToolStripMenuItem1
    '
    Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
    resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
    '
    'mnuDeletePerson
    '
    Me.mnuDeletePerson.Name = "mnuDeletePerson"
    resources.ApplyResources(Me.mnuDeletePerson, "mnuDeletePerson")
    '
    'SplitContainer1
    '
    Me.SplitContainer1.BackColor = System.Drawing.Color.Silver
    resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
    Me.SplitContainer1.Name = "SplitContainer1"
    '
    'SplitContainer1.Panel1
    '
    Me.SplitContainer1.Panel1.BackColor = System.Drawing.SystemColors.ButtonFace
    Me.SplitContainer1.Panel1.Controls.Add(Me.lvwGroupHistory)
    '
    'SplitContainer1.Panel2
    '
    Me.SplitContainer1.Panel2.BackColor = System.Drawing.SystemColors.ButtonFace
    Me.SplitContainer1.Panel2.Controls.Add(Me.cmbTab)
    Me.SplitContainer1.Panel2.Controls.Add(Me.Label6)
    Me.SplitContainer1.Panel2.Controls.Add(Me.lvwHistory)
    '
    'lvwGroupHistory
    '
    Me.lvwGroupHistory.AllowDrop = True
    resources.ApplyResources(Me.lvwGroupHistory, "lvwGroupHistory")
    Me.lvwGroupHistory.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
    Me.lvwGroupHistory.BackgroundTextX = 5
    Me.lvwGroupHistory.BackgroundTextY = 50
    Me.lvwGroupHistory.BCObjectUIO = Nothing
    Me.lvwGroupHistory.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader25, Me.ColumnHeader26, Me.ColumnHeader24})
    Me.lvwGroupHistory.DependentRowContextMenuStrip = Nothing
    Me.lvwGroupHistory.DependentRowForingKey = Nothing
    Me.lvwGroupHistory.DependentTableName = Nothing
    Me.lvwGroupHistory.FullRowSelect = True
    Me.lvwGroupHistory.GridLines = True
    Me.lvwGroupHistory.HideSelection = False
    Me.lvwGroupHistory.Name = "lvwGroupHistory"
    Me.lvwGroupHistory.RowKey = Nothing
    Me.lvwGroupHistory.UseCompatibleStateImageBehavior = False
    Me.lvwGroupHistory.View = System.Windows.Forms.View.Details
    '
    'ColumnHeader25
    '
    resources.ApplyResources(Me.ColumnHeader25, "ColumnHeader25")
    '
    'ColumnHeader26
    '
    resources.ApplyResources(Me.ColumnHeader26, "ColumnHeader26")
    '
    'ColumnHeader24
    '
    resources.ApplyResources(Me.ColumnHeader24, "ColumnHeader24")
    '
    'cmbTab
    '
    Me.cmbTab.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbTab.FormattingEnabled = True
    Me.cmbTab.Items.AddRange(New Object() {resources.GetString("cmbTab.Items"), resources.GetString("cmbTab.Items1"), resources.GetString("cmbTab.Items2")})
    resources.ApplyResources(Me.cmbTab, "cmbTab")
    Me.cmbTab.Name = "cmbTab"
    '
    'Label6
    '
    resources.ApplyResources(Me.Label6, "Label6")
    Me.Label6.Name = "Label6"
    '
    'lvwHistory
    '
    Me.lvwHistory.AllowDrop = True
    resources.ApplyResources(Me.lvwHistory, "lvwHistory")
    Me.lvwHistory.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
    Me.lvwHistory.BackgroundTextX = 5
    Me.lvwHistory.BackgroundTextY = 50
    Me.lvwHistory.BCObjectUIO = Nothing
    Me.lvwHistory.DependentRowContextMenuStrip = Nothing
    Me.lvwHistory.DependentRowForingKey = Nothing
    Me.lvwHistory.DependentTableName = Nothing
    Me.lvwHistory.FullRowSelect = True
    Me.lvwHistory.GridLines = True
    Me.lvwHistory.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
    Me.lvwHistory.HideSelection = False
    Me.lvwHistory.Name = "lvwHistory"
    Me.lvwHistory.RowKey = Nothing
    Me.lvwHistory.UseCompatibleStateImageBehavior = False
    Me.lvwHistory.View = System.Windows.Forms.View.Details
    '
    'tabMain
    '
    resources.ApplyResources(Me.tabMain, "tabMain")
    Me.tabMain.CausesValidation = False
    Me.tabMain.Controls.Add(Me.TabPage1)
    Me.tabMain.Controls.Add(Me.TabPage2)
    Me.tabMain.Controls.Add(Me.tbpHistory)
    Me.tabMain.Name = "tabMain"
    Me.tabMain.SelectedIndex = 0
    '
    'TabPage1
    '
    Me.TabPage1.Controls.Add(Me.btnNoAcion)
    Me.TabPage1.Controls.Add(Me.lblAction)
    Me.TabPage1.Controls.Add(Me.btnActions)
    Me.TabPage1.Controls.Add(Me.txtKadastrasInfo)
    Me.TabPage1.Controls.Add(Me.Label9)
    Me.TabPage1.Controls.Add(Me.Label8)
    Me.TabPage1.Controls.Add(Me.txtSDestination)
    Me.TabPage1.Controls.Add(Me.dtpValidFrom)
    Me.TabPage1.Controls.Add(Me.dtpValidTo)
    Me.TabPage1.Controls.Add(Me.lblKadastras1)
    Me.TabPage1.Controls.Add(Me.txtCommonArea)
    Me.TabPage1.Controls.Add(Me.txtClientArea)
    Me.TabPage1.Controls.Add(Me.txtValidToDescription)
    Me.TabPage1.Controls.Add(Me.txtDescription)
    Me.TabPage1.Controls.Add(Me.txtNumber)
    Me.TabPage1.Controls.Add(Me.Label4)
    Me.TabPage1.Controls.Add(Me.Label3)
    Me.TabPage1.Controls.Add(Me.Label5)
    Me.TabPage1.Controls.Add(Me.Label1)
    Me.TabPage1.Controls.Add(Me.Label2)
    resources.ApplyResources(Me.TabPage1, "TabPage1")
    Me.TabPage1.Name = "TabPage1"
    Me.TabPage1.UseVisualStyleBackColor = True
    '
    'btnNoAcion
    '
    resources.ApplyResources(Me.btnNoAcion, "btnNoAcion")
    Me.btnNoAcion.Name = "btnNoAcion"
    Me.btnNoAcion.UseVisualStyleBackColor = True
    '
    'lblAction
    '
    resources.ApplyResources(Me.lblAction, "lblAction")
    Me.lblAction.ForeColor = System.Drawing.Color.Red
    Me.lblAction.Name = "lblAction"
    '
    'btnActions
    '
    resources.ApplyResources(Me.btnActions, "btnActions")
    Me.btnActions.Name = "btnActions"
    Me.btnActions.UseVisualStyleBackColor = True
    '
    'txtKadastrasInfo
    '
    resources.ApplyResources(Me.txtKadastrasInfo, "txtKadastrasInfo")
    Me.txtKadastrasInfo.ContextMenuStrip = Me.mnuKadastras
    Me.txtKadastrasInfo.Name = "txtKadastrasInfo"
    Me.txtKadastrasInfo.ReadOnly = True
    '
    'mnuKadastras
    '
    Me.mnuKadastras.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuKadastrasShow, Me.mnuKadastrasCreate, Me.mnuKadastrasLink})
    Me.mnuKadastras.Name = "mnuKadastras"
    resources.ApplyResources(Me.mnuKadastras, "mnuKadastras")
    '
    'mnuKadastrasShow
    '
    Me.mnuKadastrasShow.Name = "mnuKadastrasShow"
    resources.ApplyResources(Me.mnuKadastrasShow, "mnuKadastrasShow")
    '
    'mnuKadastrasCreate
    '
    Me.mnuKadastrasCreate.Name = "mnuKadastrasCreate"
    resources.ApplyResources(Me.mnuKadastrasCreate, "mnuKadastrasCreate")
    '
    'Label9
    '
    resources.ApplyResources(Me.Label9, "Label9")
    Me.Label9.Name = "Label9"
    '
    'Label8
    '
    resources.ApplyResources(Me.Label8, "Label8")
    Me.Label8.Name = "Label8"
    '
    'txtSDestination
    '
    Me.txtSDestination.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Free
    Me.txtSDestination.AllowNull = True
    resources.ApplyResources(Me.txtSDestination, "txtSDestination")
    Me.txtSDestination.AutoComplete = False
    Me.txtSDestination.AutoCompleteProcedure = ""
    Me.txtSDestination.BCObjectUIO = Nothing
    Me.txtSDestination.BindingObjectID = Nothing
    Me.txtSDestination.BindingObjectIDDefault = Nothing
    Me.txtSDestination.BindingObjectOID = ""
    Me.txtSDestination.ColumnName = "ParentId"
    Me.txtSDestination.ControlToAdjusting = Nothing
    Me.txtSDestination.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
    Me.txtSDestination.HierarchyStartOIDR = Nothing
    Me.txtSDestination.IsValid = True
    Me.txtSDestination.MultiObject = False
    Me.txtSDestination.Name = "txtSDestination"
    Me.txtSDestination.NewObjectCloseAfterSave = True
    Me.txtSDestination.NewObjectCreateEnable = False
    Me.txtSDestination.Objects = Nothing
    Me.txtSDestination.ParentControl = Nothing
    Me.txtSDestination.SelectedObject = Nothing
    Me.txtSDestination.SelectedRow = Nothing
    Me.txtSDestination.SelectEnable = True
    Me.txtSDestination.SelectType = BCViews.txtSelect.enumTxtSelectType.String
    Me.txtSDestination.ShowButtonAdd = False
    Me.txtSDestination.ShowButtonClear = True
    Me.txtSDestination.ShowButtonSelect = True
    Me.txtSDestination.ShowCheckBox = False
    Me.txtSDestination.ShowFullPath = False
    Me.txtSDestination.ShowLabel = True
    Me.txtSDestination.SQLCommandParameters = Nothing
    Me.txtSDestination.SQLCommandText = Nothing
    '
    'dtpValidFrom
    '
    Me.dtpValidFrom.BindingDateValue = Nothing
    Me.dtpValidFrom.Checked = True
    Me.dtpValidFrom.ConnectedBCDateType = BCViews.enumConnectedBCDateType.Max
    Me.dtpValidFrom.ConnectedDTP = Me.dtpValidTo
    Me.dtpValidFrom.CustomFormat = Nothing
    Me.dtpValidFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    resources.ApplyResources(Me.dtpValidFrom, "dtpValidFrom")
    Me.dtpValidFrom.LabelTextType = BCViews.enumLabelTextType.StartDate
    Me.dtpValidFrom.Name = "dtpValidFrom"
    Me.dtpValidFrom.Value = New Date(2012, 6, 28, 13, 39, 4, 900)
    '
    'dtpValidTo
    '
    Me.dtpValidTo.BindingDateValue = Nothing
    Me.dtpValidTo.Checked = True
    Me.dtpValidTo.ConnectedBCDateType = BCViews.enumConnectedBCDateType.None
    Me.dtpValidTo.ConnectedDTP = Me.dtpValidFrom
    Me.dtpValidTo.CustomFormat = Nothing
    Me.dtpValidTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    resources.ApplyResources(Me.dtpValidTo, "dtpValidTo")
    Me.dtpValidTo.LabelTextType = BCViews.enumLabelTextType.EndDate
    Me.dtpValidTo.Name = "dtpValidTo"
    Me.dtpValidTo.ShowCheckBox = True
    Me.dtpValidTo.Value = New Date(2012, 6, 28, 13, 39, 4, 900)
    '
    'lblKadastras1
    '
    resources.ApplyResources(Me.lblKadastras1, "lblKadastras1")
    Me.lblKadastras1.ContextMenuStrip = Me.mnuKadastras
    Me.lblKadastras1.Name = "lblKadastras1"
    '
    'txtCommonArea
    '
    Me.txtCommonArea.BackColor = System.Drawing.SystemColors.Window
    Me.txtCommonArea.InputFormat = ""
    Me.txtCommonArea.IsCanBeEmpty = True
    Me.txtCommonArea.IsValid = True
    resources.ApplyResources(Me.txtCommonArea, "txtCommonArea")
    Me.txtCommonArea.Name = "txtCommonArea"
    Me.txtCommonArea.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtCommonArea.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
    Me.txtCommonArea.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtCommonArea.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NotEmpty
    Me.txtCommonArea.StringInputValidationCustomPattern = ""
    Me.txtCommonArea.WaterMark = ""
    '
    'txtClientArea
    '
    Me.txtClientArea.BackColor = System.Drawing.SystemColors.Window
    Me.txtClientArea.InputFormat = ""
    Me.txtClientArea.IsCanBeEmpty = True
    Me.txtClientArea.IsValid = True
    resources.ApplyResources(Me.txtClientArea, "txtClientArea")
    Me.txtClientArea.Name = "txtClientArea"
    Me.txtClientArea.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtClientArea.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
    Me.txtClientArea.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtClientArea.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NotEmpty
    Me.txtClientArea.StringInputValidationCustomPattern = ""
    Me.txtClientArea.WaterMark = ""
    '
    'txtValidToDescription
    '
    resources.ApplyResources(Me.txtValidToDescription, "txtValidToDescription")
    Me.txtValidToDescription.BackColor = System.Drawing.SystemColors.Window
    Me.txtValidToDescription.InputFormat = ""
    Me.txtValidToDescription.IsCanBeEmpty = True
    Me.txtValidToDescription.IsValid = True
    Me.txtValidToDescription.Name = "txtValidToDescription"
    Me.txtValidToDescription.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtValidToDescription.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
    Me.txtValidToDescription.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtValidToDescription.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NotEmpty
    Me.txtValidToDescription.StringInputValidationCustomPattern = ""
    Me.txtValidToDescription.WaterMark = ""
    '
    'txtDescription
    '
    resources.ApplyResources(Me.txtDescription, "txtDescription")
    Me.txtDescription.BackColor = System.Drawing.SystemColors.Window
    Me.txtDescription.InputFormat = ""
    Me.txtDescription.IsCanBeEmpty = True
    Me.txtDescription.IsValid = True
    Me.txtDescription.Name = "txtDescription"
    Me.txtDescription.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtDescription.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
    Me.txtDescription.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtDescription.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NotEmpty
    Me.txtDescription.StringInputValidationCustomPattern = ""
    Me.txtDescription.WaterMark = ""
    '
    'txtNumber
    '
    Me.txtNumber.BackColor = System.Drawing.SystemColors.Window
    Me.txtNumber.InputFormat = ""
    Me.txtNumber.IsCanBeEmpty = True
    Me.txtNumber.IsValid = True
    resources.ApplyResources(Me.txtNumber, "txtNumber")
    Me.txtNumber.Name = "txtNumber"
    Me.txtNumber.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtNumber.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
    Me.txtNumber.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtNumber.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NotEmpty
    Me.txtNumber.StringInputValidationCustomPattern = ""
    Me.txtNumber.WaterMark = ""
    '
    'Label4
    '
    resources.ApplyResources(Me.Label4, "Label4")
    Me.Label4.Name = "Label4"
    '
    'Label3
    '
    resources.ApplyResources(Me.Label3, "Label3")
    Me.Label3.Name = "Label3"
    '
    'Label5
    '
    resources.ApplyResources(Me.Label5, "Label5")
    Me.Label5.Name = "Label5"
    '
    'Label1
    '
    resources.ApplyResources(Me.Label1, "Label1")
    Me.Label1.Name = "Label1"
    '
    'Label2
    '
    resources.ApplyResources(Me.Label2, "Label2")
    Me.Label2.Name = "Label2"
    '
    'TabPage2
    '
    Me.TabPage2.Controls.Add(Me.SplitContainer2)
    resources.ApplyResources(Me.TabPage2, "TabPage2")
    Me.TabPage2.Name = "TabPage2"
    Me.TabPage2.UseVisualStyleBackColor = True
    '
    'tbpHistory
    '
    Me.tbpHistory.Controls.Add(Me.SplitContainer1)
    resources.ApplyResources(Me.tbpHistory, "tbpHistory")
    Me.tbpHistory.Name = "tbpHistory"
    Me.tbpHistory.UseVisualStyleBackColor = True
    '
    'Label7
    '
    resources.ApplyResources(Me.Label7, "Label7")
    Me.Label7.Name = "Label7"
    '
    'txtBuilding
    '
    resources.ApplyResources(Me.txtBuilding, "txtBuilding")
    Me.txtBuilding.BackColor = System.Drawing.SystemColors.Control
    Me.txtBuilding.InputFormat = ""
    Me.txtBuilding.IsCanBeEmpty = True
    Me.txtBuilding.IsValid = True
    Me.txtBuilding.Name = "txtBuilding"
    Me.txtBuilding.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtBuilding.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
    Me.txtBuilding.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtBuilding.ReadOnly = True
    Me.txtBuilding.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.NotEmpty
    Me.txtBuilding.StringInputValidationCustomPattern = ""
    Me.txtBuilding.WaterMark = ""
    '
    'mnuKadastrasLink
    '
    Me.mnuKadastrasLink.Name = "mnuKadastrasLink"
    resources.ApplyResources(Me.mnuKadastrasLink, "mnuKadastrasLink")
    '
    'frmRenterObjectAddressArea
    '
    resources.ApplyResources(Me, "$this")
    Me.Controls.Add(Me.Label7)
    Me.Controls.Add(Me.txtBuilding)
    Me.Controls.Add(Me.tabMain)
    Me.Name = "frmRenterObjectAddressArea"
    Me.Controls.SetChildIndex(Me.tabMain, 0)
    Me.Controls.SetChildIndex(Me.btnSave, 0)
    Me.Controls.SetChildIndex(Me.btnCancel, 0)
    Me.Controls.SetChildIndex(Me.btnClose, 0)
    Me.Controls.SetChildIndex(Me.btnNew, 0)
    Me.Controls.SetChildIndex(Me.txtBuilding, 0)
    Me.Controls.SetChildIndex(Me.Label7, 0)
    Me.SplitContainer2.Panel1.ResumeLayout(False)
    Me.SplitContainer2.Panel2.ResumeLayout(False)
    Me.SplitContainer2.ResumeLayout(False)
    Me.GroupBox2.ResumeLayout(False)
    Me.GroupBox2.PerformLayout()
    Me.mnuClients.ResumeLayout(False)
    Me.mnuTaxes.ResumeLayout(False)
    Me.GroupBox4.ResumeLayout(False)
    Me.mnuRegisteregPerson.ResumeLayout(False)
    Me.SplitContainer1.Panel1.ResumeLayout(False)
    Me.SplitContainer1.Panel2.ResumeLayout(False)
    Me.SplitContainer1.Panel2.PerformLayout()
    Me.SplitContainer1.ResumeLayout(False)
    Me.tabMain.ResumeLayout(False)
    Me.TabPage1.ResumeLayout(False)
    Me.TabPage1.PerformLayout()
    Me.mnuKadastras.ResumeLayout(False)
    Me.TabPage2.ResumeLayout(False)
    Me.tbpHistory.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Private components As System.ComponentModel.IContainer
  Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
  Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
  Friend WithEvents ColumnHeader41 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader31 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader42 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader32 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader33 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader34 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader35 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader36 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader37 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader38 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader39 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader40 As System.Windows.Forms.ColumnHeader
  Friend WithEvents mnuNewTaxFromClient As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents mnuNewClientWithTax As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents btnTaxByClient_Refresh As BCViews.BCButton
  Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
  Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader29 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader30 As System.Windows.Forms.ColumnHeader
End Class
