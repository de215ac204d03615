<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOrganizationChart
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
        Me.OChartHost = New System.Windows.Forms.Integration.ElementHost()
        Me.BcOrganizationChart = New BCWPFControls.BCOrganizationChart()
        Me.btnFill = New System.Windows.Forms.Button()
        Me.btnSettings = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblDatePreview = New System.Windows.Forms.Label()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'OChartHost
        '
        Me.OChartHost.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OChartHost.Location = New System.Drawing.Point(6, 29)
        Me.OChartHost.Name = "OChartHost"
        Me.OChartHost.Size = New System.Drawing.Size(446, 308)
        Me.OChartHost.TabIndex = 5
        Me.OChartHost.Child = Me.BcOrganizationChart
        '
        'btnFill
        '
        Me.btnFill.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFill.Location = New System.Drawing.Point(5, 343)
        Me.btnFill.Name = "btnFill"
        Me.btnFill.Size = New System.Drawing.Size(72, 23)
        Me.btnFill.TabIndex = 78
        Me.btnFill.Text = "Užpildyti"
        Me.btnFill.UseVisualStyleBackColor = True
        '
        'btnSettings
        '
        Me.btnSettings.Location = New System.Drawing.Point(194, 3)
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(72, 23)
        Me.btnSettings.TabIndex = 79
        Me.btnSettings.Text = "Nustatymai"
        Me.btnSettings.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.TabIndex = 105
        Me.Label2.Text = "Peržiūros data"
        '
        'lblDatePreview
        '
        Me.lblDatePreview.AutoSize = True
        Me.lblDatePreview.Location = New System.Drawing.Point(85, 8)
        Me.lblDatePreview.Name = "lblDatePreview"
        Me.lblDatePreview.Size = New System.Drawing.Size(61, 13)
        Me.lblDatePreview.TabIndex = 107
        Me.lblDatePreview.Text = "2000.01.01"
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(379, 343)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 23)
        Me.btnPrint.TabIndex = 108
        Me.btnPrint.Text = "Spausdinti"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'frmOrganizationChart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.lblDatePreview)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnSettings)
        Me.Controls.Add(Me.btnFill)
        Me.Controls.Add(Me.OChartHost)
        Me.Name = "frmOrganizationChart"
        Me.Controls.SetChildIndex(Me.OChartHost, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnFill, 0)
        Me.Controls.SetChildIndex(Me.btnSettings, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.lblDatePreview, 0)
        Me.Controls.SetChildIndex(Me.btnPrint, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OChartHost As System.Windows.Forms.Integration.ElementHost
    Friend BcOrganizationChart As BCWPFControls.BCOrganizationChart
    Friend WithEvents btnFill As System.Windows.Forms.Button
    Friend WithEvents btnSettings As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDatePreview As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
End Class
