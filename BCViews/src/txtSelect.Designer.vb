<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class txtSelect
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(txtSelect))
        Me.lblGroup = New System.Windows.Forms.Label
        Me.mnuSelect = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnAdd = New BCButton
        Me.mnuAdd = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnClear = New BCButton
        Me.txtParent = New BCBaseViews.BCTextBox(Me.components)
        Me.mnuTextbox = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuObjectCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuObjectPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.btnSelect = New BCButton
        Me.ErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.mnuTextbox.SuspendLayout()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblGroup
        '
        resources.ApplyResources(Me.lblGroup, "lblGroup")
        Me.lblGroup.Name = "lblGroup"
        '
        'mnuSelect
        '
        Me.mnuSelect.Name = "mnuMain"
        resources.ApplyResources(Me.mnuSelect, "mnuSelect")
        '
        'btnAdd
        '
        resources.ApplyResources(Me.btnAdd, "btnAdd")
        Me.btnAdd.BCButtonAppearance = BCButton.BCButtonStyle.Plus
        Me.btnAdd.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnAdd.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnAdd.ContextMenuStrip = Me.mnuAdd
        Me.btnAdd.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.PenWidth = 2.0!
        Me.btnAdd.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'mnuAdd
        '
        Me.mnuAdd.Name = "mnuMain"
        resources.ApplyResources(Me.mnuAdd, "mnuAdd")
        '
        'btnClear
        '
        resources.ApplyResources(Me.btnClear, "btnClear")
        Me.btnClear.BCButtonAppearance = BCButton.BCButtonStyle.Minus
        Me.btnClear.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnClear.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnClear.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnClear.Name = "btnClear"
        Me.btnClear.PenWidth = 2.0!
        Me.btnClear.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.None
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'txtParent
        '
        resources.ApplyResources(Me.txtParent, "txtParent")
        Me.txtParent.BackColor = System.Drawing.SystemColors.Control
        Me.txtParent.ContextMenuStrip = Me.mnuTextbox
        Me.txtParent.InputFormat = ""
        Me.txtParent.IsCanBeEmpty = True
        Me.txtParent.IsValid = True
        Me.txtParent.Name = "txtParent"
        Me.txtParent.NumericValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtParent.RangeMax = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.txtParent.RangeMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtParent.ReadOnly = True
        Me.txtParent.StringInputValidation = BCBaseViews.BCTextBox.enumStringInputValidation.None
        Me.txtParent.StringInputValidationCustomPattern = ""
        Me.txtParent.TabStop = False
        Me.txtParent.WaterMark = ""
        '
        'mnuTextbox
        '
        Me.mnuTextbox.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuObjectCopy, Me.mnuObjectPaste})
        Me.mnuTextbox.Name = "mnuTextbox"
        resources.ApplyResources(Me.mnuTextbox, "mnuTextbox")
        '
        'mnuObjectCopy
        '
        resources.ApplyResources(Me.mnuObjectCopy, "mnuObjectCopy")
        Me.mnuObjectCopy.Name = "mnuObjectCopy"
        '
        'mnuObjectPaste
        '
        resources.ApplyResources(Me.mnuObjectPaste, "mnuObjectPaste")
        Me.mnuObjectPaste.Name = "mnuObjectPaste"
        '
        'btnSelect
        '
        resources.ApplyResources(Me.btnSelect, "btnSelect")
        Me.btnSelect.BCButtonAppearance = BCButton.BCButtonStyle.ThreeDots
        Me.btnSelect.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnSelect.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnSelect.ContextMenuStrip = Me.mnuSelect
        Me.btnSelect.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.PenWidth = 2.0!
        Me.btnSelect.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.None
        Me.btnSelect.UseVisualStyleBackColor = True
        '
        'ErrorProvider
        '
        Me.ErrorProvider.ContainerControl = Me
        '
        'txtSelect
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.txtParent)
        Me.Controls.Add(Me.lblGroup)
        Me.Name = "txtSelect"
        resources.ApplyResources(Me, "$this")
        Me.mnuTextbox.ResumeLayout(False)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblGroup As System.Windows.Forms.Label
    Friend WithEvents mnuSelect As System.Windows.Forms.ContextMenuStrip
    Private WithEvents txtParent As BCBaseViews.BCTextBox
    Private WithEvents btnSelect As BCButton
    Private WithEvents btnClear As BCButton
    Private WithEvents btnAdd As BCButton
    Friend WithEvents mnuTextbox As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuObjectCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuObjectPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAdd As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider

End Class
