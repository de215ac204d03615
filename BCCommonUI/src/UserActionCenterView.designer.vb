Imports BCSystem2007
Imports BCSystem2007.BCSystem
Imports BCViews

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserActionCenterView
    Inherits BCViews.BCBaseUCSimple

    'UserControl1 overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserActionCenterView))
        Me.tbcMain = New BCViews.BCTabControl()
        Me.tpDocuments = New System.Windows.Forms.TabPage()
        Me.BcElapsedTimer = New BCBaseViews.BCElapsedTimer()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnFillDocumentList = New System.Windows.Forms.Button()
        Me.lvwDocuments = New BCBaseViews.BCListView(Me.components)
        Me.gbCommonFilter = New System.Windows.Forms.GroupBox()
        Me.txtSUser = New BCViews.txtSelect()
        Me.lblAction = New System.Windows.Forms.Label()
        Me.lblDocType = New System.Windows.Forms.Label()
        Me.cmbAction = New System.Windows.Forms.ComboBox()
        Me.cmbHistoryType = New System.Windows.Forms.ComboBox()
        Me.bcPeriod = New BCBaseViews.BCPeriod()
        Me.txtDays = New BCBaseViews.BCTextBox(Me.components)
        Me.BcLineWithLabel3 = New BCBaseViews.BCLineWithLabel()
        Me.ImageList_Import = New System.Windows.Forms.ImageList(Me.components)
        Me.tbcMain.SuspendLayout
        Me.tpDocuments.SuspendLayout
        Me.gbCommonFilter.SuspendLayout
        Me.bcPeriod.SuspendLayout
        Me.SuspendLayout
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(904, 0)
        '
        'tbcMain
        '
        Me.tbcMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top  _
            Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.tbcMain.Controls.Add(Me.tpDocuments)
        Me.tbcMain.Location = New System.Drawing.Point(4, 3)
        Me.tbcMain.Name = "tbcMain"
        Me.tbcMain.PageTitleFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186,Byte))
        Me.tbcMain.ProfessionalRenderMode = BCViews.enumProfessionalRenderMode.[Default]
        Me.tbcMain.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.tbcMain.SelectedIndex = 0
        Me.tbcMain.Size = New System.Drawing.Size(919, 538)
        Me.tbcMain.TabIndex = 7
        '
        'tpDocuments
        '
        Me.tpDocuments.Controls.Add(Me.BcElapsedTimer)
        Me.tpDocuments.Controls.Add(Me.btnCancel)
        Me.tpDocuments.Controls.Add(Me.btnFillDocumentList)
        Me.tpDocuments.Controls.Add(Me.lvwDocuments)
        Me.tpDocuments.Controls.Add(Me.gbCommonFilter)
        Me.tpDocuments.Location = New System.Drawing.Point(4, 22)
        Me.tpDocuments.Name = "tpDocuments"
        Me.tpDocuments.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDocuments.Size = New System.Drawing.Size(911, 512)
        Me.tpDocuments.TabIndex = 0
        Me.tpDocuments.Text = "Veiksmų registras"
        Me.tpDocuments.UseVisualStyleBackColor = true
        '
        'BcElapsedTimer
        '
        Me.BcElapsedTimer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom  _
            Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.BcElapsedTimer.ElapsedTime = 0
        Me.BcElapsedTimer.EmptyInRunTime = true
        Me.BcElapsedTimer.IsActive = false
        Me.BcElapsedTimer.LabelText = "Pildymosi trukmė "
        Me.BcElapsedTimer.Location = New System.Drawing.Point(186, 487)
        Me.BcElapsedTimer.Margin = New System.Windows.Forms.Padding(0)
        Me.BcElapsedTimer.Name = "BcElapsedTimer"
        Me.BcElapsedTimer.Size = New System.Drawing.Size(139, 16)
        Me.BcElapsedTimer.TabIndex = 35
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom  _
            Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Enabled = false
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186,Byte))
        Me.btnCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCancel.Location = New System.Drawing.Point(91, 481)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(86, 25)
        Me.btnCancel.TabIndex = 34
        Me.btnCancel.Text = "Nutraukti"
        Me.btnCancel.UseVisualStyleBackColor = true
        '
        'btnFillDocumentList
        '
        Me.btnFillDocumentList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom  _
            Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.btnFillDocumentList.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnFillDocumentList.Location = New System.Drawing.Point(3, 481)
        Me.btnFillDocumentList.Name = "btnFillDocumentList"
        Me.btnFillDocumentList.Size = New System.Drawing.Size(86, 25)
        Me.btnFillDocumentList.TabIndex = 31
        Me.btnFillDocumentList.Text = "Užpildyti"
        Me.btnFillDocumentList.UseVisualStyleBackColor = true
        '
        'lvwDocuments
        '
        Me.lvwDocuments.AllowDrop = true
        Me.lvwDocuments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top  _
            Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lvwDocuments.BackgroundText = ""
        Me.lvwDocuments.BackgroundTextFont = New System.Drawing.Font("Arial", 16!)
        Me.lvwDocuments.BackgroundTextX = 5
        Me.lvwDocuments.BackgroundTextY = 50
        Me.lvwDocuments.BCObjectUIO = Nothing
        Me.lvwDocuments.DependentRowContextMenuStrip = Nothing
        Me.lvwDocuments.DependentRowForingKey = Nothing
        Me.lvwDocuments.DependentTableName = Nothing
        Me.lvwDocuments.EnableMenuToDeskTop = true
        Me.lvwDocuments.FullRowSelect = true
        Me.lvwDocuments.GridLines = true
        Me.lvwDocuments.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwDocuments.HideSelection = false
        Me.lvwDocuments.Location = New System.Drawing.Point(6, 139)
        Me.lvwDocuments.MultiSelect = false
        Me.lvwDocuments.Name = "lvwDocuments"
        Me.lvwDocuments.RowKey = Nothing
        Me.lvwDocuments.Size = New System.Drawing.Size(900, 336)
        Me.lvwDocuments.SmallImageList = Me.ImageList_Import
        Me.lvwDocuments.TabIndex = 1
        Me.lvwDocuments.UseCompatibleStateImageBehavior = false
        Me.lvwDocuments.View = System.Windows.Forms.View.Details
        '
        'gbCommonFilter
        '
        Me.gbCommonFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.gbCommonFilter.Controls.Add(Me.txtSUser)
        Me.gbCommonFilter.Controls.Add(Me.lblAction)
        Me.gbCommonFilter.Controls.Add(Me.lblDocType)
        Me.gbCommonFilter.Controls.Add(Me.cmbAction)
        Me.gbCommonFilter.Controls.Add(Me.cmbHistoryType)
        Me.gbCommonFilter.Controls.Add(Me.bcPeriod)
        Me.gbCommonFilter.Controls.Add(Me.BcLineWithLabel3)
        Me.gbCommonFilter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbCommonFilter.Location = New System.Drawing.Point(7, 7)
        Me.gbCommonFilter.Name = "gbCommonFilter"
        Me.gbCommonFilter.Size = New System.Drawing.Size(898, 126)
        Me.gbCommonFilter.TabIndex = 0
        Me.gbCommonFilter.TabStop = false
        Me.gbCommonFilter.Text = "Atranka"
        '
        'txtSUser
        '
        Me.txtSUser.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.FullParent
        Me.txtSUser.AllowNull = true
        Me.txtSUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtSUser.AutoComplete = true
        Me.txtSUser.AutoCompleteProcedure = ""
        Me.txtSUser.BCObjectUIO = Nothing
        Me.txtSUser.BindingObjectID = Nothing
        Me.txtSUser.BindingObjectIDDefault = Nothing
        Me.txtSUser.BindingObjectOID = ""
        Me.txtSUser.ColumnName = "ParentId"
        Me.txtSUser.ControlToAdjusting = Nothing
        Me.txtSUser.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSUser.HierarchyStartOIDR = Nothing
        Me.txtSUser.IsValid = true
        Me.txtSUser.LabelText = "Vartotojas"
        Me.txtSUser.Location = New System.Drawing.Point(10, 39)
        Me.txtSUser.MultiObject = false
        Me.txtSUser.Name = "txtSUser"
        Me.txtSUser.NewObjectCloseAfterSave = true
        Me.txtSUser.NewObjectCreateEnable = false
        Me.txtSUser.Objects = Nothing
        Me.txtSUser.ParentControl = Nothing
        Me.txtSUser.SelectedObject = Nothing
        Me.txtSUser.SelectedRow = Nothing
        Me.txtSUser.SelectEnable = true
        Me.txtSUser.SelectType = BCViews.txtSelect.enumTxtSelectType.Normal
        Me.txtSUser.ShowButtonAdd = false
        Me.txtSUser.ShowButtonClear = true
        Me.txtSUser.ShowButtonSelect = true
        Me.txtSUser.ShowCheckBox = false
        Me.txtSUser.ShowFullPath = false
        Me.txtSUser.ShowLabel = true
        Me.txtSUser.Size = New System.Drawing.Size(882, 20)
        Me.txtSUser.SQLCommandParameters = Nothing
        Me.txtSUser.SQLCommandText = Nothing
        Me.txtSUser.TabIndex = 31
        Me.txtSUser.TextBoxLeftMargin = 74
        '
        'lblAction
        '
        Me.lblAction.AutoSize = true
        Me.lblAction.Location = New System.Drawing.Point(10, 65)
        Me.lblAction.Name = "lblAction"
        Me.lblAction.Size = New System.Drawing.Size(52, 13)
        Me.lblAction.TabIndex = 29
        Me.lblAction.Text = "Veiksmas"
        '
        'lblDocType
        '
        Me.lblDocType.AutoSize = true
        Me.lblDocType.Location = New System.Drawing.Point(10, 18)
        Me.lblDocType.Name = "lblDocType"
        Me.lblDocType.Size = New System.Drawing.Size(67, 13)
        Me.lblDocType.TabIndex = 29
        Me.lblDocType.Text = "Istorijos tipas"
        '
        'cmbAction
        '
        Me.cmbAction.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.cmbAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAction.FormattingEnabled = true
        Me.cmbAction.Items.AddRange(New Object() {"Panaikino", "Redagavo", "Sukūrė", "..."})
        Me.cmbAction.Location = New System.Drawing.Point(84, 62)
        Me.cmbAction.Name = "cmbAction"
        Me.cmbAction.Size = New System.Drawing.Size(808, 21)
        Me.cmbAction.TabIndex = 28
        '
        'cmbHistoryType
        '
        Me.cmbHistoryType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.cmbHistoryType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHistoryType.FormattingEnabled = true
        Me.cmbHistoryType.Location = New System.Drawing.Point(84, 15)
        Me.cmbHistoryType.Name = "cmbHistoryType"
        Me.cmbHistoryType.Size = New System.Drawing.Size(808, 21)
        Me.cmbHistoryType.TabIndex = 28
        '
        'bcPeriod
        '
        Me.bcPeriod.Controls.Add(Me.txtDays)
        Me.bcPeriod.KeySettingsName = ""
        Me.bcPeriod.LabelTextFrom = "Laikotarpis"
        Me.bcPeriod.LabelTextTo = "iki"
        Me.bcPeriod.LeftMarginCaptionDateFrom = 0
        Me.bcPeriod.LeftMarginDateTo = 175
        Me.bcPeriod.LeftMarginDateFrom = 60
        Me.bcPeriod.LeftMarginInternalDateTo = 25
        Me.bcPeriod.Location = New System.Drawing.Point(10, 97)
        Me.bcPeriod.Margin = New System.Windows.Forms.Padding(0)
        Me.bcPeriod.Name = "bcPeriod"
        Me.bcPeriod.Size = New System.Drawing.Size(334, 22)
        Me.bcPeriod.TabIndex = 27
        '
        'txtDays
        '
        Me.txtDays.BackColor = System.Drawing.SystemColors.Window
        Me.txtDays.DefaultValue = "30"
        Me.txtDays.InputFormat = "000"
        Me.txtDays.InputType = BCBaseViews.BCTextBox.enumInputType.NUMERIC
        Me.txtDays.IsCanBeEmpty = true
        Me.txtDays.IsValid = true
        Me.txtDays.Location = New System.Drawing.Point(311, 1)
        Me.txtDays.Margin = New System.Windows.Forms.Padding(0)
        Me.txtDays.Name = "txtDays"
        Me.txtDays.NumericValue = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtDays.RangeMax = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtDays.RangeMin = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtDays.Size = New System.Drawing.Size(24, 20)
        Me.txtDays.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtDays.StringInputValidationCustomPattern = ""
        Me.txtDays.TabIndex = 3
        Me.txtDays.Text = "030"
        Me.txtDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDays.Visible = false
        Me.txtDays.WaterMark = ""
        Me.txtDays.WithDecimals = false
        '
        'BcLineWithLabel3
        '
        Me.BcLineWithLabel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel3.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel3.LabelMargin = 0
        Me.BcLineWithLabel3.LabelText = ""
        Me.BcLineWithLabel3.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel3.LineMargin = 0
        Me.BcLineWithLabel3.Location = New System.Drawing.Point(10, 84)
        Me.BcLineWithLabel3.Margin = New System.Windows.Forms.Padding(0)
        Me.BcLineWithLabel3.Name = "BcLineWithLabel3"
        Me.BcLineWithLabel3.Size = New System.Drawing.Size(882, 13)
        Me.BcLineWithLabel3.TabIndex = 30
        '
        'ImageList_Import
        '
        Me.ImageList_Import.ImageStream = CType(resources.GetObject("ImageList_Import.ImageStream"),System.Windows.Forms.ImageListStreamer)
        Me.ImageList_Import.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList_Import.Images.SetKeyName(0, "BlankDocument")
        Me.ImageList_Import.Images.SetKeyName(1, "DeletedDocument")
        Me.ImageList_Import.Images.SetKeyName(2, "CheckedDocument")
        Me.ImageList_Import.Images.SetKeyName(3, "CheckedItem")
        Me.ImageList_Import.Images.SetKeyName(4, "DeletedItem")
        Me.ImageList_Import.Images.SetKeyName(5, "WarningItem")
        Me.ImageList_Import.Images.SetKeyName(6, "WarningDocument")
        '
        'UserActionCenterView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.Controls.Add(Me.tbcMain)
        Me.Name = "UserActionCenterView"
        Me.Size = New System.Drawing.Size(926, 544)
        Me.Controls.SetChildIndex(Me.tbcMain, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.tbcMain.ResumeLayout(false)
        Me.tpDocuments.ResumeLayout(false)
        Me.gbCommonFilter.ResumeLayout(false)
        Me.gbCommonFilter.PerformLayout
        Me.bcPeriod.ResumeLayout(false)
        Me.bcPeriod.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents tbcMain As BCViews.BCTabControl
    Friend WithEvents tpDocuments As System.Windows.Forms.TabPage
    Friend WithEvents BcElapsedTimer As BCBaseViews.BCElapsedTimer
    Protected WithEvents btnCancel As System.Windows.Forms.Button
    Protected WithEvents btnFillDocumentList As System.Windows.Forms.Button
    Friend WithEvents lvwDocuments As BCBaseViews.BCListView
    Friend WithEvents gbCommonFilter As System.Windows.Forms.GroupBox
    Friend WithEvents lblDocType As System.Windows.Forms.Label
    Friend WithEvents cmbHistoryType As System.Windows.Forms.ComboBox
    Friend WithEvents bcPeriod As BCBaseViews.BCPeriod
    Friend WithEvents txtDays As BCBaseViews.BCTextBox
    Friend WithEvents BcLineWithLabel3 As BCBaseViews.BCLineWithLabel
    Friend WithEvents txtSUser As BCViews.txtSelect
    Friend WithEvents lblAction As System.Windows.Forms.Label
    Friend WithEvents cmbAction As System.Windows.Forms.ComboBox
    Friend WithEvents ImageList_Import As System.Windows.Forms.ImageList

End Class
