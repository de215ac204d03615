Imports DataDynamics.ActiveReports

''' <summary>
''' Cash book printed from the account turnover lines of the cash account: receipts are the debit
''' sums, payments the credit sums. The cashier, accountant, job title and first page number come
''' from the report's settings (ucCashJournalSettings).
''' </summary>
Public Class rptCashJournal
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Public BCObjectUIO As BCReport3UI.BCReport3UIO
    Public DateFrom As Date
    Public DateTo As Date
    Public CurrencyCode As String = String.Empty
    Public ResultTable As DataTable

    Private WithEvents ReportHeader1 As New ReportHeader With {.Height = 0.6}
    Private WithEvents PageHeader1 As New PageHeader With {.Height = 0.4}
    Private WithEvents Detail1 As New Detail With {.Height = 0.2}
    Private WithEvents ReportFooter1 As New ReportFooter With {.Height = 0.6}
    Private lblTitle As New Label With {.Top = 0, .Width = 6.5, .Alignment = TextAlignment.Center}
    Private lblPeriod As New Label With {.Top = 0.2, .Width = 6.5, .Alignment = TextAlignment.Center}
    Private lblPage As New Label With {.Top = 0, .Width = 6.5, .Alignment = TextAlignment.Right}
    Private lblSignatures As New Label With {.Top = 0.2, .Width = 6.5}
    Private mRow As Integer
    Private mPage As Integer

    Public Sub New()
        Dim captions() As String = {"Data", "Nr.", "Turinys", "Kor. sąsk.", "Pajamos", "Išlaidos"}
        Dim fields() As String = {"DateD", "Number", "Comment", "AccountCorresp", "SumD", "SumC"}
        Dim lefts() As Single = {0, 0.9, 1.6, 3.6, 4.5, 5.5}
        Dim widths() As Single = {0.9, 0.7, 2, 0.9, 1, 1}
        ReportHeader1.Controls.AddRange(New ARControl() {lblTitle, lblPeriod})
        PageHeader1.Controls.Add(lblPage)
        For i As Integer = 0 To fields.Length - 1
            Dim align As TextAlignment = If(i > 3, TextAlignment.Right, TextAlignment.Left)
            PageHeader1.Controls.Add(New Label With {.Text = captions(i), .Left = lefts(i), .Top = 0.2, .Width = widths(i), .Alignment = align})
            Detail1.Controls.Add(New TextBox With {.DataField = fields(i), .Left = lefts(i), .Width = widths(i), .Alignment = align})
            Me.Fields.Add(fields(i))
        Next
        ReportFooter1.Controls.Add(lblSignatures)
        Sections.AddRange(New Section() {ReportHeader1, PageHeader1, Detail1, ReportFooter1})
    End Sub

    Private Sub rptCashJournal_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        lblTitle.Text = String.Format("KASOS KNYGA {0}", CurrencyCode).Trim
        lblPeriod.Text = If(DateTo = Date.MinValue, DateFrom.ToShortDateString, String.Format("{0} - {1}", DateFrom.ToShortDateString, DateTo.ToShortDateString))
        mPage = Math.Max(1, CInt(Val(Setting(Catalogue.conPageNumber)))) - 1
        lblSignatures.Text = String.Format("Kasininkas: {0}    {1}: {2}", Preview(Setting(Catalogue.conCashier)), If(Setting(Catalogue.conJobTitle), "Buhalteris"), Preview(Setting(Catalogue.conAccountant)))
        mRow = 0
    End Sub

    Private Sub rptCashJournal_PageStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PageStart
        mPage += 1
        lblPage.Text = String.Format("Lapas {0}", mPage)
    End Sub

    Private Sub rptCashJournal_FetchData(ByVal sender As Object, ByVal eArgs As FetchEventArgs) Handles Me.FetchData
        eArgs.EOF = ResultTable Is Nothing OrElse mRow >= ResultTable.Rows.Count
        If eArgs.EOF Then Exit Sub
        For Each name As String In Me.Fields.Keys
            Me.Fields(name).Value = ResultTable.Rows(mRow)(name)
        Next
        mRow += 1
    End Sub

    ''' <summary>
    ''' A value stored by the settings tab under Name in ReportFilters3, or Nothing.
    ''' </summary>
    Private Function Setting(ByVal Name As String) As String
        Dim rows() As DataRow = BCObjectUIO.Ds.Tables("ReportFilters3").Select(String.Format("Name='{0}'", Name))
        If rows.Length = 0 OrElse rows(0).IsNull("Value") Then Return Nothing
        Return rows(0)("Value").ToString
    End Function

    Private Function Preview(ByVal OIDR As String) As String
        If OIDR Is Nothing OrElse OIDR.Length < 9 Then Return String.Empty
        Return BCObjectUIO.BCMainUI.GetObjectUIOtemp(OIDR, True).Preview
    End Function
End Class
