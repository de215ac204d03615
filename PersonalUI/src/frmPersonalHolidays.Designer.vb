<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalHolidays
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
        Me.tcCard = New System.Windows.Forms.TabControl
        Me.tpHolidays = New System.Windows.Forms.TabPage
        Me.lvwHolidays = New BCBaseViews.BCListView(Me.components)
        Me.mnuBasic = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuCreate = New System.Windows.Forms.ToolStripMenuItem
        Me.tpShortDays = New System.Windows.Forms.TabPage
        Me.lvwShortDays = New BCBaseViews.BCListView(Me.components)
        Me.tpExternalDays = New System.Windows.Forms.TabPage
        Me.lvwExternalHolidays = New BCBaseViews.BCListView(Me.components)
        Me.tpMovedDays = New System.Windows.Forms.TabPage
        Me.lvwMovedDays = New BCBaseViews.BCListView(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtHolidaysYear = New BCBaseViews.BCTextBox(Me.components)
        Me.tcCard.SuspendLayout()
        Me.tpHolidays.SuspendLayout()
        Me.mnuBasic.SuspendLayout()
        Me.tpShortDays.SuspendLayout()
        Me.tpExternalDays.SuspendLayout()
        Me.tpMovedDays.SuspendLayout()
        Me.SuspendLayout()
        '
        'tcCard
        '
        Me.tcCard.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcCard.Controls.Add(Me.tpHolidays)
        Me.tcCard.Controls.Add(Me.tpShortDays)
        Me.tcCard.Controls.Add(Me.tpExternalDays)
        Me.tcCard.Controls.Add(Me.tpMovedDays)
        Me.tcCard.Location = New System.Drawing.Point(3, 27)
        Me.tcCard.Name = "tcCard"
        Me.tcCard.SelectedIndex = 0
        Me.tcCard.Size = New System.Drawing.Size(449, 346)
        Me.tcCard.TabIndex = 6
        '
        'tpHolidays
        '
        Me.tpHolidays.Controls.Add(Me.lvwHolidays)
        Me.tpHolidays.Location = New System.Drawing.Point(4, 22)
        Me.tpHolidays.Name = "tpHolidays"
        Me.tpHolidays.Padding = New System.Windows.Forms.Padding(3)
        Me.tpHolidays.Size = New System.Drawing.Size(441, 286)
        Me.tpHolidays.TabIndex = 0
        Me.tpHolidays.Text = "Švenčių dienos"
        Me.tpHolidays.UseVisualStyleBackColor = True
        '
        'lvwHolidays
        '
        Me.lvwHolidays.AllowDrop = True
        Me.lvwHolidays.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwHolidays.BackgroundText = ""
        Me.lvwHolidays.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwHolidays.BackgroundTextX = 5
        Me.lvwHolidays.BackgroundTextY = 50
        Me.lvwHolidays.BCObjectUIO = Nothing
        Me.lvwHolidays.ContextMenuStrip = Me.mnuBasic
        Me.lvwHolidays.EnableSaveColumnWidth = False
        Me.lvwHolidays.FullRowSelect = True
        Me.lvwHolidays.GridLines = True
        Me.lvwHolidays.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwHolidays.HideSelection = False
        Me.lvwHolidays.Location = New System.Drawing.Point(0, 1)
        Me.lvwHolidays.Name = "lvwHolidays"
        Me.lvwHolidays.Size = New System.Drawing.Size(440, 284)
        Me.lvwHolidays.TabIndex = 2
        Me.lvwHolidays.UseCompatibleStateImageBehavior = False
        Me.lvwHolidays.View = System.Windows.Forms.View.Details
        '
        'mnuBasic
        '
        Me.mnuBasic.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdd, Me.mnuEdit, Me.mnuDelete, Me.ToolStripSeparator1, Me.mnuCreate})
        Me.mnuBasic.Name = "mnuBasic"
        Me.mnuBasic.Size = New System.Drawing.Size(129, 98)
        '
        'mnuAdd
        '
        Me.mnuAdd.Name = "mnuAdd"
        Me.mnuAdd.Size = New System.Drawing.Size(128, 22)
        Me.mnuAdd.Text = "Pridėti"
        '
        'mnuEdit
        '
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(128, 22)
        Me.mnuEdit.Text = "Redaguoti"
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(128, 22)
        Me.mnuDelete.Text = "Panaikinti"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(125, 6)
        '
        'mnuCreate
        '
        Me.mnuCreate.Name = "mnuCreate"
        Me.mnuCreate.Size = New System.Drawing.Size(128, 22)
        Me.mnuCreate.Text = "Sukurti"
        '
        'tpShortDays
        '
        Me.tpShortDays.Controls.Add(Me.lvwShortDays)
        Me.tpShortDays.Location = New System.Drawing.Point(4, 22)
        Me.tpShortDays.Name = "tpShortDays"
        Me.tpShortDays.Padding = New System.Windows.Forms.Padding(3)
        Me.tpShortDays.Size = New System.Drawing.Size(441, 286)
        Me.tpShortDays.TabIndex = 1
        Me.tpShortDays.Text = "Sutrumpintos darbo dienos"
        Me.tpShortDays.UseVisualStyleBackColor = True
        '
        'lvwShortDays
        '
        Me.lvwShortDays.AllowDrop = True
        Me.lvwShortDays.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwShortDays.BackgroundText = ""
        Me.lvwShortDays.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwShortDays.BackgroundTextX = 5
        Me.lvwShortDays.BackgroundTextY = 50
        Me.lvwShortDays.BCObjectUIO = Nothing
        Me.lvwShortDays.ContextMenuStrip = Me.mnuBasic
        Me.lvwShortDays.EnableSaveColumnWidth = False
        Me.lvwShortDays.FullRowSelect = True
        Me.lvwShortDays.GridLines = True
        Me.lvwShortDays.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwShortDays.HideSelection = False
        Me.lvwShortDays.Location = New System.Drawing.Point(0, 1)
        Me.lvwShortDays.Name = "lvwShortDays"
        Me.lvwShortDays.Size = New System.Drawing.Size(440, 284)
        Me.lvwShortDays.TabIndex = 3
        Me.lvwShortDays.UseCompatibleStateImageBehavior = False
        Me.lvwShortDays.View = System.Windows.Forms.View.Details
        '
        'tpExternalDays
        '
        Me.tpExternalDays.Controls.Add(Me.lvwExternalHolidays)
        Me.tpExternalDays.Location = New System.Drawing.Point(4, 22)
        Me.tpExternalDays.Name = "tpExternalDays"
        Me.tpExternalDays.Size = New System.Drawing.Size(441, 286)
        Me.tpExternalDays.TabIndex = 2
        Me.tpExternalDays.Text = "Papildomos poilsio dienos"
        Me.tpExternalDays.UseVisualStyleBackColor = True
        '
        'lvwExternalHolidays
        '
        Me.lvwExternalHolidays.AllowDrop = True
        Me.lvwExternalHolidays.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwExternalHolidays.BackgroundText = ""
        Me.lvwExternalHolidays.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwExternalHolidays.BackgroundTextX = 5
        Me.lvwExternalHolidays.BackgroundTextY = 50
        Me.lvwExternalHolidays.BCObjectUIO = Nothing
        Me.lvwExternalHolidays.ContextMenuStrip = Me.mnuBasic
        Me.lvwExternalHolidays.EnableSaveColumnWidth = False
        Me.lvwExternalHolidays.FullRowSelect = True
        Me.lvwExternalHolidays.GridLines = True
        Me.lvwExternalHolidays.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwExternalHolidays.HideSelection = False
        Me.lvwExternalHolidays.Location = New System.Drawing.Point(0, 1)
        Me.lvwExternalHolidays.Name = "lvwExternalHolidays"
        Me.lvwExternalHolidays.Size = New System.Drawing.Size(440, 284)
        Me.lvwExternalHolidays.TabIndex = 3
        Me.lvwExternalHolidays.UseCompatibleStateImageBehavior = False
        Me.lvwExternalHolidays.View = System.Windows.Forms.View.Details
        '
        'tpMovedDays
        '
        Me.tpMovedDays.Controls.Add(Me.lvwMovedDays)
        Me.tpMovedDays.Location = New System.Drawing.Point(4, 22)
        Me.tpMovedDays.Name = "tpMovedDays"
        Me.tpMovedDays.Size = New System.Drawing.Size(441, 320)
        Me.tpMovedDays.TabIndex = 3
        Me.tpMovedDays.Text = "Perkeltos poilsio dienos"
        Me.tpMovedDays.UseVisualStyleBackColor = True
        '
        'lvwMovedDays
        '
        Me.lvwMovedDays.AllowDrop = True
        Me.lvwMovedDays.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwMovedDays.BackgroundText = ""
        Me.lvwMovedDays.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwMovedDays.BackgroundTextX = 5
        Me.lvwMovedDays.BackgroundTextY = 50
        Me.lvwMovedDays.BCObjectUIO = Nothing
        Me.lvwMovedDays.ContextMenuStrip = Me.mnuBasic
        Me.lvwMovedDays.EnableSaveColumnWidth = False
        Me.lvwMovedDays.FullRowSelect = True
        Me.lvwMovedDays.GridLines = True
        Me.lvwMovedDays.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwMovedDays.HideSelection = False
        Me.lvwMovedDays.Location = New System.Drawing.Point(0, 1)
        Me.lvwMovedDays.Name = "lvwMovedDays"
        Me.lvwMovedDays.Size = New System.Drawing.Size(440, 318)
        Me.lvwMovedDays.TabIndex = 3
        Me.lvwMovedDays.UseCompatibleStateImageBehavior = False
        Me.lvwMovedDays.View = System.Windows.Forms.View.Details
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 13)
        Me.Label1.TabIndex = 153
        Me.Label1.Text = "Metai"
        '
        'txtHolidaysYear
        '
        Me.txtHolidaysYear.BackColor = System.Drawing.SystemColors.Window
        Me.txtHolidaysYear.DefaultValue = "2011"
        Me.txtHolidaysYear.InputFormat = "{0000}"
        Me.txtHolidaysYear.InputType = BCBaseViews.BCTextBox.enumInputType.eitNumericText
        Me.txtHolidaysYear.IsCanBeEmpty = False
        Me.txtHolidaysYear.IsValid = True
        Me.txtHolidaysYear.Location = New System.Drawing.Point(43, 3)
        Me.txtHolidaysYear.MaxLength = 4
        Me.txtHolidaysYear.Name = "txtHolidaysYear"
        Me.txtHolidaysYear.NumericValue = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtHolidaysYear.RangeMax = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.txtHolidaysYear.RangeMin = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtHolidaysYear.Size = New System.Drawing.Size(42, 20)
        Me.txtHolidaysYear.TabIndex = 154
        Me.txtHolidaysYear.Text = "2000"
        Me.txtHolidaysYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtHolidaysYear.WithDecimals = False
        '
        'frmPersonalHolidays
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.txtHolidaysYear)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tcCard)
        Me.Name = "frmPersonalHolidays"
        Me.Controls.SetChildIndex(Me.tcCard, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtHolidaysYear, 0)
        Me.tcCard.ResumeLayout(False)
        Me.tpHolidays.ResumeLayout(False)
        Me.mnuBasic.ResumeLayout(False)
        Me.tpShortDays.ResumeLayout(False)
        Me.tpExternalDays.ResumeLayout(False)
        Me.tpMovedDays.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tcCard As System.Windows.Forms.TabControl
    Friend WithEvents tpHolidays As System.Windows.Forms.TabPage
    Friend WithEvents tpShortDays As System.Windows.Forms.TabPage
    Friend WithEvents tpExternalDays As System.Windows.Forms.TabPage
    Friend WithEvents tpMovedDays As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lvwHolidays As BCBaseViews.BCListView
    Friend WithEvents lvwShortDays As BCBaseViews.BCListView
    Friend WithEvents lvwExternalHolidays As BCBaseViews.BCListView
    Friend WithEvents lvwMovedDays As BCBaseViews.BCListView
    Friend WithEvents txtHolidaysYear As BCBaseViews.BCTextBox
    Friend WithEvents mnuBasic As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCreate As System.Windows.Forms.ToolStripMenuItem
End Class
