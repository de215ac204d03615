' Keeps the ordered, unkeyed list of rows of a report section. Add appends an empty clsSectionRow
' for callers to fill with cells. Row builds a single formatted cell, wraps it in a new one-cell
' row and returns the cell. DeleteLastRow drops the most recent row.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports Microsoft.VisualBasic

<Serializable()> _
Public Class clsSectionRows
    Private mRows As New Collection
    Public ReadOnly Property Rows() As Collection
        Get
            Return mRows
        End Get
    End Property
    Private mInvalidRowParameters As Boolean
    Public Function Add() As clsSectionRow
        Dim lc As New clsSectionRow
        mRows.Add(lc)
        Add = lc
        lc = Nothing
    End Function
    Public Function Row(Optional ByVal Value As Object = "",
                         Optional ByVal Alignment As TextAlignment = TextAlignment.Left,
                         Optional ByVal FontSize As Byte = 0,
                         Optional ByVal FontBold As Boolean = False,
                         Optional ByVal FontUnderline As Boolean = False,
                         Optional ByVal FontItalic As Boolean = False) As clsRowField
        Dim lcF As New clsRowField  'Cell laukas
        Dim lcR As clsSectionRow    'Eilutė
        Dim lc As clsRowField       'Grąžinamais cell laukas
        With lcF
            .Value = Value
            .Alignment = Alignment
            ' Same size rule as for columns: 1 to 5 or above 14 become 10, and 0 is kept. The
            ' message is shown on every such call.
            If FontSize > 0 And FontSize < 6 Or FontSize > 14 Then
                MsgBox("Blogas parametras: FontSize = " & CStr(FontSize), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Function Row")
                .FontSize = 10
            Else
                .FontSize = FontSize
            End If
            .FontBold = FontBold
            .FontUnderline = FontUnderline
            .FontItalic = FontItalic
        End With
        'Reportas daromas vienstulpis, tad į vienintelę eilutę sudėkime vienintelį lauką
        lcR = Add() : lcR.Fields.Add(lcF)
        lc = lcF
        lcF = Nothing
        lcR = Nothing
        Row = lc
    End Function
    Public ReadOnly Property Count() As Long
        Get
            Count = mRows.Count
        End Get
    End Property
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As clsSectionRow
        Get
            Item = mRows.Item(vntIndexKey)
        End Get
    End Property
    Public Sub DeleteLastRow() 'daroma tik todėl, kad Microsoft.VisualBasic V4 Collection klasė to nesugeba
        ' On an empty list Remove(0) throws, and the empty Catch turns that into doing nothing.
        Try
            mRows.Remove(mRows.Count)
        Catch ex As Exception
        End Try
    End Sub
End Class
