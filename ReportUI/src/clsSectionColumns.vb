' Builds and keeps the keyed, ordered list of columns of a report section. Column checks the key,
' then copies each argument into a new clsSectionColumn. Out-of-range width, height and font sizes
' are replaced with defaults and collected into one warning. The column's position is recorded and
' it is added under its key. Count, Item and the Columns collection give the columns back by
' position or key.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports Microsoft.VisualBasic
Imports Catalogue

<Serializable()> _
Public Class clsSectionColumns
    Private mColumns As New Collection
    Public ReadOnly Property Columns() As Collection
        Get
            Columns = mColumns
        End Get
    End Property
    ''' <summary>
    ''' Set after the first warning about bad parameters. Later bad calls on this collection still
    ''' get their values replaced but show no more messages.
    ''' </summary>
    Private mInvalidParameters As Boolean
    Public Function Column(ByVal Caption As String,
                           ByVal Key As String,
                           Optional ByVal HeaderRowNr As Byte = 0,
                           Optional ByVal Height As Double = 0,
                           Optional ByVal Width As Double = 2,
                           Optional ByVal Alignment As TextAlignment = TextAlignment.Center,
                           Optional ByVal FieldAlignment As TextAlignment = TextAlignment.Left,
                           Optional ByVal FontSize As Byte = 9,
                           Optional ByVal FieldFontSize As Byte = 10,
                           Optional ByVal FontBold As Boolean = False,
                           Optional ByVal BorderTop As Boolean = False,
                           Optional ByVal BorderLeft As Boolean = False,
                           Optional ByVal BorderRight As Boolean = False,
                           Optional ByVal BorderBottom As Boolean = False,
                           Optional ByVal IgnoreRepeatedValues As Boolean = False,
                           Optional ByVal FieldPageSum As Boolean = False,
                           Optional ByVal FieldFormat As String = "",
                           Optional ByVal CanGrow As Boolean = True,
                           Optional ByVal VerticalAligment As VerticalTextAlignment = VerticalTextAlignment.Middle,
                           Optional ByVal VerticalFieldAligment As VerticalTextAlignment = VerticalTextAlignment.Middle) As clsSectionColumn
        Dim lc As New clsSectionColumn
        Dim strParameter As String = ""
        With lc
            ' The first character must be a letter, and the rest must contain at least one letter,
            ' digit or underscore. A one-character key such as "A" fails because Mid(Key, 2) is
            ' empty. A rejected key only shows a message and returns the new column unfilled,
            ' without adding it to the collection.
            If Not Mid(Key, 1, 1) Like "[a-zA-Z]" Or Not Mid(Key, 2) Like "*[0-9_a-zA-Z]*" Then
                MsgBox("Neleistina KEY reikšmė: " & Key, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Function Column")
                Column = lc
                Exit Function
            End If
            .Key = Key
            .Caption = Caption
            .HeaderRowNr = HeaderRowNr
            ' Out-of-range values are recorded for the warning and replaced: a width of 0.05
            ' becomes 2, and a height above 100 becomes 0.
            If Width < 0.1 Or Width > 100 Then
                strParameter &= vbCrLf & "Width = " & CStr(Width)
                .Width = 2
            Else
                .Width = Width
            End If
            If Height > 100 Then
                strParameter &= vbCrLf & "Height = " & CStr(Height)
                .Height = 0
            Else
                .Height = Height
            End If
            .Alignment = Alignment
            .VerticalAligment = VerticalAligment
            .FieldAlignment = FieldAlignment
            .FieldVerticalAlignment = VerticalFieldAligment
            ' And binds tighter than Or, so sizes 1 to 5 and sizes above 14 are replaced by 10,
            ' while 0 passes through unchanged. For example, 4 becomes 10 and 12 stays 12.
            If FontSize > 0 And FontSize < 6 Or FontSize > 14 Then
                strParameter &= vbCrLf & "FontSize = " & CStr(FontSize)
                .FontSize = 10
            Else
                .FontSize = FontSize
            End If
            If FieldFontSize > 0 And FieldFontSize < 6 Or FieldFontSize > 14 Then
                strParameter &= vbCrLf & "FieldFontSize = " & CStr(FieldFontSize)
                .FieldFontSize = 10
            Else
                .FieldFontSize = FieldFontSize
            End If
            .FontBold = FontBold
            .BorderTop = BorderTop
            .BorderLeft = BorderLeft
            .BorderRight = BorderRight
            .BorderBottom = BorderBottom
            .IgnoreRepeatedValues = IgnoreRepeatedValues
            .FieldPageSum = FieldPageSum
            .FieldFormat = FieldFormat
            .CanGrow = CanGrow

            If strParameter.Length > 0 And Not mInvalidParameters Then
                mInvalidParameters = True
                MsgBox(Caption & vbCrLf & "Blogas parametras:" & strParameter, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Function Column")
            End If
            ' Count + 1 is read before the add, which gives the same 1-based index the Collection
            ' assigns. A key already present makes Collection.Add throw, and the exception reaches
            ' the caller.
            .myIndex = mColumns.Count + 1
            mColumns.Add(lc, Key)
            Column = lc
            lc = Nothing
        End With
    End Function
    Public ReadOnly Property Count() As Long
        Get
            Count = mColumns.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As clsSectionColumn
        Get
            Item = mColumns.Item(vntIndexKey)
        End Get
    End Property
End Class
