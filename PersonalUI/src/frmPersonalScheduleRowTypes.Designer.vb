<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonalScheduleRowTypes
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
        Me.lvwRows = New BCBaseViews.BCListView(Me.components)
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(4, 254)
        Me.btnSave.Text = "Pasirinkti"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(91, 254)
        '
        'lvwRows
        '
        Me.lvwRows.AllowDrop = True
        Me.lvwRows.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwRows.BackgroundText = ""
        Me.lvwRows.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwRows.BackgroundTextX = 5
        Me.lvwRows.BackgroundTextY = 50
        Me.lvwRows.BCObjectUIO = Nothing
        Me.lvwRows.EnableColumnAutoResize = False
        Me.lvwRows.EnableLineAutoNumeration = False
        Me.lvwRows.EnableMenuToDeskTop = False
        Me.lvwRows.EnablePrinting = True
        Me.lvwRows.FullRowSelect = True
        Me.lvwRows.GridLines = True
        Me.lvwRows.Header = ""
        Me.lvwRows.HideSelection = False
        Me.lvwRows.LabelTotalColumnIndex = 1
        Me.lvwRows.Location = New System.Drawing.Point(3, 7)
        Me.lvwRows.Name = "lvwRows"
        Me.lvwRows.ShowTotalRow = False
        Me.lvwRows.Size = New System.Drawing.Size(624, 243)
        Me.lvwRows.TabIndex = 101
        Me.lvwRows.UseCompatibleStateImageBehavior = False
        Me.lvwRows.View = System.Windows.Forms.View.Details
        '
        'frmPersonalScheduleRowTypes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(631, 281)
        Me.Controls.Add(Me.lvwRows)
        Me.Name = "frmPersonalScheduleRowTypes"
        Me.Text = "Pasirinkite dienos režimo variantą"
        Me.Controls.SetChildIndex(Me.lvwRows, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwRows As BCBaseViews.BCListView
End Class
