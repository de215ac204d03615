<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportPreview
    Inherits BCViews.BCBaseUCSimple

    'UserControl esecuzione la funzione Dispose  per pulire 
    'il Componente elenco.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesta da Progettazione Windows form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows form
    'può essere modificata in Progettazione Windows form.  
    'Non modificarla per mezzo dell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ReportViewer = New DataDynamics.ActiveReports.Viewer.Viewer()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(723, 0)
        '
        'ReportViewer
        '
        Me.ReportViewer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ReportViewer.BackColor = System.Drawing.SystemColors.Control
        Me.ReportViewer.Document = New DataDynamics.ActiveReports.Document.Document("ARNet Document")
        Me.ReportViewer.Location = New System.Drawing.Point(3, 29)
        Me.ReportViewer.Name = "ReportViewer"
        Me.ReportViewer.ReportViewer.CurrentPage = 0
        Me.ReportViewer.ReportViewer.MultiplePageCols = 3
        Me.ReportViewer.ReportViewer.MultiplePageRows = 2
        Me.ReportViewer.ReportViewer.ViewType = DataDynamics.ActiveReports.Viewer.ViewType.Normal
        Me.ReportViewer.Size = New System.Drawing.Size(739, 484)
        Me.ReportViewer.TabIndex = 5
        Me.ReportViewer.TableOfContents.Text = "Table Of Contents"
        Me.ReportViewer.TableOfContents.Width = 200
        Me.ReportViewer.TabTitleLength = 35
        Me.ReportViewer.Toolbar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        '
        'frmReportPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.ReportViewer)
        Me.Name = "frmReportPreview"
        Me.Size = New System.Drawing.Size(745, 516)
        Me.Controls.SetChildIndex(Me.ReportViewer, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ReportViewer As DataDynamics.ActiveReports.Viewer.Viewer
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog

End Class
