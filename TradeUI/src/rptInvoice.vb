Imports DataDynamics.ActiveReports

''' <summary>
''' Printout of a trade document (offer, order, sale, purchase): the document's title, its goods
''' lines and the sums with VAT. The sale and purchase printouts are the same report.
''' </summary>
Public Class rptInvoiceOffer
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Public BCObjectUIO As BCSystem2007.BCObjectUIO

    Private WithEvents ReportHeader1 As New ReportHeader With {.Height = 0.6}
    Private WithEvents PageHeader1 As New PageHeader With {.Height = 0.25}
    Private WithEvents Detail1 As New Detail With {.Height = 0.2}
    Private WithEvents ReportFooter1 As New ReportFooter With {.Height = 0.6}
    Private lblTitle As New Label With {.Top = 0, .Width = 6.5, .Alignment = TextAlignment.Center}
    Private lblAddressee As New Label With {.Top = 0.25, .Width = 6.5}
    Private lblTotals As New Label With {.Top = 0.1, .Width = 6.5, .Alignment = TextAlignment.Right}
    Private mRows() As DataRow
    Private mRow As Integer

    Public Sub New()
        Dim captions() As String = {"Kodas", "Pavadinimas", "Mat.vnt.", "Kiekis", "Kaina", "Suma", "PVM %"}
        Dim fields() As String = {"GoodCode", "GoodName", "MeasureCode", "AmountMeasure", "Price", "SumA", "VATFactor"}
        Dim lefts() As Single = {0, 0.8, 3.2, 3.8, 4.5, 5.3, 6.1}
        Dim widths() As Single = {0.8, 2.4, 0.6, 0.7, 0.8, 0.8, 0.4}
        ReportHeader1.Controls.AddRange(New ARControl() {lblTitle, lblAddressee})
        For i As Integer = 0 To fields.Length - 1
            Dim align As TextAlignment = If(i > 2, TextAlignment.Right, TextAlignment.Left)
            PageHeader1.Controls.Add(New Label With {.Text = captions(i), .Left = lefts(i), .Width = widths(i), .Alignment = align})
            Detail1.Controls.Add(New TextBox With {.DataField = fields(i), .Left = lefts(i), .Width = widths(i), .Alignment = align})
            Me.Fields.Add(fields(i))
        Next
        ReportFooter1.Controls.Add(lblTotals)
        Sections.AddRange(New Section() {ReportHeader1, PageHeader1, Detail1, ReportFooter1})
    End Sub

    Private Sub rptInvoice_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Dim Document As DocumentsUIO = CType(BCObjectUIO, DocumentsUIO)
        lblTitle.Text = Document.Preview
        Dim AddresseeOIDR As String = Document.Fields("AddresseeOIDR").ToString
        If AddresseeOIDR.Length > 8 Then lblAddressee.Text = Document.BCMainUI.GetObjectUIOtemp(AddresseeOIDR, True).Preview
        mRows = Document.GetDocumentMainTable.Select()
        mRow = 0
        Dim Sum As Decimal = Document.getTotalSum(False)
        Dim VAT As Decimal = Document.getTotalVAT(False)
        lblTotals.Text = String.Format("Suma: {0:#0.00}   PVM: {1:#0.00}   Iš viso: {2:#0.00} {3}", Sum, VAT, Sum + VAT, Document.DocumentCurrencyCode)
    End Sub

    Private Sub rptInvoice_FetchData(ByVal sender As Object, ByVal eArgs As ActiveReport3.FetchEventArgs) Handles Me.FetchData
        eArgs.EOF = mRow >= mRows.Length
        If eArgs.EOF Then Exit Sub
        For Each name As String In Me.Fields.Keys
            Me.Fields(name).Value = mRows(mRow)(name)
        Next
        mRow += 1
    End Sub
End Class

Public Class rptInvoiceSale
    Inherits rptInvoiceOffer
End Class

Public Class rptInvoicePurchase
    Inherits rptInvoiceOffer
End Class
