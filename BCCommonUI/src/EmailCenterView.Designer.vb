<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmailCenterView
    Inherits BCViews.BCBaseUCSimple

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EmailCenterView))
        Me.tbcEmail = New BCViews.BCTabControl
        Me.tpDocuments = New System.Windows.Forms.TabPage
        Me.btnSendByEMail = New System.Windows.Forms.Button
        Me.BcElapsedTimer = New BCBaseViews.BCElapsedTimer
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblDocumentCountResult = New System.Windows.Forms.Label
        Me.lblDocumentCount = New System.Windows.Forms.Label
        Me.btnFillDocumentList = New System.Windows.Forms.Button
        Me.lvwDocuments = New BCBaseViews.BCListView(Me.components)
        Me.mnuEMail = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuEMail_UncheckSentMark = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEMail_BlockSending = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEMail_UnblockSending = New System.Windows.Forms.ToolStripMenuItem
        Me.gbCommonFilter = New System.Windows.Forms.GroupBox
        Me.chkShowOnlyWithDeliveryByEmail = New System.Windows.Forms.CheckBox
        Me.lblDocType = New System.Windows.Forms.Label
        Me.cmbDocumentType = New System.Windows.Forms.ComboBox
        Me.bcPeriod = New BCBaseViews.BCPeriod
        Me.optNotSent = New System.Windows.Forms.RadioButton
        Me.BcLineWithLabel3 = New BCBaseViews.BCLineWithLabel
        Me.optSent = New System.Windows.Forms.RadioButton
        Me.optAll = New System.Windows.Forms.RadioButton
        Me.tpEMailTextSettings = New System.Windows.Forms.TabPage
        Me.chkExportToPDF = New System.Windows.Forms.CheckBox
        Me.txtSTamplate = New BCViews.txtSelect
        Me.btnSaveSettingsEmailText = New System.Windows.Forms.Button
        Me.txtBody = New System.Windows.Forms.TextBox
        Me.txtSubject = New System.Windows.Forms.TextBox
        Me.BcLineWithLabel7 = New BCBaseViews.BCLineWithLabel
        Me.BcLineWithLabel8 = New BCBaseViews.BCLineWithLabel
        Me.BcLineWithLabel6 = New BCBaseViews.BCLineWithLabel
        Me.tpServerSettings = New System.Windows.Forms.TabPage
        Me.chkEnableSsl = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtServerPort = New BCBaseViews.BCTextBox(Me.components)
        Me.Label9 = New System.Windows.Forms.Label
        Me.BcLineWithLabel2 = New BCBaseViews.BCLineWithLabel
        Me.btnSaveSettings = New System.Windows.Forms.Button
        Me.optNTML = New System.Windows.Forms.RadioButton
        Me.lblDefaultPort = New System.Windows.Forms.Label
        Me.txtUserPassword = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.optBasic = New System.Windows.Forms.RadioButton
        Me.optNone = New System.Windows.Forms.RadioButton
        Me.BcLineWithLabel4 = New BCBaseViews.BCLineWithLabel
        Me.BcLineWithLabel1 = New BCBaseViews.BCLineWithLabel
        Me.txtSenderEMail = New BCBaseViews.BCTextBox(Me.components)
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtServerName = New BCBaseViews.BCTextBox(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlAntiSpam = New System.Windows.Forms.Panel
        Me.rbSendWithHumanEmulation = New System.Windows.Forms.RadioButton
        Me.rbSendWithoutTimeout = New System.Windows.Forms.RadioButton
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.BcLineWithLabel5 = New BCBaseViews.BCLineWithLabel
        Me.pnlAntiSPAMsettings = New System.Windows.Forms.Panel
        Me.txtSendingTimout = New BCBaseViews.BCTextBoxWithLabel
        Me.Label8 = New System.Windows.Forms.Label
        Me.chkGenerateBody = New System.Windows.Forms.CheckBox
        Me.chkGenerateSubject = New System.Windows.Forms.CheckBox
        Me.ImageList_Import = New System.Windows.Forms.ImageList(Me.components)
        Me.tbcEmail.SuspendLayout()
        Me.tpDocuments.SuspendLayout()
        Me.mnuEMail.SuspendLayout()
        Me.gbCommonFilter.SuspendLayout()
        Me.tpEMailTextSettings.SuspendLayout()
        Me.tpServerSettings.SuspendLayout()
        Me.pnlAntiSpam.SuspendLayout()
        Me.pnlAntiSPAMsettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(904, 0)
        '
        'tbcEmail
        '
        Me.tbcEmail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbcEmail.Controls.Add(Me.tpDocuments)
        Me.tbcEmail.Controls.Add(Me.tpEMailTextSettings)
        Me.tbcEmail.Controls.Add(Me.tpServerSettings)
        Me.tbcEmail.Location = New System.Drawing.Point(4, 23)
        Me.tbcEmail.Name = "tbcEmail"
        Me.tbcEmail.PageTitleFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.tbcEmail.ProfessionalRenderMode = BCViews.enumProfessionalRenderMode.Default1
        Me.tbcEmail.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.tbcEmail.SelectedIndex = 0
        Me.tbcEmail.Size = New System.Drawing.Size(919, 518)
        Me.tbcEmail.TabIndex = 6
        '
        'tpDocuments
        '
        Me.tpDocuments.Controls.Add(Me.btnSendByEMail)
        Me.tpDocuments.Controls.Add(Me.BcElapsedTimer)
        Me.tpDocuments.Controls.Add(Me.btnCancel)
        Me.tpDocuments.Controls.Add(Me.lblDocumentCountResult)
        Me.tpDocuments.Controls.Add(Me.btnFillDocumentList)
        Me.tpDocuments.Controls.Add(Me.lvwDocuments)
        Me.tpDocuments.Controls.Add(Me.gbCommonFilter)
        Me.tpDocuments.Controls.Add(Me.lblDocumentCount)
        Me.tpDocuments.Location = New System.Drawing.Point(4, 22)
        Me.tpDocuments.Name = "tpDocuments"
        Me.tpDocuments.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDocuments.Size = New System.Drawing.Size(911, 492)
        Me.tpDocuments.TabIndex = 0
        Me.tpDocuments.Text = "Dokumentų siuntimas el. paštu"
        Me.tpDocuments.UseVisualStyleBackColor = True
        '
        'btnSendByEMail
        '
        Me.btnSendByEMail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSendByEMail.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSendByEMail.Location = New System.Drawing.Point(788, 464)
        Me.btnSendByEMail.Name = "btnSendByEMail"
        Me.btnSendByEMail.Size = New System.Drawing.Size(118, 25)
        Me.btnSendByEMail.TabIndex = 36
        Me.btnSendByEMail.Text = "Išsiųsti pranešimus"
        Me.btnSendByEMail.UseVisualStyleBackColor = True
        '
        'BcElapsedTimer
        '
        Me.BcElapsedTimer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BcElapsedTimer.ElapsedTime = 0
        Me.BcElapsedTimer.EmptyInRunTime = True
        Me.BcElapsedTimer.IsActive = False
        Me.BcElapsedTimer.LabelText = "Pildymosi trukmė "
        Me.BcElapsedTimer.Location = New System.Drawing.Point(353, 470)
        Me.BcElapsedTimer.Margin = New System.Windows.Forms.Padding(0)
        Me.BcElapsedTimer.Name = "BcElapsedTimer"
        Me.BcElapsedTimer.Size = New System.Drawing.Size(171, 16)
        Me.BcElapsedTimer.TabIndex = 35
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Enabled = False
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.btnCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCancel.Location = New System.Drawing.Point(93, 464)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(86, 25)
        Me.btnCancel.TabIndex = 34
        Me.btnCancel.Text = "Nutraukti"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblDocumentCountResult
        '
        Me.lblDocumentCountResult.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDocumentCountResult.AutoSize = True
        Me.lblDocumentCountResult.Location = New System.Drawing.Point(305, 470)
        Me.lblDocumentCountResult.Name = "lblDocumentCountResult"
        Me.lblDocumentCountResult.Size = New System.Drawing.Size(13, 13)
        Me.lblDocumentCountResult.TabIndex = 33
        Me.lblDocumentCountResult.Text = "0"
        Me.lblDocumentCountResult.Visible = False
        '
        'lblDocumentCount
        '
        Me.lblDocumentCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDocumentCount.AutoSize = True
        Me.lblDocumentCount.Location = New System.Drawing.Point(205, 470)
        Me.lblDocumentCount.Name = "lblDocumentCount"
        Me.lblDocumentCount.Size = New System.Drawing.Size(95, 13)
        Me.lblDocumentCount.TabIndex = 32
        Me.lblDocumentCount.Text = "Dokumentų kiekis:"
        Me.lblDocumentCount.Visible = False
        '
        'btnFillDocumentList
        '
        Me.btnFillDocumentList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFillDocumentList.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnFillDocumentList.Location = New System.Drawing.Point(6, 464)
        Me.btnFillDocumentList.Name = "btnFillDocumentList"
        Me.btnFillDocumentList.Size = New System.Drawing.Size(86, 25)
        Me.btnFillDocumentList.TabIndex = 31
        Me.btnFillDocumentList.Text = "Užpildyti"
        Me.btnFillDocumentList.UseVisualStyleBackColor = True
        '
        'lvwDocuments
        '
        Me.lvwDocuments.AllowDrop = True
        Me.lvwDocuments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwDocuments.BackgroundText = ""
        Me.lvwDocuments.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwDocuments.BackgroundTextX = 5
        Me.lvwDocuments.BackgroundTextY = 50
        Me.lvwDocuments.BCObjectUIO = Nothing
        Me.lvwDocuments.ContextMenuStrip = Me.mnuEMail
        Me.lvwDocuments.DependentRowContextMenuStrip = Nothing
        Me.lvwDocuments.DependentRowForingKey = Nothing
        Me.lvwDocuments.DependentTableName = Nothing
        Me.lvwDocuments.EnableLineAutoNumeration = True
        Me.lvwDocuments.EnableMenuToDeskTop = True
        Me.lvwDocuments.FullRowSelect = True
        Me.lvwDocuments.GridLines = True
        Me.lvwDocuments.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwDocuments.HideSelection = False
        Me.lvwDocuments.Location = New System.Drawing.Point(6, 121)
        Me.lvwDocuments.MultiSelect = False
        Me.lvwDocuments.Name = "lvwDocuments"
        Me.lvwDocuments.RowKey = Nothing
        Me.lvwDocuments.Size = New System.Drawing.Size(900, 337)
        Me.lvwDocuments.TabIndex = 1
        Me.lvwDocuments.UseCompatibleStateImageBehavior = False
        Me.lvwDocuments.View = System.Windows.Forms.View.Details
        '
        'mnuEMail
        '
        Me.mnuEMail.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEMail_UncheckSentMark, Me.mnuEMail_BlockSending, Me.mnuEMail_UnblockSending})
        Me.mnuEMail.Name = "mnuEMail"
        Me.mnuEMail.Size = New System.Drawing.Size(385, 70)
        '
        'mnuEMail_UncheckSentMark
        '
        Me.mnuEMail_UncheckSentMark.Name = "mnuEMail_UncheckSentMark"
        Me.mnuEMail_UncheckSentMark.Size = New System.Drawing.Size(384, 22)
        Me.mnuEMail_UncheckSentMark.Text = "Panaikinti išsiuntimo požymį "
        '
        'mnuEMail_BlockSending
        '
        Me.mnuEMail_BlockSending.Name = "mnuEMail_BlockSending"
        Me.mnuEMail_BlockSending.Size = New System.Drawing.Size(384, 22)
        Me.mnuEMail_BlockSending.Text = "Užblokuoti siuntimą klientams pažymėtuose pranešimuose"
        Me.mnuEMail_BlockSending.Visible = False
        '
        'mnuEMail_UnblockSending
        '
        Me.mnuEMail_UnblockSending.Name = "mnuEMail_UnblockSending"
        Me.mnuEMail_UnblockSending.Size = New System.Drawing.Size(384, 22)
        Me.mnuEMail_UnblockSending.Text = "Atstatyti siuntimą klientams pažymėtuose pranešimuose"
        Me.mnuEMail_UnblockSending.Visible = False
        '
        'gbCommonFilter
        '
        Me.gbCommonFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbCommonFilter.Controls.Add(Me.chkShowOnlyWithDeliveryByEmail)
        Me.gbCommonFilter.Controls.Add(Me.cmbDocumentType)
        Me.gbCommonFilter.Controls.Add(Me.bcPeriod)
        Me.gbCommonFilter.Controls.Add(Me.BcLineWithLabel3)
        Me.gbCommonFilter.Controls.Add(Me.optAll)
        Me.gbCommonFilter.Controls.Add(Me.optSent)
        Me.gbCommonFilter.Controls.Add(Me.optNotSent)
        Me.gbCommonFilter.Controls.Add(Me.lblDocType)
        Me.gbCommonFilter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbCommonFilter.Location = New System.Drawing.Point(7, 7)
        Me.gbCommonFilter.Name = "gbCommonFilter"
        Me.gbCommonFilter.Size = New System.Drawing.Size(898, 108)
        Me.gbCommonFilter.TabIndex = 0
        Me.gbCommonFilter.TabStop = False
        Me.gbCommonFilter.Text = "Dokumentų atranka"
        '
        'chkShowOnlyWithDeliveryByEmail
        '
        Me.chkShowOnlyWithDeliveryByEmail.AutoSize = True
        Me.chkShowOnlyWithDeliveryByEmail.Checked = True
        Me.chkShowOnlyWithDeliveryByEmail.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowOnlyWithDeliveryByEmail.Location = New System.Drawing.Point(17, 47)
        Me.chkShowOnlyWithDeliveryByEmail.Name = "chkShowOnlyWithDeliveryByEmail"
        Me.chkShowOnlyWithDeliveryByEmail.Size = New System.Drawing.Size(168, 17)
        Me.chkShowOnlyWithDeliveryByEmail.TabIndex = 31
        Me.chkShowOnlyWithDeliveryByEmail.Text = "Rodyti tik siunčiamus el. paštu"
        Me.chkShowOnlyWithDeliveryByEmail.UseVisualStyleBackColor = True
        '
        'lblDocType
        '
        Me.lblDocType.AutoSize = True
        Me.lblDocType.Location = New System.Drawing.Point(263, 23)
        Me.lblDocType.Name = "lblDocType"
        Me.lblDocType.Size = New System.Drawing.Size(87, 13)
        Me.lblDocType.TabIndex = 29
        Me.lblDocType.Text = "Dokumento tipas"
        '
        'cmbDocumentType
        '
        Me.cmbDocumentType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDocumentType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDocumentType.FormattingEnabled = True
        Me.cmbDocumentType.Location = New System.Drawing.Point(362, 20)
        Me.cmbDocumentType.Name = "cmbDocumentType"
        Me.cmbDocumentType.Size = New System.Drawing.Size(530, 21)
        Me.cmbDocumentType.TabIndex = 28
        '
        'bcPeriod
        '
        Me.bcPeriod.KeySettingsName = ""
        Me.bcPeriod.LabelTextFrom = "Laikotarpis"
        Me.bcPeriod.LabelTextTo = "iki"
        Me.bcPeriod.LeftMarginCaptionDateFrom = 0
        Me.bcPeriod.LeftMarginDateTo = 175
        Me.bcPeriod.LeftMarginDateFrom = 60
        Me.bcPeriod.LeftMarginInternalDateTo = 25
        Me.bcPeriod.Location = New System.Drawing.Point(10, 79)
        Me.bcPeriod.Margin = New System.Windows.Forms.Padding(0)
        Me.bcPeriod.Name = "bcPeriod"
        Me.bcPeriod.PeriodType = DalriVan.enumPeriod.ThisMonth
        Me.bcPeriod.Size = New System.Drawing.Size(334, 22)
        Me.bcPeriod.TabIndex = 27
        '
        'optNotSent
        '
        Me.optNotSent.AutoSize = True
        Me.optNotSent.Checked = True
        Me.optNotSent.Location = New System.Drawing.Point(17, 21)
        Me.optNotSent.Name = "optNotSent"
        Me.optNotSent.Size = New System.Drawing.Size(85, 17)
        Me.optNotSent.TabIndex = 26
        Me.optNotSent.TabStop = True
        Me.optNotSent.Text = "Tik neišsiųsti"
        Me.optNotSent.UseVisualStyleBackColor = True
        '
        'BcLineWithLabel3
        '
        Me.BcLineWithLabel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel3.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel3.LabelMargin = 0
        Me.BcLineWithLabel3.LabelText = ""
        Me.BcLineWithLabel3.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel3.LineMargin = 0
        Me.BcLineWithLabel3.Location = New System.Drawing.Point(10, 66)
        Me.BcLineWithLabel3.Margin = New System.Windows.Forms.Padding(0)
        Me.BcLineWithLabel3.Name = "BcLineWithLabel3"
        Me.BcLineWithLabel3.Size = New System.Drawing.Size(882, 13)
        Me.BcLineWithLabel3.TabIndex = 30
        '
        'optSent
        '
        Me.optSent.AutoSize = True
        Me.optSent.Location = New System.Drawing.Point(106, 21)
        Me.optSent.Name = "optSent"
        Me.optSent.Size = New System.Drawing.Size(73, 17)
        Me.optSent.TabIndex = 25
        Me.optSent.Text = "Tik išsiųsti"
        Me.optSent.UseVisualStyleBackColor = True
        '
        'optAll
        '
        Me.optAll.AutoSize = True
        Me.optAll.Location = New System.Drawing.Point(181, 21)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(41, 17)
        Me.optAll.TabIndex = 24
        Me.optAll.Text = "Visi"
        Me.optAll.UseVisualStyleBackColor = True
        '
        'tpEMailTextSettings
        '
        Me.tpEMailTextSettings.Controls.Add(Me.chkExportToPDF)
        Me.tpEMailTextSettings.Controls.Add(Me.txtSTamplate)
        Me.tpEMailTextSettings.Controls.Add(Me.btnSaveSettingsEmailText)
        Me.tpEMailTextSettings.Controls.Add(Me.txtBody)
        Me.tpEMailTextSettings.Controls.Add(Me.txtSubject)
        Me.tpEMailTextSettings.Controls.Add(Me.BcLineWithLabel7)
        Me.tpEMailTextSettings.Controls.Add(Me.BcLineWithLabel8)
        Me.tpEMailTextSettings.Controls.Add(Me.BcLineWithLabel6)
        Me.tpEMailTextSettings.Location = New System.Drawing.Point(4, 22)
        Me.tpEMailTextSettings.Name = "tpEMailTextSettings"
        Me.tpEMailTextSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tpEMailTextSettings.Size = New System.Drawing.Size(911, 492)
        Me.tpEMailTextSettings.TabIndex = 2
        Me.tpEMailTextSettings.Text = "El. laiškas"
        Me.tpEMailTextSettings.UseVisualStyleBackColor = True
        '
        'chkExportToPDF
        '
        Me.chkExportToPDF.AutoSize = True
        Me.chkExportToPDF.Location = New System.Drawing.Point(11, 325)
        Me.chkExportToPDF.Name = "chkExportToPDF"
        Me.chkExportToPDF.Size = New System.Drawing.Size(232, 17)
        Me.chkExportToPDF.TabIndex = 49
        Me.chkExportToPDF.Text = "Siųsti kaip PDF (jeigu instaliuotas MS Word)"
        Me.chkExportToPDF.UseVisualStyleBackColor = True
        '
        'txtSTamplate
        '
        Me.txtSTamplate.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.Top
        Me.txtSTamplate.AllowNull = True
        Me.txtSTamplate.AutoComplete = False
        Me.txtSTamplate.AutoCompleteProcedure = ""
        Me.txtSTamplate.BCObjectUIO = Nothing
        Me.txtSTamplate.BindingObjectID = Nothing
        Me.txtSTamplate.BindingObjectIDDefault = Nothing
        Me.txtSTamplate.BindingObjectOID = ""
        Me.txtSTamplate.BindingObjectOIDR = Nothing
        Me.txtSTamplate.BindingObjectOIDRDefault = Nothing
        Me.txtSTamplate.ColumnName = "ParentId"
        Me.txtSTamplate.ControlToAdjusting = Nothing
        Me.txtSTamplate.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSTamplate.HierarchyStartOIDR = Nothing
        Me.txtSTamplate.IsValid = True
        Me.txtSTamplate.LabelText = ""
        Me.txtSTamplate.Location = New System.Drawing.Point(6, 299)
        Me.txtSTamplate.MultiObject = False
        Me.txtSTamplate.Name = "txtSTamplate"
        Me.txtSTamplate.NewObjectCloseAfterSave = True
        Me.txtSTamplate.NewObjectCreateEnable = False
        Me.txtSTamplate.Objects = Nothing
        Me.txtSTamplate.ParentControl = Nothing
        Me.txtSTamplate.SelectedObject = Nothing
        Me.txtSTamplate.SelectedRow = Nothing
        Me.txtSTamplate.SelectEnable = True
        Me.txtSTamplate.SelectType = BCViews.txtSelect.enumTxtSelectType.BaseSelect
        Me.txtSTamplate.ShowButtonAdd = False
        Me.txtSTamplate.ShowButtonClear = True
        Me.txtSTamplate.ShowButtonSelect = True
        Me.txtSTamplate.ShowCheckBox = False
        Me.txtSTamplate.ShowFullPath = False
        Me.txtSTamplate.ShowLabel = True
        Me.txtSTamplate.Size = New System.Drawing.Size(550, 20)
        Me.txtSTamplate.SQLCommandParameters = Nothing
        Me.txtSTamplate.SQLCommandText = Nothing
        Me.txtSTamplate.TabIndex = 45
        Me.txtSTamplate.TextBoxLeftMargin = 0
        '
        'btnSaveSettingsEmailText
        '
        Me.btnSaveSettingsEmailText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaveSettingsEmailText.Enabled = False
        Me.btnSaveSettingsEmailText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.btnSaveSettingsEmailText.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSaveSettingsEmailText.Location = New System.Drawing.Point(6, 461)
        Me.btnSaveSettingsEmailText.Name = "btnSaveSettingsEmailText"
        Me.btnSaveSettingsEmailText.Size = New System.Drawing.Size(86, 25)
        Me.btnSaveSettingsEmailText.TabIndex = 44
        Me.btnSaveSettingsEmailText.Text = "Išsaugoti"
        Me.btnSaveSettingsEmailText.UseVisualStyleBackColor = True
        '
        'txtBody
        '
        Me.txtBody.Location = New System.Drawing.Point(6, 75)
        Me.txtBody.Multiline = True
        Me.txtBody.Name = "txtBody"
        Me.txtBody.Size = New System.Drawing.Size(550, 199)
        Me.txtBody.TabIndex = 43
        '
        'txtSubject
        '
        Me.txtSubject.Location = New System.Drawing.Point(6, 26)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(550, 20)
        Me.txtSubject.TabIndex = 41
        '
        'BcLineWithLabel7
        '
        Me.BcLineWithLabel7.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel7.LabelMargin = 5
        Me.BcLineWithLabel7.LabelText = "Tema (Subject)"
        Me.BcLineWithLabel7.LineColor = System.Drawing.Color.DarkGray
        Me.BcLineWithLabel7.LineMargin = 3
        Me.BcLineWithLabel7.Location = New System.Drawing.Point(6, 10)
        Me.BcLineWithLabel7.Name = "BcLineWithLabel7"
        Me.BcLineWithLabel7.Size = New System.Drawing.Size(550, 13)
        Me.BcLineWithLabel7.TabIndex = 47
        '
        'BcLineWithLabel8
        '
        Me.BcLineWithLabel8.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel8.LabelMargin = 5
        Me.BcLineWithLabel8.LabelText = "Tekstas"
        Me.BcLineWithLabel8.LineColor = System.Drawing.Color.DarkGray
        Me.BcLineWithLabel8.LineMargin = 3
        Me.BcLineWithLabel8.Location = New System.Drawing.Point(7, 59)
        Me.BcLineWithLabel8.Name = "BcLineWithLabel8"
        Me.BcLineWithLabel8.Size = New System.Drawing.Size(550, 13)
        Me.BcLineWithLabel8.TabIndex = 48
        '
        'BcLineWithLabel6
        '
        Me.BcLineWithLabel6.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel6.LabelMargin = 5
        Me.BcLineWithLabel6.LabelText = "Prisegto dokumento šablonas"
        Me.BcLineWithLabel6.LineColor = System.Drawing.Color.DarkGray
        Me.BcLineWithLabel6.LineMargin = 3
        Me.BcLineWithLabel6.Location = New System.Drawing.Point(6, 283)
        Me.BcLineWithLabel6.Name = "BcLineWithLabel6"
        Me.BcLineWithLabel6.Size = New System.Drawing.Size(550, 13)
        Me.BcLineWithLabel6.TabIndex = 46
        '
        'tpServerSettings
        '
        Me.tpServerSettings.Controls.Add(Me.chkEnableSsl)
        Me.tpServerSettings.Controls.Add(Me.txtServerPort)
        Me.tpServerSettings.Controls.Add(Me.Label9)
        Me.tpServerSettings.Controls.Add(Me.BcLineWithLabel2)
        Me.tpServerSettings.Controls.Add(Me.btnSaveSettings)
        Me.tpServerSettings.Controls.Add(Me.optNTML)
        Me.tpServerSettings.Controls.Add(Me.lblDefaultPort)
        Me.tpServerSettings.Controls.Add(Me.txtUserPassword)
        Me.tpServerSettings.Controls.Add(Me.txtUserName)
        Me.tpServerSettings.Controls.Add(Me.Label4)
        Me.tpServerSettings.Controls.Add(Me.optBasic)
        Me.tpServerSettings.Controls.Add(Me.optNone)
        Me.tpServerSettings.Controls.Add(Me.BcLineWithLabel4)
        Me.tpServerSettings.Controls.Add(Me.BcLineWithLabel1)
        Me.tpServerSettings.Controls.Add(Me.txtSenderEMail)
        Me.tpServerSettings.Controls.Add(Me.txtServerName)
        Me.tpServerSettings.Controls.Add(Me.pnlAntiSpam)
        Me.tpServerSettings.Controls.Add(Me.Label6)
        Me.tpServerSettings.Controls.Add(Me.Label5)
        Me.tpServerSettings.Controls.Add(Me.Label1)
        Me.tpServerSettings.Controls.Add(Me.Label2)
        Me.tpServerSettings.Controls.Add(Me.Label3)
        Me.tpServerSettings.Controls.Add(Me.Label7)
        Me.tpServerSettings.Location = New System.Drawing.Point(4, 22)
        Me.tpServerSettings.Name = "tpServerSettings"
        Me.tpServerSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tpServerSettings.Size = New System.Drawing.Size(911, 492)
        Me.tpServerSettings.TabIndex = 1
        Me.tpServerSettings.Text = "Serverio nustatymai"
        Me.tpServerSettings.UseVisualStyleBackColor = True
        '
        'chkEnableSsl
        '
        Me.chkEnableSsl.AutoSize = True
        Me.chkEnableSsl.Location = New System.Drawing.Point(234, 34)
        Me.chkEnableSsl.Name = "chkEnableSsl"
        Me.chkEnableSsl.Size = New System.Drawing.Size(86, 17)
        Me.chkEnableSsl.TabIndex = 45
        Me.chkEnableSsl.Text = "Naudoti SSL"
        Me.chkEnableSsl.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(460, 14)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(215, 13)
        Me.Label7.TabIndex = 39
        Me.Label7.Text = "SMTP serverio IP adresas arba DNS vardas"
        '
        'txtServerPort
        '
        Me.txtServerPort.BackColor = System.Drawing.SystemColors.Window
        Me.txtServerPort.DefaultValue = "25"
        Me.txtServerPort.InputFormat = ""
        Me.txtServerPort.InputType = BCBaseViews.BCTextBox.enumInputType.FirstInt
        Me.txtServerPort.IsCanBeEmpty = True
        Me.txtServerPort.IsValid = True
        Me.txtServerPort.Location = New System.Drawing.Point(116, 33)
        Me.txtServerPort.MaxLength = 5
        Me.txtServerPort.Name = "txtServerPort"
        Me.txtServerPort.NumericValue = New Decimal(New Integer() {25, 0, 0, 0})
        Me.txtServerPort.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtServerPort.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtServerPort.Size = New System.Drawing.Size(71, 20)
        Me.txtServerPort.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtServerPort.StringInputValidationCustomPattern = ""
        Me.txtServerPort.TabIndex = 38
        Me.txtServerPort.Text = "25"
        Me.txtServerPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtServerPort.WaterMark = ""
        Me.txtServerPort.WithDecimals = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 251)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(377, 13)
        Me.Label9.TabIndex = 37
        Me.Label9.Text = "* Nustatymų duomenis turi pateikti Jūsų kompiuterinės sistemos administratorius"
        '
        'BcLineWithLabel2
        '
        Me.BcLineWithLabel2.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel2.LabelMargin = 5
        Me.BcLineWithLabel2.LabelText = ""
        Me.BcLineWithLabel2.LineColor = System.Drawing.Color.DarkGray
        Me.BcLineWithLabel2.LineMargin = 3
        Me.BcLineWithLabel2.Location = New System.Drawing.Point(12, 236)
        Me.BcLineWithLabel2.Name = "BcLineWithLabel2"
        Me.BcLineWithLabel2.Size = New System.Drawing.Size(648, 13)
        Me.BcLineWithLabel2.TabIndex = 36
        '
        'btnSaveSettings
        '
        Me.btnSaveSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaveSettings.Enabled = False
        Me.btnSaveSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.btnSaveSettings.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSaveSettings.Location = New System.Drawing.Point(6, 461)
        Me.btnSaveSettings.Name = "btnSaveSettings"
        Me.btnSaveSettings.Size = New System.Drawing.Size(86, 25)
        Me.btnSaveSettings.TabIndex = 35
        Me.btnSaveSettings.Text = "Išsaugoti"
        Me.btnSaveSettings.UseVisualStyleBackColor = True
        '
        'optNTML
        '
        Me.optNTML.AutoSize = True
        Me.optNTML.Location = New System.Drawing.Point(48, 216)
        Me.optNTML.Name = "optNTML"
        Me.optNTML.Size = New System.Drawing.Size(164, 17)
        Me.optNTML.TabIndex = 14
        Me.optNTML.TabStop = True
        Me.optNTML.Text = "Windows autorizacija (NTML)"
        Me.optNTML.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.optNTML.UseVisualStyleBackColor = True
        '
        'lblDefaultPort
        '
        Me.lblDefaultPort.AutoSize = True
        Me.lblDefaultPort.Location = New System.Drawing.Point(193, 36)
        Me.lblDefaultPort.Name = "lblDefaultPort"
        Me.lblDefaultPort.Size = New System.Drawing.Size(25, 13)
        Me.lblDefaultPort.TabIndex = 41
        Me.lblDefaultPort.Text = "(25)"
        '
        'txtUserPassword
        '
        Me.txtUserPassword.Location = New System.Drawing.Point(203, 190)
        Me.txtUserPassword.Name = "txtUserPassword"
        Me.txtUserPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtUserPassword.Size = New System.Drawing.Size(232, 20)
        Me.txtUserPassword.TabIndex = 13
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(96, 193)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Vartotojo slaptažodis"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(203, 168)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(232, 20)
        Me.txtUserName.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(96, 171)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Vartotojo vardas"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(65, 149)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(538, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Parinkite šią parinktį, jeigu Jūsų e-mail serveris reikalauja vartotojo vardo ir " & _
            "slaptažodžio e-mail pranešimo siuntimui"
        '
        'optBasic
        '
        Me.optBasic.AutoSize = True
        Me.optBasic.Location = New System.Drawing.Point(48, 126)
        Me.optBasic.Name = "optBasic"
        Me.optBasic.Size = New System.Drawing.Size(92, 17)
        Me.optBasic.TabIndex = 8
        Me.optBasic.TabStop = True
        Me.optBasic.Text = "Bazinė (Basic)"
        Me.optBasic.UseVisualStyleBackColor = True
        '
        'optNone
        '
        Me.optNone.AutoSize = True
        Me.optNone.Checked = True
        Me.optNone.Location = New System.Drawing.Point(48, 102)
        Me.optNone.Name = "optNone"
        Me.optNone.Size = New System.Drawing.Size(83, 17)
        Me.optNone.TabIndex = 7
        Me.optNone.TabStop = True
        Me.optNone.Text = "Nėra (None)"
        Me.optNone.UseVisualStyleBackColor = True
        '
        'BcLineWithLabel4
        '
        Me.BcLineWithLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.BcLineWithLabel4.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel4.LabelMargin = 5
        Me.BcLineWithLabel4.LabelText = "Anti SPAM nustatymai (kad Jūsų laiškas neatrodytų  kaip SPAM)"
        Me.BcLineWithLabel4.LineColor = System.Drawing.Color.DarkGray
        Me.BcLineWithLabel4.LineMargin = 3
        Me.BcLineWithLabel4.Location = New System.Drawing.Point(12, 279)
        Me.BcLineWithLabel4.Name = "BcLineWithLabel4"
        Me.BcLineWithLabel4.Size = New System.Drawing.Size(648, 13)
        Me.BcLineWithLabel4.TabIndex = 6
        '
        'BcLineWithLabel1
        '
        Me.BcLineWithLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.BcLineWithLabel1.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel1.LabelMargin = 5
        Me.BcLineWithLabel1.LabelText = "Autorizacija *"
        Me.BcLineWithLabel1.LineColor = System.Drawing.Color.DarkGray
        Me.BcLineWithLabel1.LineMargin = 3
        Me.BcLineWithLabel1.Location = New System.Drawing.Point(12, 82)
        Me.BcLineWithLabel1.Name = "BcLineWithLabel1"
        Me.BcLineWithLabel1.Size = New System.Drawing.Size(648, 13)
        Me.BcLineWithLabel1.TabIndex = 6
        '
        'txtSenderEMail
        '
        Me.txtSenderEMail.BackColor = System.Drawing.SystemColors.Window
        Me.txtSenderEMail.InputFormat = ""
        Me.txtSenderEMail.IsCanBeEmpty = True
        Me.txtSenderEMail.IsValid = True
        Me.txtSenderEMail.Location = New System.Drawing.Point(116, 55)
        Me.txtSenderEMail.Name = "txtSenderEMail"
        Me.txtSenderEMail.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSenderEMail.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtSenderEMail.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSenderEMail.Size = New System.Drawing.Size(337, 20)
        Me.txtSenderEMail.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtSenderEMail.StringInputValidationCustomPattern = ""
        Me.txtSenderEMail.TabIndex = 5
        Me.txtSenderEMail.WaterMark = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Siuntėjo El. paštas"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Serverio portas *"
        '
        'txtServerName
        '
        Me.txtServerName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtServerName.InputFormat = ""
        Me.txtServerName.IsCanBeEmpty = False
        Me.txtServerName.IsValid = False
        Me.txtServerName.Location = New System.Drawing.Point(116, 11)
        Me.txtServerName.Name = "txtServerName"
        Me.txtServerName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtServerName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtServerName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtServerName.Size = New System.Drawing.Size(337, 20)
        Me.txtServerName.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtServerName.StringInputValidationCustomPattern = ""
        Me.txtServerName.TabIndex = 1
        Me.txtServerName.WaterMark = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Pašto serveris *"
        '
        'pnlAntiSpam
        '
        Me.pnlAntiSpam.Controls.Add(Me.rbSendWithHumanEmulation)
        Me.pnlAntiSpam.Controls.Add(Me.rbSendWithoutTimeout)
        Me.pnlAntiSpam.Controls.Add(Me.Label14)
        Me.pnlAntiSpam.Controls.Add(Me.Label12)
        Me.pnlAntiSpam.Controls.Add(Me.BcLineWithLabel5)
        Me.pnlAntiSpam.Controls.Add(Me.pnlAntiSPAMsettings)
        Me.pnlAntiSpam.Location = New System.Drawing.Point(6, 298)
        Me.pnlAntiSpam.Name = "pnlAntiSpam"
        Me.pnlAntiSpam.Size = New System.Drawing.Size(703, 157)
        Me.pnlAntiSpam.TabIndex = 44
        '
        'rbSendWithHumanEmulation
        '
        Me.rbSendWithHumanEmulation.AutoSize = True
        Me.rbSendWithHumanEmulation.Location = New System.Drawing.Point(3, 56)
        Me.rbSendWithHumanEmulation.Name = "rbSendWithHumanEmulation"
        Me.rbSendWithHumanEmulation.Size = New System.Drawing.Size(174, 17)
        Me.rbSendWithHumanEmulation.TabIndex = 44
        Me.rbSendWithHumanEmulation.TabStop = True
        Me.rbSendWithHumanEmulation.Text = "Specialių parametrų nustatymas"
        Me.rbSendWithHumanEmulation.UseVisualStyleBackColor = True
        '
        'rbSendWithoutTimeout
        '
        Me.rbSendWithoutTimeout.AutoSize = True
        Me.rbSendWithoutTimeout.Checked = True
        Me.rbSendWithoutTimeout.Location = New System.Drawing.Point(3, 3)
        Me.rbSendWithoutTimeout.Name = "rbSendWithoutTimeout"
        Me.rbSendWithoutTimeout.Size = New System.Drawing.Size(217, 17)
        Me.rbSendWithoutTimeout.TabIndex = 44
        Me.rbSendWithoutTimeout.TabStop = True
        Me.rbSendWithoutTimeout.Text = "Suteiktas leidimas siųsti didelį kiekį laiškų"
        Me.rbSendWithoutTimeout.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(340, 58)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(315, 72)
        Me.Label14.TabIndex = 43
        Me.Label14.Text = "Specialūs parametrai nustatomi tuo atveju, kai nėra galimybės susisiekti  su Jūsų " & _
            "el. pašto dėžutę aptarnaujančia įmone ir gauti jos leidimą siųsti didelį kiekį la" & _
            "iškų"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(340, 5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(315, 38)
        Me.Label12.TabIndex = 43
        Me.Label12.Text = "Reikia kreiptis į Jūsų el. pašto dėžutę aptarnaujančią įmonę, kuri suteiks leidimą" & _
            " siųsti didelį kiekį laiškų."
        '
        'BcLineWithLabel5
        '
        Me.BcLineWithLabel5.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel5.LabelMargin = 5
        Me.BcLineWithLabel5.LabelText = ""
        Me.BcLineWithLabel5.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel5.LineMargin = 3
        Me.BcLineWithLabel5.Location = New System.Drawing.Point(9, 40)
        Me.BcLineWithLabel5.Name = "BcLineWithLabel5"
        Me.BcLineWithLabel5.Size = New System.Drawing.Size(642, 13)
        Me.BcLineWithLabel5.TabIndex = 45
        '
        'pnlAntiSPAMsettings
        '
        Me.pnlAntiSPAMsettings.Controls.Add(Me.txtSendingTimout)
        Me.pnlAntiSPAMsettings.Controls.Add(Me.Label8)
        Me.pnlAntiSPAMsettings.Controls.Add(Me.chkGenerateBody)
        Me.pnlAntiSPAMsettings.Controls.Add(Me.chkGenerateSubject)
        Me.pnlAntiSPAMsettings.Location = New System.Drawing.Point(14, 79)
        Me.pnlAntiSPAMsettings.Name = "pnlAntiSPAMsettings"
        Me.pnlAntiSPAMsettings.Size = New System.Drawing.Size(306, 74)
        Me.pnlAntiSPAMsettings.TabIndex = 46
        '
        'txtSendingTimout
        '
        Me.txtSendingTimout.DefaultValue = "60"
        Me.txtSendingTimout.InputFormat = ""
        Me.txtSendingTimout.InputType = BCBaseViews.BCTextBox.enumInputType.FirstInt
        Me.txtSendingTimout.IsCanBeEmpty = True
        Me.txtSendingTimout.LabelText = "Siuntimo intervalas (sek.)"
        Me.txtSendingTimout.LeftMarginTextBox = 0
        Me.txtSendingTimout.Location = New System.Drawing.Point(0, 0)
        Me.txtSendingTimout.Margin = New System.Windows.Forms.Padding(0)
        Me.txtSendingTimout.Name = "txtSendingTimout"
        Me.txtSendingTimout.NumericValue = New Decimal(New Integer() {60, 0, 0, 0})
        Me.txtSendingTimout.RangeMax = New Decimal(New Integer() {600, 0, 0, 0})
        Me.txtSendingTimout.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSendingTimout.ReadOnlyTextBox = False
        Me.txtSendingTimout.Size = New System.Drawing.Size(168, 20)
        Me.txtSendingTimout.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtSendingTimout.StringInputValidationCustomPattern = ""
        Me.txtSendingTimout.TabIndex = 40
        Me.txtSendingTimout.TextMaxLength = 32767
        Me.txtSendingTimout.WithDecimals = False
        Me.txtSendingTimout.WithNegative = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(174, 3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 13)
        Me.Label8.TabIndex = 41
        Me.Label8.Text = "(0-600)"
        '
        'chkGenerateBody
        '
        Me.chkGenerateBody.AutoSize = True
        Me.chkGenerateBody.Checked = True
        Me.chkGenerateBody.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGenerateBody.Location = New System.Drawing.Point(0, 45)
        Me.chkGenerateBody.Name = "chkGenerateBody"
        Me.chkGenerateBody.Size = New System.Drawing.Size(291, 17)
        Me.chkGenerateBody.TabIndex = 42
        Me.chkGenerateBody.Text = "Generuoti papildomą informaciją prie laiško teksto (Body)"
        Me.chkGenerateBody.UseVisualStyleBackColor = True
        '
        'chkGenerateSubject
        '
        Me.chkGenerateSubject.AutoSize = True
        Me.chkGenerateSubject.Checked = True
        Me.chkGenerateSubject.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGenerateSubject.Location = New System.Drawing.Point(0, 25)
        Me.chkGenerateSubject.Name = "chkGenerateSubject"
        Me.chkGenerateSubject.Size = New System.Drawing.Size(300, 17)
        Me.chkGenerateSubject.TabIndex = 42
        Me.chkGenerateSubject.Text = "Generuoti papildomą informaciją prie laiško temos (subject)"
        Me.chkGenerateSubject.UseVisualStyleBackColor = True
        '
        'ImageList_Import
        '
        Me.ImageList_Import.ImageStream = CType(resources.GetObject("ImageList_Import.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList_Import.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList_Import.Images.SetKeyName(0, "BlankDocument")
        Me.ImageList_Import.Images.SetKeyName(1, "DeletedDocument")
        Me.ImageList_Import.Images.SetKeyName(2, "CheckedDocument")
        Me.ImageList_Import.Images.SetKeyName(3, "CheckedItem")
        Me.ImageList_Import.Images.SetKeyName(4, "DeletedItem")
        Me.ImageList_Import.Images.SetKeyName(5, "WarningItem")
        Me.ImageList_Import.Images.SetKeyName(6, "WarningDocument")
        '
        'EmailCenterView
        '
        Me.Controls.Add(Me.tbcEmail)
        Me.Name = "EmailCenterView"
        Me.Size = New System.Drawing.Size(926, 544)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.tbcEmail, 0)
        Me.tbcEmail.ResumeLayout(False)
        Me.tpDocuments.ResumeLayout(False)
        Me.tpDocuments.PerformLayout()
        Me.mnuEMail.ResumeLayout(False)
        Me.gbCommonFilter.ResumeLayout(False)
        Me.gbCommonFilter.PerformLayout()
        Me.tpEMailTextSettings.ResumeLayout(False)
        Me.tpEMailTextSettings.PerformLayout()
        Me.tpServerSettings.ResumeLayout(False)
        Me.tpServerSettings.PerformLayout()
        Me.pnlAntiSpam.ResumeLayout(False)
        Me.pnlAntiSpam.PerformLayout()
        Me.pnlAntiSPAMsettings.ResumeLayout(False)
        Me.pnlAntiSPAMsettings.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbcEmail As BCViews.BCTabControl
    Friend WithEvents tpDocuments As System.Windows.Forms.TabPage
    Protected WithEvents btnSendByEMail As System.Windows.Forms.Button
    Friend WithEvents BcElapsedTimer As BCBaseViews.BCElapsedTimer
    Protected WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblDocumentCountResult As System.Windows.Forms.Label
    Friend WithEvents lblDocumentCount As System.Windows.Forms.Label
    Protected WithEvents btnFillDocumentList As System.Windows.Forms.Button
    Friend WithEvents lvwDocuments As BCBaseViews.BCListView
    Friend WithEvents gbCommonFilter As System.Windows.Forms.GroupBox
    Friend WithEvents optNotSent As System.Windows.Forms.RadioButton
    Friend WithEvents optSent As System.Windows.Forms.RadioButton
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents tpServerSettings As System.Windows.Forms.TabPage
    Friend WithEvents txtBody As System.Windows.Forms.TextBox
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents txtServerPort As BCBaseViews.BCTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents BcLineWithLabel2 As BCBaseViews.BCLineWithLabel
    Protected WithEvents btnSaveSettings As System.Windows.Forms.Button
    Friend WithEvents optNTML As System.Windows.Forms.RadioButton
    Friend WithEvents txtUserPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents optBasic As System.Windows.Forms.RadioButton
    Friend WithEvents optNone As System.Windows.Forms.RadioButton
    Friend WithEvents BcLineWithLabel1 As BCBaseViews.BCLineWithLabel
    Friend WithEvents txtSenderEMail As BCBaseViews.BCTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtServerName As BCBaseViews.BCTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ImageList_Import As System.Windows.Forms.ImageList
    Friend WithEvents mnuEMail As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuEMail_BlockSending As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEMail_UnblockSending As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tpEMailTextSettings As System.Windows.Forms.TabPage
    Protected WithEvents btnSaveSettingsEmailText As System.Windows.Forms.Button
    Friend WithEvents bcPeriod As BCBaseViews.BCPeriod
    Friend WithEvents lblDocType As System.Windows.Forms.Label
    Friend WithEvents cmbDocumentType As System.Windows.Forms.ComboBox
    Friend WithEvents BcLineWithLabel3 As BCBaseViews.BCLineWithLabel
    Friend WithEvents chkShowOnlyWithDeliveryByEmail As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtSendingTimout As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents BcLineWithLabel4 As BCBaseViews.BCLineWithLabel
    Friend WithEvents chkGenerateBody As System.Windows.Forms.CheckBox
    Friend WithEvents chkGenerateSubject As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents pnlAntiSpam As System.Windows.Forms.Panel
    Friend WithEvents rbSendWithHumanEmulation As System.Windows.Forms.RadioButton
    Friend WithEvents rbSendWithoutTimeout As System.Windows.Forms.RadioButton
    Friend WithEvents lblDefaultPort As System.Windows.Forms.Label
    Friend WithEvents BcLineWithLabel5 As BCBaseViews.BCLineWithLabel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Private WithEvents pnlAntiSPAMsettings As System.Windows.Forms.Panel
    Friend WithEvents mnuEMail_UncheckSentMark As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtSTamplate As BCViews.txtSelect
    Friend WithEvents BcLineWithLabel7 As BCBaseViews.BCLineWithLabel
    Friend WithEvents BcLineWithLabel8 As BCBaseViews.BCLineWithLabel
    Friend WithEvents BcLineWithLabel6 As BCBaseViews.BCLineWithLabel
    Friend WithEvents chkExportToPDF As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableSsl As System.Windows.Forms.CheckBox

End Class
