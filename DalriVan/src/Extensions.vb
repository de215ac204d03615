' Extension helpers for dates, numbers, strings, images and DataTables, plus a small serializable
' property record. Dates are cut to month bounds or midnight, or formatted as display,
' Access-style or SQL literals. Exact midnight always drops the time part. Numbers are rounded
' half up by shifting the decimal point and flooring, and their comma separators are turned into
' dots. GDI images become WPF image sources through a temporary HBITMAP freed with the gdi32
' DeleteObject declared below. TableMerge copies edits, deletions and additions made in a second
' table into the first, depending on the row states already set on both.
Imports System.Runtime.CompilerServices

Public Class BROperTypes

    <Serializable()> _
    Public Class structBRProperty
        Public Property TargetRowGUID As String
        Public Property Type As String
        Public Property FOIDR As String
        Public Property ShowString As String
        ''' <summary>The object type of FOIDR: its first eight characters.</summary>
        Public ReadOnly Property FOID As String
            Get
                ' Left returns the whole string when FOIDR is shorter than eight characters, so
                ' FOID never exceeds eight.
                Return Left(FOIDR, 8)
            End Get
        End Property
    End Class
End Class


Public Module Extensions
    <Extension()> _
    Public Function ToFirstDateOfMounth(ByVal MyDate As DateTime) As DateTime
        ' The time of day is dropped and Kind becomes Unspecified.
        Dim newDate As New DateTime(MyDate.Year, MyDate.Month, 1)
        Return newDate
    End Function

    <Extension()> _
    Public Function ToLastDateOfMounth(ByVal MyDate As DateTime) As DateTime
        ' DaysInMonth handles leap years: 10 Feb 2024 gives 29 Feb 2024 at midnight.
        Dim newDate As New DateTime(MyDate.Year, MyDate.Month, Date.DaysInMonth(MyDate.Year, MyDate.Month))
        Return newDate
    End Function

    <Extension()> _
    Public Function ToShortDate(ByVal MyDate As DateTime) As DateTime
        ' Like the Date property, but Kind is always reset to Unspecified.
        Dim newDate As New DateTime(MyDate.Year, MyDate.Month, MyDate.Day)
        Return newDate
    End Function

    <Extension()> _
    Public Function ToUniversalDateString(ByVal MyDate As DateTime) As String
        ' Builds an Access-style literal with no zero padding: 5 March 2024 gives "#3/5/2024#".
        Return String.Format("#{0}/{1}/{2}#", MyDate.Month.ToString, MyDate.Day.ToString, MyDate.Year.ToString)
    End Function

    <Extension()> _
    Public Function ToShortDateString(ByVal MyDate As DateTime?) As String
        ' A null value formats as an empty string.
        Return String.Format("{0:yyyy.MM.dd}", MyDate)
    End Function

    <Extension()> _
    Public Function ToDateString(ByVal MyDate As DateTime?, Optional ByVal DateFormat As String = "yyyy.MM.dd", Optional ByVal TimeFormat As String = "HH:mm:ss") As String
        ' Exactly midnight prints the date only: 2024-03-05 00:00 gives "2024.03.05", while 14:30
        ' gives "2024.03.05 14:30:00".
        If MyDate.HasValue Then
            If MyDate.Value.Hour = 0 AndAlso MyDate.Value.Minute = 0 AndAlso MyDate.Value.Second = 0 AndAlso MyDate.Value.Millisecond = 0 Then
                Dim Templ = "{0:" & DateFormat & "}"
                Return String.Format(Templ, MyDate)
            End If
        End If
        ' A null value also reaches here and formats as an empty string.
        Dim newTempl = "{0:" & DateFormat & " " & TimeFormat & "}"
        Return String.Format(newTempl, MyDate)
    End Function

    <Extension()> _
    Public Function ToDateString(ByVal MyDate As DateTime, Optional ByVal DateFormat As String = "yyyy.MM.dd", Optional ByVal TimeFormat As String = "HH:mm:ss") As String
        If MyDate.Hour = 0 AndAlso MyDate.Minute = 0 AndAlso MyDate.Second = 0 AndAlso MyDate.Millisecond = 0 Then
            Dim Templ = "{0:" & DateFormat & "}"
            Return String.Format(Templ, MyDate)
        End If
        Dim newTempl = "{0:" & DateFormat & " " & TimeFormat & "}"
        Return String.Format(newTempl, MyDate)
    End Function

    <Extension()> _
    Public Function ToUniversalSQLDateString(ByVal MyDate As DateTime?) As String

        ' Midnight gives the compact "20240305"; any other time adds " HH:mm:ss". A null value
        ' gives an empty string.
        If MyDate.HasValue Then
            If MyDate.Value.Hour = 0 AndAlso MyDate.Value.Minute = 0 AndAlso MyDate.Value.Second = 0 AndAlso MyDate.Value.Millisecond = 0 Then
                Return String.Format("{0:yyyyMMdd}", MyDate)
            End If
        End If
        Return String.Format("{0:yyyyMMdd HH:mm:ss}", MyDate)
    End Function
    <Extension()> _
    Public Function ToUniversalSQLDateString(ByVal MyDate As DateTime, Optional ByVal Culture As String = "") As String
        ' Only the exact culture name "lt-LT" gets the dotted form; any other value, including the
        ' empty default, gets the compact yyyyMMdd form.
        If Culture = "lt-LT" Then
            If MyDate.Hour = 0 AndAlso MyDate.Minute = 0 AndAlso MyDate.Second = 0 AndAlso MyDate.Millisecond = 0 Then
                Return MyDate.ToString("yyyy.MM.dd")
            End If
            Return MyDate.ToString("yyyy.MM.dd HH:mm:ss")
        Else
            If MyDate.Hour = 0 AndAlso MyDate.Minute = 0 AndAlso MyDate.Second = 0 AndAlso MyDate.Millisecond = 0 Then
                Return MyDate.ToString("yyyyMMdd")
            End If
            Return MyDate.ToString("yyyyMMdd HH:mm:ss")
        End If

    End Function

    <Extension()> _
    Public Function RoundDecimal(ByVal value As Decimal, ByVal DecimalPlaces As Integer) As Decimal
        ' Rounds half toward positive infinity: 2.345 at two places gives 234.5 + 0.5 = 235, so
        ' 2.35, but -2.345 gives -234, so -2.34. A negative DecimalPlaces rounds left of the
        ' point: 123 at -1 gives 12.8, floored to 12, so 120.
        Dim tempVal As Decimal
        Dim FixedPointVal As Decimal
        Dim WorkingDown As Double

        ' get power of 10 to move decimal point
        tempVal = 10 ^ DecimalPlaces
        ' shift decimal point
        FixedPointVal = value * tempVal
        ' round mantissa up or down
        WorkingDown = Int(FixedPointVal + 0.5)

        ' bring decimal point back to original place
        RoundDecimal = CDec(WorkingDown / tempVal)
    End Function

    <Extension()> _
    Public Function Round(ByVal value As Double, ByVal DecimalPlaces As Integer) As Decimal
        Dim tempVal As Double
        Dim FixedPointVal As Decimal
        Dim WorkingDown As Double

        ' get power of 10 to move decimal point
        tempVal = 10 ^ DecimalPlaces
        ' shift decimal point
        FixedPointVal = CDec(value * tempVal + 0.5)
        ' round mantissa up or down
        WorkingDown = Int(FixedPointVal)

        ' bring decimal point back to original place
        Round = CDec(WorkingDown / tempVal)
    End Function

    <Extension()> _
    Public Function Round(ByVal value As Single, ByVal DecimalPlaces As Integer) As Decimal
        Dim tempVal As Single
        Dim FixedPointVal As Decimal
        Dim WorkingDown As Single

        tempVal = 10 ^ DecimalPlaces
        FixedPointVal = CDec(value * tempVal + 0.5)
        WorkingDown = Int(FixedPointVal)

        Round = CDec(WorkingDown / tempVal)
    End Function

    <Extension()> _
    Public Function ToSQLString(ByVal Value As Decimal) As String
        ' The default ToString uses no group separators, so the only comma is a culture's decimal
        ' separator: 1234,5 becomes "1234.5".
        Return Value.ToString().Replace(",", ".")
    End Function

    <Extension()> _
    Public Function ToSQLString(ByVal Value As Double) As String
        Return Value.ToString().Replace(",", ".")
    End Function

    <Extension()> _
    Public Function ToSQLString(ByVal Value As Single) As String
        Return Value.ToString().Replace(",", ".")
    End Function

    <Extension()> _
    Public Function ChangeCommaToDot(ByVal Value As String) As String
        ' Called on Nothing, Value.ToString throws NullReferenceException.
        Return Value.ToString().Replace(",", ".")
    End Function

    <Extension()> _
    Public Function ToDecimal(ByVal Value As String) As Decimal
        ' Val always reads a dot as the decimal point and stops at the first character it cannot
        ' read: "12,5 kg" gives 12.5 and "abc" gives 0.
        Return CDec(Val(Value.ToString.Replace(",", ".")))
    End Function

    <Extension()> _
    Public Function ToInteger(ByVal Value As String) As Integer
        ' No comma is replaced here, so "12,7" reads as 12. CInt rounds halves to even: "2.5"
        ' gives 2 and "3.5" gives 4.
        Return CInt(Val(Value.ToString))
    End Function

    <Extension()> _
    Public Function iifBC(ByVal Value As String, ByVal Expression As Boolean, ByVal FalseValue As String) As String
        If Expression Then Return Value Else Return FalseValue
    End Function

    <Extension()> _
    Public Function iifBC(ByVal Value As String, ByVal Expression As Boolean, ByVal TrueValue As String, ByVal FalseValue As String) As String
        If Expression Then Return TrueValue Else Return FalseValue
    End Function

    <Extension()> _
    Public Function iifBC(ByVal Value As Boolean, ByVal TrueValue As String, ByVal FalseValue As String) As String
        If Value Then Return TrueValue Else Return FalseValue
    End Function

    <Extension()> _
    Public Function SubstringTry(ByVal Value As String, ByVal Start As Integer) As String
        ' A Start equal to or past the length gives an empty string; a negative Start still
        ' throws.
        If Not (Value.Length < Start) Then
            Return Value.Substring(Start)
        End If
        Return String.Empty
    End Function

    <Extension()> _
    Public Function SubstringTry(ByVal Value As String, ByVal Start As Integer, ByVal Length As Integer) As String
        ' A length running past the end is clipped: "abcdef" from 4 for 5 gives "ef". The Try
        ' turns negative arguments into an empty result.
        If Value.Length < Start Then
            Return String.Empty
        ElseIf Value.Length < Start + Length Then
            Return Value.Substring(Start)
        Else
            Try
                Return Value.Substring(Start, Length)
            Catch ex As Exception
            End Try
        End If
        Return String.Empty
    End Function

    <Extension()> _
    Public Function RemoveString(ByVal Value As String, ByVal Find As String, Optional ByVal Compare As CompareMethod = CompareMethod.Binary) As String
        ' Nothing and empty input both give an empty string; CompareMethod.Text makes the match
        ' case-insensitive.
        If Value Is Nothing Then Return String.Empty
        If Value.Length = 0 Then Return String.Empty

        Return Replace(Value, Find, String.Empty, , , Compare)
    End Function

    <Extension()> _
    Public Function ToInt(ByVal value As System.Windows.Forms.CheckState) As Integer
        ' Gives the enum value: Unchecked 0, Checked 1, Indeterminate 2.
        Return CInt(value)
    End Function

    <Extension()> _
    Public Function ToInt(ByVal value As Boolean) As Integer
        If value Then Return 1
        Return 0
    End Function

    Private Declare Function DeleteObject Lib "gdi32" (ByVal hObject As IntPtr) As Boolean

    <Extension()> _
    Public Function ToWFFImage(ByVal Value As System.Drawing.Image) As System.Windows.Controls.Image
        If Value Is Nothing Then Return Nothing

        Dim Result As New System.Windows.Controls.Image
        ' Copying into a Bitmap lets any Image subclass produce an HBITMAP. The handle is
        ' unmanaged, so DeleteObject must follow once the source has been built, or the handle
        ' leaks.
        Dim bi = New System.Drawing.Bitmap(Value)
        Dim bm = bi.GetHbitmap()
        ' Int32Rect.Empty takes the whole bitmap; the empty size options keep its original size.
        Dim imgSource As System.Windows.Media.ImageSource = System.Windows.Interop.Imaging.CreateBitmapSourceFromHBitmap(bm, IntPtr.Zero, System.Windows.Int32Rect.Empty, System.Windows.Media.Imaging.BitmapSizeOptions.FromEmptyOptions)
        DeleteObject(bm)
        bi.Dispose()
        Result.Source = imgSource
        Return Result
    End Function

    <Extension()> _
    Public Function ToWFFImageSource(ByVal Value As System.Drawing.Image) As System.Windows.Media.ImageSource
        If Value Is Nothing Then Return Nothing

        ' Same conversion as ToWFFImage, returning only the source.
        Dim bi = New System.Drawing.Bitmap(Value)
        Dim bm = bi.GetHbitmap()
        Dim imgSource As System.Windows.Media.ImageSource = System.Windows.Interop.Imaging.CreateBitmapSourceFromHBitmap(bm, IntPtr.Zero, System.Windows.Int32Rect.Empty, System.Windows.Media.Imaging.BitmapSizeOptions.FromEmptyOptions)
        DeleteObject(bm)
        bi.Dispose()
        Return imgSource
    End Function

    ''' <summary>
    ''' Rows are paired by the "ID" column of both tables, and the filter assumes ID formats as a
    ''' numeric literal. SecondTable is consumed: matched, unchanged and deleted rows are removed
    ''' from it before the final Merge.
    ''' </summary>
    <Extension()> _
    Public Sub TableMerge(ByVal FirstTable As System.Data.DataTable, ByVal SecondTable As System.Data.DataTable)
        ' FirstTable rows whose ID has no current (non-deleted) row in SecondTable are marked
        ' Deleted. With FirstTable IDs 1, 2, 3 and row 2 deleted in SecondTable, row 2 is deleted
        ' here.
        For Each item In FirstTable.Select
            If SecondTable.Select(String.Format("ID={0}", item("ID"))).Length = 0 Then item.Delete()
        Next

        ' The default Select skips the rows just deleted. Only Modified rows are copied, and only
        ' the first match per ID. Auto-increment columns keep FirstTable's own values.
        For Each item In FirstTable.Select
            Dim FoundRow = (From tableRows In SecondTable.Select(String.Empty, String.Empty, DataViewRowState.ModifiedCurrent) _
                            Where (tableRows.Field(Of Object)("ID") = item.Field(Of Object)("ID")) _
                            Select tableRows).FirstOrDefault
            If FoundRow Is Nothing Then Continue For

            For Each Column As DataColumn In SecondTable.Columns
                If FirstTable.Columns.Contains(Column.ColumnName) AndAlso Not FirstTable.Columns(Column.ColumnName).AutoIncrement Then
                    item(Column.ColumnName) = FoundRow(Column.ColumnName)
                End If
            Next

            ' Removing the copied row keeps it out of the final Merge and out of reach of a later
            ' FirstTable row with the same ID.
            SecondTable.Rows.Remove(FoundRow)
        Next

        ' Select returns an array, so rows can be removed from SecondTable inside this loop. Deleted
        ' rows are taken too: the first loop has deleted their FirstTable rows already, and Merge,
        ' with no primary key, would append them as second deletions. Afterwards only Added rows
        ' remain, and Merge appends just those.
        For Each item In SecondTable.Select(String.Empty, String.Empty, DataViewRowState.CurrentRows Or DataViewRowState.Deleted)
            If item.RowState <> DataRowState.Added Then
                SecondTable.Rows.Remove(item)
            End If
        Next

        ' Without a primary key, Merge appends what is left, which is only the Added rows.
        FirstTable.Merge(SecondTable)
    End Sub

    <Extension()> _
    Public Sub TableMerge(ByVal FirstTable As System.Data.DataTable, ByVal SecondTable As System.Data.DataTable, ByVal arrFirstTable() As System.Data.DataRow, ByVal arrSecondTable() As System.Data.DataRow)
        ' Works like the first overload, but over caller-supplied row arrays with late-bound ID
        ' equality, so IDs need no numeric filter form.
        For Each item In arrFirstTable
            Dim Result = (From tableRows In arrSecondTable _
                        Where (tableRows("ID") = item("ID"))).Count

            If Result = 0 Then item.Delete()
        Next

        For Each item In arrFirstTable
            ' Rows deleted just above are skipped; reading their fields would throw
            ' DeletedRowInaccessibleException.
            If item.RowState = DataRowState.Deleted Then Continue For
            Dim FoundRow = (From tableRows In arrSecondTable _
                            Where (tableRows.RowState = DataRowState.Modified AndAlso tableRows("ID") = item("ID")) _
                            Select tableRows).FirstOrDefault

            If FoundRow Is Nothing Then Continue For

            For Each Column As DataColumn In FoundRow.Table.Columns
                If item.Table.Columns.Contains(Column.ColumnName) AndAlso Not item.Table.Columns(Column.ColumnName).AutoIncrement Then
                    item(Column.ColumnName) = FoundRow(Column.ColumnName)
                End If
            Next

            ' The row is removed from its own table and becomes Detached. This is why the cleanup
            ' loop skips Detached rows, since removing one again would throw.
            FoundRow.Table.Rows.Remove(FoundRow)
        Next

        For Each item In arrSecondTable
            If item.RowState <> DataRowState.Added AndAlso item.RowState <> DataRowState.Detached Then
                item.Table.Rows.Remove(item)
            End If
        Next

        ' Only rows removed from SecondTable itself stay out of the merge; removals from other
        ' tables do not affect it.
        FirstTable.Merge(SecondTable)
    End Sub

    <Extension()> _
    Public Function ToDateTime(ByVal Value As String, Optional ByVal DefaultDate As DateTime = #12:00:00 AM#) As DateTime
        If IsDate(Value) Then Return CDate(Value)

        ' The default literal is DateTime.MinValue and marks "no default given", which is replaced
        ' by Today.
        If DefaultDate = #12:00:00 AM# Then DefaultDate = Today

        ' A string too short to hold a full date gives DefaultDate.
        If Value.Length < 10 Then Return DefaultDate

        ' Finds the first space, dot or dash: position 4 means year first and position 2 means day
        ' first.
        Dim index As Integer = Value.IndexOfAny(" .-")
        Dim Rest As String = Value.Substring(10)

        If index = 4 Then
            ' Swaps year-first into day-first: "2024.03.05 10:00" becomes "05" & ".03." & "2024"
            ' plus " 10:00", giving "05.03.2024 10:00". Day-first input is swapped the other way
            ' below.
            Value = Value.Substring(8, 2) & Value.Substring(4, 4) & Value.Substring(0, 4)
            If Rest.Length > 0 Then Value = Value & Rest
        ElseIf index = 2 Then
            Value = Value.Substring(6, 4) & Value.Substring(2, 4) & Value.Substring(0, 2)
            If Rest.Length > 0 Then Value = Value & Rest
        End If

        ' With any other separator position the text stays as it was and is tried once more before
        ' falling back to DefaultDate.
        If IsDate(Value) Then Return CDate(Value)

        Return DefaultDate
    End Function

    <Extension()> _
    Public Sub RemoveEvents(Of T)(ByVal target As IBCObjectEvents, ByVal [Event] As String)
        ' The static non-public field named by Event on IBCObjectEvents supplies the key object.
        ' The non-public Events property of the target's runtime type supplies its
        ' EventHandlerList. Everything stored under that key is removed, which drops every handler
        ' of the event. An unknown name leaves field as Nothing and throws.
        Dim field As System.Reflection.FieldInfo = GetType(IBCObjectEvents).GetField([Event], Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic)
        Dim value As Object = field.GetValue(CastTo(Of T)(target))
        Dim prop As Reflection.PropertyInfo = CastTo(Of T)(target).[GetType]().GetProperty("Events", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim eventHandlerList As System.ComponentModel.EventHandlerList = DirectCast(prop.GetValue(CastTo(Of T)(target), Nothing), System.ComponentModel.EventHandlerList)
        eventHandlerList.RemoveHandler(value, eventHandlerList(value))
    End Sub
    ''' <summary>
    ''' DirectCast does no conversion; it throws InvalidCastException unless target is a T or
    ''' derives from it.
    ''' </summary>
    Public Function CastTo(Of T)(ByVal target As Object) As T
        Return DirectCast(target, T)
    End Function

End Module
