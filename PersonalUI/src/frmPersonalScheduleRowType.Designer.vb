<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalScheduleRowType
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
        Me.dtpWorkFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BcLineWithLabel1 = New BCBaseViews.BCLineWithLabel()
        Me.dtpWorkTo = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BcLineWithLabel2 = New BCBaseViews.BCLineWithLabel()
        Me.lvwBreaks = New BCBaseViews.BCListView(Me.components)
        Me.mnuActions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAddRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeleteRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtJobTime = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtJobTimeNight = New System.Windows.Forms.TextBox()
        Me.BcLineWithLabel3 = New BCBaseViews.BCLineWithLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtJobTimeDay = New System.Windows.Forms.TextBox()
        Me.BcLineWithLabel4 = New BCBaseViews.BCLineWithLabel()
        Me.txtBreakTimeTotal = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtRestTime = New System.Windows.Forms.TextBox()
        Me.BcLineWithLabel5 = New BCBaseViews.BCLineWithLabel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtBreakTime = New System.Windows.Forms.TextBox()
        Me.txtCode = New BCBaseViews.BCTextBoxWithLabel()
        Me.txtName = New BCBaseViews.BCTextBoxWithLabel()
        Me.mnuActions.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(482, 0)
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(460, 0)
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(3, 408)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(90, 408)
        '
        'dtpWorkFrom
        '
        Me.dtpWorkFrom.CustomFormat = "H:mm"
        Me.dtpWorkFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpWorkFrom.Location = New System.Drawing.Point(47, 91)
        Me.dtpWorkFrom.Name = "dtpWorkFrom"
        Me.dtpWorkFrom.ShowUpDown = True
        Me.dtpWorkFrom.Size = New System.Drawing.Size(49, 20)
        Me.dtpWorkFrom.TabIndex = 121
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 94)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 13)
        Me.Label2.TabIndex = 120
        Me.Label2.Text = "Nuo"
        '
        'BcLineWithLabel1
        '
        Me.BcLineWithLabel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel1.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel1.LabelMargin = 5
        Me.BcLineWithLabel1.LabelText = "Darbo laikas per parą"
        Me.BcLineWithLabel1.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel1.LineMargin = 3
        Me.BcLineWithLabel1.Location = New System.Drawing.Point(9, 72)
        Me.BcLineWithLabel1.Name = "BcLineWithLabel1"
        Me.BcLineWithLabel1.Size = New System.Drawing.Size(493, 13)
        Me.BcLineWithLabel1.TabIndex = 125
        '
        'dtpWorkTo
        '
        Me.dtpWorkTo.CustomFormat = "H:mm"
        Me.dtpWorkTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpWorkTo.Location = New System.Drawing.Point(126, 91)
        Me.dtpWorkTo.Name = "dtpWorkTo"
        Me.dtpWorkTo.ShowUpDown = True
        Me.dtpWorkTo.Size = New System.Drawing.Size(49, 20)
        Me.dtpWorkTo.TabIndex = 123
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(104, 94)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 13)
        Me.Label3.TabIndex = 122
        Me.Label3.Text = "iki"
        '
        'BcLineWithLabel2
        '
        Me.BcLineWithLabel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel2.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel2.LabelMargin = 5
        Me.BcLineWithLabel2.LabelText = "Pertraukos darbe"
        Me.BcLineWithLabel2.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel2.LineMargin = 3
        Me.BcLineWithLabel2.Location = New System.Drawing.Point(9, 116)
        Me.BcLineWithLabel2.Name = "BcLineWithLabel2"
        Me.BcLineWithLabel2.Size = New System.Drawing.Size(493, 13)
        Me.BcLineWithLabel2.TabIndex = 127
        '
        'lvwBreaks
        '
        Me.lvwBreaks.AllowDrop = True
        Me.lvwBreaks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwBreaks.BackgroundText = ""
        Me.lvwBreaks.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwBreaks.BackgroundTextX = 5
        Me.lvwBreaks.BackgroundTextY = 50
        Me.lvwBreaks.BCObjectUIO = Nothing
        Me.lvwBreaks.ContextMenuStrip = Me.mnuActions
        Me.lvwBreaks.FullRowSelect = True
        Me.lvwBreaks.GridLines = True
        Me.lvwBreaks.HideSelection = False
        Me.lvwBreaks.Location = New System.Drawing.Point(4, 134)
        Me.lvwBreaks.Name = "lvwBreaks"
        Me.lvwBreaks.Size = New System.Drawing.Size(495, 118)
        Me.lvwBreaks.TabIndex = 126
        Me.lvwBreaks.UseCompatibleStateImageBehavior = False
        Me.lvwBreaks.View = System.Windows.Forms.View.Details
        '
        'mnuActions
        '
        Me.mnuActions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAddRow, Me.mnuEditRow, Me.mnuDeleteRow})
        Me.mnuActions.Name = "mnuActions"
        Me.mnuActions.Size = New System.Drawing.Size(129, 70)
        '
        'mnuAddRow
        '
        Me.mnuAddRow.Name = "mnuAddRow"
        Me.mnuAddRow.Size = New System.Drawing.Size(128, 22)
        Me.mnuAddRow.Text = "Pridėti"
        '
        'mnuEditRow
        '
        Me.mnuEditRow.Name = "mnuEditRow"
        Me.mnuEditRow.Size = New System.Drawing.Size(128, 22)
        Me.mnuEditRow.Text = "Redaguoti"
        '
        'mnuDeleteRow
        '
        Me.mnuDeleteRow.Name = "mnuDeleteRow"
        Me.mnuDeleteRow.Size = New System.Drawing.Size(128, 22)
        Me.mnuDeleteRow.Text = "Panaikinti"
        '
        'txtJobTime
        '
        Me.txtJobTime.Enabled = False
        Me.txtJobTime.Location = New System.Drawing.Point(95, 278)
        Me.txtJobTime.Name = "txtJobTime"
        Me.txtJobTime.Size = New System.Drawing.Size(45, 20)
        Me.txtJobTime.TabIndex = 129
        Me.txtJobTime.Text = "8:00"
        Me.txtJobTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(17, 280)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 13)
        Me.Label4.TabIndex = 128
        Me.Label4.Text = "Viso valandų"
        '
        'txtJobTimeNight
        '
        Me.txtJobTimeNight.Enabled = False
        Me.txtJobTimeNight.Location = New System.Drawing.Point(268, 300)
        Me.txtJobTimeNight.Name = "txtJobTimeNight"
        Me.txtJobTimeNight.Size = New System.Drawing.Size(45, 20)
        Me.txtJobTimeNight.TabIndex = 133
        Me.txtJobTimeNight.Text = "8:00"
        Me.txtJobTimeNight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BcLineWithLabel3
        '
        Me.BcLineWithLabel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel3.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel3.LabelMargin = 5
        Me.BcLineWithLabel3.LabelText = "Darbo valandos"
        Me.BcLineWithLabel3.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel3.LineMargin = 3
        Me.BcLineWithLabel3.Location = New System.Drawing.Point(9, 259)
        Me.BcLineWithLabel3.Name = "BcLineWithLabel3"
        Me.BcLineWithLabel3.Size = New System.Drawing.Size(493, 13)
        Me.BcLineWithLabel3.TabIndex = 134
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(156, 280)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(103, 13)
        Me.Label5.TabIndex = 130
        Me.Label5.Text = "iš jų, dienos valandų"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(177, 302)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 13)
        Me.Label6.TabIndex = 132
        Me.Label6.Text = "nakties valandų"
        '
        'txtJobTimeDay
        '
        Me.txtJobTimeDay.Enabled = False
        Me.txtJobTimeDay.Location = New System.Drawing.Point(268, 278)
        Me.txtJobTimeDay.Name = "txtJobTimeDay"
        Me.txtJobTimeDay.Size = New System.Drawing.Size(45, 20)
        Me.txtJobTimeDay.TabIndex = 131
        Me.txtJobTimeDay.Text = "8:00"
        Me.txtJobTimeDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BcLineWithLabel4
        '
        Me.BcLineWithLabel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.BcLineWithLabel4.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel4.LabelMargin = 5
        Me.BcLineWithLabel4.LabelText = "Dienos režimo variantas"
        Me.BcLineWithLabel4.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel4.LineMargin = 3
        Me.BcLineWithLabel4.Location = New System.Drawing.Point(9, 6)
        Me.BcLineWithLabel4.Name = "BcLineWithLabel4"
        Me.BcLineWithLabel4.Size = New System.Drawing.Size(439, 13)
        Me.BcLineWithLabel4.TabIndex = 137
        '
        'txtBreakTimeTotal
        '
        Me.txtBreakTimeTotal.Enabled = False
        Me.txtBreakTimeTotal.Location = New System.Drawing.Point(95, 340)
        Me.txtBreakTimeTotal.Name = "txtBreakTimeTotal"
        Me.txtBreakTimeTotal.Size = New System.Drawing.Size(45, 20)
        Me.txtBreakTimeTotal.TabIndex = 139
        Me.txtBreakTimeTotal.Text = "8:00"
        Me.txtBreakTimeTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 342)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 13)
        Me.Label1.TabIndex = 138
        Me.Label1.Text = "Viso valandų"
        '
        'txtRestTime
        '
        Me.txtRestTime.Enabled = False
        Me.txtRestTime.Location = New System.Drawing.Point(336, 362)
        Me.txtRestTime.Name = "txtRestTime"
        Me.txtRestTime.Size = New System.Drawing.Size(45, 20)
        Me.txtRestTime.TabIndex = 143
        Me.txtRestTime.Text = "8:00"
        Me.txtRestTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BcLineWithLabel5
        '
        Me.BcLineWithLabel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BcLineWithLabel5.LabelAligment = BCBaseViews.BCLineWithLabel.enumLabelAligment.Left
        Me.BcLineWithLabel5.LabelMargin = 5
        Me.BcLineWithLabel5.LabelText = "Poilsio valandos"
        Me.BcLineWithLabel5.LineColor = System.Drawing.Color.LightGray
        Me.BcLineWithLabel5.LineMargin = 3
        Me.BcLineWithLabel5.Location = New System.Drawing.Point(9, 321)
        Me.BcLineWithLabel5.Name = "BcLineWithLabel5"
        Me.BcLineWithLabel5.Size = New System.Drawing.Size(493, 13)
        Me.BcLineWithLabel5.TabIndex = 144
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(156, 344)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(171, 13)
        Me.Label7.TabIndex = 140
        Me.Label7.Text = "iš jų,  neįskaitomų į darbo valandas"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(195, 362)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(132, 13)
        Me.Label8.TabIndex = 142
        Me.Label8.Text = "įskaitomų į darbo valandas"
        '
        'txtBreakTime
        '
        Me.txtBreakTime.Enabled = False
        Me.txtBreakTime.Location = New System.Drawing.Point(336, 340)
        Me.txtBreakTime.Name = "txtBreakTime"
        Me.txtBreakTime.Size = New System.Drawing.Size(45, 20)
        Me.txtBreakTime.TabIndex = 141
        Me.txtBreakTime.Text = "8:00"
        Me.txtBreakTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCode
        '
        Me.txtCode.DefaultValue = ""
        Me.txtCode.InputFormat = ""
        Me.txtCode.InputType = BCBaseViews.BCTextBox.enumInputType.Letters_Numbers_Symbols
        Me.txtCode.IsCanBeEmpty = False
        Me.txtCode.LabelText = "Žymėjimas darbo grafike"
        Me.txtCode.LeftMarginTextBox = 130
        Me.txtCode.Location = New System.Drawing.Point(17, 44)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCode.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtCode.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCode.ReadOnlyTextBox = False
        Me.txtCode.Size = New System.Drawing.Size(171, 20)
        Me.txtCode.TabIndex = 156
        Me.txtCode.TextMaxLength = 32767
        Me.txtCode.WithDecimals = True
        Me.txtCode.WithNegative = False
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.DefaultValue = ""
        Me.txtName.InputFormat = ""
        Me.txtName.InputType = BCBaseViews.BCTextBox.enumInputType.Letters_Numbers_Symbols
        Me.txtName.IsCanBeEmpty = False
        Me.txtName.LabelText = "Pavadinimas"
        Me.txtName.LeftMarginTextBox = 130
        Me.txtName.Location = New System.Drawing.Point(17, 23)
        Me.txtName.Name = "txtName"
        Me.txtName.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.RangeMax = New Decimal(New Integer() {276447231, 23283, 0, 0})
        Me.txtName.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.ReadOnlyTextBox = False
        Me.txtName.Size = New System.Drawing.Size(487, 20)
        Me.txtName.TabIndex = 157
        Me.txtName.TextMaxLength = 32767
        Me.txtName.WithDecimals = True
        Me.txtName.WithNegative = False
        '
        'frmPersonalScheduleRowType
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.txtBreakTimeTotal)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtRestTime)
        Me.Controls.Add(Me.BcLineWithLabel5)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtBreakTime)
        Me.Controls.Add(Me.BcLineWithLabel4)
        Me.Controls.Add(Me.txtJobTime)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtJobTimeNight)
        Me.Controls.Add(Me.BcLineWithLabel3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtJobTimeDay)
        Me.Controls.Add(Me.BcLineWithLabel2)
        Me.Controls.Add(Me.lvwBreaks)
        Me.Controls.Add(Me.dtpWorkFrom)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.BcLineWithLabel1)
        Me.Controls.Add(Me.dtpWorkTo)
        Me.Controls.Add(Me.Label3)
        Me.Name = "frmPersonalScheduleRowType"
        Me.Size = New System.Drawing.Size(505, 434)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.dtpWorkTo, 0)
        Me.Controls.SetChildIndex(Me.BcLineWithLabel1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.dtpWorkFrom, 0)
        Me.Controls.SetChildIndex(Me.lvwBreaks, 0)
        Me.Controls.SetChildIndex(Me.BcLineWithLabel2, 0)
        Me.Controls.SetChildIndex(Me.txtJobTimeDay, 0)
        Me.Controls.SetChildIndex(Me.Label6, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.BcLineWithLabel3, 0)
        Me.Controls.SetChildIndex(Me.txtJobTimeNight, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.txtJobTime, 0)
        Me.Controls.SetChildIndex(Me.BcLineWithLabel4, 0)
        Me.Controls.SetChildIndex(Me.txtBreakTime, 0)
        Me.Controls.SetChildIndex(Me.Label8, 0)
        Me.Controls.SetChildIndex(Me.Label7, 0)
        Me.Controls.SetChildIndex(Me.BcLineWithLabel5, 0)
        Me.Controls.SetChildIndex(Me.txtRestTime, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtBreakTimeTotal, 0)
        Me.Controls.SetChildIndex(Me.txtCode, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.mnuActions.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dtpWorkFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BcLineWithLabel1 As BCBaseViews.BCLineWithLabel
    Friend WithEvents dtpWorkTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BcLineWithLabel2 As BCBaseViews.BCLineWithLabel
    Friend WithEvents lvwBreaks As BCBaseViews.BCListView
    Friend WithEvents txtJobTime As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtJobTimeNight As System.Windows.Forms.TextBox
    Friend WithEvents BcLineWithLabel3 As BCBaseViews.BCLineWithLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtJobTimeDay As System.Windows.Forms.TextBox
    Friend WithEvents BcLineWithLabel4 As BCBaseViews.BCLineWithLabel
    Friend WithEvents txtBreakTimeTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtRestTime As System.Windows.Forms.TextBox
    Friend WithEvents BcLineWithLabel5 As BCBaseViews.BCLineWithLabel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtBreakTime As System.Windows.Forms.TextBox
    Friend WithEvents mnuActions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAddRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtCode As BCBaseViews.BCTextBoxWithLabel
    Friend WithEvents txtName As BCBaseViews.BCTextBoxWithLabel

End Class
