<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAppSetting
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
        Me.gdSettings = New BCViews.BCGrid()
        Me.SuspendLayout()
        '
        'btnNew
        '
        Me.btnNew.Visible = False
        '
        'gdSettings
        '
        Me.gdSettings.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gdSettings.AutoScroll = True
        Me.gdSettings.BackColor = System.Drawing.Color.AliceBlue
        Me.gdSettings.BCObjectUIO = Nothing
        Me.gdSettings.CaptionWidth = 400
        Me.gdSettings.IsCanCheckValidation = True
        Me.gdSettings.LeftMargin = 3
        Me.gdSettings.Location = New System.Drawing.Point(0, 29)
        Me.gdSettings.Name = "gdSettings"
        Me.gdSettings.Size = New System.Drawing.Size(492, 295)
        Me.gdSettings.TabIndex = 5
        '
        'frmAppSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.gdSettings)
        Me.Name = "frmAppSetting"
        Me.Controls.SetChildIndex(Me.gdSettings, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnNew, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gdSettings As BCViews.BCGrid
End Class
