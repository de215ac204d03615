Imports DataDynamics.ActiveReports

''' <summary>
''' Printout of the resource rests (frmBuildingObjects, tab "Likučiai"): the rows of the last fill,
''' with the rest and used totals when a single material was chosen (boolWithTotal).
''' </summary>
Public Class rptBuildingObjectRest
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Public rows As DataRowCollection
    Public boolWithTotal As Boolean

    Private WithEvents ReportHeader1 As New ReportHeader With {.Height = 0.4}
    Private WithEvents PageHeader1 As New PageHeader With {.Height = 0.25}
    Private WithEvents Detail1 As New Detail With {.Height = 0.2}
    Private WithEvents ReportFooter1 As New ReportFooter With {.Height = 0.3}
    Private lblTotals As New Label With {.Top = 0.05, .Width = 7, .Alignment = TextAlignment.Right}
    Private mRow As Integer

    Public Sub New()
        Dim captions() As String = {"Objektas", "Pavadinimas", "M.vnt", "Kaina", "Esamas likutis", "Sunaudotas kiekis", "Suma"}
        Dim fields() As String = {"BRDestination", "Good", "BaseMeasure", "Price", "Rest", "Used", "TransferSum"}
        Dim lefts() As Single = {0, 1.4, 3.4, 4, 4.7, 5.5, 6.3}
        Dim widths() As Single = {1.4, 2, 0.6, 0.7, 0.8, 0.8, 0.7}
        ReportHeader1.Controls.Add(New Label With {.Text = "Išteklių likučiai", .Width = 7, .Alignment = TextAlignment.Center})
        For i As Integer = 0 To fields.Length - 1
            Dim align As TextAlignment = If(i > 2, TextAlignment.Right, TextAlignment.Left)
            PageHeader1.Controls.Add(New Label With {.Text = captions(i), .Left = lefts(i), .Width = widths(i), .Alignment = align})
            Detail1.Controls.Add(New TextBox With {.DataField = fields(i), .Left = lefts(i), .Width = widths(i), .Alignment = align})
            Me.Fields.Add(fields(i))
        Next
        ReportFooter1.Controls.Add(lblTotals)
        Sections.AddRange(New Section() {ReportHeader1, PageHeader1, Detail1, ReportFooter1})
    End Sub

    Private Sub rptBuildingObjectRest_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        mRow = 0
        Dim Rest, Used, Sum As Decimal
        For Each row As DataRow In rows
            Rest += CDec(row("Rest")) : Used += CDec(row("Used")) : Sum += CDec(row("TransferSum"))
        Next
        lblTotals.Text = If(boolWithTotal, String.Format("Likutis: {0}   Sunaudota: {1}   ", Rest, Used), "") & String.Format("Suma: {0:#0.00}", Sum)
    End Sub

    Private Sub rptBuildingObjectRest_FetchData(ByVal sender As Object, ByVal eArgs As ActiveReport3.FetchEventArgs) Handles Me.FetchData
        eArgs.EOF = mRow >= rows.Count
        If eArgs.EOF Then Exit Sub
        For Each name As String In Me.Fields.Keys
            Me.Fields(name).Value = rows(mRow)(name)
        Next
        mRow += 1
    End Sub
End Class
