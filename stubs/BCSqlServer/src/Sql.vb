' Stand-in for SQL Server (BCSqlServer): runs the T-SQL that the client sends on SQLite - statements
' split by T-SQL rules, the few T-SQL bits the callers use translated, "exec" dispatched to the
' procedure files of data/<module>/procedures/, results written as TDS tokens.
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite

''' <summary>An error that reaches the client as SqlException (number, class, message).</summary>
Public Class SqlError
    Inherits Exception
    Public Number As Integer, Cls As Byte
    Public Sub New(number As Integer, cls As Byte, message As String)
        MyBase.New(message)
        Me.Number = number : Me.Cls = cls
    End Sub
End Class

''' <summary>A procedure file: its parameters (from the "-- params:" line) and its SQL text.</summary>
Public Class Procedure
    Public Name As String, Params As New List(Of String), Body As String
End Class

''' <summary>The database: built at start from the data files; the procedures; table column types.</summary>
Public Class Engine
    Public Shared Procedures As New Dictionary(Of String, Procedure)(StringComparer.OrdinalIgnoreCase)
    Private Shared ConnectionString As String
    Private Shared ReadOnly Tables As New Dictionary(Of String, Dictionary(Of String, Column))(StringComparer.OrdinalIgnoreCase)

    ''' <summary>Loads data/core then data/&lt;module&gt; (by name): every tables.sql, then every seed.sql, into a
    ''' fresh database (or keeps an existing DatabaseFile); then reads every procedures/*.sql.</summary>
    Public Shared Sub Init(dataFolder As String, dbFile As String, fresh As Boolean)
        If fresh Then
            For Each f In {dbFile, dbFile & "-wal", dbFile & "-shm"}
                If File.Exists(f) Then File.Delete(f)
            Next
        End If
        Dim load = Not File.Exists(dbFile)
        ConnectionString = New SqliteConnectionStringBuilder With {.DataSource = dbFile, .Pooling = False, .DefaultTimeout = 10}.ToString()
        Dim folders = Directory.GetDirectories(dataFolder).OrderBy(Function(d) If(Path.GetFileName(d).ToLowerInvariant() = "core", "", Path.GetFileName(d).ToLowerInvariant()), StringComparer.Ordinal).ToList()
        Using c = Open()
            Run(c, "PRAGMA journal_mode=WAL")
            For Each fileName In If(load, {"tables.sql", "seed.sql"}, {})
                For Each d In folders
                    Dim f = Path.Combine(d, fileName)
                    If Not File.Exists(f) Then Continue For
                    Try
                        Run(c, File.ReadAllText(f))
                    Catch ex As Exception
                        Throw New Exception(f & ": " & ex.Message, ex)
                    End Try
                Next
            Next
        End Using
        For Each d In folders
            Dim pf = Path.Combine(d, "procedures")
            If Not Directory.Exists(pf) Then Continue For
            For Each f In Directory.GetFiles(pf, "*.sql")
                Dim p As New Procedure With {.Name = Path.GetFileNameWithoutExtension(f), .Body = File.ReadAllText(f)}
                Dim m = Regex.Match(p.Body, "^\s*--\s*params\s*:(.*)$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                If m.Success Then p.Params.AddRange(Regex.Matches(m.Groups(1).Value, "@\w+").Select(Function(x) x.Value))
                Procedures(p.Name) = p
            Next
        Next
    End Sub

    ''' <summary>A connection with the few SQL Server functions the procedures and callers use.</summary>
    Public Shared Function Open() As SqliteConnection
        Dim c As New SqliteConnection(ConnectionString)
        c.Open()
        Run(c, "PRAGMA foreign_keys=ON")
        c.CreateFunction("getdate", Function() Now.ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture))
        c.CreateFunction("getutcdate", Function() Date.UtcNow.ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture))
        c.CreateFunction("newid", Function() Guid.NewGuid().ToString("D").ToUpperInvariant())
        c.CreateFunction(Of Object, Object, Object)("isnull", Function(a, b) If(a Is Nothing OrElse TypeOf a Is DBNull, b, a), True)
        c.CreateFunction(Of String, Object)("len", Function(s) If(s Is Nothing, DBNull.Value, CObj(CLng(s.TrimEnd().Length))), True)
        c.CreateFunction(Of String, Integer, String)("left", Function(s, n) If(s Is Nothing, Nothing, s.Substring(0, Math.Min(n, s.Length))), True)
        c.CreateFunction(Of String, Integer, String)("right", Function(s, n) If(s Is Nothing, Nothing, s.Substring(s.Length - Math.Min(n, s.Length))), True)
        ' SQL Server's case-insensitive collation folds every letter (Š/š, Ą/ą ...); SQLite's NOCASE and LIKE fold ASCII only.
        c.CreateCollation("NOCASE", Function(x, y) String.CompareOrdinal(x.ToLowerInvariant(), y.ToLowerInvariant()))
        c.CreateFunction(Of String, String, Object)("like", Function(p, s) LikeMatch(p, s, Nothing), True)
        c.CreateFunction(Of String, String, String, Object)("like", AddressOf LikeMatch, True)
        ' raiserror('text' [, number]): fails the statement; the client gets SqlException with that number (default 50000).
        c.CreateFunction(Of String, Object)("raiserror", Function(s) As Object
                                                              Throw New Exception("50000|" & s)
                                                          End Function)
        c.CreateFunction(Of String, Long, Object)("raiserror", Function(s, n) As Object
                                                                    Throw New Exception(n & "|" & s)
                                                                End Function)
        Return c
    End Function

    ''' <summary>like(pattern, text[, escape]), i.e. text LIKE pattern [ESCAPE e]: % any characters, _ one, e makes the next one plain.</summary>
    Private Shared Function LikeMatch(p As String, s As String, e As String) As Object
        If p Is Nothing OrElse s Is Nothing Then Return DBNull.Value
        Dim re As New StringBuilder("^")
        For i = 0 To p.Length - 1
            If e IsNot Nothing AndAlso p(i) = e(0) AndAlso i + 1 < p.Length Then
                i += 1 : re.Append(Regex.Escape(p(i)))
            Else
                re.Append(If(p(i) = "%"c, ".*", If(p(i) = "_"c, ".", Regex.Escape(p(i)))))
            End If
        Next
        Return Regex.IsMatch(s, re.Append("\z").ToString(), RegexOptions.Singleline Or RegexOptions.IgnoreCase Or RegexOptions.CultureInvariant)
    End Function

    Public Shared Sub Run(c As SqliteConnection, sql As String)
        Using cmd = c.CreateCommand()
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Declared columns of a table (cached): type, NOT NULL, key; an INTEGER PRIMARY KEY is the identity.</summary>
    Public Shared Function TableColumns(c As SqliteConnection, table As String) As Dictionary(Of String, Column)
        SyncLock Tables
            Dim cols As Dictionary(Of String, Column) = Nothing
            If Tables.TryGetValue(table, cols) Then Return cols
            cols = New Dictionary(Of String, Column)(StringComparer.OrdinalIgnoreCase)
            Using cmd = c.CreateCommand()
                cmd.CommandText = "SELECT name, type, [notnull], pk, (SELECT count(*) FROM pragma_table_info(@t) WHERE pk > 0) FROM pragma_table_info(@t)"
                cmd.Parameters.AddWithValue("@t", table)
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        Dim col = If(Column.FromDecl(r.GetString(1)), New Column)
                        col.Key = r.GetInt64(3) > 0
                        col.Identity = col.Key AndAlso r.GetInt64(4) = 1 AndAlso r.GetString(1).Trim().ToLowerInvariant() = "integer"
                        col.Nullable = r.GetInt64(2) = 0 AndAlso Not col.Identity
                        col.Table = table : col.BaseName = r.GetString(0)
                        cols(col.BaseName) = col
                    End While
                End Using
            End Using
            Tables(table) = cols
            Return cols
        End SyncLock
    End Function

    ''' <summary>A user's log-in (BC_Logins): its password, DBNull before one is set, Nothing where there is no such log-in.</summary>
    Public Shared Function LoginPassword(c As SqliteConnection, name As String) As Object
        Using cmd = c.CreateCommand()
            cmd.CommandText = "SELECT [Password] FROM [BC_Logins] WHERE [Name] = @n"
            cmd.Parameters.AddWithValue("@n", name)
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Public Shared Sub ForgetTables()
        SyncLock Tables
            Tables.Clear()
        End SyncLock
    End Sub
End Class

Partial Public Class Session
    Public Conn As SqliteConnection
    Public Database As String, LoginDatabase As String
    Private fmtOnly As Boolean, browse As Boolean

    ' Words that start a statement SQLite runs; any other first word names a procedure ("proc args" = "exec proc args").
    Private Shared ReadOnly SqlWords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "SELECT", "INSERT", "UPDATE", "DELETE", "WITH", "CREATE", "DROP", "ALTER", "PRAGMA", "REPLACE", "VALUES", "BEGIN",
        "COMMIT", "END", "ROLLBACK", "SAVEPOINT", "RELEASE", "ANALYZE", "VACUUM", "REINDEX", "EXPLAIN", "DECLARE", "IF",
        "WHILE", "PRINT", "RETURN", "TRUNCATE", "GRANT", "REVOKE", "DENY", "RAISERROR"}
    ' SET options that start a new statement even without ";" (SqlClient glues "SET FMTONLY OFF;" to the text).
    Private Shared ReadOnly SetOptions As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "FMTONLY", "NO_BROWSETABLE", "IDENTITY_INSERT", "NOCOUNT", "ANSI_NULLS", "ANSI_PADDING", "ANSI_WARNINGS",
        "ANSI_NULL_DFLT_ON", "ARITHABORT", "CONCAT_NULL_YIELDS_NULL", "QUOTED_IDENTIFIER", "NUMERIC_ROUNDABORT",
        "XACT_ABORT", "IMPLICIT_TRANSACTIONS", "CURSOR_CLOSE_ON_COMMIT", "TRANSACTION", "TEXTSIZE", "LANGUAGE",
        "DATEFORMAT", "DATEFIRST", "LOCK_TIMEOUT", "DEADLOCK_PRIORITY", "ROWCOUNT", "STATISTICS", "CONTEXT_INFO"}

    ''' <summary>Runs a batch or procedure body. After an error the rest is skipped and False is returned.</summary>
    Public Function RunText(text As String, args As Dictionary(Of String, Object), w As TokenWriter, doneTok As Byte, depth As Integer) As Boolean
        For Each st In Split(Lex(text))
            If Not RunStatement(st, args, w, doneTok, depth) Then Return False
        Next
        Return True
    End Function

    Private Function RunStatement(tokens As List(Of String), args As Dictionary(Of String, Object), w As TokenWriter, doneTok As Byte, depth As Integer) As Boolean
        Dim words = tokens.Where(AddressOf Significant).ToList()
        If words.Count = 0 Then Return True
        Dim first = words(0).ToUpperInvariant(), mark = w.Buffer.Length
        Try
            Select Case first
                Case "SET"
                    If words.Count > 3 AndAlso words(1).StartsWith("@") AndAlso words(2) = "=" Then args(words(1)) = Evaluate(tokens.Skip(tokens.IndexOf("=") + 1).ToList(), args)
                    If words.Count > 2 AndAlso words(1).Equals("FMTONLY", StringComparison.OrdinalIgnoreCase) Then fmtOnly = words(2).Equals("ON", StringComparison.OrdinalIgnoreCase)
                    If words.Count > 2 AndAlso words(1).Equals("NO_BROWSETABLE", StringComparison.OrdinalIgnoreCase) Then browse = words(2).Equals("ON", StringComparison.OrdinalIgnoreCase)
                Case "USE"
                    UseDatabase(Unbracket(words(1)), w)
                    w.Done(doneTok, 1, 0, 0)
                Case "EXEC", "EXECUTE"
                    Return Exec(words.Skip(1).ToList(), args, w, depth)
                Case "IF"
                    ' IF <condition> <statement> [ELSE <statement>]: the condition is evaluated as a SELECT, then one statement runs.
                    Dim at = IfParts(tokens), v = Evaluate(tokens.Skip(at(0) + 1).Take(at(1) - at(0) - 1).ToList(), args)
                    Dim branch = If(Not TypeOf v Is DBNull AndAlso Convert.ToInt64(v) <> 0, tokens.Skip(at(1)).Take(at(2) - at(1)), tokens.Skip(at(2) + 1))
                    Return RunStatement(branch.ToList(), args, w, doneTok, depth)
                Case Else
                    If first = "ALTER" AndAlso words.Count > 2 AndAlso (words(1).ToUpperInvariant() = "LOGIN" OrElse words(1).ToUpperInvariant() = "USER") Then
                        AlterLogin(words)
                        w.Done(doneTok, 1, 0, 0)
                    ElseIf first = "RESTORE" AndAlso words.Count > 2 AndAlso words(1).ToUpperInvariant() = "DATABASE" Then
                        RestoreDatabase(words, args)
                        w.Done(doneTok, 1, 0, 0)
                    ElseIf (Char.IsLetter(first(0)) OrElse first(0) = "["c) AndAlso Not SqlWords.Contains(first) Then
                        Return Exec(words, args, w, depth)
                    Else
                        RunSql(tokens, first, args, w, doneTok)
                    End If
            End Select
            Return True
        Catch ex As Exception
            w.Buffer.SetLength(mark)
            Dim e = ToSqlError(ex)
            Program.Log("error " & e.Number & ": " & e.Message)
            w.ErrorToken(e.Number, e.Cls, e.Message)
            w.Done(doneTok, 3, 0, 0)
            Return False
        End Try
    End Function

    ''' <summary>A plain statement on SQLite; a row-returning one becomes a result set.</summary>
    Private Sub RunSql(tokens As List(Of String), first As String, args As Dictionary(Of String, Object), w As TokenWriter, doneTok As Byte)
        If fmtOnly AndAlso (first = "INSERT" OrElse first = "UPDATE" OrElse first = "DELETE") Then Return
        If first = "CREATE" OrElse first = "DROP" OrElse first = "ALTER" Then Engine.ForgetTables()
        Using cmd = Conn.CreateCommand()
            Bind(cmd, tokens, args)
            Using r = cmd.ExecuteReader()
                If r.FieldCount > 0 Then
                    Dim n = WriteResult(r, w)
                    w.Done(doneTok, If(fmtOnly, 1, &H11), &HC1, If(fmtOnly, 0, n))
                Else
                    w.Done(doneTok, &H11, If(first = "INSERT", &HC3, If(first = "DELETE", &HC4, If(first = "UPDATE", &HC5, 0))), Math.Max(0, r.RecordsAffected))
                End If
            End Using
        End Using
    End Sub

    Private Sub Bind(cmd As SqliteCommand, tokens As List(Of String), args As Dictionary(Of String, Object))
        cmd.CommandText = Translate(tokens)
        For Each t In tokens.Where(Function(x) x.StartsWith("@") AndAlso Not x.StartsWith("@@")).Distinct()
            Dim v As Object = Nothing
            If Not args.TryGetValue(t, v) Then Throw New SqlError(137, 15, String.Format("Must declare the scalar variable ""{0}"".", t))
            cmd.Parameters.AddWithValue(t, ToSqlite(v))
        Next
    End Sub

    ''' <summary>SET @var = expression (SqlClient's "set @out = @@trancount" for savepoints).</summary>
    Private Function Evaluate(tokens As List(Of String), args As Dictionary(Of String, Object)) As Object
        Using cmd = Conn.CreateCommand()
            Bind(cmd, New List(Of String) From {"SELECT "}.Concat(tokens).ToList(), args)
            Return If(cmd.ExecuteScalar(), DBNull.Value)
        End Using
    End Function

    ''' <summary>COLMETADATA (+ TABNAME/COLINFO in browse mode) and the rows (none under FMTONLY). Types come from
    ''' the base column's declared type; expression columns get theirs from the values.</summary>
    Private Function WriteResult(r As SqliteDataReader, w As TokenWriter) As Integer
        Dim schema = r.GetSchemaTable(), rows As New List(Of Object()), cols As New List(Of Column)
        While r.Read()
            Dim v(r.FieldCount - 1) As Object
            r.GetValues(v)
            rows.Add(v)
        End While
        For i = 0 To r.FieldCount - 1
            Dim table = schema.Rows(i)("BaseTableName").ToString(), c As Column = Nothing
            If table.Length > 0 Then Engine.TableColumns(Conn, table).TryGetValue(schema.Rows(i)("BaseColumnName").ToString(), c)
            c = If(c Is Nothing, Column.Infer(rows, i), c.Copy())
            c.Name = r.GetName(i)
            Dim ci = i
            If c.Nullable = False AndAlso rows.Any(Function(x) TypeOf x(ci) Is DBNull) Then c.Nullable = True
            cols.Add(c)
        Next
        w.ColMetadata(cols)
        If browse Then w.KeyInfo(cols)
        If Not fmtOnly Then rows.ForEach(Sub(x) w.Row(cols, x))
        Return rows.Count
    End Function

    ''' <summary>"exec [db.][dbo.]Name args": args positional or @name=value (literals, NULL, @variables).</summary>
    Private Function Exec(words As List(Of String), args As Dictionary(Of String, Object), w As TokenWriter, depth As Integer) As Boolean
        Dim i = 0
        If words.Count > 1 AndAlso words(0).StartsWith("@") AndAlso words(1) = "=" Then i = 2
        Dim parts As New List(Of String) From {Unbracket(words(i))}
        i += 1
        While i < words.Count AndAlso words(i) = "."
            i += 1
            If i < words.Count AndAlso words(i) <> "." Then parts.Add(Unbracket(words(i))) : i += 1 Else parts.Add("")
        End While
        Dim positional As New List(Of Object), named As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        While i < words.Count
            Dim name As String = Nothing
            If words(i).StartsWith("@") AndAlso i + 1 < words.Count AndAlso words(i + 1) = "=" Then name = words(i) : i += 2
            Dim value As New List(Of String)
            While i < words.Count AndAlso words(i) <> ","
                value.Add(words(i)) : i += 1
            End While
            i += 1
            Dim v = Literal(value, args)
            If name Is Nothing Then positional.Add(v) Else named(name) = v
        End While
        Return ExecProc(parts.Last(), String.Join(".", parts), positional, named, w, depth, False)
    End Function

    ''' <summary>Runs a procedure file: arguments bound as parameters, RETURNSTATUS and DONEPROC after its results.</summary>
    Public Function ExecProc(name As String, fullName As String, positional As List(Of Object), named As Dictionary(Of String, Object), w As TokenWriter, depth As Integer, last As Boolean) As Boolean
        Dim p As Procedure = Nothing
        ' SQL Server ignores trailing blanks of a name: BCObjectUIO sends "exec dbo.[DO..._Name ] 'OIDR'" for depended sources.
        If Not Engine.Procedures.TryGetValue(name.TrimEnd(), p) Then Throw New SqlError(2812, 16, String.Format("Could not find stored procedure '{0}'.", fullName))
        If positional.Count > p.Params.Count Then Throw New SqlError(8144, 16, String.Format("Procedure or function {0} has too many arguments specified.", name))
        If depth > 16 Then Throw New SqlError(217, 16, "Maximum stored procedure nesting level exceeded (limit 16).")
        Dim pars As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        For k = 0 To p.Params.Count - 1
            pars(p.Params(k)) = If(k < positional.Count, positional(k), DBNull.Value)
        Next
        For Each kv In named
            If Not pars.ContainsKey(kv.Key) Then Throw New SqlError(8145, 16, String.Format("{0} is not a parameter for procedure {1}.", kv.Key, name))
            pars(kv.Key) = kv.Value
        Next
        Program.Log("exec " & name & " " & String.Join(", ", pars.Select(Function(kv) kv.Key & "=" & Convert.ToString(kv.Value, CultureInfo.InvariantCulture))))
        Dim keep = fmtOnly
        If keep Then Engine.Run(Conn, "SAVEPOINT fmtonly")
        Dim ok = RunText(p.Body, pars, w, &HFF, depth + 1)
        If keep Then Engine.Run(Conn, "ROLLBACK TO fmtonly; RELEASE fmtonly")
        w.Write(CByte(&H79)) : w.Write(0)
        w.Done(&HFE, If(ok, 0, 2) Or If(last, 0, 1), &HE0, 0)
        Return ok
    End Function

    Private Shared Function Literal(value As List(Of String), args As Dictionary(Of String, Object)) As Object
        If value.Count = 0 Then Return DBNull.Value
        Dim t = value(0), sign = ""
        If (t = "-" OrElse t = "+") AndAlso value.Count > 1 Then sign = t : t = value(1)
        If t.StartsWith("'") Then Return t.Substring(1, t.Length - 2).Replace("''", "'")
        If t.StartsWith("N'", StringComparison.OrdinalIgnoreCase) Then Return t.Substring(2, t.Length - 3).Replace("''", "'")
        If t.Equals("NULL", StringComparison.OrdinalIgnoreCase) OrElse t.Equals("DEFAULT", StringComparison.OrdinalIgnoreCase) Then Return DBNull.Value
        If t.StartsWith("@") Then
            Dim v As Object = Nothing
            Return If(args.TryGetValue(t, v), v, DBNull.Value)
        End If
        If t.StartsWith("0x", StringComparison.OrdinalIgnoreCase) Then Return Convert.FromHexString(t.Substring(2))
        Dim l As Long, d As Decimal
        If Long.TryParse(sign & t, NumberStyles.AllowLeadingSign, CultureInfo.InvariantCulture, l) Then Return l
        If Decimal.TryParse(sign & t, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Return d
        Return Unbracket(t)
    End Function

    Private Sub UseDatabase(name As String, w As TokenWriter)
        If Not (name.Equals(Program.Settings("Database"), StringComparison.OrdinalIgnoreCase) OrElse name.Equals("master", StringComparison.OrdinalIgnoreCase)) Then
            Throw New SqlError(911, 16, String.Format("Database '{0}' does not exist. Make sure that the name is entered correctly.", name))
        End If
        w.EnvStr(1, name, Database)
        Database = name
    End Sub

    ''' <summary>ALTER LOGIN|USER [name] WITH PASSWORD=N'...' [OLD_PASSWORD=N'...', refused unless the current one]: changes the stand-in's password until it stops, or a user's log-in's.</summary>
    Private Sub AlterLogin(words As List(Of String))
        Dim name = Unbracket(words(2)), i = words.FindIndex(Function(x) x.Equals("PASSWORD", StringComparison.OrdinalIgnoreCase))
        Dim own = name.Equals(Program.Settings("User"), StringComparison.OrdinalIgnoreCase)
        If Not own AndAlso Engine.LoginPassword(Conn, name) Is Nothing Then
            Throw New SqlError(15151, 16, String.Format("Cannot alter the login '{0}', because it does not exist or you do not have permission.", name))
        End If
        If i < 0 OrElse i + 2 >= words.Count OrElse Not (words(i + 2).StartsWith("'") OrElse words(i + 2).StartsWith("N'", StringComparison.OrdinalIgnoreCase)) Then
            Throw New SqlError(102, 15, "Incorrect syntax near 'PASSWORD'.")
        End If
        Dim password = CStr(Literal(words.Skip(i + 2).Take(1).ToList(), Nothing))
        Dim j = words.FindIndex(Function(x) x.Equals("OLD_PASSWORD", StringComparison.OrdinalIgnoreCase))
        If j >= 0 AndAlso j + 2 < words.Count AndAlso Not Object.Equals(Literal(words.Skip(j + 2).Take(1).ToList(), Nothing), If(own, Program.Settings("Password"), Engine.LoginPassword(Conn, name))) Then
            Throw New SqlError(15151, 16, String.Format("Cannot alter the login '{0}', because it does not exist or you do not have permission.", name))
        End If
        If own Then Program.Settings("Password") = password : Return
        Using cmd = Conn.CreateCommand()
            cmd.CommandText = "UPDATE [BC_Logins] SET [Password] = @p WHERE [Name] = @n"
            cmd.Parameters.AddWithValue("@p", password)
            cmd.Parameters.AddWithValue("@n", name)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>RESTORE DATABASE [db] FROM DISK = N'file' | @variable: the database's content replaced by that of a backup file
    ''' (one that BackUpDB wrote, a copy of the SQLite database).</summary>
    Private Sub RestoreDatabase(words As List(Of String), args As Dictionary(Of String, Object))
        Dim i = words.FindIndex(Function(x) x.Equals("DISK", StringComparison.OrdinalIgnoreCase))
        Dim backup = If(i < 0 OrElse i + 2 >= words.Count, Nothing, TryCast(Literal(words.Skip(i + 2).Take(1).ToList(), args), String))
        If backup Is Nothing OrElse Not File.Exists(backup) Then
            Throw New SqlError(3201, 16, String.Format("Cannot open backup device '{0}'. Operating system error 2(The system cannot find the file specified.).", backup))
        End If
        Using source As New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = backup, .Mode = SqliteOpenMode.ReadOnly, .Pooling = False}.ToString())
            source.Open()
            source.BackupDatabase(Conn)
        End Using
        Engine.ForgetTables()
    End Sub

    ''' <summary>T-SQL bits into SQLite: N'..', [db.]dbo. prefixes, TOP n, WITH (NOLOCK), SCOPE_IDENTITY, @@IDENTITY, @@ROWCOUNT, @@TRANCOUNT.</summary>
    Private Function Translate(tokens As List(Of String)) As String
        Dim t = New List(Of String)(tokens), limit As String = Nothing
        Dim i = 0
        Dim nx = Function(k As Integer) As Integer
                     k += 1
                     While k < t.Count AndAlso Not Significant(t(k)) : k += 1 : End While
                     Return k
                 End Function
        While i < t.Count
            Dim u = t(i).ToUpperInvariant()
            If t(i).StartsWith("N'", StringComparison.OrdinalIgnoreCase) Then
                t(i) = t(i).Substring(1)
            ElseIf u = "SCOPE_IDENTITY" OrElse u = "@@IDENTITY" Then
                t(i) = If(u = "@@IDENTITY", "last_insert_rowid()", "last_insert_rowid")
            ElseIf u = "@@ROWCOUNT" Then
                t(i) = "changes()"
            ElseIf u = "@@TRANCOUNT" Then
                t(i) = If(tx <> 0, "1", "0")
            ElseIf (u = "DBO" OrElse u = "[DBO]") AndAlso i + 1 < t.Count AndAlso t(i + 1) = "." Then
                t.RemoveRange(i, 2)
                If i >= 2 AndAlso t(i - 1) = "." AndAlso Significant(t(i - 2)) Then t.RemoveRange(i - 2, 2) : i -= 2
                Continue While
            ElseIf i + 2 < t.Count AndAlso t(i + 1) = "." AndAlso t(i + 2) = "." AndAlso (Char.IsLetter(t(i)(0)) OrElse t(i)(0) = "["c) Then
                t.RemoveRange(i, 3)
                Continue While
            ElseIf u = "TOP" AndAlso limit Is Nothing Then
                Dim k = nx(i)
                If k < t.Count AndAlso t(k) = "(" Then
                    limit = t(nx(k)) : t.RemoveRange(i, nx(nx(k)) - i + 1)
                ElseIf k < t.Count Then
                    limit = t(k) : t.RemoveRange(i, k - i + 1)
                End If
                Continue While
            ElseIf u = "WITH" Then
                Dim k = nx(i)
                If k < t.Count AndAlso t(k) = "(" AndAlso nx(k) < t.Count AndAlso t(nx(k)).ToUpperInvariant() = "NOLOCK" AndAlso nx(nx(k)) < t.Count Then
                    t.RemoveRange(i, nx(nx(k)) - i + 1)
                    Continue While
                End If
            End If
            i += 1
        End While
        Return String.Concat(t) & If(limit Is Nothing, "", vbLf & "LIMIT " & limit)
    End Function

    Public Shared Function ToSqlite(v As Object) As Object
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
        If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
        If TypeOf v Is Date Then Return CDate(v).ToString(If(CDate(v).Millisecond = 0, "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm:ss.fff"), CultureInfo.InvariantCulture)
        If TypeOf v Is Guid Then Return CType(v, Guid).ToString("D").ToUpperInvariant()
        If TypeOf v Is Decimal Then Return CDbl(v)
        If TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Byte Then Return CLng(v)
        Return v
    End Function

    ''' <summary>SQLite errors as the SQL Server numbers that callers check (208, 207, 2627, 515, 547, 102).</summary>
    Public Shared Function ToSqlError(ex As Exception) As SqlError
        If TypeOf ex Is SqlError Then Return CType(ex, SqlError)
        Dim msg = ex.Message
        Dim m = Regex.Match(msg, "^SQLite Error \d+: '(.*)'\.?$", RegexOptions.Singleline)
        If m.Success Then msg = m.Groups(1).Value
        m = Regex.Match(msg, "^(\d+)\|(.*)$", RegexOptions.Singleline)
        If m.Success Then Return New SqlError(CInt(m.Groups(1).Value), 16, m.Groups(2).Value)
        Dim number = 50000
        If msg.StartsWith("no such table: ") Then
            number = 208 : msg = String.Format("Invalid object name '{0}'.", msg.Substring(15))
        ElseIf msg.StartsWith("no such column: ") Then
            number = 207 : msg = String.Format("Invalid column name '{0}'.", msg.Substring(16))
        ElseIf msg.Contains("UNIQUE constraint failed") Then
            number = 2627
        ElseIf msg.Contains("NOT NULL constraint failed") Then
            number = 515
        ElseIf msg.Contains("FOREIGN KEY constraint failed") Then
            number = 547
        ElseIf msg.Contains("syntax error") Then
            number = 102
        End If
        Return New SqlError(number, 16, msg)
    End Function

    ' ---- lexing: whitespace, comments, 'strings', N'strings', [names], "names", words, single characters ----

    Private Shared Function Lex(s As String) As List(Of String)
        Dim list As New List(Of String), i = 0
        While i < s.Length
            Dim c = s(i), j = i + 1
            If Char.IsWhiteSpace(c) Then
                While j < s.Length AndAlso Char.IsWhiteSpace(s(j)) : j += 1 : End While
            ElseIf c = "-"c AndAlso j < s.Length AndAlso s(j) = "-"c Then
                j = s.IndexOf(vbLf, j)
                If j < 0 Then j = s.Length
            ElseIf c = "/"c AndAlso j < s.Length AndAlso s(j) = "*"c Then
                j = s.IndexOf("*/", j + 1)
                j = If(j < 0, s.Length, j + 2)
            ElseIf c = "'"c OrElse c = "["c OrElse c = """"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso j < s.Length AndAlso s(j) = "'"c) Then
                If c = "N"c OrElse c = "n"c Then j += 1
                Dim close = If(c = "["c, "]"c, If(c = """"c, """"c, "'"c))
                Do
                    Dim k = s.IndexOf(close, j)
                    If k < 0 Then j = s.Length : Exit Do
                    j = k + 1
                    If j < s.Length AndAlso s(j) = close Then j += 1 Else Exit Do
                Loop
            ElseIf Char.IsLetterOrDigit(c) OrElse "_@#$".Contains(c) Then
                While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse "_@#$".Contains(s(j)) OrElse (s(j) = "."c AndAlso Char.IsDigit(c)))
                    j += 1
                End While
            End If
            list.Add(s.Substring(i, j - i))
            i = j
        End While
        Return list
    End Function

    Private Shared Function Significant(t As String) As Boolean
        Return Not (Char.IsWhiteSpace(t(0)) OrElse t.StartsWith("--") OrElse t.StartsWith("/*"))
    End Function

    ''' <summary>Statements: split at ";" and before EXEC/USE and SET options, outside parentheses.</summary>
    Private Shared Function Split(tokens As List(Of String)) As List(Of List(Of String))
        Dim result As New List(Of List(Of String)), cur As New List(Of String), depth = 0
        Dim nextAt = Function(k As Integer) As Integer
                         k += 1
                         While k < tokens.Count AndAlso Not Significant(tokens(k)) : k += 1 : End While
                         Return k
                     End Function
        Dim word = Function(k As Integer) If(k < tokens.Count, tokens(k), "")
        For i = 0 To tokens.Count - 1
            Dim t = tokens(i), u = t.ToUpperInvariant()
            If t = "(" Then depth += 1
            If t = ")" Then depth -= 1
            If depth = 0 AndAlso cur.Any(AddressOf Significant) AndAlso
               (t = ";" OrElse u = "EXEC" OrElse u = "EXECUTE" OrElse u = "USE" OrElse
                (u = "SET" AndAlso SetOptions.Contains(word(nextAt(i))) AndAlso word(nextAt(nextAt(i))) <> "=")) Then
                result.Add(cur) : cur = New List(Of String)
            End If
            If t <> ";" OrElse depth > 0 Then cur.Add(t)
        Next
        result.Add(cur)
        Return result
    End Function

    ''' <summary>An IF's parts: the index of IF, of its statement's first word and of its ELSE (or the count), outside parentheses and CASE.</summary>
    Private Shared Function IfParts(tokens As List(Of String)) As Integer()
        Dim at = {tokens.FindIndex(AddressOf Significant), -1, tokens.Count}, depth = 0
        For i = at(0) + 1 To tokens.Count - 1
            Dim u = tokens(i).ToUpperInvariant()
            If u = "(" OrElse u = "CASE" Then depth += 1
            If u = ")" OrElse u = "END" Then depth -= 1
            If depth = 0 AndAlso at(1) < 0 AndAlso {"SELECT", "INSERT", "UPDATE", "DELETE", "WITH"}.Contains(u) Then at(1) = i
            If depth = 0 AndAlso at(1) >= 0 AndAlso u = "ELSE" Then at(2) = i : Exit For
        Next
        Return at
    End Function

    Private Shared Function Unbracket(t As String) As String
        If t.StartsWith("[") AndAlso t.EndsWith("]") Then Return t.Substring(1, t.Length - 2).Replace("]]", "]")
        If t.StartsWith("""") AndAlso t.EndsWith("""") AndAlso t.Length > 1 Then Return t.Substring(1, t.Length - 2).Replace("""""", """")
        Return t
    End Function
End Class
