<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalTimeTableDetails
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
        Me.lvwUserTotals = New BCBaseViews.BCListView(Me.components)
        Me.lvwUserRows = New BCBaseViews.BCListView(Me.components)
        Me.mnuActions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditPeriod = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtMonthWorkHours = New BCBaseViews.BCTextBox(Me.components)
        Me.txtMonthWorkMinutes = New BCBaseViews.BCTextBox(Me.components)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblFixDate = New System.Windows.Forms.Label()
        Me.lblFixedBySalaryCard = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtMonthWorkDays = New BCBaseViews.BCTextBox(Me.components)
        Me.mnuActions.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(394, 488)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(481, 488)
        Me.btnCancel.Text = "Uždaryti"
        '
        'lvwUserTotals
        '
        Me.lvwUserTotals.AllowDrop = True
        Me.lvwUserTotals.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwUserTotals.BackgroundText = ""
        Me.lvwUserTotals.BackgroundTextFont = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.lvwUserTotals.BackgroundTextX = 5
        Me.lvwUserTotals.BackgroundTextY = 30
        Me.lvwUserTotals.BCObjectUIO = Nothing
        Me.lvwUserTotals.FullRowSelect = True
        Me.lvwUserTotals.GridLines = True
        Me.lvwUserTotals.HideSelection = False
        Me.lvwUserTotals.Location = New System.Drawing.Point(0, 415)
        Me.lvwUserTotals.Name = "lvwUserTotals"
        Me.lvwUserTotals.Size = New System.Drawing.Size(256, 97)
        Me.lvwUserTotals.TabIndex = 102
        Me.lvwUserTotals.UseCompatibleStateImageBehavior = False
        Me.lvwUserTotals.View = System.Windows.Forms.View.Details
        '
        'lvwUserRows
        '
        Me.lvwUserRows.AllowDrop = True
        Me.lvwUserRows.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwUserRows.BackgroundText = ""
        Me.lvwUserRows.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwUserRows.BackgroundTextX = 5
        Me.lvwUserRows.BackgroundTextY = 50
        Me.lvwUserRows.BCObjectUIO = Nothing
        Me.lvwUserRows.ContextMenuStrip = Me.mnuActions
        Me.lvwUserRows.FullRowSelect = True
        Me.lvwUserRows.GridLines = True
        Me.lvwUserRows.HideSelection = False
        Me.lvwUserRows.Location = New System.Drawing.Point(0, 2)
        Me.lvwUserRows.Name = "lvwUserRows"
        Me.lvwUserRows.Size = New System.Drawing.Size(567, 388)
        Me.lvwUserRows.TabIndex = 101
        Me.lvwUserRows.UseCompatibleStateImageBehavior = False
        Me.lvwUserRows.View = System.Windows.Forms.View.Details
        '
        'mnuActions
        '
        Me.mnuActions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdd, Me.mnuEdit, Me.mnuEditPeriod, Me.mnuDelete})
        Me.mnuActions.Name = "mnuActions"
        Me.mnuActions.Size = New System.Drawing.Size(181, 92)
        '
        'mnuAdd
        '
        Me.mnuAdd.Name = "mnuAdd"
        Me.mnuAdd.Size = New System.Drawing.Size(180, 22)
        Me.mnuAdd.Text = "Pridėti"
        '
        'mnuEdit
        '
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(180, 22)
        Me.mnuEdit.Text = "Redaguoti"
        '
        'mnuEditPeriod
        '
        Me.mnuEditPeriod.Name = "mnuEditPeriod"
        Me.mnuEditPeriod.Size = New System.Drawing.Size(180, 22)
        Me.mnuEditPeriod.Text = "Redaguoti laikotarpį"
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(180, 22)
        Me.mnuDelete.Text = "Panaikinti"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(0, 396)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 103
        Me.Label1.Text = "Viso:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(265, 397)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 13)
        Me.Label2.TabIndex = 104
        Me.Label2.Text = "Mėnesio darbo laiko norma: "
        '
        'txtMonthWorkHours
        '
        Me.txtMonthWorkHours.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtMonthWorkHours.DefaultValue = "0"
        Me.txtMonthWorkHours.InputFormat = "{0:##0}"
        Me.txtMonthWorkHours.InputType = BCBaseViews.BCTextBox.enumInputType.Time
        Me.txtMonthWorkHours.IsCanBeEmpty = False
        Me.txtMonthWorkHours.IsValid = False
        Me.txtMonthWorkHours.Location = New System.Drawing.Point(342, 416)
        Me.txtMonthWorkHours.MaxLength = 3
        Me.txtMonthWorkHours.Name = "txtMonthWorkHours"
        Me.txtMonthWorkHours.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMonthWorkHours.RangeMax = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtMonthWorkHours.RangeMin = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtMonthWorkHours.Size = New System.Drawing.Size(30, 20)
        Me.txtMonthWorkHours.TabIndex = 131
        Me.txtMonthWorkHours.Text = "0"
        Me.txtMonthWorkHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMonthWorkHours.WithDecimals = False
        '
        'txtMonthWorkMinutes
        '
        Me.txtMonthWorkMinutes.BackColor = System.Drawing.SystemColors.Window
        Me.txtMonthWorkMinutes.DefaultValue = "0"
        Me.txtMonthWorkMinutes.InputFormat = "{0:##0}"
        Me.txtMonthWorkMinutes.InputType = BCBaseViews.BCTextBox.enumInputType.Time
        Me.txtMonthWorkMinutes.IsCanBeEmpty = False
        Me.txtMonthWorkMinutes.IsValid = True
        Me.txtMonthWorkMinutes.Location = New System.Drawing.Point(406, 416)
        Me.txtMonthWorkMinutes.MaxLength = 3
        Me.txtMonthWorkMinutes.Name = "txtMonthWorkMinutes"
        Me.txtMonthWorkMinutes.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMonthWorkMinutes.RangeMax = New Decimal(New Integer() {59, 0, 0, 0})
        Me.txtMonthWorkMinutes.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMonthWorkMinutes.Size = New System.Drawing.Size(30, 20)
        Me.txtMonthWorkMinutes.TabIndex = 132
        Me.txtMonthWorkMinutes.Text = "0"
        Me.txtMonthWorkMinutes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMonthWorkMinutes.WithDecimals = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(376, 419)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 13)
        Me.Label3.TabIndex = 133
        Me.Label3.Text = "val."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(440, 419)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 13)
        Me.Label4.TabIndex = 134
        Me.Label4.Text = "min."
        '
        'lblFixDate
        '
        Me.lblFixDate.AutoSize = True
        Me.lblFixDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.lblFixDate.Location = New System.Drawing.Point(265, 442)
        Me.lblFixDate.Name = "lblFixDate"
        Me.lblFixDate.Size = New System.Drawing.Size(94, 13)
        Me.lblFixDate.TabIndex = 159
        Me.lblFixDate.Text = "Blokavimo data"
        '
        'lblFixedBySalaryCard
        '
        Me.lblFixedBySalaryCard.AutoSize = True
        Me.lblFixedBySalaryCard.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.lblFixedBySalaryCard.Location = New System.Drawing.Point(265, 466)
        Me.lblFixedBySalaryCard.Name = "lblFixedBySalaryCard"
        Me.lblFixedBySalaryCard.Size = New System.Drawing.Size(290, 13)
        Me.lblFixedBySalaryCard.TabIndex = 160
        Me.lblFixedBySalaryCard.Text = "Pakeitimai užblokuoti darbo užmokesčio kortelėje!"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(301, 420)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(33, 13)
        Me.Label5.TabIndex = 162
        Me.Label5.Text = "dienų"
        '
        'txtMonthWorkDays
        '
        Me.txtMonthWorkDays.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtMonthWorkDays.DefaultValue = "0"
        Me.txtMonthWorkDays.InputFormat = "{0:##0}"
        Me.txtMonthWorkDays.InputType = BCBaseViews.BCTextBox.enumInputType.Time
        Me.txtMonthWorkDays.IsCanBeEmpty = False
        Me.txtMonthWorkDays.IsValid = False
        Me.txtMonthWorkDays.Location = New System.Drawing.Point(267, 417)
        Me.txtMonthWorkDays.MaxLength = 3
        Me.txtMonthWorkDays.Name = "txtMonthWorkDays"
        Me.txtMonthWorkDays.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMonthWorkDays.RangeMax = New Decimal(New Integer() {31, 0, 0, 0})
        Me.txtMonthWorkDays.RangeMin = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtMonthWorkDays.Size = New System.Drawing.Size(30, 20)
        Me.txtMonthWorkDays.TabIndex = 161
        Me.txtMonthWorkDays.Text = "0"
        Me.txtMonthWorkDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMonthWorkDays.WithDecimals = False
        '
        'frmPersonalTimeTableDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(569, 515)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtMonthWorkDays)
        Me.Controls.Add(Me.lblFixedBySalaryCard)
        Me.Controls.Add(Me.lblFixDate)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtMonthWorkMinutes)
        Me.Controls.Add(Me.txtMonthWorkHours)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lvwUserTotals)
        Me.Controls.Add(Me.lvwUserRows)
        Me.Name = "frmPersonalTimeTableDetails"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.lvwUserRows, 0)
        Me.Controls.SetChildIndex(Me.lvwUserTotals, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.txtMonthWorkHours, 0)
        Me.Controls.SetChildIndex(Me.txtMonthWorkMinutes, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.lblFixDate, 0)
        Me.Controls.SetChildIndex(Me.lblFixedBySalaryCard, 0)
        Me.Controls.SetChildIndex(Me.txtMonthWorkDays, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.mnuActions.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvwUserTotals As BCBaseViews.BCListView
    Friend WithEvents lvwUserRows As BCBaseViews.BCListView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtMonthWorkHours As BCBaseViews.BCTextBox
    Friend WithEvents txtMonthWorkMinutes As BCBaseViews.BCTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents mnuActions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditPeriod As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblFixDate As System.Windows.Forms.Label
    Friend WithEvents lblFixedBySalaryCard As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtMonthWorkDays As BCBaseViews.BCTextBox
End Class
