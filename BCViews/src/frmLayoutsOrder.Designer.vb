<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLayoutsOrder
    Inherits BCBaseViews.BCDialog

    'Das Formular überschreibt den Löschvorgang der Basisklasse, um Komponenten zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLayoutsOrder))
        Me.lvwOrder = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.btnUp = New BCButton
        Me.btnDown = New BCButton
        Me.SuspendLayout()
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        '
        'lvwOrder
        '
        resources.ApplyResources(Me.lvwOrder, "lvwOrder")
        Me.lvwOrder.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvwOrder.FullRowSelect = True
        Me.lvwOrder.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwOrder.HideSelection = False
        Me.lvwOrder.MultiSelect = False
        Me.lvwOrder.Name = "lvwOrder"
        Me.lvwOrder.UseCompatibleStateImageBehavior = False
        Me.lvwOrder.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        '
        'btnUp
        '
        resources.ApplyResources(Me.btnUp, "btnUp")
        Me.btnUp.BackColor = System.Drawing.Color.Transparent
        Me.btnUp.BCButtonAppearance = BCButton.BCButtonStyle.VerticalUpArrow
        Me.btnUp.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnUp.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnUp.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnUp.Name = "btnUp"
        Me.btnUp.PenWidth = 2.0!
        Me.btnUp.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        Me.btnUp.UseVisualStyleBackColor = True
        '
        'btnDown
        '
        resources.ApplyResources(Me.btnDown, "btnDown")
        Me.btnDown.BackColor = System.Drawing.Color.Transparent
        Me.btnDown.BCButtonAppearance = BCButton.BCButtonStyle.VerticalDownArrow
        Me.btnDown.BCDisabledColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnDown.BCDrawingColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnDown.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.btnDown.Name = "btnDown"
        Me.btnDown.PenWidth = 2.0!
        Me.btnDown.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        Me.btnDown.UseVisualStyleBackColor = True
        '
        'frmLayoutsOrder
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.lvwOrder)
        Me.Controls.Add(Me.btnDown)
        Me.Name = "frmLayoutsOrder"
        Me.Controls.SetChildIndex(Me.btnDown, 0)
        Me.Controls.SetChildIndex(Me.lvwOrder, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnUp, 0)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lvwOrder As System.Windows.Forms.ListView

    Friend WithEvents btnDown As BCButton

    Friend WithEvents btnUp As BCButton

    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
End Class
