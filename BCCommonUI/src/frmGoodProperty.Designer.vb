<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGoodProperty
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
        Me.BcGrid = New BCViews.BCGrid
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(437, 190)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(524, 190)
        '
        'BcGrid
        '
        Me.BcGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BcGrid.AutoScroll = True
        Me.BcGrid.BackColor = System.Drawing.Color.AliceBlue
        Me.BcGrid.BCObjectUIO = Nothing
        Me.BcGrid.CaptionWidth = 150
        Me.BcGrid.IsCanCheckValidation = True
        Me.BcGrid.LeftMargin = 3
        Me.BcGrid.Location = New System.Drawing.Point(3, 4)
        Me.BcGrid.Name = "BcGrid"
        Me.BcGrid.Size = New System.Drawing.Size(607, 182)
        Me.BcGrid.TabIndex = 101
        '
        'frmGoodProperty
        '
        Me.ClientSize = New System.Drawing.Size(612, 217)
        Me.Controls.Add(Me.BcGrid)
        Me.Name = "frmGoodProperty"
        Me.Controls.SetChildIndex(Me.BcGrid, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BcGrid As BCViews.BCGrid

End Class
