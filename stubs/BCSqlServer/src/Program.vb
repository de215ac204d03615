' Stand-in for SQL Server (BCSqlServer): listens on 127.0.0.1 and answers the client's unchanged
' System.Data.SqlClient code over TDS, with SQLite as its engine. Program, settings and the
' per-connection protocol (pre-login, log-in, batches, RPC, transactions, attention, reset).
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Public Module Program
    ''' <summary>Settings: BCSqlServer.ini (Key=Value lines), then Key=Value arguments.</summary>
    Public Settings As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
        {"Port", "1433"}, {"Database", "BC"}, {"User", "sa"}, {"Password", "bc"},
        {"DatabaseFile", ""}, {"DataFolder", "data"}, {"Log", "0"}}

    Sub Main(args As String())
        Dim ini = Path.Combine(AppContext.BaseDirectory, "..", "BCSqlServer.ini")
        For Each a In args.Where(Function(x) Not x.Contains("="))
            ini = a
        Next
        Dim lines = If(File.Exists(ini), File.ReadAllLines(ini), {}).Concat(args.Where(Function(x) x.Contains("=")))
        For Each line In lines
            Dim t = line.Trim()
            If t.Length = 0 OrElse t.StartsWith("#") OrElse t.StartsWith(";") OrElse Not t.Contains("=") Then Continue For
            Settings(t.Substring(0, t.IndexOf("=")).Trim()) = t.Substring(t.IndexOf("=") + 1).Trim()
        Next
        Dim baseDir = Path.GetDirectoryName(Path.GetFullPath(ini)), port = CInt(Settings("Port"))
        Dim dbFile = Settings("DatabaseFile")
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()    ' first, so that a second server on a port in use stops before touching the database file
        Engine.Init(Path.Combine(baseDir, Settings("DataFolder")),
                    If(dbFile = "", Path.Combine(Path.GetTempPath(), "BCSqlServer-" & port & ".sqlite"), Path.Combine(baseDir, dbFile)), dbFile = "")
        Console.WriteLine("BCSqlServer (stand-in for SQL Server) listening on 127.0.0.1:{0}, database {1}, {2} procedures", port, Settings("Database"), Engine.Procedures.Count)
        Do
            Dim client = listener.AcceptTcpClient()
            client.NoDelay = True
            Dim t As New Thread(AddressOf New Session(client).Run) With {.IsBackground = True}
            t.Start()
        Loop
    End Sub

    Public Sub Log(text As String)
        If Settings("Log") = "1" Then Console.WriteLine("[{0:HH:mm:ss.fff}] {1}", Now, If(text.Length > 1000, text.Substring(0, 1000) & "...", text))
    End Sub
End Module

Partial Public Class Session
    Private ReadOnly client As TcpClient, io As PacketStream
    Private Shared lastSpid As Integer = 50, lastTx As Long
    Private tx As Long

    Public Sub New(client As TcpClient)
        Me.client = client
        io = New PacketStream(client.GetStream()) With {.Spid = Interlocked.Increment(lastSpid)}
    End Sub

    Public Sub Run()
        Try
            Do
                Dim type, status As Byte
                Dim msg = io.Read(type, status)
                If msg Is Nothing Then Exit Do
                If (status And 2) <> 0 Then Continue Do               ' IGNORE: the client dropped this request
                If (status And &H18) <> 0 AndAlso Conn IsNot Nothing Then Reset() : Program.Log("reset connection")
                Dim w As New TokenWriter, ok = True
                Try
                    Select Case type
                        Case &H12 : PreLogin(w)
                        Case &H10 : ok = Login(msg, w)
                        Case 1 : Batch(msg, w)
                        Case 3 : Rpc(msg, w)
                        Case &HE : TransactionManager(msg, w)
                        Case 6 : w.Done(&HFD, &H20, 0, 0) : Program.Log("attention")    ' ATTENTION: acknowledged
                        Case Else : Exit Do
                    End Select
                Catch ex As Exception When TypeOf ex IsNot IOException
                    Program.Log("error: " & ex.ToString())
                    w = New TokenWriter
                    Dim e = ToSqlError(ex)
                    w.ErrorToken(e.Number, e.Cls, e.Message)
                    w.Done(&HFD, 2, 0, 0)
                End Try
                io.Send(w.Buffer.ToArray())
                If Not ok Then Exit Do
            Loop
        Catch ex As IOException
        Catch ex As ObjectDisposedException
        Finally
            If Conn IsNot Nothing Then Conn.Dispose()
            client.Close()
        End Try
    End Sub

    ''' <summary>PRELOGIN reply: version 11.0, encryption not supported (02), MARS off (00).</summary>
    Private Shared Sub PreLogin(w As TokenWriter)
        w.Write(New Byte() {0, 0, 26, 0, 6, 1, 0, 32, 0, 1, 2, 0, 33, 0, 1, 3, 0, 34, 0, 0, 4, 0, 34, 0, 1, &HFF,
                            11, 0, &HC, &H38, 0, 0, 2, 0, 0})
    End Sub

    ''' <summary>LOGIN7: user and password against the settings or a user's log-in (else error 18456), then LOGINACK 7.4.</summary>
    Private Function Login(msg As Byte(), w As TokenWriter) As Boolean
        Dim field = Function(off As Integer) Encoding.Unicode.GetString(msg, BitConverter.ToUInt16(msg, off), BitConverter.ToUInt16(msg, off + 2) * 2)
        Dim user = field(40), db = field(68)
        Dim pwd = msg.Skip(BitConverter.ToUInt16(msg, 44)).Take(BitConverter.ToUInt16(msg, 46) * 2).Select(Function(b) CByte((((b Xor &HA5) And &HF) << 4) Or ((b Xor &HA5) >> 4))).ToArray()
        Conn = Engine.Open()
        If Not (user.Equals(Settings("User"), StringComparison.OrdinalIgnoreCase) AndAlso Encoding.Unicode.GetString(pwd) = Settings("Password") OrElse
                Equals(Engine.LoginPassword(Conn, user), Encoding.Unicode.GetString(pwd))) Then
            Program.Log("login refused: " & user)
            w.ErrorToken(18456, 14, String.Format("Login failed for user '{0}'.", user))
            w.Done(&HFD, 2, 0, 0)
            Return False
        End If
        If db = "" Then db = Settings("Database")
        If Not (db.Equals(Settings("Database"), StringComparison.OrdinalIgnoreCase) OrElse db.Equals("master", StringComparison.OrdinalIgnoreCase)) Then
            w.ErrorToken(4060, 11, String.Format("Cannot open database ""{0}"" requested by the login. The login failed.", db))
            w.Done(&HFD, 2, 0, 0)
            Return False
        End If
        Database = db : LoginDatabase = db
        w.EnvStr(1, db, "master")
        w.EnvBin(7, Column.Collation, {})
        w.Token(&HAD, Sub(t)
                          t.Write(CByte(1)) : t.Write(New Byte() {&H74, 0, 0, 4}) : t.BStr("Microsoft SQL Server") : t.Write(New Byte() {11, 0, &HC, &H38})
                      End Sub)
        Dim size = BitConverter.ToInt32(msg, 8)
        If size >= 512 AndAlso size <= 32767 Then
            w.EnvStr(4, size.ToString(), "4096")
            io.PacketSize = size
        End If
        w.Done(&HFD, 0, 0, 0)
        Program.Log("login " & user & " to " & db)
        Return True
    End Function

    Private Sub Batch(msg As Byte(), w As TokenWriter)
        Dim r As New PayloadReader(msg)
        r.SkipAllHeaders()
        Dim text = Encoding.Unicode.GetString(msg, r.Pos, msg.Length - r.Pos)
        Program.Log("batch: " & text)
        Dim ok = RunText(text, New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase), w, &HFD, 0)
        w.Done(&HFD, If(ok, 0, 2), 0, 0)
    End Sub

    ''' <summary>RPC: sp_executesql (statement, declarations, typed parameters) or a procedure called by name.</summary>
    Private Sub Rpc(msg As Byte(), w As TokenWriter)
        Dim r As New PayloadReader(msg)
        r.SkipAllHeaders()
        Do
            Dim nameLen = r.U16(), procId = 0, procName As String = Nothing
            If nameLen = &HFFFF Then procId = r.U16() Else procName = r.Chars(nameLen)
            r.U16()
            Dim pars As New List(Of KeyValuePair(Of String, Object)), outputs As New List(Of Integer)
            While Not r.AtEnd AndAlso r.Data(r.Pos) <> &HFF
                Dim name = r.BStr()
                If (r.U8() And 1) <> 0 Then outputs.Add(pars.Count)
                pars.Add(New KeyValuePair(Of String, Object)(name, r.TypedValue()))
            End While
            Dim last = r.AtEnd, ok = False, mark = w.Buffer.Length
            Try
                If procId = 10 OrElse String.Equals(procName, "sp_executesql", StringComparison.OrdinalIgnoreCase) Then
                    Dim args As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                    For Each kv In pars.Skip(2)
                        args(kv.Key) = kv.Value
                    Next
                    Program.Log("rpc: " & CStr(pars(0).Value) & " | " & String.Join(", ", args.Select(Function(kv) kv.Key & "=" & Convert.ToString(kv.Value))))
                    ok = RunText(CStr(pars(0).Value), args, w, &HFF, 0)
                    w.Write(CByte(&H79)) : w.Write(0)
                    For Each k In outputs   ' RETURNVALUE of output parameters
                        Dim v = ToSqlite(args(pars(k).Key)), c = Column.Infer(New List(Of Object()) From {New Object() {v}}, 0)
                        w.Write(CByte(&HAC)) : w.Write(CUShort(k)) : w.BStr(pars(k).Key) : w.Write(CByte(1)) : w.Write(0) : w.Write(CUShort(1))
                        c.WriteTypeInfo(w) : c.WriteValue(w, v)
                    Next
                    w.Done(&HFE, If(ok, 0, 2) Or If(last, 0, 1), 0, 0)
                ElseIf procName IsNot Nothing Then
                    ok = ExecProc(procName, procName, pars.Where(Function(p) p.Key = "").Select(Function(p) p.Value).ToList(),
                                  pars.Where(Function(p) p.Key <> "").ToDictionary(Function(p) p.Key, Function(p) p.Value, StringComparer.OrdinalIgnoreCase), w, 0, last)
                Else
                    Throw New SqlError(2812, 16, String.Format("Could not find stored procedure with id {0}.", procId))
                End If
            Catch ex As SqlError
                w.Buffer.SetLength(mark)
                w.ErrorToken(ex.Number, ex.Cls, ex.Message)
                w.Done(&HFE, 2 Or If(last, 0, 1), 0, 0)
            End Try
            If last Then Exit Do
            r.U8()
        Loop
    End Sub

    ''' <summary>Transaction manager requests: begin (ENVCHANGE 8), commit (9), rollback (10), rollback to / save a savepoint.</summary>
    Private Sub TransactionManager(msg As Byte(), w As TokenWriter)
        Dim r As New PayloadReader(msg)
        r.SkipAllHeaders()
        Dim request = r.U16(), old = BitConverter.GetBytes(tx)
        Dim xactName = Function() Encoding.Unicode.GetString(r.Bytes(r.U8()))    ' the name's length is in bytes here
        Select Case request
            Case 5
                Engine.Run(Conn, "BEGIN")
                tx = Interlocked.Increment(lastTx)
                w.EnvBin(8, BitConverter.GetBytes(tx), {})
            Case 7
                Engine.Run(Conn, "COMMIT")
                tx = 0 : w.EnvBin(9, {}, old)
            Case 8
                Dim name = xactName()
                If name = "" Then
                    Engine.Run(Conn, "ROLLBACK")
                    tx = 0 : w.EnvBin(10, {}, old)
                Else
                    Engine.Run(Conn, "ROLLBACK TO [" & name.Replace("]", "]]") & "]")
                End If
            Case 9
                Engine.Run(Conn, "SAVEPOINT [" & xactName().Replace("]", "]]") & "]")
            Case Else
                Throw New SqlError(50000, 16, "Transaction manager request " & request & " is not supported by the stand-in.")
        End Select
        Program.Log("transaction request " & request)
        w.Done(&HFD, 0, 0, 0)
    End Sub

    ''' <summary>Reset connection (pooled reuse): open transaction rolled back, database and SET options as at log-in.</summary>
    Private Sub Reset()
        If tx <> 0 Then
            Try
                Engine.Run(Conn, "ROLLBACK")
            Catch ex As Exception
            End Try
            tx = 0
        End If
        Database = LoginDatabase : fmtOnly = False : browse = False
    End Sub
End Class
