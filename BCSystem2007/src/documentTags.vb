' Holds the tag definitions that fill a document and turns them into self-contained snapshots.
' documentTags keeps keyed sets of plain tags, which are read against one data row, and keyed sets
' of table tags, which are read against many rows. Each documentTag resolves its value through
' TagValue from a fixed Value, a snapshot column, a Converter or a formatted field.
' PreparingForSerialization copies every set and evaluates its tags against the source rows. It
' stores the results in new tables named "tableValues", which TagValue recognises so it can read
' values by TAG instead of FieldName. The original sets and their rows are left unchanged.
Imports System.Collections.ObjectModel
Imports DalriVan
Imports BCObjectUIO


''' <summary>
''' A keyed set of plain tags whose values come from one row. The row is held through its table, and
''' a snapshot table takes priority over it when one is set.
''' </summary>
<Serializable()> _
Public Class documentPlainTags
    Public Property Key As String
    Public Property Description As String

    ''' <summary>
    ''' Tags evaluated against plainTagsRow; AddPlainTags points their Parent at this set.
    ''' </summary>
    Public Property plainTags As Collection(Of documentTag)
    ''' <summary>
    ''' Snapshot table filled by copyDocumentPlainTags. While it is set, both plainTagsRowTable and
    ''' plainTagsRow read from it and the live table is ignored.
    ''' </summary>
    Protected Friend Property plainTagsRowTableValues As DataTable
    Private _plainTagsRowTable As DataTable
    Property plainTagsRowTable As DataTable
        Get
            If Not plainTagsRowTableValues Is Nothing Then
                Return plainTagsRowTableValues
            Else
                Return _plainTagsRowTable

            End If
        End Get
        Set(value As DataTable)
            _plainTagsRowTable = value
        End Set
    End Property

    ''' <summary>
    ''' Only the row's table is stored, and a get returns that table's first row, which is the row
    ''' passed in only when it stands first. Setting Nothing clears the live table.
    ''' </summary>
    Property plainTagsRow As DataRow
        Get
            If Not plainTagsRowTableValues Is Nothing Then
                Return plainTagsRowTableValues.Rows(0)
            Else
                If _plainTagsRowTable Is Nothing Then
                    Return Nothing
                End If
                ' An empty table makes Rows(0) throw.
                Return _plainTagsRowTable.Rows(0)
            End If
        End Get
        Set(value As DataRow)
            If value Is Nothing Then
                _plainTagsRowTable = Nothing
            Else
                _plainTagsRowTable = value.Table
            End If

        End Set
    End Property
End Class

<Serializable()> _
Public Class DocumentContextMenu
    Public Property MenuName As String

    Public tagGenerator As BCObjectUIO.tagGenerator
End Class

''' <summary>
''' A keyed set of tags repeated once per data row. The rows are copied into a private numbered
''' table so their given order survives, and a snapshot table replaces them when one is set.
''' </summary>
<Serializable()> _
Public Class documentTableTags
    Private _Key As String
    Private _Description As String

    ''' <summary>
    ''' Fills Description from the key, with RemoveString applied for "{" and "}", but only while
    ''' Description is empty. A Description set later therefore still wins.
    ''' </summary>
    Public Property Key As String
        Set(value As String)
            _Key = value
            If (Description Is Nothing OrElse Description.Length = 0) Then
                Description = value.RemoveString("{").RemoveString("}")
            End If
        End Set
        Get
            Return _Key
        End Get
    End Property

    ''' <summary>
    ''' The reverse default: an empty Key becomes the description in braces, so Description "Lines"
    ''' gives Key "{Lines}". Whichever of the two is set first supplies the default for the other.
    ''' </summary>
    Public Property Description As String
        Set(value As String)
            _Description = value
            If (_Key Is Nothing OrElse _Key.Length = 0) Then
                _Key = String.Format("{{{0}}}", value)
            End If
        End Set
        Get
            Return _Description
        End Get

    End Property

    Public Property tableRowTags As Collection(Of documentTag)
    ''' <summary>
    ''' Snapshot rows written by copyDocumentTableTags. When this is set, Table and tableRows read
    ''' from it instead of the numbered copy.
    ''' </summary>
    Protected Friend Property tableValues As DataTable
    ''' <summary>
    ''' Reads the auto-property backing field directly and uses the same snapshot-first choice as
    ''' tableRows.
    ''' </summary>
    Public ReadOnly Property Table As DataTable
        Get
            If Not _tableValues Is Nothing Then
                Return _tableValues
            Else
                Return _tableRows
            End If
        End Get
    End Property
    ''' <summary>
    ''' Rebuilds the private table from scratch. It copies the first row's schema, adds an integer
    ''' SortID column and imports each row numbered by its position in the array. For rows r7, r2
    ''' and r9 the SortIDs are 0, 1 and 2, and the getter returns them in that order. Nothing or an
    ''' empty array leaves no table, so the getter then returns Nothing. The source schema must not
    ''' already contain SortID, or Columns.Add throws.
    ''' </summary>
    Property tableRows As DataRow()
        Set(value As DataRow())
            _tableRows = Nothing
            If (Not value Is Nothing AndAlso value.Length > 0) Then
                _tableRows = value(0).Table.Clone()
                _tableRows.Columns.Add("SortID", GetType(Integer))
                Dim idx As Integer = 0
                For Each dr As DataRow In value
                    _tableRows.ImportRow(dr)
                    ' ImportRow appends to a table that starts empty, so Rows(idx) is the row just
                    ' imported.
                    _tableRows.Rows(idx)("SortID") = idx
                    idx = idx + 1
                Next
            End If
        End Set
        Get
            ' A snapshot returns all of its rows, which copyDocumentTableTags adds in source
            ' order. Otherwise the rows come back sorted by SortID.
            If Not _tableValues Is Nothing Then
                Return _tableValues.Select
            Else
                If (_tableRows Is Nothing) Then Return Nothing
                Return _tableRows.Select(String.Empty, "SortID")
            End If
        End Get
    End Property
    Private _tableRows As DataTable
    ''' <summary>
    ''' DataSet handed to tag converters alongside each row; a copy made by copyDocumentTableTags
    ''' refers to the same instance.
    ''' </summary>
    Property ds As DataSet

End Class


<Serializable()> _
Public Class documentTableRow
    Public Property RowTags As Collection(Of documentTag)
End Class

<Serializable()> _
Public Class documentTag
    Private _Description As String

    Public Property TAG As String
    Public Property FieldName As String
    Public Property Format As String
    Public Property Converter As tagValueConverter
    Public Property ConverterParams As Object
    Public Property IsImage As Boolean
    Public Property IsInternal As Boolean = False
    Public Property DefaultWith As Decimal = 0.00
    Public Property Alignment As BCJustificationValues = BCJustificationValues.Center
    Public Property BackgroundColor As Color
    Public Property Color As Drawing.Color
    Public Property Value As String = ""
    ''' <summary>
    ''' Late-bound owner. TagValue reads plainTagsRow from it when no row is passed, and
    ''' AddPlainTags sets it to the owning documentPlainTags.
    ''' </summary>
    Public Property Parent As Object
    ''' <summary>
    ''' Fills an empty TAG with the description in braces, so "Total" gives "{Total}". A TAG set
    ''' earlier is kept.
    ''' </summary>
    Public Property Description As String
        Set(value As String)
            _Description = value
            If (TAG Is Nothing OrElse TAG.Length = 0) Then
                TAG = String.Format("{{{0}}}", value)
            End If
        End Set
        Get
            Return _Description
        End Get
    End Property

    ''' <summary>
    ''' Shares the description field with Description but defaults TAG with angle brackets, so
    ''' "Total" gives "&lt;Total&gt;". Whichever setter runs first on an empty TAG fixes its form.
    ''' </summary>
    Public Property CellDescription As String
        Set(value As String)
            _Description = value
            If (TAG Is Nothing OrElse TAG.Length = 0) Then
                TAG = String.Format("<{0}>", value)
            End If
        End Set
        Get
            Return _Description
        End Get
    End Property
    ''' <summary>
    ''' Resolves the value in priority order. A non-empty Value comes first, then the TAG column of
    ''' a row from a table named "tableValues", then the Converter, then FieldName from the row,
    ''' optionally formatted. With no row passed, the parent's plainTagsRow is used. Any exception,
    ''' such as a missing column, Parent or Value being Nothing, yields an empty string.
    ''' </summary>
    Public ReadOnly Property TagValue(Optional ByVal Row As DataRow = Nothing, Optional ByVal ds As DataSet = Nothing) As Object
        Get
            Try
                If Value.Length > 0 Then
                    Return Value
                End If
                If Row Is Nothing Then
                    Row = Parent.plainTagsRow
                End If
                ' Without a row, only a converter can produce a value, and it is then invoked with
                ' Row as Nothing.
                If (Row Is Nothing AndAlso Converter Is Nothing) Then
                    Return String.Empty
                End If
                ' Snapshot rows hold already-resolved values keyed by TAG, so a non-null value is
                ' returned as stored, bypassing Converter and Format.
                If (Not Row Is Nothing AndAlso Row.Table.TableName = "tableValues") Then
                    If Not Row.IsNull(TAG) Then
                        Return Row.Item(TAG)
                    Else
                        ' A null image column gives Nothing. A null text column falls through to
                        ' the converter when one exists.
                        If Row.Table.Columns(TAG).DataType Is GetType(Byte()) Then
                            Return Nothing
                        ElseIf Converter Is Nothing Then
                            Return String.Empty
                        End If
                    End If

                End If
                If Not Converter Is Nothing Then
                    Return Converter.Invoke(FieldName, _ConverterParams, Row, ds)
                Else
                    If (Format Is Nothing OrElse Format.Length = 0) Then
                        Return Row.Item(FieldName).ToString()
                    Else
                        ' Format becomes part of a composite format item, so Format "N2" on 1234.5
                        ' gives "1,234.50" under an en-US culture. The current culture decides the
                        ' separators.
                        Return String.Format("{0:" & Format & "}", Row(FieldName))
                    End If
                End If

            Catch ex As Exception
                Return String.Empty
            End Try

        End Get
    End Property
End Class


''' <summary>
''' The Add methods replace any entry with the same key, so each key appears once as long as every
''' addition goes through them.
''' </summary>
<Serializable()> _
Public Class documentTags
    Public Property plainTags As Collection(Of documentPlainTags)
    Public Property tablesTags As Collection(Of documentTableTags)
    Public Property AdditionalContextMenu As Collection(Of DocumentContextMenu)
    Public Property documentType As String
    Public Property documentTemlateType As String
    Public Property OIDR As String

    ''' <summary>
    ''' Both collections must be assigned before these lookups; a Nothing collection throws.
    ''' </summary>
    Public Function ContainsPlainTags(ByVal Key As String) As Boolean
        Return (plainTags.Where(Function(pt As documentPlainTags) pt.Key = Key).Count > 0)
    End Function

    Public Function PlainTagsItem(ByVal Key As String) As documentPlainTags
        Return plainTags.Where(Function(pt As documentPlainTags) pt.Key = Key).Select(Function(pt As documentPlainTags) pt).FirstOrDefault()
    End Function

    ''' <summary>
    ''' Removes the first entry with the same key and then appends, so a replaced set moves to the
    ''' end of the collection. Each tag's Parent is pointed at the set so that TagValue can fall
    ''' back to its row. docPlainTags.plainTags must not be Nothing.
    ''' </summary>
    Public Sub AddPlainTags(ByVal docPlainTags As documentPlainTags)
        Dim dpt = plainTags.Where(Function(pt As documentPlainTags) pt.Key = docPlainTags.Key).FirstOrDefault()
        If Not dpt Is Nothing Then
            plainTags.Remove(dpt)
        End If
        For Each tg As documentTag In docPlainTags.plainTags
            tg.Parent = docPlainTags
        Next
        plainTags.Add(docPlainTags)
    End Sub


    ''' <summary>
    ''' Wraps the row in a new set; the plainTagsRow setter keeps only the row's table.
    ''' </summary>
    Public Sub AddPlainTags(ByVal Key As String, ByVal NewPlainTags As Collection(Of documentTag), ByVal Row As DataRow)
        Dim dpt = plainTags.Where(Function(pt As documentPlainTags) pt.Key = Key).FirstOrDefault()
        If Not dpt Is Nothing Then
            plainTags.Remove(dpt)
        End If
        Dim r As New documentPlainTags With {.Key = Key, .plainTags = NewPlainTags, .plainTagsRow = Row}
        AddPlainTags(r)
    End Sub


    Public Function ContainsTableTags(ByVal Key As String) As Boolean
        Return (tablesTags.Where(Function(pt As documentTableTags) pt.Key = Key).Count > 0)
    End Function

    Public Function TableTagsItem(ByVal Key As String) As documentTableTags
        Return tablesTags.Where(Function(pt As documentTableTags) pt.Key = Key).Select(Function(pt As documentTableTags) pt).FirstOrDefault()
    End Function
    ''' <summary>
    ''' The tableRows setter copies Rows into the set's numbered table during construction. Key is
    ''' assigned first, so Description defaults from it. Table tags get no Parent;
    ''' copyDocumentTableTags passes each row to TagValue explicitly.
    ''' </summary>
    Public Sub AddTableTags(ByVal Key As String, ByVal NewTableTags As Collection(Of documentTag), ByVal Rows As DataRow(), ByVal ds As DataSet)
        Dim dpt = tablesTags.Where(Function(pt As documentTableTags) pt.Key = Key).FirstOrDefault()
        If Not dpt Is Nothing Then
            tablesTags.Remove(dpt)

        End If
        tablesTags.Add(New documentTableTags With {.Key = Key, .tableRowTags = NewTableTags, .tableRows = Rows, .ds = ds})
    End Sub

    Public Sub AddTableTags(ByVal documentTableTags As documentTableTags)
        Dim dpt = tablesTags.Where(Function(pt As documentTableTags) pt.Key = documentTableTags.Key).FirstOrDefault()
        If Not dpt Is Nothing Then
            tablesTags.Remove(dpt)
        End If
        tablesTags.Add(documentTableTags)
    End Sub


    'PlainTags Methods
    Public Function PreparingForSerialization() As documentTags
        ' Builds a detached copy for serialization: tag sets are copied with their values resolved
        ' into snapshot tables. AdditionalContextMenu is the same collection object, not a copy,
        ' and Me itself is not modified.
        Dim clonePlainTags As New Collection(Of documentPlainTags)()
        For Each pt As documentPlainTags In plainTags
            clonePlainTags.Add(copyDocumentPlainTags(pt))
        Next

        Dim cloneTableTags As New Collection(Of documentTableTags)()
        For Each dtt As documentTableTags In tablesTags
            cloneTableTags.Add(copyDocumentTableTags(dtt))
        Next
        Dim docTag As New documentTags()
        docTag.AdditionalContextMenu = Me.AdditionalContextMenu
        docTag.plainTags = clonePlainTags
        docTag.documentType = Me.documentType
        docTag.documentTemlateType = Me.documentTemlateType
        docTag.OIDR = Me.OIDR
        docTag.tablesTags = cloneTableTags
        Return docTag

    End Function


    ''' <summary>
    ''' Makes the empty snapshot table with one column per TAG, Byte() for images and String
    ''' otherwise. TAGs within a set must be distinct or Columns.Add throws. The name "tableValues"
    ''' is what TagValue tests in order to read values by TAG.
    ''' </summary>
    Private Function getPlainTagsTableValues(ByVal dpt As documentPlainTags) As DataTable
        ' An existing snapshot table gives an empty table with the same columns.
        If (Not dpt.plainTagsRowTableValues Is Nothing) Then
            Return dpt.plainTagsRowTableValues.Clone()
        End If

        Dim tableValues As New DataTable
        tableValues.TableName = "tableValues"
        For Each tg As documentTag In dpt.plainTags
            If tg.IsImage Then
                tableValues.Columns.Add(tg.TAG, GetType(Byte()))
            Else
                tableValues.Columns.Add(tg.TAG, GetType(String))
            End If

        Next
        Return tableValues

    End Function


    ''' <summary>
    ''' Copies a plain set into a one-row snapshot. Converter, ConverterParams and Parent are not
    ''' copied, so the copy's values live only in that row, which its plainTagsRow returns.
    ''' </summary>
    Private Function copyDocumentPlainTags(ByVal dpt As documentPlainTags) As documentPlainTags
        Dim cloneDocPT As New documentPlainTags()
        cloneDocPT.Key = dpt.Key
        cloneDocPT.Description = dpt.Description
        cloneDocPT.plainTagsRowTableValues = getPlainTagsTableValues(dpt)
        cloneDocPT.plainTags = New Collection(Of documentTag)()
        Dim NewTag As documentTag

        ' For a source that is itself a snapshot this is its row 0, which TagValue reads by TAG,
        ' so copying a copy keeps the values.
        Dim oldRow = dpt.plainTagsRow
        Dim row = cloneDocPT.plainTagsRowTableValues.Rows.Add()
        For Each t As documentTag In dpt.plainTags
            NewTag = New documentTag()
            NewTag.TAG = t.TAG
            NewTag.FieldName = t.FieldName
            NewTag.Format = t.Format
            NewTag.IsImage = t.IsImage
            NewTag.IsInternal = t.IsInternal
            NewTag.DefaultWith = t.DefaultWith
            NewTag.Alignment = t.Alignment
            NewTag.BackgroundColor = t.BackgroundColor
            NewTag.Color = t.Color
            NewTag.Value = t.Value
            cloneDocPT.plainTags.Add(NewTag)
            ' Each tag is evaluated once against the old row; a failure inside TagValue stores an
            ' empty string.
            row.Item(NewTag.TAG) = t.TagValue(oldRow)
        Next

        Return cloneDocPT
    End Function


    'TableTags Methods
    Private Function getTableTagsTableValues(ByVal dtt As documentTableTags) As DataTable
        ' Works like the plain version, and also adds a Boolean SeparatorLine column when the
        ' source rows' table has one, so that marker survives the copy.
        If (Not dtt.tableValues Is Nothing) Then
            Return dtt.tableValues.Clone()
        End If

        Dim tableValues As New DataTable
        tableValues.TableName = "tableValues"
        For Each tg As documentTag In dtt.tableRowTags
            If tg.IsImage Then
                tableValues.Columns.Add(tg.TAG, GetType(Byte()))
            Else
                tableValues.Columns.Add(tg.TAG, GetType(String))
            End If
        Next
        Dim tab = dtt.tableRows
        If (Not tab Is Nothing AndAlso tab.Length > 0 AndAlso tab(0).Table.Columns.Contains("SeparatorLine")) Then
            tableValues.Columns.Add("SeparatorLine", GetType(Boolean))
        End If
        Return tableValues

    End Function


    ''' <summary>
    ''' Copies a table set into a snapshot with one row per source row, in tableRows order. Each
    ''' cell is resolved by TagValue with that row and the set's DataSet. For three source rows and
    ''' tags {A} and {B}, the snapshot has three rows with columns {A} and {B}.
    ''' </summary>
    Private Function copyDocumentTableTags(ByVal dtt As documentTableTags) As documentTableTags
        Dim cloneDocTT As New documentTableTags()
        cloneDocTT.Key = dtt.Key
        cloneDocTT.Description = dtt.Description
        cloneDocTT.ds = dtt.ds
        cloneDocTT.tableRowTags = New Collection(Of documentTag)()
        cloneDocTT.tableValues = getTableTagsTableValues(dtt)
        Dim newTagValue As documentTag
        For Each remTag In dtt.tableRowTags
            newTagValue = New documentTag()
            newTagValue.TAG = remTag.TAG
            newTagValue.FieldName = remTag.FieldName
            newTagValue.Format = remTag.Format
            newTagValue.IsImage = remTag.IsImage
            newTagValue.IsInternal = remTag.IsInternal
            newTagValue.DefaultWith = remTag.DefaultWith
            newTagValue.Alignment = remTag.Alignment
            newTagValue.BackgroundColor = remTag.BackgroundColor
            newTagValue.Color = remTag.Color
            newTagValue.Value = remTag.Value
            ' Each tag is added once, whatever the number of source rows.
            cloneDocTT.tableRowTags.Add(newTagValue)
        Next
        Dim lstOldTable As DataRow() = dtt.tableRows
        ' Without source rows the copy has an empty value table.
        If (lstOldTable Is Nothing) Then
            Return cloneDocTT
        End If
        For Each tr In lstOldTable
            Dim row = cloneDocTT.tableValues.Rows.Add()
            For Each remTag In dtt.tableRowTags
                row.Item(remTag.TAG) = remTag.TagValue(tr, dtt.ds)
            Next
            ' SeparatorLine is copied as stored rather than through a tag. Checking the first
            ' row's table is enough because tableRows returns rows from a single table.
            If (lstOldTable(0).Table.Columns.Contains("SeparatorLine")) Then
                row.Item("SeparatorLine") = tr.Item("SeparatorLine")
            End If
        Next


        Return cloneDocTT
    End Function

End Class
