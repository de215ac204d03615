<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class rptReport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.rptViewer = New DataDynamics.ActiveReports.Viewer.Viewer()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.SuspendLayout()
        '
        'rptViewer
        '
        Me.rptViewer.AutoSize = True
        Me.rptViewer.BackColor = System.Drawing.SystemColors.Control
        Me.rptViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rptViewer.Document = New DataDynamics.ActiveReports.Document.Document("ARNet Document")
        Me.rptViewer.Location = New System.Drawing.Point(0, 0)
        Me.rptViewer.Margin = New System.Windows.Forms.Padding(0)
        Me.rptViewer.Name = "rptViewer"
        Me.rptViewer.ReportViewer.CurrentPage = 0
        Me.rptViewer.ReportViewer.MultiplePageCols = 3
        Me.rptViewer.ReportViewer.MultiplePageRows = 2
        Me.rptViewer.ReportViewer.ViewType = DataDynamics.ActiveReports.Viewer.ViewType.Normal
        Me.rptViewer.Size = New System.Drawing.Size(570, 399)
        Me.rptViewer.TabIndex = 0
        Me.rptViewer.TableOfContents.Text = "Table Of Contents"
        Me.rptViewer.TableOfContents.Width = 200
        Me.rptViewer.TabTitleLength = 35
        Me.rptViewer.Toolbar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        '
        'rptReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(570, 399)
        Me.Controls.Add(Me.rptViewer)
        Me.Name = "rptReport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents rptViewer As DataDynamics.ActiveReports.Viewer.Viewer
End Class
