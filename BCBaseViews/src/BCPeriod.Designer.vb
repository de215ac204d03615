<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BCPeriod
    Inherits System.Windows.Forms.UserControl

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BCPeriod))
        Me.btnPeriod = New BCButton()
        Me.mnuSettings = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSettingsSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPeriods = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAllAvailable = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToday = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuThisWeek = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuThisMonth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuThisYear = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLastDay = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLastWeek = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLastMonth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLastYear = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDays = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCustom = New System.Windows.Forms.ToolStripMenuItem()
        Me.dtpDateTo = New BCDate()
        Me.dtpDateFrom = New BCDate()
        Me.txtDays = New BCTextBox(Me.components)
        Me.lblDateFromCaption = New System.Windows.Forms.Label()
        Me.chkOneDate = New System.Windows.Forms.CheckBox()
        Me.mnuSettings.SuspendLayout()
        Me.mnuPeriods.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnPeriod
        '
        Me.btnPeriod.BCButtonAppearance = BCButton.BCButtonStyle.VerticalDownArrow
        Me.btnPeriod.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnPeriod.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnPeriod.ContextMenuStrip = Me.mnuSettings
        Me.btnPeriod.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        resources.ApplyResources(Me.btnPeriod, "btnPeriod")
        Me.btnPeriod.Name = "btnPeriod"
        Me.btnPeriod.PenWidth = 2.0!
        Me.btnPeriod.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        Me.btnPeriod.UseVisualStyleBackColor = True
        '
        'mnuSettings
        '
        Me.mnuSettings.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSettingsSave})
        Me.mnuSettings.Name = "mnuSettings"
        resources.ApplyResources(Me.mnuSettings, "mnuSettings")
        '
        'mnuSettingsSave
        '
        Me.mnuSettingsSave.Name = "mnuSettingsSave"
        resources.ApplyResources(Me.mnuSettingsSave, "mnuSettingsSave")
        '
        'mnuPeriods
        '
        Me.mnuPeriods.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAllAvailable, Me.ToolStripSeparator2, Me.mnuToday, Me.mnuThisWeek, Me.mnuThisMonth, Me.mnuThisYear, Me.ToolStripMenuItem1, Me.mnuLastDay, Me.mnuLastWeek, Me.mnuLastMonth, Me.mnuLastYear, Me.ToolStripSeparator1, Me.mnuDays, Me.mnuCustom})
        Me.mnuPeriods.Name = "mnuPeriods"
        resources.ApplyResources(Me.mnuPeriods, "mnuPeriods")
        '
        'mnuAllAvailable
        '
        Me.mnuAllAvailable.Name = "mnuAllAvailable"
        resources.ApplyResources(Me.mnuAllAvailable, "mnuAllAvailable")
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'mnuToday
        '
        Me.mnuToday.Name = "mnuToday"
        resources.ApplyResources(Me.mnuToday, "mnuToday")
        '
        'mnuThisWeek
        '
        Me.mnuThisWeek.Name = "mnuThisWeek"
        resources.ApplyResources(Me.mnuThisWeek, "mnuThisWeek")
        '
        'mnuThisMonth
        '
        Me.mnuThisMonth.Name = "mnuThisMonth"
        resources.ApplyResources(Me.mnuThisMonth, "mnuThisMonth")
        '
        'mnuThisYear
        '
        Me.mnuThisYear.Name = "mnuThisYear"
        resources.ApplyResources(Me.mnuThisYear, "mnuThisYear")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'mnuLastDay
        '
        Me.mnuLastDay.Name = "mnuLastDay"
        resources.ApplyResources(Me.mnuLastDay, "mnuLastDay")
        '
        'mnuLastWeek
        '
        Me.mnuLastWeek.Name = "mnuLastWeek"
        resources.ApplyResources(Me.mnuLastWeek, "mnuLastWeek")
        '
        'mnuLastMonth
        '
        Me.mnuLastMonth.Name = "mnuLastMonth"
        resources.ApplyResources(Me.mnuLastMonth, "mnuLastMonth")
        '
        'mnuLastYear
        '
        Me.mnuLastYear.Name = "mnuLastYear"
        resources.ApplyResources(Me.mnuLastYear, "mnuLastYear")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'mnuDays
        '
        Me.mnuDays.Name = "mnuDays"
        resources.ApplyResources(Me.mnuDays, "mnuDays")
        '
        'mnuCustom
        '
        Me.mnuCustom.Name = "mnuCustom"
        resources.ApplyResources(Me.mnuCustom, "mnuCustom")
        '
        'dtpDateTo
        '
        Me.dtpDateTo.BindingDateValue = New Global.System.Nullable(Of Date)
        Me.dtpDateTo.Checked = True
        Me.dtpDateTo.ConnectedBCDateType = enumConnectedBCDateType.ConnectedDTPTypeDateFrom
        Me.dtpDateTo.ConnectedDTP = Me.dtpDateFrom
        Me.dtpDateTo.CustomFormat = Nothing
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.dtpDateTo, "dtpDateTo")
        Me.dtpDateTo.LabelTextType = enumLabelTextType.LabelTextCustom
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Value = New Date(2013, 4, 16, 11, 37, 28, 490)
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.BindingDateValue = New Global.System.Nullable(Of Date)
        Me.dtpDateFrom.Checked = True
        Me.dtpDateFrom.ConnectedBCDateType = enumConnectedBCDateType.ConnectedDTPTypeDateTo
        Me.dtpDateFrom.ConnectedDTP = Me.dtpDateTo
        Me.dtpDateFrom.CustomFormat = Nothing
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.dtpDateFrom, "dtpDateFrom")
        Me.dtpDateFrom.LabelTextType = enumLabelTextType.LabelTextNone
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Value = New Date(2013, 4, 16, 11, 36, 3, 481)
        '
        'txtDays
        '
        Me.txtDays.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtDays, "txtDays")
        Me.txtDays.InputFormat = "000"
        Me.txtDays.InputType = BCTextBox.enumInputType.ControlTypeNumeric
        Me.txtDays.IsCanBeEmpty = True
        Me.txtDays.IsValid = True
        Me.txtDays.Name = "txtDays"
        Me.txtDays.NumericValue = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtDays.RangeMax = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtDays.RangeMin = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtDays.StringInputValidation = BCTextBox.enumStringInputValidation.None
        Me.txtDays.StringInputValidationCustomPattern = ""
        Me.txtDays.WaterMark = ""
        Me.txtDays.WithDecimals = False
        '
        'lblDateFromCaption
        '
        resources.ApplyResources(Me.lblDateFromCaption, "lblDateFromCaption")
        Me.lblDateFromCaption.Name = "lblDateFromCaption"
        '
        'chkOneDate
        '
        resources.ApplyResources(Me.chkOneDate, "chkOneDate")
        Me.chkOneDate.Checked = True
        Me.chkOneDate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOneDate.Name = "chkOneDate"
        Me.chkOneDate.UseVisualStyleBackColor = True
        '
        'BCPeriod
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ContextMenuStrip = Me.mnuSettings
        Me.Controls.Add(Me.chkOneDate)
        Me.Controls.Add(Me.txtDays)
        Me.Controls.Add(Me.btnPeriod)
        Me.Controls.Add(Me.dtpDateTo)
        Me.Controls.Add(Me.dtpDateFrom)
        Me.Controls.Add(Me.lblDateFromCaption)
        resources.ApplyResources(Me, "$this")
        Me.Name = "BCPeriod"
        Me.mnuSettings.ResumeLayout(False)
        Me.mnuPeriods.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dtpDateFrom As BCDate
    Friend WithEvents dtpDateTo As BCDate
    Friend WithEvents btnPeriod As BCButton
    Friend WithEvents mnuPeriods As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuToday As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuThisWeek As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuThisMonth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuThisYear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLastDay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLastWeek As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLastMonth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLastYear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCustom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSettings As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuSettingsSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtDays As BCTextBox
    Friend WithEvents mnuDays As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAllAvailable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblDateFromCaption As System.Windows.Forms.Label
    Friend WithEvents chkOneDate As System.Windows.Forms.CheckBox

End Class
