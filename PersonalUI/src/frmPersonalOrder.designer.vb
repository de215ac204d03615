<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalOrder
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
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpValidFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnRefreshComeIntoForce = New BCViews.BCButton()
        Me.txtOrderType = New BCViews.txtSelect()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lvwMembers = New BCBaseViews.BCListView(Me.components)
        Me.mnuUsers = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuOnDeskTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnDeleteMember = New BCViews.BCButton()
        Me.btnAddMember = New BCViews.BCButton()
        Me.gbUser = New System.Windows.Forms.GroupBox()
        Me.pnlExtentions = New System.Windows.Forms.Panel()
        Me.BcLineWithLabel1 = New BCBaseViews.BCLineWithLabel()
        Me.cmbContracts = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtNumber = New BCBaseViews.BCTextBox(Me.components)
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.tlpOrderCategoryExtention = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtOldOrderText = New System.Windows.Forms.TextBox()
        Me.grbPersonal = New System.Windows.Forms.GroupBox()
        Me.mnuUsers.SuspendLayout()
        Me.gbUser.SuspendLayout()
        Me.tlpOrderCategoryExtention.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.grbPersonal.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(944, 0)
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(922, 0)
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(3, 551)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(90, 551)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Numeris"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(224, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Data"
        '
        'dtpDate
        '
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.Location = New System.Drawing.Point(264, 27)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(96, 20)
        Me.dtpDate.TabIndex = 7
        '
        'dtpValidFrom
        '
        Me.dtpValidFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpValidFrom.Location = New System.Drawing.Point(474, 27)
        Me.dtpValidFrom.Name = "dtpValidFrom"
        Me.dtpValidFrom.Size = New System.Drawing.Size(97, 20)
        Me.dtpValidFrom.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(400, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Įsigalioja nuo"
        '
        'btnRefreshComeIntoForce
        '
        Me.btnRefreshComeIntoForce.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.RefreshStyle
        Me.btnRefreshComeIntoForce.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnRefreshComeIntoForce.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnRefreshComeIntoForce.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.btnRefreshComeIntoForce.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnRefreshComeIntoForce.Location = New System.Drawing.Point(361, 26)
        Me.btnRefreshComeIntoForce.Name = "btnRefreshComeIntoForce"
        Me.btnRefreshComeIntoForce.PenWidth = 2.0!
        Me.btnRefreshComeIntoForce.Size = New System.Drawing.Size(22, 22)
        Me.btnRefreshComeIntoForce.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnRefreshComeIntoForce.TabIndex = 11
        Me.btnRefreshComeIntoForce.UseVisualStyleBackColor = True
        '
        'txtOrderType
        '
        Me.txtOrderType.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.AdjustingToLabelRight
        Me.txtOrderType.AllowNull = True
        Me.txtOrderType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOrderType.AutoComplete = False
        Me.txtOrderType.AutoCompleteProcedure = ""
        Me.txtOrderType.BCObjectUIO = Nothing
        Me.txtOrderType.BindingObjectID = Nothing
        Me.txtOrderType.BindingObjectIDDefault = Nothing
        Me.txtOrderType.BindingObjectOID = ""
        Me.txtOrderType.ColumnName = "ParentId"
        Me.txtOrderType.ControlToAdjusting = Nothing
        Me.txtOrderType.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtOrderType.HierarchyStartOIDR = Nothing
        Me.txtOrderType.IsValid = False
        Me.txtOrderType.LabelText = "Įsakymo tipas"
        Me.txtOrderType.Location = New System.Drawing.Point(5, 50)
        Me.txtOrderType.MultiObject = False
        Me.txtOrderType.Name = "txtOrderType"
        Me.txtOrderType.NewObjectCloseAfterSave = True
        Me.txtOrderType.NewObjectCreateEnable = False
        Me.txtOrderType.Objects = Nothing
        Me.txtOrderType.ParentControl = Nothing
        Me.txtOrderType.SelectedObject = Nothing
        Me.txtOrderType.SelectedRow = Nothing
        Me.txtOrderType.SelectEnable = True
        Me.txtOrderType.SelectType = BCViews.txtSelect.enumTxtSelectType.DialogShowHierarchy
        Me.txtOrderType.ShowButtonAdd = False
        Me.txtOrderType.ShowButtonClear = False
        Me.txtOrderType.ShowButtonSelect = True
        Me.txtOrderType.ShowCheckBox = False
        Me.txtOrderType.ShowFullPath = False
        Me.txtOrderType.ShowLabel = True
        Me.txtOrderType.Size = New System.Drawing.Size(958, 20)
        Me.txtOrderType.SQLCommandParameters = Nothing
        Me.txtOrderType.SQLCommandText = Nothing
        Me.txtOrderType.TabIndex = 147
        Me.txtOrderType.TextBoxLeftMargin = 77
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 75)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 148
        Me.Label4.Text = "Pavadinimas"
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(82, 73)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(880, 20)
        Me.txtName.TabIndex = 149
        '
        'lvwMembers
        '
        Me.lvwMembers.AllowDrop = True
        Me.lvwMembers.BackgroundText = ""
        Me.lvwMembers.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwMembers.BackgroundTextX = 5
        Me.lvwMembers.BackgroundTextY = 50
        Me.lvwMembers.BCObjectUIO = Nothing
        Me.lvwMembers.ContextMenuStrip = Me.mnuUsers
        Me.lvwMembers.DependentRowContextMenuStrip = Nothing
        Me.lvwMembers.DependentRowForingKey = Nothing
        Me.lvwMembers.DependentTableName = Nothing
        Me.lvwMembers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwMembers.FullRowSelect = True
        Me.lvwMembers.GridLines = True
        Me.lvwMembers.HideSelection = False
        Me.lvwMembers.Location = New System.Drawing.Point(3, 3)
        Me.lvwMembers.MultiSelect = False
        Me.lvwMembers.Name = "lvwMembers"
        Me.lvwMembers.RowKey = Nothing
        Me.tlpOrderCategoryExtention.SetRowSpan(Me.lvwMembers, 2)
        Me.lvwMembers.Size = New System.Drawing.Size(373, 421)
        Me.lvwMembers.TabIndex = 151
        Me.lvwMembers.UseCompatibleStateImageBehavior = False
        Me.lvwMembers.View = System.Windows.Forms.View.Details
        '
        'mnuUsers
        '
        Me.mnuUsers.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOnDeskTop})
        Me.mnuUsers.Name = "mnuUsers"
        Me.mnuUsers.Size = New System.Drawing.Size(119, 26)
        '
        'mnuOnDeskTop
        '
        Me.mnuOnDeskTop.Name = "mnuOnDeskTop"
        Me.mnuOnDeskTop.Size = New System.Drawing.Size(118, 22)
        Me.mnuOnDeskTop.Text = "Parodyti"
        '
        'btnDeleteMember
        '
        Me.btnDeleteMember.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.DeleteStyle
        Me.btnDeleteMember.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnDeleteMember.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnDeleteMember.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.btnDeleteMember.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnDeleteMember.Location = New System.Drawing.Point(24, 0)
        Me.btnDeleteMember.Name = "btnDeleteMember"
        Me.btnDeleteMember.PenWidth = 2.0!
        Me.btnDeleteMember.Size = New System.Drawing.Size(22, 22)
        Me.btnDeleteMember.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnDeleteMember.TabIndex = 152
        Me.btnDeleteMember.UseVisualStyleBackColor = True
        '
        'btnAddMember
        '
        Me.btnAddMember.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.PlusStyle
        Me.btnAddMember.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnAddMember.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnAddMember.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.btnAddMember.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnAddMember.Location = New System.Drawing.Point(0, 0)
        Me.btnAddMember.Name = "btnAddMember"
        Me.btnAddMember.PenWidth = 2.0!
        Me.btnAddMember.Size = New System.Drawing.Size(22, 22)
        Me.btnAddMember.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        Me.btnAddMember.TabIndex = 153
        Me.btnAddMember.UseVisualStyleBackColor = True
        '
        'gbUser
        '
        Me.gbUser.Controls.Add(Me.pnlExtentions)
        Me.gbUser.Controls.Add(Me.BcLineWithLabel1)
        Me.gbUser.Controls.Add(Me.cmbContracts)
        Me.gbUser.Controls.Add(Me.Label32)
        Me.gbUser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.gbUser.Location = New System.Drawing.Point(382, 31)
        Me.gbUser.Name = "gbUser"
        Me.gbUser.Size = New System.Drawing.Size(563, 393)
        Me.gbUser.TabIndex = 156
        Me.gbUser.TabStop = False
        Me.gbUser.Text = "Darbuotojas"
        '
        'pnlExtentions
        '
        Me.pnlExtentions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlExtentions.AutoScroll = True
        Me.pnlExtentions.Location = New System.Drawing.Point(9, 53)
        Me.pnlExtentions.Name = "pnlExtentions"
        Me.pnlExtentions.Size = New System.Drawing.Size(543, 334)
        Me.pnlExtentions.TabIndex = 10
        '
        'BcLineWithLabel1
        '
        Me.BcLineWithLabel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel1.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.LeftAlign
        Me.BcLineWithLabel1.LabelMargin = 5
        Me.BcLineWithLabel1.LabelText = ""
        Me.BcLineWithLabel1.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel1.LineMargin = 3
        Me.BcLineWithLabel1.Location = New System.Drawing.Point(7, 40)
        Me.BcLineWithLabel1.Name = "BcLineWithLabel1"
        Me.BcLineWithLabel1.Size = New System.Drawing.Size(550, 13)
        Me.BcLineWithLabel1.TabIndex = 9
        '
        'cmbContracts
        '
        Me.cmbContracts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbContracts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbContracts.FormattingEnabled = True
        Me.cmbContracts.Location = New System.Drawing.Point(83, 13)
        Me.cmbContracts.Name = "cmbContracts"
        Me.cmbContracts.Size = New System.Drawing.Size(462, 21)
        Me.cmbContracts.TabIndex = 8
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(5, 18)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(72, 13)
        Me.Label32.TabIndex = 7
        Me.Label32.Text = "Darbo sutartis"
        '
        'txtNumber
        '
        Me.txtNumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNumber.InputFormat = ""
        Me.txtNumber.IsCanBeEmpty = False
        Me.txtNumber.IsValid = False
        Me.txtNumber.Location = New System.Drawing.Point(82, 27)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNumber.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtNumber.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNumber.Size = New System.Drawing.Size(136, 20)
        Me.txtNumber.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtNumber.StringInputValidationCustomPattern = ""
        Me.txtNumber.TabIndex = 160
        Me.txtNumber.WaterMark = ""
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(848, 551)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(117, 25)
        Me.btnPrint.TabIndex = 161
        Me.btnPrint.Text = "Parodyti/Spausdinti"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'tlpOrderCategoryExtention
        '
        Me.tlpOrderCategoryExtention.AutoScroll = True
        Me.tlpOrderCategoryExtention.ColumnCount = 2
        Me.tlpOrderCategoryExtention.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tlpOrderCategoryExtention.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.tlpOrderCategoryExtention.Controls.Add(Me.lvwMembers, 0, 0)
        Me.tlpOrderCategoryExtention.Controls.Add(Me.Panel1, 1, 0)
        Me.tlpOrderCategoryExtention.Controls.Add(Me.gbUser, 1, 1)
        Me.tlpOrderCategoryExtention.Controls.Add(Me.txtOldOrderText, 0, 2)
        Me.tlpOrderCategoryExtention.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpOrderCategoryExtention.Location = New System.Drawing.Point(3, 16)
        Me.tlpOrderCategoryExtention.Name = "tlpOrderCategoryExtention"
        Me.tlpOrderCategoryExtention.RowCount = 3
        Me.tlpOrderCategoryExtention.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpOrderCategoryExtention.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpOrderCategoryExtention.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 0.0!))
        Me.tlpOrderCategoryExtention.Size = New System.Drawing.Size(948, 427)
        Me.tlpOrderCategoryExtention.TabIndex = 162
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnDeleteMember)
        Me.Panel1.Controls.Add(Me.btnAddMember)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(382, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(563, 22)
        Me.Panel1.TabIndex = 152
        '
        'txtOldOrderText
        '
        Me.tlpOrderCategoryExtention.SetColumnSpan(Me.txtOldOrderText, 2)
        Me.txtOldOrderText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOldOrderText.Location = New System.Drawing.Point(3, 430)
        Me.txtOldOrderText.Multiline = True
        Me.txtOldOrderText.Name = "txtOldOrderText"
        Me.txtOldOrderText.Size = New System.Drawing.Size(942, 1)
        Me.txtOldOrderText.TabIndex = 157
        '
        'grbPersonal
        '
        Me.grbPersonal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grbPersonal.Controls.Add(Me.tlpOrderCategoryExtention)
        Me.grbPersonal.Location = New System.Drawing.Point(8, 99)
        Me.grbPersonal.Name = "grbPersonal"
        Me.grbPersonal.Size = New System.Drawing.Size(954, 446)
        Me.grbPersonal.TabIndex = 163
        Me.grbPersonal.TabStop = False
        Me.grbPersonal.Text = "Darbuotojai"
        '
        'frmPersonalOrder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtOrderType)
        Me.Controls.Add(Me.btnRefreshComeIntoForce)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dtpValidFrom)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.grbPersonal)
        Me.Name = "frmPersonalOrder"
        Me.Size = New System.Drawing.Size(967, 577)
        Me.Controls.SetChildIndex(Me.grbPersonal, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.dtpDate, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.dtpValidFrom, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.btnRefreshComeIntoForce, 0)
        Me.Controls.SetChildIndex(Me.txtOrderType, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.txtNumber, 0)
        Me.Controls.SetChildIndex(Me.btnPrint, 0)
        Me.mnuUsers.ResumeLayout(False)
        Me.gbUser.ResumeLayout(False)
        Me.gbUser.PerformLayout()
        Me.tlpOrderCategoryExtention.ResumeLayout(False)
        Me.tlpOrderCategoryExtention.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.grbPersonal.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpValidFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnRefreshComeIntoForce As BCViews.BCButton
    Friend WithEvents txtOrderType As BCViews.txtSelect
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lvwMembers As BCBaseViews.BCListView
    Friend WithEvents btnDeleteMember As BCViews.BCButton
    Friend WithEvents btnAddMember As BCViews.BCButton
    Friend WithEvents gbUser As System.Windows.Forms.GroupBox
    Friend WithEvents mnuUsers As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuOnDeskTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmbContracts As System.Windows.Forms.ComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtNumber As BCBaseViews.BCTextBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents tlpOrderCategoryExtention As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents grbPersonal As System.Windows.Forms.GroupBox
    Friend WithEvents BcLineWithLabel1 As BCBaseViews.BCLineWithLabel
    Friend WithEvents pnlExtentions As System.Windows.Forms.Panel
    Friend WithEvents txtOldOrderText As System.Windows.Forms.TextBox
End Class
