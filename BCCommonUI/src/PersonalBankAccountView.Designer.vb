<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PersonalBankAccountView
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
        Me.BCGrid = New BCViews.BCGrid
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(438, 229)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(525, 229)
        '
        'BCGrid
        '
        Me.BCGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BCGrid.AutoScroll = True
        Me.BCGrid.BackColor = System.Drawing.Color.AliceBlue
        Me.BCGrid.BCObjectUIO = Nothing
        Me.BCGrid.CaptionWidth = 110
        Me.BCGrid.IsCanCheckValidation = True
        Me.BCGrid.LeftMargin = 3
        Me.BCGrid.Location = New System.Drawing.Point(0, 0)
        Me.BCGrid.Name = "BCGrid"
        Me.BCGrid.Size = New System.Drawing.Size(611, 223)
        Me.BCGrid.TabIndex = 101
        '
        'PersonalBankAccountView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(613, 256)
        Me.Controls.Add(Me.BCGrid)
        Me.Name = "PersonalBankAccountView"
        Me.Controls.SetChildIndex(Me.BCGrid, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BCGrid As BCViews.BCGrid
End Class
