' Shows a finished report in a viewer and adds export commands to its toolbar. On load, a
' separator and four caption-only buttons are inserted among the viewer's tools, the viewer is
' bound to the report's document, and the report is run. ToolClick matches the clicked tool by its
' caption. Excel export goes through clsActiveReport and its sections. PDF, HTML and RTF export
' the viewer's document to a file chosen in a save dialog.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.Toolbar
Imports BCSystem2007

Public Class rptReport
    Public Report As DataDynamics.ActiveReports.ActiveReport3
    Public Property clsActiveReport As clsActiveReport

    ''' <summary>
    ''' The separator takes position 9, and each export button is inserted one place further along,
    ''' at positions 10 to 13.
    ''' </summary>
    Private intButtonPlace As Integer = 9 'pirmas mygtukas įdedamas į 9 poziciją toolbar'e
    ''' <summary>
    ''' Buttons get IDs 999, 1000, 1001 and 1002 in insertion order; clicks are matched by caption,
    ''' not by these IDs.
    ''' </summary>
    Private intID As Integer = 999
    Private Sub rptReport_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            'reikia įjungti, kad reportas išsikrautų pdf'e
            Dim sep As New Toolbar.Separator
            sep.Enabled = True
            sep.Id = 777
            sep.Visible = True
            rptViewer.Toolbar.Tools.Insert(intButtonPlace, sep)
            InsertExportButtonInToolbar(My.Resources.con_Export_Caption_ToPDF)
            InsertExportButtonInToolbar(My.Resources.con_Export_Caption_ToEXCEL)
            InsertExportButtonInToolbar(My.Resources.con_Export_Caption_ToHTML)
            InsertExportButtonInToolbar(My.Resources.con_Export_Caption_ToRTF)
            ' The viewer is given the document before Run fills its pages.
            rptViewer.Document = Report.Document
            Report.Run()
        Catch ex As Exception
            BCMainUI.MessageError(ex.Message)
        End Try
    End Sub

    Private Sub InsertExportButtonInToolbar(Caption)
        Dim b As New Toolbar.Button
        With b
            .ButtonStyle = ButtonStyle.TextOnly
            .Visible = True
            .Enabled = True
            .Id = intID
            .Caption = Caption
        End With
        intButtonPlace += 1
        intID += 1
        rptViewer.Toolbar.Tools.Insert(intButtonPlace, b)
    End Sub

    Private Sub rptViewer_ToolClick(ByVal sender As Object, ByVal e As Toolbar.ToolClickEventArgs) Handles rptViewer.ToolClick
        Dim Exporter As Object = Nothing
        Dim FileNme As String = Nothing
        Try
            ' Captions come from resources, so they must stay distinct for each branch to be
            ' reachable. Any other tool, including the viewer's own, leaves through Case Else.
            Select Case e.Tool.Caption
                Case My.Resources.con_Export_Caption_ToPDF
                    FileNme = "Report.pdf"
                    Exporter = New Export.Pdf.PdfExport
                Case My.Resources.con_Export_Caption_ToEXCEL
                    ' Excel export sets the company name and user full name on clsActiveReport and
                    ' exports its sections, skipping the save dialog below.
                    SetCursorWait()
                    clsActiveReport.FirmCaption = CStr(BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo("Name"))
                    clsActiveReport.UserSignature = BCSystem.BCSettings.UserSettings.FullName
                    Me.clsActiveReport.ExportToExcelNew(Me.clsActiveReport.Sections, False)
                    SetCursorDefault()
                    Exit Sub
                Case My.Resources.con_Export_Caption_ToHTML
                    FileNme = "Report.html"
                    Exporter = New Export.Html.HtmlExport
                Case My.Resources.con_Export_Caption_ToRTF
                    FileNme = "Report.rtf"
                    Exporter = New Export.Rtf.RtfExport
                Case Else
                    Exit Sub
            End Select
            Dim DlgSave As New SaveFileDialog
            DlgSave.FileName = FileNme
            DlgSave.RestoreDirectory = True
            ' A cancelled dialog exports nothing.
            If DlgSave.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Try 'įjungiam "Embed fonts" jei tai pdf'as (jei nepadėsim true, tai reportuose neatpažins LT raidžių)
                    Exporter.NeverEmbedFonts = ""
                Catch ex As Exception
                    'visiem kitiem tipo exportam numetinėsit errorą, kad propperty neegzistuoja, jį gaudysim ir varysim toliau
                End Try
                SetCursorWait()
                Exporter.Export(rptViewer.Document, DlgSave.FileName)
                SetCursorDefault()
            End If
            DlgSave.Dispose()
            DlgSave = Nothing
        Catch ex As Exception
            ' Restores the cursor that a failed export left as the wait cursor.
            SetCursorDefault()
            BCMainUI.MessageError(ex.Message)
        End Try
    End Sub

    Public Shared Sub SetCursorWait()
        Cursor.Current = Cursors.WaitCursor
        ' DoEvents lets pending messages run so the cursor change shows before long work starts.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Public Shared Sub SetCursorDefault()
        Cursor.Current = Cursors.Default
        System.Windows.Forms.Application.DoEvents()
    End Sub


End Class
