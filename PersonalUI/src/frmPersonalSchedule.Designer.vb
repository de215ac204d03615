<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalSchedule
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.txtDepartment = New BCViews.txtSelect
        Me.BcLineWithLabel1 = New BCBaseViews.BCLineWithLabel
        Me.lvwScheduleRows = New BCBaseViews.BCListView(Me.components)
        Me.mnuActions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAction_UserCard = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAction_ChangeTemplate = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAction_ChangeWorkRegime = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAction_NotJobTime = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAction_AddUser = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAction_DeleteUser = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAction_Refresh = New System.Windows.Forms.ToolStripMenuItem
        Me.BcLineWithLabel2 = New BCBaseViews.BCLineWithLabel
        Me.lvwVariants = New BCBaseViews.BCListView(Me.components)
        Me.btnFill = New System.Windows.Forms.Button
        Me.chkWithJobTime = New System.Windows.Forms.CheckBox
        Me.btnPrint = New System.Windows.Forms.Button
        Me.mnuActions.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(640, 0)
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(618, 0)
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(3, 334)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(90, 334)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Metai, mėnuo"
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "yyyy.MM"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(116, 6)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(71, 20)
        Me.dtpDate.TabIndex = 6
        '
        'txtDepartment
        '
        Me.txtDepartment.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.DataGridView
        Me.txtDepartment.AllowNull = True
        Me.txtDepartment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDepartment.AutoComplete = False
        Me.txtDepartment.AutoCompleteProcedure = ""
        Me.txtDepartment.BCObjectUIO = Nothing
        Me.txtDepartment.BindingObjectID = Nothing
        Me.txtDepartment.BindingObjectIDDefault = Nothing
        Me.txtDepartment.BindingObjectOID = ""
        Me.txtDepartment.ColumnName = "ParentId"
        Me.txtDepartment.ControlToAdjusting = Nothing
        Me.txtDepartment.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtDepartment.HierarchyStartOIDR = Nothing
        Me.txtDepartment.IsValid = True
        Me.txtDepartment.LabelText = "Padalinys, skyrius"
        Me.txtDepartment.Location = New System.Drawing.Point(3, 29)
        Me.txtDepartment.MultiObject = False
        Me.txtDepartment.Name = "txtDepartment"
        Me.txtDepartment.NewObjectCloseAfterSave = True
        Me.txtDepartment.NewObjectCreateEnable = False
        Me.txtDepartment.Objects = Nothing
        Me.txtDepartment.ParentControl = Nothing
        Me.txtDepartment.SelectedRow = Nothing
        Me.txtDepartment.SelectEnable = True
        Me.txtDepartment.SelectType = BCViews.txtSelect.enumTxtSelectType.UserControlAsEmbededControl
        Me.txtDepartment.ShowButtonAdd = False
        Me.txtDepartment.ShowButtonClear = True
        Me.txtDepartment.ShowButtonSelect = True
        Me.txtDepartment.ShowCheckBox = False
        Me.txtDepartment.ShowFullPath = False
        Me.txtDepartment.ShowLabel = True
        Me.txtDepartment.Size = New System.Drawing.Size(654, 20)
        Me.txtDepartment.SQLCommandParameters = Nothing
        Me.txtDepartment.SQLCommandText = Nothing
        Me.txtDepartment.TabIndex = 7
        Me.txtDepartment.TextBoxLeftMargin = 112
        '
        'BcLineWithLabel1
        '
        Me.BcLineWithLabel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.BcLineWithLabel1.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel1.LabelMargin = 5
        Me.BcLineWithLabel1.LabelText = "Darbo laiko variantai"
        Me.BcLineWithLabel1.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel1.LineMargin = 3
        Me.BcLineWithLabel1.Location = New System.Drawing.Point(3, 52)
        Me.BcLineWithLabel1.Name = "BcLineWithLabel1"
        Me.BcLineWithLabel1.Size = New System.Drawing.Size(657, 13)
        Me.BcLineWithLabel1.TabIndex = 8
        '
        'lvwScheduleRows
        '
        Me.lvwScheduleRows.AllowDrop = True
        Me.lvwScheduleRows.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwScheduleRows.BackgroundText = ""
        Me.lvwScheduleRows.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwScheduleRows.BackgroundTextX = 5
        Me.lvwScheduleRows.BackgroundTextY = 50
        Me.lvwScheduleRows.BCObjectUIO = Nothing
        Me.lvwScheduleRows.ContextMenuStrip = Me.mnuActions
        Me.lvwScheduleRows.FullRowSelect = True
        Me.lvwScheduleRows.GridLines = True
        Me.lvwScheduleRows.HideSelection = False
        Me.lvwScheduleRows.Location = New System.Drawing.Point(3, 178)
        Me.lvwScheduleRows.MultiSelect = False
        Me.lvwScheduleRows.Name = "lvwScheduleRows"
        Me.lvwScheduleRows.Size = New System.Drawing.Size(657, 150)
        Me.lvwScheduleRows.TabIndex = 11
        Me.lvwScheduleRows.UseCompatibleStateImageBehavior = False
        Me.lvwScheduleRows.View = System.Windows.Forms.View.Details
        '
        'mnuActions
        '
        Me.mnuActions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAction_UserCard, Me.ToolStripSeparator1, Me.mnuAction_ChangeTemplate, Me.mnuAction_ChangeWorkRegime, Me.mnuAction_NotJobTime, Me.ToolStripSeparator2, Me.mnuAction_AddUser, Me.mnuAction_DeleteUser, Me.ToolStripSeparator3, Me.mnuAction_Refresh})
        Me.mnuActions.Name = "mnuActions"
        Me.mnuActions.Size = New System.Drawing.Size(220, 198)
        '
        'mnuAction_UserCard
        '
        Me.mnuAction_UserCard.Name = "mnuAction_UserCard"
        Me.mnuAction_UserCard.Size = New System.Drawing.Size(219, 22)
        Me.mnuAction_UserCard.Text = "Parodyti darbuotojo kortelę"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(216, 6)
        '
        'mnuAction_ChangeTemplate
        '
        Me.mnuAction_ChangeTemplate.Name = "mnuAction_ChangeTemplate"
        Me.mnuAction_ChangeTemplate.Size = New System.Drawing.Size(219, 22)
        Me.mnuAction_ChangeTemplate.Text = "Grafiko pakeitimas"
        '
        'mnuAction_ChangeWorkRegime
        '
        Me.mnuAction_ChangeWorkRegime.Name = "mnuAction_ChangeWorkRegime"
        Me.mnuAction_ChangeWorkRegime.Size = New System.Drawing.Size(219, 22)
        Me.mnuAction_ChangeWorkRegime.Text = "Dienos režimo pakeitimas"
        '
        'mnuAction_NotJobTime
        '
        Me.mnuAction_NotJobTime.Name = "mnuAction_NotJobTime"
        Me.mnuAction_NotJobTime.Size = New System.Drawing.Size(219, 22)
        Me.mnuAction_NotJobTime.Text = "Nedarbo dienų įrašymas"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(216, 6)
        '
        'mnuAction_AddUser
        '
        Me.mnuAction_AddUser.Name = "mnuAction_AddUser"
        Me.mnuAction_AddUser.Size = New System.Drawing.Size(219, 22)
        Me.mnuAction_AddUser.Text = "Pridėti darbuotoją"
        '
        'mnuAction_DeleteUser
        '
        Me.mnuAction_DeleteUser.Name = "mnuAction_DeleteUser"
        Me.mnuAction_DeleteUser.Size = New System.Drawing.Size(219, 22)
        Me.mnuAction_DeleteUser.Text = "Panaikinti"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(216, 6)
        '
        'mnuAction_Refresh
        '
        Me.mnuAction_Refresh.Name = "mnuAction_Refresh"
        Me.mnuAction_Refresh.Size = New System.Drawing.Size(219, 22)
        Me.mnuAction_Refresh.Text = "Atnaujinti"
        '
        'BcLineWithLabel2
        '
        Me.BcLineWithLabel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.BcLineWithLabel2.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel2.LabelMargin = 5
        Me.BcLineWithLabel2.LabelText = "Darbo grafikas"
        Me.BcLineWithLabel2.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel2.LineMargin = 3
        Me.BcLineWithLabel2.Location = New System.Drawing.Point(3, 158)
        Me.BcLineWithLabel2.Name = "BcLineWithLabel2"
        Me.BcLineWithLabel2.Size = New System.Drawing.Size(499, 13)
        Me.BcLineWithLabel2.TabIndex = 10
        '
        'lvwVariants
        '
        Me.lvwVariants.AllowDrop = True
        Me.lvwVariants.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwVariants.BackgroundText = ""
        Me.lvwVariants.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwVariants.BackgroundTextX = 5
        Me.lvwVariants.BackgroundTextY = 50
        Me.lvwVariants.BCObjectUIO = Nothing
        Me.lvwVariants.FullRowSelect = True
        Me.lvwVariants.GridLines = True
        Me.lvwVariants.HideSelection = False
        Me.lvwVariants.Location = New System.Drawing.Point(3, 71)
        Me.lvwVariants.Name = "lvwVariants"
        Me.lvwVariants.Size = New System.Drawing.Size(657, 80)
        Me.lvwVariants.TabIndex = 102
        Me.lvwVariants.UseCompatibleStateImageBehavior = False
        Me.lvwVariants.View = System.Windows.Forms.View.Details
        '
        'btnFill
        '
        Me.btnFill.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFill.Location = New System.Drawing.Point(486, 334)
        Me.btnFill.Name = "btnFill"
        Me.btnFill.Size = New System.Drawing.Size(86, 25)
        Me.btnFill.TabIndex = 103
        Me.btnFill.Text = "Užpildyti"
        Me.btnFill.UseVisualStyleBackColor = True
        '
        'chkWithJobTime
        '
        Me.chkWithJobTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkWithJobTime.AutoSize = True
        Me.chkWithJobTime.Location = New System.Drawing.Point(508, 156)
        Me.chkWithJobTime.Name = "chkWithJobTime"
        Me.chkWithJobTime.Size = New System.Drawing.Size(150, 17)
        Me.chkWithJobTime.TabIndex = 104
        Me.chkWithJobTime.Text = "Rodyti darbo laiką išsamiai"
        Me.chkWithJobTime.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(574, 334)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(86, 25)
        Me.btnPrint.TabIndex = 105
        Me.btnPrint.Text = "Spausdinti"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'frmPersonalSchedule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.chkWithJobTime)
        Me.Controls.Add(Me.btnFill)
        Me.Controls.Add(Me.lvwVariants)
        Me.Controls.Add(Me.lvwScheduleRows)
        Me.Controls.Add(Me.BcLineWithLabel2)
        Me.Controls.Add(Me.BcLineWithLabel1)
        Me.Controls.Add(Me.txtDepartment)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmPersonalSchedule"
        Me.Size = New System.Drawing.Size(663, 360)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.dtpDate, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.txtDepartment, 0)
        Me.Controls.SetChildIndex(Me.BcLineWithLabel1, 0)
        Me.Controls.SetChildIndex(Me.BcLineWithLabel2, 0)
        Me.Controls.SetChildIndex(Me.lvwScheduleRows, 0)
        Me.Controls.SetChildIndex(Me.lvwVariants, 0)
        Me.Controls.SetChildIndex(Me.btnFill, 0)
        Me.Controls.SetChildIndex(Me.chkWithJobTime, 0)
        Me.Controls.SetChildIndex(Me.btnPrint, 0)
        Me.mnuActions.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDepartment As BCViews.txtSelect
    Friend WithEvents BcLineWithLabel1 As BCBaseViews.BCLineWithLabel
    Friend WithEvents lvwScheduleRows As BCBaseViews.BCListView
    Friend WithEvents BcLineWithLabel2 As BCBaseViews.BCLineWithLabel
    Friend WithEvents lvwVariants As BCBaseViews.BCListView
    Friend WithEvents btnFill As System.Windows.Forms.Button
    Friend WithEvents mnuActions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAction_ChangeTemplate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAction_NotJobTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkWithJobTime As System.Windows.Forms.CheckBox
    Friend WithEvents mnuAction_UserCard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAction_Refresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAction_ChangeWorkRegime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents mnuAction_AddUser As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAction_DeleteUser As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator

End Class
