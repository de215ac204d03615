<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddressTaxSetForAreas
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
        Me.components = New System.ComponentModel.Container
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtTax = New BCBaseViews.BCTextBox(Me.components)
        Me.lvwAreaAssignment = New BCBaseViews.BCListView(Me.components)
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.mnuMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuEditTax = New System.Windows.Forms.ToolStripMenuItem
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnUncheckCheckAll = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnCheckAll = New BCViews.BCButton
        Me.mnuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(488, 438)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(575, 438)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 101
        Me.Label1.Text = "Mokestis"
        '
        'txtTax
        '
        Me.txtTax.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTax.InputFormat = ""
        Me.txtTax.Location = New System.Drawing.Point(68, 4)
        Me.txtTax.MaxLength = 10
        Me.txtTax.Name = "txtTax"
        Me.txtTax.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTax.ReadOnly = True
        Me.txtTax.Size = New System.Drawing.Size(587, 20)
        Me.txtTax.TabIndex = 102
        Me.txtTax.TabStop = False
        '
        'lvwAreaAssignment
        '
        Me.lvwAreaAssignment.AllowDrop = True
        Me.lvwAreaAssignment.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwAreaAssignment.BackgroundText = ""
        Me.lvwAreaAssignment.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwAreaAssignment.BackgroundTextX = 5
        Me.lvwAreaAssignment.BackgroundTextY = 50
        Me.lvwAreaAssignment.BCObjectUIO = Nothing
        Me.lvwAreaAssignment.CheckBoxes = True
        Me.lvwAreaAssignment.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvwAreaAssignment.ContextMenuStrip = Me.mnuMain
        Me.lvwAreaAssignment.EnableColumnAutoResize = False
        Me.lvwAreaAssignment.EnableLineAutoNumeration = False
        Me.lvwAreaAssignment.EnableMenuToDeskTop = False
        Me.lvwAreaAssignment.EnablePrinting = True
        Me.lvwAreaAssignment.FullRowSelect = True
        Me.lvwAreaAssignment.GridLines = True
        Me.lvwAreaAssignment.Header = ""
        Me.lvwAreaAssignment.HideSelection = False
        Me.lvwAreaAssignment.LabelTotalColumnIndex = 1
        Me.lvwAreaAssignment.Location = New System.Drawing.Point(4, 52)
        Me.lvwAreaAssignment.Name = "lvwAreaAssignment"
        Me.lvwAreaAssignment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lvwAreaAssignment.ShowGroups = False
        Me.lvwAreaAssignment.ShowTotalRow = False
        Me.lvwAreaAssignment.Size = New System.Drawing.Size(651, 380)
        Me.lvwAreaAssignment.TabIndex = 103
        Me.lvwAreaAssignment.UseCompatibleStateImageBehavior = False
        Me.lvwAreaAssignment.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Numeris"
        Me.ColumnHeader5.Width = 360
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Plotas"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader6.Width = 93
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Galioja nuo"
        Me.ColumnHeader1.Width = 85
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Galioja iki"
        Me.ColumnHeader2.Width = 85
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditTax})
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(129, 26)
        '
        'mnuEditTax
        '
        Me.mnuEditTax.Name = "mnuEditTax"
        Me.mnuEditTax.Size = New System.Drawing.Size(128, 22)
        Me.mnuEditTax.Text = "Redaguoti"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(88, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(105, 13)
        Me.Label2.TabIndex = 105
        Me.Label2.Text = "Pažymeti visa sąrašą"
        '
        'btnUncheckCheckAll
        '
        Me.btnUncheckCheckAll.Location = New System.Drawing.Point(206, 28)
        Me.btnUncheckCheckAll.Name = "btnUncheckCheckAll"
        Me.btnUncheckCheckAll.Size = New System.Drawing.Size(20, 20)
        Me.btnUncheckCheckAll.TabIndex = 104
        Me.btnUncheckCheckAll.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(229, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 105
        Me.Label3.Text = "Atšaukti"
        '
        'btnCheckAll
        '
        Me.btnCheckAll.BCButtonAppearance = BCViews.BCButton.BCButtonStyle.Double
        Me.btnCheckAll.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnCheckAll.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnCheckAll.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnCheckAll.Location = New System.Drawing.Point(68, 28)
        Me.btnCheckAll.Name = "btnCheckAll"
        Me.btnCheckAll.PenWidth = 2.0!
        Me.btnCheckAll.Size = New System.Drawing.Size(20, 20)
        Me.btnCheckAll.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnCheckAll.TabIndex = 104
        Me.btnCheckAll.UseVisualStyleBackColor = True
        '
        'frmAddressTaxSetForAreas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(663, 465)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnUncheckCheckAll)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnCheckAll)
        Me.Controls.Add(Me.lvwAreaAssignment)
        Me.Controls.Add(Me.txtTax)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmAddressTaxSetForAreas"
        Me.Text = "Mokesčio priskyrimas"
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.txtTax, 0)
        Me.Controls.SetChildIndex(Me.lvwAreaAssignment, 0)
        Me.Controls.SetChildIndex(Me.btnCheckAll, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.btnUncheckCheckAll, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.mnuMain.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTax As BCBaseViews.BCTextBox
    Private WithEvents lvwAreaAssignment As BCBaseViews.BCListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnCheckAll As BCViews.BCButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnUncheckCheckAll As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuEditTax As System.Windows.Forms.ToolStripMenuItem
End Class
