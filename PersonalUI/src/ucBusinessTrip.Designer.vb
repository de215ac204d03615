<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucBusinessTrip
    Inherits BCViews.BCBaseUCSimple

    'UserControl overrides dispose to clean up the component list.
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
        Me.lvwDetails = New BCBaseViews.BCListView(Me.components)
        Me.mnuDetails = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.BcLineWithLabel1 = New BCBaseViews.BCLineWithLabel
        Me.BcLineWithLabel2 = New BCBaseViews.BCLineWithLabel
        Me.dtpDateFrom = New BCBaseViews.BCDate
        Me.dtpDateTo = New BCBaseViews.BCDate
        Me.txtSRegion = New BCViews.txtSelect
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtSCountry = New BCViews.txtSelect
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDailyAllowance = New BCBaseViews.BCTextBox(Me.components)
        Me.txtDays = New BCBaseViews.BCTextBox(Me.components)
        Me.Label4 = New System.Windows.Forms.Label
        Me.BcLineWithLabel3 = New BCBaseViews.BCLineWithLabel
        Me.chkCalculateDateTo = New System.Windows.Forms.CheckBox
        Me.btnNewRow = New BCViews.BCButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblDaysTotal = New System.Windows.Forms.Label
        Me.mnuDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvwDetails
        '
        Me.lvwDetails.AllowDrop = True
        Me.lvwDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvwDetails.BackgroundText = ""
        Me.lvwDetails.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwDetails.BackgroundTextX = 5
        Me.lvwDetails.BackgroundTextY = 50
        Me.lvwDetails.BCObjectUIO = Nothing
        Me.lvwDetails.CheckOnlyOneItem = True
        Me.lvwDetails.ContextMenuStrip = Me.mnuDetails
        Me.lvwDetails.DependentRowContextMenuStrip = Nothing
        Me.lvwDetails.DependentRowForingKey = Nothing
        Me.lvwDetails.DependentTableName = Nothing
        Me.lvwDetails.EnableSaveColumnWidth = False
        Me.lvwDetails.FullRowSelect = True
        Me.lvwDetails.GridLines = True
        Me.lvwDetails.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwDetails.HideSelection = False
        Me.lvwDetails.Location = New System.Drawing.Point(3, 3)
        Me.lvwDetails.MultiSelect = False
        Me.lvwDetails.Name = "lvwDetails"
        Me.lvwDetails.RowKey = Nothing
        Me.lvwDetails.Size = New System.Drawing.Size(291, 294)
        Me.lvwDetails.TabIndex = 101
        Me.lvwDetails.UseCompatibleStateImageBehavior = False
        Me.lvwDetails.View = System.Windows.Forms.View.Details
        '
        'mnuDetails
        '
        Me.mnuDetails.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.mnuDelete})
        Me.mnuDetails.Name = "mnuDetails"
        Me.mnuDetails.Size = New System.Drawing.Size(127, 32)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(123, 6)
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(126, 22)
        Me.mnuDelete.Text = "Panaikinti"
        '
        'BcLineWithLabel1
        '
        Me.BcLineWithLabel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel1.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Right
        Me.BcLineWithLabel1.LabelMargin = 0
        Me.BcLineWithLabel1.LabelText = ""
        Me.BcLineWithLabel1.LineColor = System.Drawing.Color.DarkGray
        Me.BcLineWithLabel1.LineMargin = 0
        Me.BcLineWithLabel1.Location = New System.Drawing.Point(308, 5)
        Me.BcLineWithLabel1.Name = "BcLineWithLabel1"
        Me.BcLineWithLabel1.Size = New System.Drawing.Size(280, 13)
        Me.BcLineWithLabel1.TabIndex = 105
        '
        'BcLineWithLabel2
        '
        Me.BcLineWithLabel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel2.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Right
        Me.BcLineWithLabel2.LabelMargin = 0
        Me.BcLineWithLabel2.LabelText = ""
        Me.BcLineWithLabel2.LineColor = System.Drawing.Color.DarkGray
        Me.BcLineWithLabel2.LineMargin = 0
        Me.BcLineWithLabel2.Location = New System.Drawing.Point(308, 232)
        Me.BcLineWithLabel2.Name = "BcLineWithLabel2"
        Me.BcLineWithLabel2.Size = New System.Drawing.Size(280, 13)
        Me.BcLineWithLabel2.TabIndex = 105
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpDateFrom.BindingDateValue = Nothing
        Me.dtpDateFrom.Checked = True
        Me.dtpDateFrom.ConnectedBCDateType = BCBaseViews.enumConnectedBCDateType.ConnectedTO
        Me.dtpDateFrom.ConnectedDTP = Me.dtpDateTo
        Me.dtpDateFrom.CustomFormat = Nothing
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateFrom.LabelText = "Nuo"
        Me.dtpDateFrom.LabelTextType = BCBaseViews.enumLabelTextType.CustomText
        Me.dtpDateFrom.LeftMarginDTP = 60
        Me.dtpDateFrom.Location = New System.Drawing.Point(308, 23)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(164, 20)
        Me.dtpDateFrom.TabIndex = 106
        Me.dtpDateFrom.Value = New Date(2014, 1, 14, 17, 22, 50, 639)
        '
        'dtpDateTo
        '
        Me.dtpDateTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpDateTo.BindingDateValue = Nothing
        Me.dtpDateTo.Checked = True
        Me.dtpDateTo.ConnectedBCDateType = BCBaseViews.enumConnectedBCDateType.ConnectedFrom
        Me.dtpDateTo.ConnectedDTP = Me.dtpDateFrom
        Me.dtpDateTo.CustomFormat = Nothing
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateTo.LabelText = "Iki"
        Me.dtpDateTo.LabelTextType = BCBaseViews.enumLabelTextType.From
        Me.dtpDateTo.LeftMarginDTP = 60
        Me.dtpDateTo.Location = New System.Drawing.Point(308, 50)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Size = New System.Drawing.Size(164, 20)
        Me.dtpDateTo.TabIndex = 107
        Me.dtpDateTo.Value = New Date(2014, 1, 14, 17, 23, 11, 794)
        '
        'txtSRegion
        '
        Me.txtSRegion.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.left
        Me.txtSRegion.AllowNull = True
        Me.txtSRegion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSRegion.AutoComplete = False
        Me.txtSRegion.AutoCompleteProcedure = ""
        Me.txtSRegion.BCObjectUIO = Nothing
        Me.txtSRegion.BindingObjectID = Nothing
        Me.txtSRegion.BindingObjectIDDefault = Nothing
        Me.txtSRegion.BindingObjectOID = ""
        Me.txtSRegion.ColumnName = "ParentId"
        Me.txtSRegion.ControlToAdjusting = Nothing
        Me.txtSRegion.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSRegion.HierarchyStartOIDR = Nothing
        Me.txtSRegion.IsValid = True
        Me.txtSRegion.LabelText = ""
        Me.txtSRegion.Location = New System.Drawing.Point(308, 130)
        Me.txtSRegion.MultiObject = False
        Me.txtSRegion.Name = "txtSRegion"
        Me.txtSRegion.NewObjectCloseAfterSave = True
        Me.txtSRegion.NewObjectCreateEnable = False
        Me.txtSRegion.Objects = Nothing
        Me.txtSRegion.ParentControl = Nothing
        Me.txtSRegion.SelectedObject = Nothing
        Me.txtSRegion.SelectedRow = Nothing
        Me.txtSRegion.SelectEnable = True
        Me.txtSRegion.SelectType = BCViews.txtSelect.enumTxtSelectType.All
        Me.txtSRegion.ShowButtonAdd = False
        Me.txtSRegion.ShowButtonClear = True
        Me.txtSRegion.ShowButtonSelect = True
        Me.txtSRegion.ShowCheckBox = False
        Me.txtSRegion.ShowFullPath = False
        Me.txtSRegion.ShowLabel = True
        Me.txtSRegion.Size = New System.Drawing.Size(280, 20)
        Me.txtSRegion.SQLCommandParameters = Nothing
        Me.txtSRegion.SQLCommandText = Nothing
        Me.txtSRegion.TabIndex = 108
        Me.txtSRegion.TextBoxLeftMargin = 0
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(309, 115)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 109
        Me.Label1.Text = "Gyvenvietė"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(309, 157)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 13)
        Me.Label2.TabIndex = 109
        Me.Label2.Text = "Šalis"
        '
        'txtSCountry
        '
        Me.txtSCountry.Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.left
        Me.txtSCountry.AllowNull = True
        Me.txtSCountry.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSCountry.AutoComplete = False
        Me.txtSCountry.AutoCompleteProcedure = ""
        Me.txtSCountry.BCObjectUIO = Nothing
        Me.txtSCountry.BindingObjectID = Nothing
        Me.txtSCountry.BindingObjectIDDefault = Nothing
        Me.txtSCountry.BindingObjectOID = ""
        Me.txtSCountry.ColumnName = "ParentId"
        Me.txtSCountry.ControlToAdjusting = Nothing
        Me.txtSCountry.DialogCustomSize = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.txtSCountry.HierarchyStartOIDR = Nothing
        Me.txtSCountry.IsValid = True
        Me.txtSCountry.LabelText = ""
        Me.txtSCountry.Location = New System.Drawing.Point(308, 170)
        Me.txtSCountry.MultiObject = False
        Me.txtSCountry.Name = "txtSCountry"
        Me.txtSCountry.NewObjectCloseAfterSave = True
        Me.txtSCountry.NewObjectCreateEnable = False
        Me.txtSCountry.Objects = Nothing
        Me.txtSCountry.ParentControl = Nothing
        Me.txtSCountry.SelectedObject = Nothing
        Me.txtSCountry.SelectedRow = Nothing
        Me.txtSCountry.SelectEnable = True
        Me.txtSCountry.SelectType = BCViews.txtSelect.enumTxtSelectType.All
        Me.txtSCountry.ShowButtonAdd = False
        Me.txtSCountry.ShowButtonClear = True
        Me.txtSCountry.ShowButtonSelect = True
        Me.txtSCountry.ShowCheckBox = False
        Me.txtSCountry.ShowFullPath = False
        Me.txtSCountry.ShowLabel = True
        Me.txtSCountry.Size = New System.Drawing.Size(280, 20)
        Me.txtSCountry.SQLCommandParameters = Nothing
        Me.txtSCountry.SQLCommandText = Nothing
        Me.txtSCountry.TabIndex = 110
        Me.txtSCountry.TextBoxLeftMargin = 0
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(309, 197)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 13)
        Me.Label3.TabIndex = 109
        Me.Label3.Text = "Dienpinigių norma"
        '
        'txtDailyAllowance
        '
        Me.txtDailyAllowance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDailyAllowance.BackColor = System.Drawing.SystemColors.Window
        Me.txtDailyAllowance.InputFormat = "#0.00"
        Me.txtDailyAllowance.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        Me.txtDailyAllowance.IsCanBeEmpty = True
        Me.txtDailyAllowance.IsValid = True
        Me.txtDailyAllowance.Location = New System.Drawing.Point(312, 212)
        Me.txtDailyAllowance.Name = "txtDailyAllowance"
        Me.txtDailyAllowance.NumericValue = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtDailyAllowance.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtDailyAllowance.RangeMin = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtDailyAllowance.Size = New System.Drawing.Size(117, 20)
        Me.txtDailyAllowance.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.No
        Me.txtDailyAllowance.StringInputValidationCustomPattern = ""
        Me.txtDailyAllowance.TabIndex = 111
        Me.txtDailyAllowance.Text = "0,00"
        Me.txtDailyAllowance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDailyAllowance.WaterMark = ""
        '
        'txtDays
        '
        Me.txtDays.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDays.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDays.DefaultValue = "0"
        Me.txtDays.InputFormat = "{0:#0}"
        Me.txtDays.InputType = BCBaseViews.BCTextBox.enumInputType.Numeric
        Me.txtDays.IsCanBeEmpty = True
        Me.txtDays.IsValid = False
        Me.txtDays.Location = New System.Drawing.Point(495, 50)
        Me.txtDays.Name = "txtDays"
        Me.txtDays.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDays.RangeMax = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtDays.RangeMin = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtDays.Size = New System.Drawing.Size(93, 20)
        Me.txtDays.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.No
        Me.txtDays.StringInputValidationCustomPattern = ""
        Me.txtDays.TabIndex = 113
        Me.txtDays.Text = "0"
        Me.txtDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDays.WaterMark = ""
        Me.txtDays.WithDecimals = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(492, 34)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 13)
        Me.Label4.TabIndex = 112
        Me.Label4.Text = "Dienų skaičius"
        '
        'BcLineWithLabel3
        '
        Me.BcLineWithLabel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel3.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Right
        Me.BcLineWithLabel3.LabelMargin = 0
        Me.BcLineWithLabel3.LabelText = ""
        Me.BcLineWithLabel3.LineColor = System.Drawing.Color.DarkGray
        Me.BcLineWithLabel3.LineMargin = 0
        Me.BcLineWithLabel3.Location = New System.Drawing.Point(308, 100)
        Me.BcLineWithLabel3.Name = "BcLineWithLabel3"
        Me.BcLineWithLabel3.Size = New System.Drawing.Size(280, 13)
        Me.BcLineWithLabel3.TabIndex = 114
        '
        'chkCalculateDateTo
        '
        Me.chkCalculateDateTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCalculateDateTo.Checked = True
        Me.chkCalculateDateTo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCalculateDateTo.Location = New System.Drawing.Point(312, 76)
        Me.chkCalculateDateTo.Name = "chkCalculateDateTo"
        Me.chkCalculateDateTo.Size = New System.Drawing.Size(246, 17)
        Me.chkCalculateDateTo.TabIndex = 115
        Me.chkCalculateDateTo.Text = "Laikotarpio automatinis apskaičiavimas"
        Me.chkCalculateDateTo.UseVisualStyleBackColor = True
        '
        'btnNewRow
        '
        Me.btnNewRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNewRow.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.BCPlusSymbolButton
        Me.btnNewRow.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnNewRow.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnNewRow.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnNewRow.Location = New System.Drawing.Point(312, 270)
        Me.btnNewRow.Name = "btnNewRow"
        Me.btnNewRow.PenWidth = 2.0!
        Me.btnNewRow.Size = New System.Drawing.Size(34, 23)
        Me.btnNewRow.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        Me.btnNewRow.TabIndex = 116
        Me.btnNewRow.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(352, 275)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 13)
        Me.Label5.TabIndex = 117
        Me.Label5.Text = "Naujas laikotarpis"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(352, 248)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(79, 13)
        Me.Label6.TabIndex = 118
        Me.Label6.Text = "Dienų skaičius:"
        '
        'lblDaysTotal
        '
        Me.lblDaysTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDaysTotal.AutoSize = True
        Me.lblDaysTotal.Location = New System.Drawing.Point(434, 248)
        Me.lblDaysTotal.Name = "lblDaysTotal"
        Me.lblDaysTotal.Size = New System.Drawing.Size(13, 13)
        Me.lblDaysTotal.TabIndex = 119
        Me.lblDaysTotal.Text = "1"
        '
        'ucBusinessTrip
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblDaysTotal)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnNewRow)
        Me.Controls.Add(Me.chkCalculateDateTo)
        Me.Controls.Add(Me.txtDays)
        Me.Controls.Add(Me.txtDailyAllowance)
        Me.Controls.Add(Me.txtSCountry)
        Me.Controls.Add(Me.txtSRegion)
        Me.Controls.Add(Me.dtpDateTo)
        Me.Controls.Add(Me.dtpDateFrom)
        Me.Controls.Add(Me.lvwDetails)
        Me.Controls.Add(Me.BcLineWithLabel1)
        Me.Controls.Add(Me.BcLineWithLabel2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.BcLineWithLabel3)
        Me.Name = "ucBusinessTrip"
        Me.Size = New System.Drawing.Size(591, 309)
        Me.mnuDetails.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvwDetails As BCBaseViews.BCListView
    Friend WithEvents mnuDetails As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BcLineWithLabel1 As BCBaseViews.BCLineWithLabel
    Friend WithEvents BcLineWithLabel2 As BCBaseViews.BCLineWithLabel
    Friend WithEvents dtpDateFrom As BCBaseViews.BCDate
    Friend WithEvents dtpDateTo As BCBaseViews.BCDate
    Friend WithEvents txtSRegion As BCViews.txtSelect
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSCountry As BCViews.txtSelect
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDailyAllowance As BCBaseViews.BCTextBox
    Friend WithEvents txtDays As BCBaseViews.BCTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents BcLineWithLabel3 As BCBaseViews.BCLineWithLabel
    Friend WithEvents chkCalculateDateTo As System.Windows.Forms.CheckBox
    Friend WithEvents btnNewRow As BCViews.BCButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblDaysTotal As System.Windows.Forms.Label
End Class
