Imports DataDynamics.ActiveReports

''' <summary>
''' Meter-reading act: the counter rows of GetCounterTaxValues for ParamString (from, to, tax, client, address).
''' </summary>
Public Class rptCounter
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    Public ParamString As String

    Private WithEvents ReportHeader1 As New ReportHeader With {.Height = 0.6}
    Private WithEvents PageHeader1 As New PageHeader With {.Height = 0.25}
    Private WithEvents Detail1 As New Detail With {.Height = 0.2}
    Private lblTitle As New Label With {.Top = 0, .Width = 6.5, .Alignment = TextAlignment.Center, .Text = "Skaitiklių rodmenų aktas"}
    Private lblClient As New Label With {.Top = 0.25, .Width = 6.5}
    Private mRows() As DataRow
    Private mRow As Integer

    Public Sub New()
        Dim captions() As String = {"Adresas", "Mokestis", "Data", "Buvo", "Yra", "Kiekis"}
        Dim fields() As String = {"AddressName", "TaxName", "DateFrom", "CounterFrom", "CounterValue", "Value"}
        Dim lefts() As Single = {0, 2.0, 3.6, 4.4, 5.1, 5.8}
        Dim widths() As Single = {2.0, 1.6, 0.8, 0.7, 0.7, 0.7}
        ReportHeader1.Controls.AddRange(New ARControl() {lblTitle, lblClient})
        For i As Integer = 0 To fields.Length - 1
            PageHeader1.Controls.Add(New Label With {.Text = captions(i), .Left = lefts(i), .Width = widths(i)})
            Detail1.Controls.Add(New TextBox With {.DataField = fields(i), .Left = lefts(i), .Width = widths(i)})
            Me.Fields.Add(fields(i))
        Next
        Sections.AddRange(New Section() {ReportHeader1, PageHeader1, Detail1})
    End Sub

    Private Sub rptCounter_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Dim boResult As DalriVan.BOResult = BCObjectUIO.Properties("GetCounterTaxValues", ParamString)
        If boResult.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(boResult.ErrDescription)
            mRows = New DataRow() {}
        Else
            mRows = boResult.Ds.Tables(0).Select()
        End If
        mRow = 0
        If mRows.Length > 0 Then lblClient.Text = mRows(0)("ClientName").ToString
    End Sub

    Private Sub rptCounter_FetchData(ByVal sender As Object, ByVal eArgs As ActiveReport3.FetchEventArgs) Handles Me.FetchData
        eArgs.EOF = mRow >= mRows.Length
        If eArgs.EOF Then Exit Sub
        For Each name As String In Me.Fields.Keys
            Me.Fields(name).Value = mRows(mRow)(name)
        Next
        mRow += 1
    End Sub
End Class
