<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ContactTaskView
    Inherits BCBaseViews.BCDialog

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
    Me.txtSType = New BCViews.txtSelect()
    Me.gbMain = New System.Windows.Forms.GroupBox()
    Me.txtDescription = New System.Windows.Forms.TextBox()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.chkSupervise = New System.Windows.Forms.CheckBox()
    Me.txtSTargetManager = New BCViews.txtSelect()
    Me.dtpPlanDate = New BCViews.BCDate()
    Me.btnObjectComment = New BCViews.BCButton()
    Me.txtObjectComment = New BCBaseViews.BCTextBox(Me.components)
    Me.txtSObject = New BCViews.txtSelect()
    Me.cmbLinkedTasks = New BCBaseViews.BCComboBox(Me.components)
    Me.lblLinkedTask = New System.Windows.Forms.Label()
    Me.cmbPriority = New BCBaseViews.BCComboBox(Me.components)
    Me.lblPriority = New System.Windows.Forms.Label()
    Me.GroupBox1 = New System.Windows.Forms.GroupBox()
    Me.txtStatusDescription = New System.Windows.Forms.TextBox()
    Me.lvwSatuses = New BCBaseViews.BCListView(Me.components)
    Me.Label2 = New System.Windows.Forms.Label()
    Me.dtpStatusDate = New BCViews.BCDate()
    Me.txtSTargetStepManager = New BCViews.txtSelect()
    Me.btnSetAllTargetManager = New System.Windows.Forms.Button()
    Me.gbMain.SuspendLayout()
    Me.GroupBox1.SuspendLayout()
    Me.SuspendLayout()
    '
    'btnSave
    '
    Me.btnSave.Location = New System.Drawing.Point(627, 507)
    Me.btnSave.TabIndex = 0
    Me.btnSave.TabStop = False
    '
    'btnCancel
    '
    Me.btnCancel.Location = New System.Drawing.Point(714, 507)
    '
    'txtSType
    '
    Me.txtSType.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.AfterParentFormSizeChanged
    Me.txtSType.AllowNull = False
    Me.txtSType.AutoComplete = True
    Me.txtSType.AutoCompleteProcedure = ""
    Me.txtSType.BCObjectUIO = Nothing
    Me.txtSType.BindingObjectID = Nothing
    Me.txtSType.BindingObjectIDDefault = Nothing
    Me.txtSType.BindingObjectOID = ""
    Me.txtSType.ColumnName = "ParentId"
    Me.txtSType.ControlToAdjusting = Nothing
    Me.txtSType.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
    Me.txtSType.HierarchyStartOIDR = Nothing
    Me.txtSType.IsValid = False
    Me.txtSType.LabelText = "Užduoties tipas:"
    Me.txtSType.Location = New System.Drawing.Point(6, 15)
    Me.txtSType.MultiObject = False
    Me.txtSType.Name = "txtSType"
    Me.txtSType.NewObjectCloseAfterSave = True
    Me.txtSType.NewObjectCreateEnable = False
    Me.txtSType.Objects = Nothing
    Me.txtSType.ParentControl = Nothing
    Me.txtSType.SelectedObject = Nothing
    Me.txtSType.SelectedRow = Nothing
    Me.txtSType.SelectEnable = True
    Me.txtSType.SelectType = BCViews.txtSelect.enumTxtSelectType.OIDR
    Me.txtSType.ShowButtonAdd = False
    Me.txtSType.ShowButtonClear = False
    Me.txtSType.ShowButtonSelect = True
    Me.txtSType.ShowCheckBox = False
    Me.txtSType.ShowFullPath = False
    Me.txtSType.ShowLabel = True
    Me.txtSType.Size = New System.Drawing.Size(451, 20)
    Me.txtSType.SQLCommandParameters = Nothing
    Me.txtSType.SQLCommandText = Nothing
    Me.txtSType.TabIndex = 101
    Me.txtSType.TextBoxLeftMargin = 100
    '
    'gbMain
    '
    Me.gbMain.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.gbMain.Controls.Add(Me.txtDescription)
    Me.gbMain.Controls.Add(Me.Label1)
    Me.gbMain.Controls.Add(Me.chkSupervise)
    Me.gbMain.Controls.Add(Me.txtSTargetManager)
    Me.gbMain.Controls.Add(Me.dtpPlanDate)
    Me.gbMain.Controls.Add(Me.btnObjectComment)
    Me.gbMain.Controls.Add(Me.txtObjectComment)
    Me.gbMain.Controls.Add(Me.txtSObject)
    Me.gbMain.Controls.Add(Me.cmbLinkedTasks)
    Me.gbMain.Controls.Add(Me.lblLinkedTask)
    Me.gbMain.Controls.Add(Me.cmbPriority)
    Me.gbMain.Controls.Add(Me.lblPriority)
    Me.gbMain.Controls.Add(Me.txtSType)
    Me.gbMain.Location = New System.Drawing.Point(2, 2)
    Me.gbMain.Name = "gbMain"
    Me.gbMain.Size = New System.Drawing.Size(798, 222)
    Me.gbMain.TabIndex = 102
    Me.gbMain.TabStop = False
    Me.gbMain.Text = "Užduotis (Autorius: #author#)"
    '
    'txtDescription
    '
    Me.txtDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtDescription.Location = New System.Drawing.Point(6, 129)
    Me.txtDescription.Multiline = True
    Me.txtDescription.Name = "txtDescription"
    Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtDescription.Size = New System.Drawing.Size(786, 85)
    Me.txtDescription.TabIndex = 1
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(6, 111)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(61, 13)
    Me.Label1.TabIndex = 110
    Me.Label1.Text = "Aprašymas:"
    '
    'chkSupervise
    '
    Me.chkSupervise.AutoSize = True
    Me.chkSupervise.Location = New System.Drawing.Point(367, 107)
    Me.chkSupervise.Name = "chkSupervise"
    Me.chkSupervise.Size = New System.Drawing.Size(115, 17)
    Me.chkSupervise.TabIndex = 109
    Me.chkSupervise.Text = "Kontroliuoti užduotį"
    Me.chkSupervise.UseVisualStyleBackColor = True
    '
    'txtSTargetManager
    '
    Me.txtSTargetManager.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.AfterParentFormSizeChanged
    Me.txtSTargetManager.AllowNull = False
    Me.txtSTargetManager.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtSTargetManager.AutoComplete = True
    Me.txtSTargetManager.AutoCompleteProcedure = ""
    Me.txtSTargetManager.BCObjectUIO = Nothing
    Me.txtSTargetManager.BindingObjectID = Nothing
    Me.txtSTargetManager.BindingObjectIDDefault = Nothing
    Me.txtSTargetManager.BindingObjectOID = ""
    Me.txtSTargetManager.ColumnName = "ParentId"
    Me.txtSTargetManager.ControlToAdjusting = Nothing
    Me.txtSTargetManager.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
    Me.txtSTargetManager.HierarchyStartOIDR = Nothing
    Me.txtSTargetManager.IsValid = False
    Me.txtSTargetManager.LabelText = "Atsakingas asmuo:"
    Me.txtSTargetManager.Location = New System.Drawing.Point(268, 84)
    Me.txtSTargetManager.MultiObject = False
    Me.txtSTargetManager.Name = "txtSTargetManager"
    Me.txtSTargetManager.NewObjectCloseAfterSave = True
    Me.txtSTargetManager.NewObjectCreateEnable = False
    Me.txtSTargetManager.Objects = Nothing
    Me.txtSTargetManager.ParentControl = Nothing
    Me.txtSTargetManager.SelectedObject = Nothing
    Me.txtSTargetManager.SelectedRow = Nothing
    Me.txtSTargetManager.SelectEnable = True
    Me.txtSTargetManager.SelectType = BCViews.txtSelect.enumTxtSelectType.OIDR
    Me.txtSTargetManager.ShowButtonAdd = False
    Me.txtSTargetManager.ShowButtonClear = False
    Me.txtSTargetManager.ShowButtonSelect = True
    Me.txtSTargetManager.ShowCheckBox = False
    Me.txtSTargetManager.ShowFullPath = False
    Me.txtSTargetManager.ShowLabel = True
    Me.txtSTargetManager.Size = New System.Drawing.Size(524, 20)
    Me.txtSTargetManager.SQLCommandParameters = Nothing
    Me.txtSTargetManager.SQLCommandText = Nothing
    Me.txtSTargetManager.TabIndex = 108
    Me.txtSTargetManager.TextBoxLeftMargin = 100
    '
    'dtpPlanDate
    '
    Me.dtpPlanDate.BindingDateValue = Nothing
    Me.dtpPlanDate.Checked = True
    Me.dtpPlanDate.ConnectedBCDateType = BCViews.enumConnectedBCDateType.Standart
    Me.dtpPlanDate.ConnectedDTP = Nothing
    Me.dtpPlanDate.CustomFormat = Nothing
    Me.dtpPlanDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.dtpPlanDate.LabelText = "Planuojama data:"
    Me.dtpPlanDate.LabelTextType = BCViews.enumLabelTextType.LeftVisibleAlways
    Me.dtpPlanDate.LeftMarginDTP = 100
    Me.dtpPlanDate.Location = New System.Drawing.Point(6, 84)
    Me.dtpPlanDate.Name = "dtpPlanDate"
    Me.dtpPlanDate.Size = New System.Drawing.Size(222, 20)
    Me.dtpPlanDate.TabIndex = 0
    Me.dtpPlanDate.Value = New Date(2012, 12, 18, 17, 52, 37, 980)
    '
    'btnObjectComment
    '
    Me.btnObjectComment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnObjectComment.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.BCPrevousPageButtonStyle
    Me.btnObjectComment.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
    Me.btnObjectComment.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
    Me.btnObjectComment.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
    Me.btnObjectComment.Location = New System.Drawing.Point(771, 62)
    Me.btnObjectComment.Name = "btnObjectComment"
    Me.btnObjectComment.PenWidth = 2!
    Me.btnObjectComment.Size = New System.Drawing.Size(21, 21)
    Me.btnObjectComment.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
    Me.btnObjectComment.TabIndex = 106
    Me.btnObjectComment.UseVisualStyleBackColor = True
    '
    'txtObjectComment
    '
    Me.txtObjectComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtObjectComment.BackColor = System.Drawing.SystemColors.Window
    Me.txtObjectComment.InputFormat = ""
    Me.txtObjectComment.IsCanBeEmpty = True
    Me.txtObjectComment.IsValid = True
    Me.txtObjectComment.Location = New System.Drawing.Point(416, 62)
    Me.txtObjectComment.Name = "txtObjectComment"
    Me.txtObjectComment.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtObjectComment.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
    Me.txtObjectComment.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtObjectComment.Size = New System.Drawing.Size(353, 20)
    Me.txtObjectComment.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
    Me.txtObjectComment.StringInputValidationCustomPattern = ""
    Me.txtObjectComment.TabIndex = 105
    '
    'txtSObject
    '
    Me.txtSObject.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.AfterParentFormSizeChanged
    Me.txtSObject.AllowNull = True
    Me.txtSObject.AutoComplete = True
    Me.txtSObject.AutoCompleteProcedure = ""
    Me.txtSObject.BCObjectUIO = Nothing
    Me.txtSObject.BindingObjectID = Nothing
    Me.txtSObject.BindingObjectIDDefault = Nothing
    Me.txtSObject.BindingObjectOID = ""
    Me.txtSObject.ColumnName = "ParentId"
    Me.txtSObject.ControlToAdjusting = Nothing
    Me.txtSObject.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
    Me.txtSObject.HierarchyStartOIDR = Nothing
    Me.txtSObject.IsValid = True
    Me.txtSObject.LabelText = "Užduoties objektas:"
    Me.txtSObject.Location = New System.Drawing.Point(6, 62)
    Me.txtSObject.MultiObject = False
    Me.txtSObject.Name = "txtSObject"
    Me.txtSObject.NewObjectCloseAfterSave = True
    Me.txtSObject.NewObjectCreateEnable = False
    Me.txtSObject.Objects = Nothing
    Me.txtSObject.ParentControl = Nothing
    Me.txtSObject.SelectedObject = Nothing
    Me.txtSObject.SelectedRow = Nothing
    Me.txtSObject.SelectEnable = True
    Me.txtSObject.SelectType = BCViews.txtSelect.enumTxtSelectType.OIDR
    Me.txtSObject.ShowButtonAdd = False
    Me.txtSObject.ShowButtonClear = True
    Me.txtSObject.ShowButtonSelect = True
    Me.txtSObject.ShowCheckBox = False
    Me.txtSObject.ShowFullPath = False
    Me.txtSObject.ShowLabel = True
    Me.txtSObject.Size = New System.Drawing.Size(404, 20)
    Me.txtSObject.SQLCommandParameters = Nothing
    Me.txtSObject.SQLCommandText = Nothing
    Me.txtSObject.TabIndex = 104
    Me.txtSObject.TextBoxLeftMargin = 100
    '
    'cmbLinkedTasks
    '
    Me.cmbLinkedTasks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmbLinkedTasks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbLinkedTasks.FormattingEnabled = True
    Me.cmbLinkedTasks.Location = New System.Drawing.Point(106, 38)
    Me.cmbLinkedTasks.Name = "cmbLinkedTasks"
    Me.cmbLinkedTasks.Size = New System.Drawing.Size(685, 21)
    Me.cmbLinkedTasks.TabIndex = 103
    '
    'lblLinkedTask
    '
    Me.lblLinkedTask.AutoSize = True
    Me.lblLinkedTask.Location = New System.Drawing.Point(6, 41)
    Me.lblLinkedTask.Name = "lblLinkedTask"
    Me.lblLinkedTask.Size = New System.Drawing.Size(84, 13)
    Me.lblLinkedTask.TabIndex = 102
    Me.lblLinkedTask.Text = "Surišta užduotis:"
    '
    'cmbPriority
    '
    Me.cmbPriority.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmbPriority.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbPriority.FormattingEnabled = True
    Me.cmbPriority.Location = New System.Drawing.Point(556, 14)
    Me.cmbPriority.Name = "cmbPriority"
    Me.cmbPriority.Size = New System.Drawing.Size(235, 21)
    Me.cmbPriority.TabIndex = 103
    '
    'lblPriority
    '
    Me.lblPriority.AutoSize = True
    Me.lblPriority.Location = New System.Drawing.Point(487, 17)
    Me.lblPriority.Name = "lblPriority"
    Me.lblPriority.Size = New System.Drawing.Size(56, 13)
    Me.lblPriority.TabIndex = 102
    Me.lblPriority.Text = "Prioritetas:"
    '
    'GroupBox1
    '
    Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.GroupBox1.Controls.Add(Me.btnSetAllTargetManager)
    Me.GroupBox1.Controls.Add(Me.txtStatusDescription)
    Me.GroupBox1.Controls.Add(Me.lvwSatuses)
    Me.GroupBox1.Controls.Add(Me.Label2)
    Me.GroupBox1.Controls.Add(Me.dtpStatusDate)
    Me.GroupBox1.Controls.Add(Me.txtSTargetStepManager)
    Me.GroupBox1.Location = New System.Drawing.Point(2, 230)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(798, 271)
    Me.GroupBox1.TabIndex = 103
    Me.GroupBox1.TabStop = False
    Me.GroupBox1.Text = "Užduoties etapai"
    '
    'txtStatusDescription
    '
    Me.txtStatusDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtStatusDescription.Location = New System.Drawing.Point(6, 173)
    Me.txtStatusDescription.Multiline = True
    Me.txtStatusDescription.Name = "txtStatusDescription"
    Me.txtStatusDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtStatusDescription.Size = New System.Drawing.Size(786, 88)
    Me.txtStatusDescription.TabIndex = 2
    '
    'lvwSatuses
    '
    Me.lvwSatuses.AllowDrop = True
    Me.lvwSatuses.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lvwSatuses.BackgroundText = ""
    Me.lvwSatuses.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
    Me.lvwSatuses.BackgroundTextX = 5
    Me.lvwSatuses.BackgroundTextY = 50
    Me.lvwSatuses.BCObjectUIO = Nothing
    Me.lvwSatuses.DependentRowContextMenuStrip = Nothing
    Me.lvwSatuses.DependentRowForingKey = Nothing
    Me.lvwSatuses.DependentTableName = Nothing
    Me.lvwSatuses.EnablePrinting = False
    Me.lvwSatuses.EnableSaveColumnWidth = False
    Me.lvwSatuses.FullRowSelect = True
    Me.lvwSatuses.GridLines = True
    Me.lvwSatuses.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
    Me.lvwSatuses.HideSelection = False
    Me.lvwSatuses.Location = New System.Drawing.Point(7, 15)
    Me.lvwSatuses.Name = "lvwSatuses"
    Me.lvwSatuses.RowKey = Nothing
    Me.lvwSatuses.Size = New System.Drawing.Size(785, 118)
    Me.lvwSatuses.TabIndex = 0
    Me.lvwSatuses.UseCompatibleStateImageBehavior = False
    Me.lvwSatuses.View = System.Windows.Forms.View.Details
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(6, 159)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(54, 13)
    Me.Label2.TabIndex = 110
    Me.Label2.Text = "Pastabos:"
    '
    'dtpStatusDate
    '
    Me.dtpStatusDate.BindingDateValue = Nothing
    Me.dtpStatusDate.Checked = True
    Me.dtpStatusDate.ConnectedBCDateType = BCViews.enumConnectedBCDateType.Standart
    Me.dtpStatusDate.ConnectedDTP = Nothing
    Me.dtpStatusDate.CustomFormat = Nothing
    Me.dtpStatusDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.dtpStatusDate.LabelText = "Data:"
    Me.dtpStatusDate.LabelTextType = BCViews.enumLabelTextType.LeftVisibleAlways
    Me.dtpStatusDate.LeftMarginDTP = 60
    Me.dtpStatusDate.Location = New System.Drawing.Point(6, 139)
    Me.dtpStatusDate.Name = "dtpStatusDate"
    Me.dtpStatusDate.ShowCheckBox = True
    Me.dtpStatusDate.Size = New System.Drawing.Size(210, 20)
    Me.dtpStatusDate.TabIndex = 1
    Me.dtpStatusDate.Value = New Date(2012, 12, 18, 17, 52, 37, 980)
    '
    'txtSTargetStepManager
    '
    Me.txtSTargetStepManager.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.AfterParentFormSizeChanged
    Me.txtSTargetStepManager.AllowNull = True
    Me.txtSTargetStepManager.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtSTargetStepManager.AutoComplete = True
    Me.txtSTargetStepManager.AutoCompleteProcedure = ""
    Me.txtSTargetStepManager.BCObjectUIO = Nothing
    Me.txtSTargetStepManager.BindingObjectID = Nothing
    Me.txtSTargetStepManager.BindingObjectIDDefault = Nothing
    Me.txtSTargetStepManager.BindingObjectOID = ""
    Me.txtSTargetStepManager.ColumnName = "ParentId"
    Me.txtSTargetStepManager.ControlToAdjusting = Nothing
    Me.txtSTargetStepManager.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
    Me.txtSTargetStepManager.HierarchyStartOIDR = Nothing
    Me.txtSTargetStepManager.IsValid = True
    Me.txtSTargetStepManager.LabelText = "Etapo atsakingas asmuo:"
    Me.txtSTargetStepManager.Location = New System.Drawing.Point(245, 139)
    Me.txtSTargetStepManager.MultiObject = False
    Me.txtSTargetStepManager.Name = "txtSTargetStepManager"
    Me.txtSTargetStepManager.NewObjectCloseAfterSave = True
    Me.txtSTargetStepManager.NewObjectCreateEnable = False
    Me.txtSTargetStepManager.Objects = Nothing
    Me.txtSTargetStepManager.ParentControl = Nothing
    Me.txtSTargetStepManager.SelectedObject = Nothing
    Me.txtSTargetStepManager.SelectedRow = Nothing
    Me.txtSTargetStepManager.SelectEnable = True
    Me.txtSTargetStepManager.SelectType = BCViews.txtSelect.enumTxtSelectType.OIDR
    Me.txtSTargetStepManager.ShowButtonAdd = False
    Me.txtSTargetStepManager.ShowButtonClear = True
    Me.txtSTargetStepManager.ShowButtonSelect = True
    Me.txtSTargetStepManager.ShowCheckBox = False
    Me.txtSTargetStepManager.ShowFullPath = False
    Me.txtSTargetStepManager.ShowLabel = True
    Me.txtSTargetStepManager.Size = New System.Drawing.Size(524, 20)
    Me.txtSTargetStepManager.SQLCommandParameters = Nothing
    Me.txtSTargetStepManager.SQLCommandText = Nothing
    Me.txtSTargetStepManager.TabIndex = 108
    Me.txtSTargetStepManager.TextBoxLeftMargin = 0
    '
    'btnSetAllTargetManager
    '
    Me.btnSetAllTargetManager.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnSetAllTargetManager.Location = New System.Drawing.Point(769, 139)
    Me.btnSetAllTargetManager.Name = "btnSetAllTargetManager"
    Me.btnSetAllTargetManager.Size = New System.Drawing.Size(22, 20)
    Me.btnSetAllTargetManager.TabIndex = 111
    Me.btnSetAllTargetManager.Text = "V"
    Me.btnSetAllTargetManager.UseVisualStyleBackColor = True
    '
    'ContactTaskView
    '
    Me.AcceptButton = Nothing
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.ClientSize = New System.Drawing.Size(802, 534)
    Me.Controls.Add(Me.GroupBox1)
    Me.Controls.Add(Me.gbMain)
    Me.Name = "ContactTaskView"
    Me.Controls.SetChildIndex(Me.btnSave, 0)
    Me.Controls.SetChildIndex(Me.btnCancel, 0)
    Me.Controls.SetChildIndex(Me.gbMain, 0)
    Me.Controls.SetChildIndex(Me.GroupBox1, 0)
    Me.gbMain.ResumeLayout(False)
    Me.gbMain.PerformLayout()
    Me.GroupBox1.ResumeLayout(False)
    Me.GroupBox1.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents txtSType As BCViews.txtSelect
  Friend WithEvents gbMain As System.Windows.Forms.GroupBox
  Friend WithEvents lblPriority As System.Windows.Forms.Label
  Friend WithEvents cmbPriority As BCBaseViews.BCComboBox
  Friend WithEvents txtSObject As BCViews.txtSelect
  Friend WithEvents cmbLinkedTasks As BCBaseViews.BCComboBox
  Friend WithEvents lblLinkedTask As System.Windows.Forms.Label
  Friend WithEvents txtDescription As System.Windows.Forms.TextBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents chkSupervise As System.Windows.Forms.CheckBox
  Friend WithEvents txtSTargetManager As BCViews.txtSelect
  Friend WithEvents dtpPlanDate As BCViews.BCDate
  Friend WithEvents btnObjectComment As BCViews.BCButton
  Friend WithEvents txtObjectComment As BCBaseViews.BCTextBox
  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Friend WithEvents txtStatusDescription As System.Windows.Forms.TextBox
  Friend WithEvents lvwSatuses As BCBaseViews.BCListView
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents dtpStatusDate As BCViews.BCDate
  Friend WithEvents txtSTargetStepManager As BCViews.txtSelect
  Friend WithEvents btnSetAllTargetManager As System.Windows.Forms.Button
End Class
