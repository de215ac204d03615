<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStaffNodePreview
    Inherits BCViews.BCBaseUCSimple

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
        Me.lvwStaff = New BCBaseViews.BCListView(Me.components)
        Me.btnFill = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblDatePreview = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(502, 0)
        '
        'lvwStaff
        '
        Me.lvwStaff.AllowDrop = True
        Me.lvwStaff.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwStaff.BackgroundText = ""
        Me.lvwStaff.BackgroundTextFont = New System.Drawing.Font("Arial", 16.0!)
        Me.lvwStaff.BackgroundTextX = 5
        Me.lvwStaff.BackgroundTextY = 50
        Me.lvwStaff.BCObjectUIO = Nothing
        Me.lvwStaff.FullRowSelect = True
        Me.lvwStaff.GridLines = True
        Me.lvwStaff.HideSelection = False
        Me.lvwStaff.Location = New System.Drawing.Point(5, 31)
        Me.lvwStaff.MultiSelect = False
        Me.lvwStaff.Name = "lvwStaff"
        Me.lvwStaff.Size = New System.Drawing.Size(515, 310)
        Me.lvwStaff.TabIndex = 78
        Me.lvwStaff.UseCompatibleStateImageBehavior = False
        Me.lvwStaff.View = System.Windows.Forms.View.Details
        '
        'btnFill
        '
        Me.btnFill.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFill.Location = New System.Drawing.Point(4, 346)
        Me.btnFill.Name = "btnFill"
        Me.btnFill.Size = New System.Drawing.Size(72, 23)
        Me.btnFill.TabIndex = 77
        Me.btnFill.Text = "Atnaujinti"
        Me.btnFill.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.TabIndex = 103
        Me.Label2.Text = "Peržiūros data"
        '
        'lblDatePreview
        '
        Me.lblDatePreview.AutoSize = True
        Me.lblDatePreview.Location = New System.Drawing.Point(83, 9)
        Me.lblDatePreview.Name = "lblDatePreview"
        Me.lblDatePreview.Size = New System.Drawing.Size(61, 13)
        Me.lblDatePreview.TabIndex = 108
        Me.lblDatePreview.Text = "2000.01.01"
        '
        'frmStaffNodePreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.lblDatePreview)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lvwStaff)
        Me.Controls.Add(Me.btnFill)
        Me.Name = "frmStaffNodePreview"
        Me.Size = New System.Drawing.Size(524, 376)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnFill, 0)
        Me.Controls.SetChildIndex(Me.lvwStaff, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.lblDatePreview, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvwStaff As BCBaseViews.BCListView
    Friend WithEvents btnFill As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDatePreview As System.Windows.Forms.Label

End Class
