<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalTimeTable
    Inherits BCViews.BCBaseUC

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.txtDepartment = New BCViews.txtSelect
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.NumericUpDown_DayFrom = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDown_DayTo = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnRefresh = New BCViews.BCButton
        Me.lvwTimeTable = New BCBaseViews.BCListView(Me.components)
        Me.mnuActions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAction_ShowUserCard = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAction_ViewDetails = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAction_EditSchedule = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAction_AddUser = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAction_DeleteUser = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAction_Refresh = New System.Windows.Forms.ToolStripMenuItem
        Me.lblFixDate = New System.Windows.Forms.Label
        Me.chkPeriod = New System.Windows.Forms.CheckBox
        Me.btnPrint = New System.Windows.Forms.Button
        CType(Me.NumericUpDown_DayFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_DayTo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuActions.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(518, 0)
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(496, 0)
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(3, 341)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(90, 341)
        '
        'txtDepartment
        '
        Me.txtDepartment.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.leftAdjusting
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
        Me.txtDepartment.IsValid = False
        Me.txtDepartment.LabelText = "Skyrius"
        Me.txtDepartment.Location = New System.Drawing.Point(3, 2)
        Me.txtDepartment.MultiObject = False
        Me.txtDepartment.Name = "txtDepartment"
        Me.txtDepartment.NewObjectCloseAfterSave = True
        Me.txtDepartment.NewObjectCreateEnable = False
        Me.txtDepartment.Objects = Nothing
        Me.txtDepartment.ParentControl = Nothing
        Me.txtDepartment.SelectedRow = Nothing
        Me.txtDepartment.SelectEnable = True
        Me.txtDepartment.SelectType = BCViews.txtSelect.enumTxtSelectType.None
        Me.txtDepartment.ShowButtonAdd = False
        Me.txtDepartment.ShowButtonClear = False
        Me.txtDepartment.ShowButtonSelect = True
        Me.txtDepartment.ShowCheckBox = False
        Me.txtDepartment.ShowFullPath = False
        Me.txtDepartment.ShowLabel = True
        Me.txtDepartment.Size = New System.Drawing.Size(491, 20)
        Me.txtDepartment.SQLCommandParameters = Nothing
        Me.txtDepartment.SQLCommandText = Nothing
        Me.txtDepartment.TabIndex = 43
        Me.txtDepartment.TextBoxLeftMargin = 50
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "Mėnuo"
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "yyyy.MM"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(55, 27)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(84, 20)
        Me.dtpDate.TabIndex = 45
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(171, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "Laikotarpis"
        '
        'NumericUpDown_DayFrom
        '
        Me.NumericUpDown_DayFrom.Location = New System.Drawing.Point(232, 28)
        Me.NumericUpDown_DayFrom.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.NumericUpDown_DayFrom.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown_DayFrom.Name = "NumericUpDown_DayFrom"
        Me.NumericUpDown_DayFrom.Size = New System.Drawing.Size(37, 20)
        Me.NumericUpDown_DayFrom.TabIndex = 47
        Me.NumericUpDown_DayFrom.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumericUpDown_DayTo
        '
        Me.NumericUpDown_DayTo.Location = New System.Drawing.Point(318, 28)
        Me.NumericUpDown_DayTo.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.NumericUpDown_DayTo.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown_DayTo.Name = "NumericUpDown_DayTo"
        Me.NumericUpDown_DayTo.Size = New System.Drawing.Size(37, 20)
        Me.NumericUpDown_DayTo.TabIndex = 48
        Me.NumericUpDown_DayTo.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(275, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(22, 13)
        Me.Label3.TabIndex = 49
        Me.Label3.Text = "<->"
        '
        'btnRefresh
        '
        Me.btnRefresh.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.Refresh
        Me.btnRefresh.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnRefresh.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnRefresh.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.btnRefresh.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnRefresh.Location = New System.Drawing.Point(145, 25)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.PenWidth = 2.0!
        Me.btnRefresh.Size = New System.Drawing.Size(22, 22)
        Me.btnRefresh.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        Me.btnRefresh.TabIndex = 154
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'lvwTimeTable
        '
        Me.lvwTimeTable.AllowDrop = True
        Me.lvwTimeTable.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwTimeTable.BackgroundText = ""
        Me.lvwTimeTable.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwTimeTable.BackgroundTextX = 5
        Me.lvwTimeTable.BackgroundTextY = 50
        Me.lvwTimeTable.BCObjectUIO = Nothing
        Me.lvwTimeTable.ContextMenuStrip = Me.mnuActions
        Me.lvwTimeTable.FullRowSelect = True
        Me.lvwTimeTable.GridLines = True
        Me.lvwTimeTable.HideSelection = False
        Me.lvwTimeTable.Location = New System.Drawing.Point(2, 51)
        Me.lvwTimeTable.Name = "lvwTimeTable"
        Me.lvwTimeTable.Size = New System.Drawing.Size(535, 284)
        Me.lvwTimeTable.TabIndex = 157
        Me.lvwTimeTable.UseCompatibleStateImageBehavior = False
        Me.lvwTimeTable.View = System.Windows.Forms.View.Details
        '
        'mnuActions
        '
        Me.mnuActions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAction_ShowUserCard, Me.mnuAction_ViewDetails, Me.mnuAction_EditSchedule, Me.ToolStripSeparator1, Me.mnuAction_AddUser, Me.mnuAction_DeleteUser, Me.ToolStripSeparator2, Me.mnuAction_Refresh})
        Me.mnuActions.Name = "mnuActions"
        Me.mnuActions.Size = New System.Drawing.Size(220, 148)
        '
        'mnuAction_ShowUserCard
        '
        Me.mnuAction_ShowUserCard.Name = "mnuAction_ShowUserCard"
        Me.mnuAction_ShowUserCard.Size = New System.Drawing.Size(219, 22)
        Me.mnuAction_ShowUserCard.Text = "Parodyti darbuotojo kortelę"
        '
        'mnuAction_ViewDetails
        '
        Me.mnuAction_ViewDetails.Name = "mnuAction_ViewDetails"
        Me.mnuAction_ViewDetails.Size = New System.Drawing.Size(219, 22)
        Me.mnuAction_ViewDetails.Text = "Redaguoti darbo laiką"
        '
        'mnuAction_EditSchedule
        '
        Me.mnuAction_EditSchedule.Name = "mnuAction_EditSchedule"
        Me.mnuAction_EditSchedule.Size = New System.Drawing.Size(219, 22)
        Me.mnuAction_EditSchedule.Text = "Redaguoti grafiką"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(216, 6)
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
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(216, 6)
        '
        'mnuAction_Refresh
        '
        Me.mnuAction_Refresh.Name = "mnuAction_Refresh"
        Me.mnuAction_Refresh.Size = New System.Drawing.Size(219, 22)
        Me.mnuAction_Refresh.Text = "Atnaujinti"
        '
        'lblFixDate
        '
        Me.lblFixDate.AutoSize = True
        Me.lblFixDate.Location = New System.Drawing.Point(367, 30)
        Me.lblFixDate.Name = "lblFixDate"
        Me.lblFixDate.Size = New System.Drawing.Size(80, 13)
        Me.lblFixDate.TabIndex = 158
        Me.lblFixDate.Text = "Blokavimo data"
        '
        'chkPeriod
        '
        Me.chkPeriod.AutoSize = True
        Me.chkPeriod.Checked = True
        Me.chkPeriod.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPeriod.Location = New System.Drawing.Point(300, 31)
        Me.chkPeriod.Name = "chkPeriod"
        Me.chkPeriod.Size = New System.Drawing.Size(15, 14)
        Me.chkPeriod.TabIndex = 159
        Me.chkPeriod.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(465, 339)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 23)
        Me.btnPrint.TabIndex = 160
        Me.btnPrint.Text = "Spausdinti"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'frmPersonalTimeTable
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.chkPeriod)
        Me.Controls.Add(Me.lblFixDate)
        Me.Controls.Add(Me.lvwTimeTable)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.NumericUpDown_DayTo)
        Me.Controls.Add(Me.NumericUpDown_DayFrom)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtDepartment)
        Me.Name = "frmPersonalTimeTable"
        Me.Size = New System.Drawing.Size(541, 367)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.txtDepartment, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.dtpDate, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.NumericUpDown_DayFrom, 0)
        Me.Controls.SetChildIndex(Me.NumericUpDown_DayTo, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.btnRefresh, 0)
        Me.Controls.SetChildIndex(Me.lvwTimeTable, 0)
        Me.Controls.SetChildIndex(Me.lblFixDate, 0)
        Me.Controls.SetChildIndex(Me.chkPeriod, 0)
        Me.Controls.SetChildIndex(Me.btnPrint, 0)
        CType(Me.NumericUpDown_DayFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_DayTo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuActions.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtDepartment As BCViews.txtSelect
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown_DayFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown_DayTo As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As BCViews.BCButton
    Friend WithEvents lvwTimeTable As BCBaseViews.BCListView
    Friend WithEvents lblFixDate As System.Windows.Forms.Label
    Friend WithEvents chkPeriod As System.Windows.Forms.CheckBox
    Friend WithEvents mnuActions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAction_ShowUserCard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAction_ViewDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAction_Refresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAction_EditSchedule As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAction_AddUser As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAction_DeleteUser As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPrint As System.Windows.Forms.Button
End Class
