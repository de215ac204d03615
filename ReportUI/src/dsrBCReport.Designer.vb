<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class dsrBCReport
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(dsrBCReport))
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.txtRow = New DataDynamics.ActiveReports.TextBox
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.lblFirmName = New DataDynamics.ActiveReports.TextBox
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        CType(Me.txtRow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFirmName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader
        '
        Me.PageHeader.CanShrink = True
        Me.PageHeader.Height = 0.01!
        Me.PageHeader.Name = "PageHeader"
        '
        'Detail
        '
        Me.Detail.CanShrink = True
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtRow})
        Me.Detail.Height = 0.1354167!
        Me.Detail.Name = "Detail"
        '
        'txtRow
        '
        Me.txtRow.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRow.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRow.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRow.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRow.Border.RightColor = System.Drawing.Color.Black
        Me.txtRow.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRow.Border.TopColor = System.Drawing.Color.Black
        Me.txtRow.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRow.Height = 0.1!
        Me.txtRow.Left = 0.0!
        Me.txtRow.Name = "txtRow"
        Me.txtRow.Style = "vertical-align: middle; "
        Me.txtRow.Text = Nothing
        Me.txtRow.Top = 0.0!
        Me.txtRow.Visible = False
        Me.txtRow.Width = 0.9375!
        '
        'PageFooter
        '
        Me.PageFooter.CanShrink = True
        Me.PageFooter.Height = 0.0!
        Me.PageFooter.Name = "PageFooter"
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblFirmName})
        Me.ReportHeader.Height = 0.01!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'lblFirmName
        '
        Me.lblFirmName.Border.BottomColor = System.Drawing.Color.Black
        Me.lblFirmName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFirmName.Border.LeftColor = System.Drawing.Color.Black
        Me.lblFirmName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFirmName.Border.RightColor = System.Drawing.Color.Black
        Me.lblFirmName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFirmName.Border.TopColor = System.Drawing.Color.Black
        Me.lblFirmName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFirmName.Height = 0.0!
        Me.lblFirmName.HyperLink = Nothing
        Me.lblFirmName.Left = 0.0!
        Me.lblFirmName.Name = "lblFirmName"
        Me.lblFirmName.Style = ""
        Me.lblFirmName.Text = Nothing
        Me.lblFirmName.Top = 0.0!
        Me.lblFirmName.Width = 0.0!
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0.01!
        Me.ReportFooter.Name = "ReportFooter"
        '
        'dsrBCReport
        '
        Me.MasterReport = False
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.125!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.Sections.Add(Me.ReportFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size" & _
                    ": 10pt; color: Black; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ", "Heading3", "Normal"))
        CType(Me.txtRow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFirmName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Friend WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Friend WithEvents txtRow As DataDynamics.ActiveReports.TextBox
    Friend WithEvents lblFirmName As DataDynamics.ActiveReports.TextBox
End Class
