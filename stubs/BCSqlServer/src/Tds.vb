' Stand-in for SQL Server (BCSqlServer): TDS 7.4 framing, tokens and data types - only the subset that
' Mono's System.Data.SqlClient uses (see ../shared/gaps/tds-notes.md of the project).
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Maps rows held as SQLite values onto the TDS 7.4 wire format. Column gets its type from a
''' declared type string or from the values themselves, and writes its TYPE_INFO and ROW values.
''' TokenWriter builds the token stream in a memory buffer, and PayloadReader walks request bodies
''' field by field. PacketStream splits a finished buffer into packets and joins incoming packets
''' back into one message.
''' </summary>
Public Enum Kind
    Int
    BigInt
    SmallInt
    TinyInt
    Bit
    Float
    Dec
    Money
    DateTime
    Guid
    NVarChar
    VarBinary
End Enum

''' <summary>One result column: its TDS type, and for key-info requests its base table and column.</summary>
Public Class Column
    Public Name As String, Type As Kind, Size As Integer = 4000, Prec As Byte = 18, Scale As Byte = 0
    Public Nullable As Boolean = True, Identity As Boolean, Key As Boolean
    Public Table As String, BaseName As String

    ''' <summary>Column from a declared SQL Server-like type ("nvarchar(50)", "decimal(18,2)"); Nothing if unknown.</summary>
    Public Shared Function FromDecl(decl As String) As Column
        ' Several declared types go out as other wire types than SQL Server sends. Char, varchar
        ' and text become nvarchar; binary and timestamp become varbinary; real becomes an 8-byte
        ' float; smallmoney becomes 8-byte money; date, smalldatetime and datetime2 become legacy
        ' datetime. SQL Server returns each of these in its own TDS type, for example DATEN for
        ' date.
        Dim m = Regex.Match(If(decl, "").ToLowerInvariant(), "^\s*([a-z_]+)[^(]*(\(\s*(\w+)\s*(,\s*(\d+))?\s*\))?")
        If Not m.Success Then Return Nothing
        Dim c As New Column, a = m.Groups(3).Value, n As Integer
        Dim hasN = Integer.TryParse(a, n)
        Select Case m.Groups(1).Value
            Case "int", "integer", "mediumint" : c.Type = Kind.Int
            Case "bigint" : c.Type = Kind.BigInt
            Case "smallint" : c.Type = Kind.SmallInt
            Case "tinyint" : c.Type = Kind.TinyInt
            Case "bit", "bool", "boolean" : c.Type = Kind.Bit
            Case "float", "real", "double" : c.Type = Kind.Float
            Case "decimal", "numeric"
                c.Type = Kind.Dec
                If hasN Then c.Prec = CByte(n)
                If m.Groups(5).Success Then c.Scale = CByte(m.Groups(5).Value)
            Case "money", "smallmoney" : c.Type = Kind.Money
            Case "datetime", "smalldatetime", "date", "datetime2" : c.Type = Kind.DateTime
            Case "uniqueidentifier" : c.Type = Kind.Guid
            Case "nvarchar", "varchar", "nchar", "char", "character", "sysname", "text", "ntext", "xml", "clob"
                c.Type = Kind.NVarChar
                c.Size = If(hasN, n, If(a = "max" OrElse m.Groups(1).Value.EndsWith("text") OrElse m.Groups(1).Value = "xml", -1, If(m.Groups(1).Value = "sysname", 128, 4000)))
            Case "varbinary", "binary", "image", "blob", "timestamp", "rowversion"
                c.Type = Kind.VarBinary
                c.Size = If(hasN, n, -1)
            Case Else : Return Nothing
        End Select
        If c.Type = Kind.NVarChar AndAlso c.Size > 4000 Then c.Size = -1
        If c.Type = Kind.VarBinary AndAlso c.Size > 8000 Then c.Size = -1
        Return c
    End Function

    ''' <summary>Column of an expression: the type follows the values SQLite gave (int, bigint, float, nvarchar, varbinary).</summary>
    Public Shared Function Infer(rows As List(Of Object()), i As Integer) As Column
        Dim c As New Column With {.Type = Kind.NVarChar}
        Dim ints = 0, reals = 0, others = 0, blobs = 0, big = False, maxLen = 0
        For Each r In rows
            Dim v = r(i)
            If TypeOf v Is Long Then
                ints += 1 : big = big OrElse CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue
            ElseIf TypeOf v Is Double Then
                reals += 1
            ElseIf TypeOf v Is Byte() Then
                blobs += 1
            ElseIf TypeOf v Is String Then
                others += 1 : maxLen = Math.Max(maxLen, CStr(v).Length)
            End If
        Next
        If blobs > 0 AndAlso ints + reals + others = 0 Then
            c.Type = Kind.VarBinary : c.Size = -1
        ElseIf others = 0 AndAlso blobs = 0 AndAlso reals > 0 Then
            c.Type = Kind.Float
        ElseIf others = 0 AndAlso blobs = 0 AndAlso ints > 0 Then
            c.Type = If(big, Kind.BigInt, Kind.Int)
        ElseIf maxLen > 4000 Then
            c.Size = -1
        End If
        Return c
    End Function

    Public Function Copy() As Column
        Return CType(MemberwiseClone(), Column)
    End Function

    Private ReadOnly Property Max As Boolean
        Get
            Return Size < 0
        End Get
    End Property

    ''' <summary>TYPE_INFO of COLMETADATA. NOT NULL fixed-length columns use the fixed types (Mono insists on it).</summary>
    Public Sub WriteTypeInfo(w As BinaryWriter)
        Select Case Type
            Case Kind.Int : Fixed(w, &H38, 4)
            Case Kind.BigInt : Fixed(w, &H7F, 8)
            Case Kind.SmallInt : Fixed(w, &H34, 2)
            Case Kind.TinyInt : Fixed(w, &H30, 1)
            Case Kind.Bit : If Nullable Then w.Write(New Byte() {&H68, 1}) Else w.Write(CByte(&H32))
            Case Kind.Float : If Nullable Then w.Write(New Byte() {&H6D, 8}) Else w.Write(CByte(&H3E))
            Case Kind.Money : If Nullable Then w.Write(New Byte() {&H6E, 8}) Else w.Write(CByte(&H3C))
            Case Kind.DateTime : If Nullable Then w.Write(New Byte() {&H6F, 8}) Else w.Write(CByte(&H3D))
            ' The length is always 17, the largest decimal size, and WriteValue also always sends
            ' 17 bytes. SQL Server sends 5, 9, 13 or 17 depending on precision, for example 5 for
            ' decimal(9,2).
            Case Kind.Dec : w.Write(New Byte() {&H6A, 17, Prec, Scale})
            Case Kind.Guid : w.Write(New Byte() {&H24, 16})
            Case Kind.NVarChar
                ' Every nvarchar column carries the same fixed Collation, whereas SQL Server sends
                ' each column's own collation.
                w.Write(CByte(&HE7)) : w.Write(CUShort(If(Max, &HFFFF, Size * 2))) : w.Write(Collation)
            Case Kind.VarBinary
                w.Write(CByte(&HA5)) : w.Write(CUShort(If(Max, &HFFFF, Size)))
        End Select
    End Sub

    Private Sub Fixed(w As BinaryWriter, fixedType As Byte, len As Byte)
        If Nullable Then w.Write(New Byte() {&H26, len}) Else w.Write(fixedType)
    End Sub

    ''' <summary>Value of a ROW token, converted from what SQLite stores (integer, real, text, blob).</summary>
    Public Sub WriteValue(w As BinaryWriter, v As Object)
        Dim isNull = v Is Nothing OrElse TypeOf v Is DBNull
        Select Case Type
            Case Kind.Int, Kind.BigInt, Kind.SmallInt, Kind.TinyInt
                Dim len = Choose(Type + 1, 4, 8, 2, 1)
                If Nullable Then w.Write(CByte(If(isNull, 0, len)))
                If isNull AndAlso Nullable Then Return
                Dim n = If(isNull, 0L, ToLong(v))
                Select Case len
                    Case 4 : w.Write(CInt(n))
                    Case 8 : w.Write(n)
                    Case 2 : w.Write(CShort(n))
                    Case Else : w.Write(CByte(n And &HFF))
                End Select
            Case Kind.Bit
                If Nullable Then w.Write(CByte(If(isNull, 0, 1)))
                If Not (isNull AndAlso Nullable) Then w.Write(CByte(If(Not isNull AndAlso ToBool(v), 1, 0)))
            Case Kind.Float
                If Nullable Then w.Write(CByte(If(isNull, 0, 8)))
                If Not (isNull AndAlso Nullable) Then w.Write(If(isNull, 0.0, Convert.ToDouble(v, CultureInfo.InvariantCulture)))
            Case Kind.Money
                If Nullable Then w.Write(CByte(If(isNull, 0, 8)))
                If isNull AndAlso Nullable Then Return
                Dim m = If(isNull, 0L, CLng(Math.Round(ToDec(v) * 10000D)))
                w.Write(CInt(m >> 32)) : w.Write(CUInt(m And &HFFFFFFFFL))
            Case Kind.DateTime
                If Nullable Then w.Write(CByte(If(isNull, 0, 8)))
                If isNull AndAlso Nullable Then Return
                Dim d = If(isNull, New Date(1900, 1, 1), ToDate(v))
                Dim days = CInt(Math.Floor((d.Date - New Date(1900, 1, 1)).TotalDays))
                Dim ticks = CLng(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3))
                If ticks >= 25920000 Then days += 1 : ticks = 0
                w.Write(days) : w.Write(CUInt(ticks))
            Case Kind.Dec
                If isNull Then w.Write(CByte(0)) : Return
                Dim d = Math.Round(ToDec(v), Scale)
                Dim bits = Decimal.GetBits(Decimal.Truncate(Math.Abs(d) * CDec(Math.Pow(10, Scale))))
                w.Write(CByte(17)) : w.Write(CByte(If(d < 0, 0, 1)))
                w.Write(bits(0)) : w.Write(bits(1)) : w.Write(bits(2)) : w.Write(0)
            Case Kind.Guid
                If isNull Then w.Write(CByte(0)) : Return
                w.Write(CByte(16)) : w.Write(ToGuid(v).ToByteArray())
            Case Kind.NVarChar, Kind.VarBinary
                Dim b As Byte() = Nothing
                If Not isNull Then b = If(Type = Kind.NVarChar, Encoding.Unicode.GetBytes(ToStr(v)), ToBytes(v))
                If Not Max Then
                    If b Is Nothing Then w.Write(CUShort(&HFFFF)) Else w.Write(CUShort(b.Length)) : w.Write(b)
                ElseIf b Is Nothing Then
                    w.Write(ULong.MaxValue)
                Else
                    w.Write(CULng(b.Length))
                    If b.Length > 0 Then w.Write(b.Length) : w.Write(b)
                    w.Write(0)
                End If
        End Select
    End Sub

    Public Shared Function ToLong(v As Object) As Long
        If TypeOf v Is String Then Return CLng(Decimal.Parse(CStr(v), NumberStyles.Float, CultureInfo.InvariantCulture))
        Return Convert.ToInt64(v, CultureInfo.InvariantCulture)
    End Function
    Public Shared Function ToBool(v As Object) As Boolean
        If TypeOf v Is String Then Return CStr(v) = "1" OrElse String.Equals(CStr(v), "true", StringComparison.OrdinalIgnoreCase)
        Return Convert.ToDouble(v, CultureInfo.InvariantCulture) <> 0
    End Function
    Public Shared Function ToDec(v As Object) As Decimal
        If TypeOf v Is String Then Return Decimal.Parse(CStr(v), NumberStyles.Float, CultureInfo.InvariantCulture)
        Return Convert.ToDecimal(v, CultureInfo.InvariantCulture)
    End Function
    Public Shared Function ToDate(v As Object) As Date
        If TypeOf v Is String Then Return Date.Parse(CStr(v), CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces)
        Return Date.FromOADate(Convert.ToDouble(v, CultureInfo.InvariantCulture))
    End Function
    Public Shared Function ToGuid(v As Object) As Guid
        If TypeOf v Is Byte() AndAlso CType(v, Byte()).Length = 16 Then Return New Guid(CType(v, Byte()))
        Return Guid.Parse(ToStr(v))
    End Function
    Public Shared Function ToStr(v As Object) As String
        If TypeOf v Is Byte() Then Return Encoding.UTF8.GetString(CType(v, Byte()))
        Return Convert.ToString(v, CultureInfo.InvariantCulture)
    End Function
    Public Shared Function ToBytes(v As Object) As Byte()
        If TypeOf v Is Byte() Then Return CType(v, Byte())
        Return Encoding.UTF8.GetBytes(ToStr(v))
    End Function

    ''' <summary>SQL_Latin1_General_CP1_CI_AS; sent at log-in and with every nvarchar column.</summary>
    Public Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
End Class

''' <summary>Writes response tokens (little-endian) into a buffer.</summary>
Public Class TokenWriter
    Inherits BinaryWriter
    Public Sub New()
        MyBase.New(New MemoryStream(), Encoding.Unicode)
    End Sub

    Public ReadOnly Property Buffer As MemoryStream
        Get
            Return CType(BaseStream, MemoryStream)
        End Get
    End Property

    Public Sub BStr(s As String)
        Write(CByte(s.Length)) : Write(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Sub UsStr(s As String)
        Write(CUShort(s.Length)) : Write(Encoding.Unicode.GetBytes(s))
    End Sub

    ''' <summary>A token with a u16 length: the body is written by fill into a scratch writer.</summary>
    Public Sub Token(tok As Byte, fill As Action(Of TokenWriter))
        Dim t As New TokenWriter
        fill(t)
        Write(tok) : Write(CUShort(t.Buffer.Length)) : Write(t.Buffer.ToArray())
    End Sub

    Public Sub EnvStr(type As Byte, newValue As String, oldValue As String)
        Token(&HE3, Sub(t)
                        t.Write(type) : t.BStr(newValue) : t.BStr(oldValue)
                    End Sub)
    End Sub
    Public Sub EnvBin(type As Byte, newValue As Byte(), oldValue As Byte())
        Token(&HE3, Sub(t)
                        t.Write(type) : t.Write(CByte(newValue.Length)) : t.Write(newValue) : t.Write(CByte(oldValue.Length)) : t.Write(oldValue)
                    End Sub)
    End Sub

    ''' <summary>DONE (FD), DONEPROC (FE) or DONEINPROC (FF). Status: MORE 1, ERROR 2, COUNT &amp;H10, ATTN &amp;H20.</summary>
    Public Sub Done(tok As Byte, status As Integer, curCmd As Integer, count As Long)
        Write(tok) : Write(CUShort(status)) : Write(CUShort(curCmd)) : Write(count)
    End Sub

    ''' <summary>
    ''' The state and the line number are always 1, whatever the error. SQL Server reports the real
    ''' state and the line in the batch where the error arose.
    ''' </summary>
    Public Sub ErrorToken(number As Integer, cls As Byte, message As String, Optional proc As String = "")
        Token(&HAA, Sub(t)
                        t.Write(number) : t.Write(CByte(1)) : t.Write(cls) : t.UsStr(message)
                        t.BStr("BCSqlServer") : t.BStr(proc) : t.Write(1)
                    End Sub)
    End Sub

    Public Sub ColMetadata(cols As List(Of Column))
        Write(CByte(&H81)) : Write(CUShort(cols.Count))
        For Each c In cols
            Write(0)    ' user type
            ' Flags: nullable 1; updatable 8 ("unknown", read as writable by SqlClient); identity &H10 without 8.
            Write(CUShort(If(c.Nullable, 1, 0) Or If(c.Identity, &H10, 8)))
            c.WriteTypeInfo(Me)
            BStr(c.Name)
        Next
    End Sub

    ''' <summary>Browse information (TABNAME, COLINFO) that KeyInfo requests need for IsKey and BaseTableName.</summary>
    Public Sub KeyInfo(cols As List(Of Column))
        Dim tables = cols.Where(Function(c) c.Table IsNot Nothing).Select(Function(c) c.Table).Distinct(StringComparer.OrdinalIgnoreCase).ToList()
        Token(&HA4, Sub(t)
                        For Each name In tables
                            t.Write(CByte(1)) : t.UsStr(name)
                        Next
                    End Sub)
        Token(&HA5, Sub(t)
                        For i = 0 To cols.Count - 1
                            Dim c = cols(i), n = If(c.Table Is Nothing, 0, tables.FindIndex(Function(x) String.Equals(x, c.Table, StringComparison.OrdinalIgnoreCase)) + 1)
                            Dim renamed = c.Table IsNot Nothing AndAlso c.BaseName <> c.Name
                            t.Write(CByte(i + 1)) : t.Write(CByte(n))
                            t.Write(CByte(If(c.Table Is Nothing, 4, 0) Or If(c.Key, 8, 0) Or If(renamed, &H20, 0)))
                            If renamed Then t.BStr(c.BaseName)
                        Next
                    End Sub)
    End Sub

    Public Sub Row(cols As List(Of Column), values As Object())
        Write(CByte(&HD1))
        For i = 0 To cols.Count - 1
            cols(i).WriteValue(Me, values(i))
        Next
    End Sub
End Class

''' <summary>Reads request payloads (LOGIN7, RPC, TM): little-endian fields and typed RPC values.</summary>
Public Class PayloadReader
    Public Data As Byte(), Pos As Integer
    Public Sub New(data As Byte())
        Me.Data = data
    End Sub
    Public ReadOnly Property AtEnd As Boolean
        Get
            Return Pos >= Data.Length
        End Get
    End Property
    Public Function U8() As Byte
        Pos += 1 : Return Data(Pos - 1)
    End Function
    Public Function U16() As Integer
        Pos += 2 : Return BitConverter.ToUInt16(Data, Pos - 2)
    End Function
    Public Function I32() As Integer
        Pos += 4 : Return BitConverter.ToInt32(Data, Pos - 4)
    End Function
    Public Function Bytes(n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Array.Copy(Data, Pos, b, 0, n) : Pos += n
        Return b
    End Function
    Public Function Chars(n As Integer) As String
        Return Encoding.Unicode.GetString(Bytes(n * 2))
    End Function
    Public Function BStr() As String
        Return Chars(U8())
    End Function
    ''' <summary>ALL_HEADERS in front of SQLBatch, RPC and TM requests: skipped.</summary>
    Public Sub SkipAllHeaders()
        ' The header contents are skipped without being read, including the transaction
        ' descriptor, which SQL Server uses to bind the request to a transaction.
        If Data.Length >= 4 Then Dim total = I32() : Pos = total
    End Sub

    ''' <summary>TYPE_INFO and value of one RPC parameter, as a .NET value (DBNull for NULL).</summary>
    Public Function TypedValue() As Object
        Dim type = U8()
        Select Case type
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24   ' INTN, BITN, FLTN, MONEYN, DATETIMN, GUID
                U8()
                Dim len = U8()
                If len = 0 Then Return DBNull.Value
                Dim b = Bytes(len)
                Select Case type
                    Case &H26 : Return If(len = 1, CLng(b(0)), If(len = 2, CLng(BitConverter.ToInt16(b, 0)), If(len = 4, CLng(BitConverter.ToInt32(b, 0)), BitConverter.ToInt64(b, 0))))
                    Case &H68 : Return b(0) <> 0
                    Case &H6D : Return If(len = 4, CDbl(BitConverter.ToSingle(b, 0)), BitConverter.ToDouble(b, 0))
                    Case &H6E : Return If(len = 4, BitConverter.ToInt32(b, 0), (CLng(BitConverter.ToInt32(b, 0)) << 32) Or BitConverter.ToUInt32(b, 4)) / 10000D
                    Case &H6F
                        If len = 4 Then Return New Date(1900, 1, 1).AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2))
                        Return New Date(1900, 1, 1).AddDays(BitConverter.ToInt32(b, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(b, 4) / 0.3))
                    Case Else : Return New Guid(b)
                End Select
            Case &H6A, &H6C   ' DECIMALN, NUMERICN
                U8() : U8()
                Dim scale = U8(), len = U8()
                If len = 0 Then Return DBNull.Value
                Dim sign = U8(), m = Bytes(len - 1), w(3) As Integer
                Array.Resize(m, 16)
                For i = 0 To 2 : w(i) = BitConverter.ToInt32(m, i * 4) : Next
                Return New Decimal(w(0), w(1), w(2), sign = 0, scale)
            Case &H28   ' DATEN
                Dim len = U8()
                If len = 0 Then Return DBNull.Value
                Dim b = Bytes(3)
                Return New Date(1, 1, 1).AddDays(b(0) Or (CInt(b(1)) << 8) Or (CInt(b(2)) << 16))
            Case &H2A   ' DATETIME2N
                Dim scale = U8(), len = U8()
                If len = 0 Then Return DBNull.Value
                Dim b = Bytes(len), t(7) As Byte
                Array.Copy(b, t, len - 3)
                Dim d = New Date(1, 1, 1).AddDays(b(len - 3) Or (CInt(b(len - 2)) << 8) Or (CInt(b(len - 1)) << 16))
                Return d.AddTicks(CLng(BitConverter.ToInt64(t, 0) * Math.Pow(10, 7 - scale)))
            Case &HE7, &HA7, &HEF, &HAF, &HA5, &HAD   ' NVARCHAR, VARCHAR, NCHAR, CHAR, VARBINARY, BINARY
                Dim maxLen = U16()
                If type <> &HA5 AndAlso type <> &HAD Then Bytes(5)
                Dim b As Byte()
                If maxLen = &HFFFF Then
                    b = Plp()
                Else
                    Dim len = U16()
                    b = If(len = &HFFFF, Nothing, Bytes(len))
                End If
                If b Is Nothing Then Return DBNull.Value
                If type = &HA5 OrElse type = &HAD Then Return b
                Return If(type = &HE7 OrElse type = &HEF, Encoding.Unicode.GetString(b), Encoding.Latin1.GetString(b))
            Case &H22, &H23, &H63   ' IMAGE, TEXT, NTEXT
                I32()
                If type <> &H22 Then Bytes(5)
                Dim len = I32()
                If len = -1 Then Return DBNull.Value
                Dim b = Bytes(len)
                Return If(type = &H22, CObj(b), If(type = &H63, Encoding.Unicode.GetString(b), Encoding.Latin1.GetString(b)))
            Case Else
                ' TIME, DATETIMEOFFSET, fixed-length types such as INT4, SMALLDATETIME and
                ' table-valued parameters all end up here and throw. SQL Server accepts each of
                ' them as an RPC parameter type.
                Throw New NotSupportedException(String.Format("TDS type 0x{0:X2} is not supported by the stand-in", type))
        End Select
    End Function

    Private Function Plp() As Byte()
        Dim total = BitConverter.ToUInt64(Data, Pos) : Pos += 8
        If total = ULong.MaxValue Then Return Nothing
        Dim ms As New MemoryStream
        Do
            Dim len = I32()
            If len = 0 Then Exit Do
            ms.Write(Data, Pos, len) : Pos += len
        Loop
        Return ms.ToArray()
    End Function
End Class

''' <summary>TDS packets over the socket: reads whole messages, writes replies split at the packet size.</summary>
Public Class PacketStream
    Private ReadOnly s As Stream
    Public PacketSize As Integer = 4096, Spid As Integer

    Public Sub New(s As Stream)
        Me.s = s
    End Sub

    ''' <summary>One message (packets up to EOM). Returns Nothing when the client has gone.</summary>
    Public Function Read(ByRef type As Byte, ByRef status As Byte) As Byte()
        Dim ms As New MemoryStream, first = True, h(7) As Byte
        Do
            If Not Fill(h) Then Return Nothing
            If first Then type = h(0) : status = h(1)
            first = False
            Dim body((h(2) * 256 + h(3)) - 9) As Byte
            If Not Fill(body) Then Return Nothing
            ms.Write(body, 0, body.Length)
            If (h(1) And 1) <> 0 Then
                status = status Or (h(1) And 2)
                Return ms.ToArray()
            End If
        Loop
    End Function

    Private Function Fill(b As Byte()) As Boolean
        Dim n = 0
        While n < b.Length
            Dim r = s.Read(b, n, b.Length - n)
            If r <= 0 Then Return False
            n += r
        End While
        Return True
    End Function

    Public Sub Send(payload As Byte())
        Dim chunk = PacketSize - 8, off = 0, id = 1
        Do
            Dim n = Math.Min(chunk, payload.Length - off), last = off + n >= payload.Length
            Dim h As Byte() = {4, CByte(If(last, 1, 0)), CByte((n + 8) >> 8), CByte((n + 8) And 255), CByte(Spid >> 8), CByte(Spid And 255), CByte(id And 255), 0}
            s.Write(h, 0, 8) : s.Write(payload, off, n)
            off += n : id += 1
            If last Then Exit Do
        Loop
        s.Flush()
    End Sub
End Class
