' Stands in for Microsoft SQL Server: listens on 127.0.0.1 and answers SqlClient's TDS requests from SQLite catalogs.
' Usage: dotnet SqlServer.dll <port> <datafolder> [program's working folder] [-v]
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports Microsoft.Data.Sqlite

Module Program
    Public Verbose As Boolean

    Function Main(args As String()) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("usage: SqlServer <port> <datafolder> [program folder] [-v]")
            Return 2
        End If
        Dim port = Integer.Parse(args(0))
        Verbose = args.Contains("-v")
        Directory.CreateDirectory(args(1))
        Catalog.Folder = Path.GetFullPath(args(1))
        If args.Length > 2 AndAlso args(2) <> "-v" Then Catalog.ProgramFolder = Path.GetFullPath(args(2))
        SQLitePCL.Batteries_V2.Init()
        ' The listener is bound only to the loopback address, so no other machine can connect,
        ' unlike SQL Server, which can listen on every network interface.
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1," & port & " (catalogs in " & Catalog.Folder & ")")
        Console.Out.Flush()
        While True
            Dim client = listener.AcceptTcpClient()
            ' Each accepted client gets its own background thread, so open connections do not keep
            ' the process alive.
            Dim th As New Thread(Sub() Call New TdsConnection(client).Serve())
            th.IsBackground = True
            th.Start()
        End While
        Return 0
    End Function

    Public Sub Log(msg As String)
        SyncLock Console.Out
            Console.WriteLine(Date.Now.ToString("HH:mm:ss.fff") & " " & msg)
        End SyncLock
    End Sub
End Module

''' <summary>One client connection: reads TDS messages and answers them.</summary>
Public Class TdsConnection
    Private ReadOnly Client As TcpClient
    Private ReadOnly Net As NetworkStream
    Private PacketSize As Integer = 4096
    Private TdsVersion As UInteger = &H74000004UI
    Private ReadOnly S As New Session()

    Public Sub New(c As TcpClient)
        Client = c
        c.NoDelay = True
        Net = c.GetStream()
    End Sub

    Public Sub Serve()
        Try
            While True
                Dim type As Integer, status As Integer
                Dim msg = ReadMessage(type, status)
                If msg Is Nothing Then Exit While
                Select Case type
                    Case &H12 : Send(PreLogin())
                    Case &H10 : Send(Login(msg))
                    Case &H1, &H3, &HE
                        If (status And &H18) <> 0 Then ResetSession((status And &H10) <> 0)
                        Dim out As TokenWriter
                        If type = &H1 Then out = Batch(msg) Else If type = &H3 Then out = Rpc(msg) Else out = TranRequest(msg)
                        Send(out)
                    Case &H6
                        Dim out As New TokenWriter()
                        out.Done(&HFD, &H20, 0, 0)
                        Send(out)
                    Case Else
                        Dim out As New TokenWriter()
                        ' Any message type not listed above, including bulk load, gets error 4014
                        ' and a DONE with the error bit, whereas SQL Server accepts bulk load
                        ' requests.
                        out.Error(4014, 20, "The SQL Server stand-in does not handle TDS message type " & type & ".")
                        out.Done(&HFD, 2, 0, 0)
                        Send(out)
                End Select
            End While
        Catch ex As IOException
        Catch ex As SocketException
        Catch ex As Exception
            Log("connection error: " & ex.ToString())
        Finally
            Try
                If S.Cat IsNot Nothing AndAlso S.TranDepth > 0 Then
                    SyncLock S.Cat.Gate
                        S.Cat.Active = S
                        S.RollbackTran()
                        S.Cat.Active = Nothing
                    End SyncLock
                End If
            Catch
            End Try
            Client.Close()
        End Try
    End Sub

    Private Sub ResetSession(keepTran As Boolean)
        If S.Cat Is Nothing Then Return
        SyncLock S.Cat.Gate
            If Not keepTran AndAlso S.TranDepth > 0 Then S.Cat.Active = S : S.RollbackTran() : S.Cat.Active = Nothing
            S.NoCount = False
            S.FmtOnly = False
            S.BrowseTable = False
        End SyncLock
    End Sub

    ' ---------------- packets ----------------

    Private Function ReadExact(n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Dim got = 0
        While got < n
            Dim k = Net.Read(b, got, n - got)
            If k <= 0 Then Return Nothing
            got += k
        End While
        Return b
    End Function

    Private Function ReadMessage(ByRef type As Integer, ByRef status As Integer) As Byte()
        Dim ms As New MemoryStream()
        Dim first = True
        Do
            Dim h = ReadExact(8)
            If h Is Nothing Then Return Nothing
            Dim len = (CInt(h(2)) << 8) Or h(3)
            Dim body = ReadExact(len - 8)
            If body Is Nothing Then Return Nothing
            If first Then type = h(0) : status = h(1) : first = False
            ms.Write(body, 0, body.Length)
            If (h(1) And 1) <> 0 Then Exit Do
        Loop
        Return ms.ToArray()
    End Function

    Private Sub Send(out As TokenWriter)
        Dim data = out.Buf.ToArray()
        Dim max = PacketSize - 8
        Dim pos = 0, id = 1
        Do
            Dim n = Math.Min(max, data.Length - pos)
            Dim last = pos + n >= data.Length
            ' Every response packet carries the same fixed session id in the header for all
            ' connections, unlike SQL Server, which gives each session its own SPID.
            Dim h As Byte() = {&H4, CByte(If(last, 1, 0)), CByte((n + 8) >> 8), CByte((n + 8) And &HFF), 0, 51, CByte(id And &HFF), 0}
            Net.Write(h, 0, 8)
            Net.Write(data, pos, n)
            pos += n : id += 1
            If last Then Exit Do
        Loop
        Net.Flush()
    End Sub

    ' ---------------- pre-login and login ----------------

    Private Function PreLogin() As TokenWriter
        Dim t As New TokenWriter()
        Dim opts As Byte()() = {New Byte() {15, 0, 7, 208, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {}, New Byte() {0}}
        Dim offset = opts.Length * 5 + 1
        For i = 0 To opts.Length - 1
            t.B(i) : t.B(offset >> 8) : t.B(offset And &HFF) : t.B(opts(i).Length >> 8) : t.B(opts(i).Length And &HFF)
            offset += opts(i).Length
        Next
        t.B(&HFF)
        For Each o In opts : t.Bytes(o) : Next
        Return t
    End Function

    Private Function Login(m As Byte()) As TokenWriter
        TdsVersion = BitConverter.ToUInt32(m, 4)
        Dim requested = BitConverter.ToInt32(m, 8)
        Dim field = Function(off As Integer) As String
                        Dim ib = BitConverter.ToUInt16(m, off), cch = BitConverter.ToUInt16(m, off + 2)
                        If cch = 0 Then Return ""
                        Return Encoding.Unicode.GetString(m, ib, cch * 2)
                    End Function
        Dim user = field(40)
        Dim db = field(68)
        If db = "" Then db = "master"
        Dim t As New TokenWriter()
        ' a SQL login needs a name, as SQL Server's does; an integrated login (fIntSecurity) carries none and any user is taken
        If user = "" AndAlso (m(25) And &H80) = 0 Then
            t.Error(18456, 14, "Login failed for user ''.")
            t.Done(&HFD, 2, 0, 0)
            Return t
        End If
        Try
            If Not Catalog.Exists(db) Then Throw New SqlError(4060, "The database does not exist; create it with CREATE DATABASE.")
            S.Cat = Catalog.Open(db)
        Catch ex As Exception
            t.Error(4060, 11, "Cannot open database """ & db & """ requested by the login. The login failed. " & ex.Message)
            t.Done(&HFD, 2, 0, 0)
            Return t
        End Try
        If requested >= 512 AndAlso requested <= 32767 Then PacketSize = requested
        If Verbose Then Log("login " & user & " to " & db)
        t.EnvChange(1, db, "master")
        t.EnvChangeBytes(7, TokenWriter.Collation, Nothing)
        t.EnvChange(2, "us_english", "")
        t.EnvChange(4, PacketSize.ToString(), "4096")
        t.LenToken(&HAD, Sub(x)
                             x.B(1)
                             x.B(CInt(TdsVersion >> 24)) : x.B(CInt((TdsVersion >> 16) And &HFF)) : x.B(CInt((TdsVersion >> 8) And &HFF)) : x.B(CInt(TdsVersion And &HFF))
                             x.BVarChar("Microsoft SQL Server")
                             x.B(15) : x.B(0) : x.B(7) : x.B(208)
                         End Sub)
        t.Done(&HFD, 0, 0, 0)
        Return t
    End Function

    Private Function SkipHeaders(m As Byte()) As Integer
        If TdsVersion < &H72000000UI OrElse m.Length < 4 Then Return 0
        Dim total = BitConverter.ToInt32(m, 0)
        If total < 4 OrElse total > m.Length Then Return 0
        Return total
    End Function

    ' ---------------- requests ----------------

    ''' <summary>Runs work under the catalog's lock and turns failures into an ERROR token.</summary>
    Private Function Guarded(out As TokenWriter, isRpc As Boolean, what As String, work As Action) As Boolean
        Dim before = S.TranDepth
        Dim oldDesc = S.TranDescriptor
        Dim ok = True
        Dim cat = S.Cat ' USE may switch the session to another catalog while this one is held
        ' All sessions on the same catalog are serialized through its Gate, so only one request
        ' runs per database at a time, unlike SQL Server, which runs requests from many sessions
        ' concurrently.
        SyncLock cat.Gate
            cat.Active = S
            Try
                work()
            Catch ex As Exception
                ok = False
                Dim num = 50000, msg = ex.Message
                If TypeOf ex Is SqlError Then
                    num = CType(ex, SqlError).Number
                ElseIf TypeOf ex Is SqliteException Then
                    MapSqlite(msg, num)
                ElseIf TypeOf ex Is ReturnSignal OrElse TypeOf ex Is LoopSignal Then
                    ok = True
                End If
                If Not ok Then
                    Log("error " & num & ": " & msg & vbLf & "    in: " & what.Replace(vbLf, " ").Trim())
                    If Verbose AndAlso Not TypeOf ex Is SqlError AndAlso Not TypeOf ex Is SqliteException Then Log(ex.ToString())
                    ' Every failure is reported at severity 16, with 50000 when no number was
                    ' mapped. SQL Server's level depends on the error, for example 14 for
                    ' duplicate-key error 2627.
                    out.Error(num, 16, msg)
                End If
            End Try
            cat.Active = Nothing
            If before = 0 AndAlso S.TranDepth > 0 Then out.EnvChangeBytes(8, S.TranDescriptor, Nothing)
            If before > 0 AndAlso S.TranDepth = 0 Then out.EnvChangeBytes(S.LastTranEnd, Nothing, oldDesc)
        End SyncLock
        Return ok
    End Function

    Private Shared Sub MapSqlite(ByRef msg As String, ByRef num As Integer)
        Dim m = msg
        Dim p = m.IndexOf("'", StringComparison.Ordinal)
        If m.Contains("no such table:") Then
            num = 208 : msg = "Invalid object name '" & m.Substring(m.IndexOf("no such table:") + 14).Trim().TrimEnd("."c, "'"c).Replace("main.", "") & "'."
        ElseIf m.Contains("no such column:") Then
            num = 207 : msg = "Invalid column name '" & m.Substring(m.IndexOf("no such column:") + 15).Trim().TrimEnd("."c, "'"c) & "'."
        ElseIf m.Contains("UNIQUE constraint failed") Then
            ' The text keeps SQLite's own message instead of naming the constraint, object and
            ' duplicate value as SQL Server's 2627 message does.
            num = 2627 : msg = "Violation of PRIMARY KEY or UNIQUE KEY constraint. Cannot insert duplicate key. (" & m & ")"
        ElseIf m.Contains("NOT NULL constraint failed:") Then
            Dim col = m.Substring(m.IndexOf("failed:") + 7).Trim().TrimEnd("."c, "'"c)
            num = 515 : msg = "Cannot insert the value NULL into column '" & col & "'; column does not allow nulls. (" & m & ")"
        ElseIf m.Contains("syntax error") Then
            num = 102 : msg = "Incorrect syntax. (" & m & ")"
        End If
    End Sub

    Private Function Batch(m As Byte()) As TokenWriter
        Dim off = SkipHeaders(m)
        Dim sql = Encoding.Unicode.GetString(m, off, m.Length - off)
        If Verbose Then Log("batch: " & sql.Replace(vbLf, " "))
        Dim out As New TokenWriter()
        Dim ok = Guarded(out, False, sql, Sub()
                                              Dim ex As New Executor(S, out, False)
                                              ex.Run(Parser.ParseBatch(sql))
                                          End Sub)
        out.Done(&HFD, If(ok, 0, 2), 0, 0)
        Return out
    End Function

    Private Function TranRequest(m As Byte()) As TokenWriter
        Dim off = SkipHeaders(m)
        Dim kind = BitConverter.ToUInt16(m, off)
        Dim out As New TokenWriter()
        Dim ok = Guarded(out, False, "transaction request " & kind, Sub()
                                                                        Select Case kind
                                                                            Case 5 : S.BeginTran()
                                                                            Case 7 : S.CommitTran()
                                                                            Case 8 : S.RollbackTran()
                                                                        End Select
                                                                    End Sub)
        out.Done(&HFD, If(ok, 0, 2), 0, 0)
        Return out
    End Function

    Private Function Rpc(m As Byte()) As TokenWriter
        Dim r As New ParamReader(m, SkipHeaders(m))
        Dim out As New TokenWriter()
        Dim nameLen = r.U16()
        Dim name As String
        If nameLen = &HFFFF Then
            Dim id = r.U16()
            ' Only procedure id 10 gets a real name. Other well-known ids such as those for
            ' sp_prepare or sp_execute become a placeholder like "sp_11", so they run only if
            ' Executor knows that name.
            name = If(id = 10, "sp_executesql", "sp_" & id)
        Else
            name = r.Str(nameLen)
        End If
        r.U16() ' option flags
        Dim args As New List(Of ProcArg)
        Dim types As New List(Of ParamType)
        While r.Pos < m.Length
            Dim pname = r.Str(r.B())
            Dim status = r.B()
            Dim pt = r.ReadType()
            Dim v = r.ReadValue(pt)
            args.Add(New ProcArg With {.Name = If(pname = "", Nothing, pname), .Value = ToStorage(v), .IsOutput = (status And 1) <> 0, .IsDefault = (status And 2) <> 0})
            types.Add(pt)
        End While
        If Verbose Then Log("rpc " & name & ": " & String.Join(", ", args.Select(Function(a) a.Name & "=" & ToStr(a.Value))))
        Dim rc = 0
        Dim ok = Guarded(out, True, name & " " & If(args.Count > 0, ToStr(args(0).Value), ""), Sub()
                                                                                                    Dim ex As New Executor(S, out, True)
                                                                                                    rc = ex.CallProc(name, args)
                                                                                                End Sub)
        If ok Then
            out.B(&H79) : out.I32(rc)
            For i = 0 To args.Count - 1
                If Not args(i).IsOutput Then Continue For
                Dim a = args(i), pt = types(i)
                out.B(&HAC) : out.U16(i) : out.BVarChar(If(a.Name, "")) : out.B(1) : out.U32(0) : out.U16(0)
                out.Bytes(pt.Raw)
                ParamReader.WriteValue(out, pt, a.OutValue)
            Next
        End If
        out.Done(&HFE, If(ok, 0, 2), 0, 0)
        Return out
    End Function
End Class

''' <summary>An RPC parameter's TYPE_INFO.</summary>
Public Class ParamType
    Public Type As Byte
    Public MaxLen As Integer
    Public Precision As Byte
    Public Scale As Byte
    Public IsPlp As Boolean
    Public Raw As Byte()
End Class

''' <summary>Reads RPC requests: names, TYPE_INFO and values; writes values back for OUTPUT parameters.</summary>
Public Class ParamReader
    Private ReadOnly M As Byte()
    Public Pos As Integer

    Public Sub New(m As Byte(), pos As Integer)
        Me.M = m : Me.Pos = pos
    End Sub

    Public Function B() As Integer
        Pos += 1 : Return M(Pos - 1)
    End Function
    Public Function U16() As Integer
        Pos += 2 : Return BitConverter.ToUInt16(M, Pos - 2)
    End Function
    Public Function I32() As Integer
        Pos += 4 : Return BitConverter.ToInt32(M, Pos - 4)
    End Function
    Public Function Str(chars As Integer) As String
        Pos += chars * 2 : Return Encoding.Unicode.GetString(M, Pos - chars * 2, chars * 2)
    End Function
    Private Function Take(n As Integer) As Byte()
        Dim r(n - 1) As Byte
        Array.Copy(M, Pos, r, 0, n)
        Pos += n
        Return r
    End Function

    Public Function ReadType() As ParamType
        Dim start = Pos
        Dim pt As New ParamType With {.Type = CByte(B())}
        Select Case pt.Type
            Case &H1F, &H30, &H32, &H34, &H38, &H7F, &H3A, &H3B, &H3C, &H3D, &H3E, &H7A
                pt.MaxLen = FixedLen(pt.Type)
            Case &H24, &H26, &H68, &H6D, &H6E, &H6F
                pt.MaxLen = B()
            Case &H6A, &H6C, &H37, &H3F
                pt.MaxLen = B() : pt.Precision = CByte(B()) : pt.Scale = CByte(B())
            Case &H28
                pt.MaxLen = 3
            Case &H29, &H2A, &H2B
                pt.Scale = CByte(B())
            Case &HA5, &HAD, &HA7, &HAF, &HE7, &HEF
                pt.MaxLen = U16()
                pt.IsPlp = pt.MaxLen = &HFFFF
                If pt.Type = &HA7 OrElse pt.Type = &HAF OrElse pt.Type = &HE7 OrElse pt.Type = &HEF Then Pos += 5
            Case &H22, &H23, &H63
                pt.MaxLen = I32()
                If pt.Type <> &H22 Then Pos += 5
            Case Else
                ' Types outside this list, such as sql_variant, xml or table-valued parameters,
                ' are rejected with 8016, whereas SQL Server accepts them as RPC parameters.
                Throw New SqlError(8016, "The SQL Server stand-in does not read parameters of TDS type 0x" & pt.Type.ToString("X2") & ".")
        End Select
        pt.Raw = M.Skip(start).Take(Pos - start).ToArray()
        Return pt
    End Function

    Private Shared Function FixedLen(t As Byte) As Integer
        Select Case t
            Case &H1F : Return 0
            Case &H30, &H32 : Return 1
            Case &H34 : Return 2
            Case &H38, &H3A, &H3B, &H7A : Return 4
            Case Else : Return 8
        End Select
    End Function

    Private Function ReadBytes(pt As ParamType) As Byte()
        If pt.IsPlp Then
            Dim total = BitConverter.ToUInt64(M, Pos) : Pos += 8
            If total = &HFFFFFFFFFFFFFFFFUL Then Return Nothing
            Dim ms As New MemoryStream()
            Do
                Dim n = I32()
                If n = 0 Then Exit Do
                ms.Write(M, Pos, n) : Pos += n
            Loop
            Return ms.ToArray()
        End If
        Select Case pt.Type
            Case &H22, &H23, &H63
                Dim n = I32()
                If n = -1 Then Return Nothing
                Return Take(n)
            Case &HA5, &HAD, &HA7, &HAF, &HE7, &HEF
                Dim n = U16()
                If n = &HFFFF Then Return Nothing
                Return Take(n)
            Case &H1F, &H30, &H32, &H34, &H38, &H7F, &H3A, &H3B, &H3C, &H3D, &H3E, &H7A
                Return Take(pt.MaxLen)
            Case &H28
                Dim n = B()
                If n = 0 Then Return Nothing
                Return Take(n)
            Case Else
                Dim n = B()
                If n = 0 Then Return Nothing
                Return Take(n)
        End Select
    End Function

    Public Function ReadValue(pt As ParamType) As Object
        Dim a = ReadBytes(pt)
        If a Is Nothing Then Return DBNull.Value
        Select Case pt.Type
            Case &H30 : Return CLng(a(0))
            Case &H34, &H38, &H7F, &H26
                Select Case a.Length
                    Case 1 : Return CLng(a(0))
                    Case 2 : Return CLng(BitConverter.ToInt16(a, 0))
                    Case 4 : Return CLng(BitConverter.ToInt32(a, 0))
                    Case Else : Return BitConverter.ToInt64(a, 0)
                End Select
            Case &H32, &H68 : Return a(0) <> 0
            Case &H3B, &H3E, &H6D
                Return If(a.Length = 4, CDbl(BitConverter.ToSingle(a, 0)), BitConverter.ToDouble(a, 0))
            Case &H3C, &H7A, &H6E
                If a.Length = 4 Then Return BitConverter.ToInt32(a, 0) / 10000D
                Return ((CLng(BitConverter.ToInt32(a, 0)) << 32) Or BitConverter.ToUInt32(a, 4)) / 10000D
            Case &H3A, &H3D, &H6F
                If a.Length = 4 Then Return New Date(1900, 1, 1).AddDays(BitConverter.ToUInt16(a, 0)).AddMinutes(BitConverter.ToUInt16(a, 2))
                Return New Date(1900, 1, 1).AddDays(BitConverter.ToInt32(a, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(a, 4) * 10.0 / 3.0))
            Case &H6A, &H6C, &H37, &H3F
                Dim mag(a.Length - 1) As Byte
                Array.Copy(a, 1, mag, 0, a.Length - 1)
                Dim bi = New System.Numerics.BigInteger(mag)
                Dim d = CDec(bi.ToString()) / CDec(Math.Pow(10, pt.Scale))
                Return If(a(0) = 0, -d, d)
            Case &H24 : Return New Guid(a)
            Case &H28 : Return New Date(1, 1, 1).AddDays(a(0) Or (CInt(a(1)) << 8) Or (CInt(a(2)) << 16))
            Case &H2A, &H29
                Dim tl = If(pt.Type = &H2A, a.Length - 3, a.Length)
                Dim ticks As Long = 0
                For i = tl - 1 To 0 Step -1 : ticks = (ticks << 8) Or a(i) : Next
                ticks = CLng(ticks * Math.Pow(10, 7 - pt.Scale))
                If pt.Type = &H29 Then Return New Date(1900, 1, 1).AddTicks(ticks).ToString("HH:mm:ss.fffffff")
                Dim days = a(tl) Or (CInt(a(tl + 1)) << 8) Or (CInt(a(tl + 2)) << 16)
                Return New Date(1, 1, 1).AddDays(days).AddTicks(ticks)
            Case &HA7, &HAF, &H23 : Return Encoding.Latin1.GetString(a)
            Case &HE7, &HEF, &H63 : Return Encoding.Unicode.GetString(a)
            Case Else : Return a
        End Select
    End Function

    ''' <summary>Writes an OUTPUT parameter's value in the form its TYPE_INFO announced.</summary>
    Public Shared Sub WriteValue(o As TokenWriter, pt As ParamType, v As Object)
        Dim isNull = v Is Nothing OrElse TypeOf v Is DBNull
        Select Case pt.Type
            Case &H26, &H30, &H34, &H38, &H7F
                Dim n = ToLong(v, isNull)
                If isNull Then o.B(0) : Return
                If pt.Type = &H26 Then o.B(pt.MaxLen)
                Select Case pt.MaxLen
                    Case 1 : o.B(CInt(n And &HFF))
                    Case 2 : o.U16(CInt(n And &HFFFF))
                    Case 4 : o.I32(CInt(n))
                    Case Else : o.I64(n)
                End Select
            Case &H68, &H32
                Dim n = ToLong(v, isNull)
                If isNull Then o.B(0) : Return
                o.B(1) : o.B(If(n <> 0, 1, 0))
            Case &H6D, &H3E, &H3B
                If pt.MaxLen = 4 Then o.Value(New ColType(ColKind.Real), v) Else o.Value(New ColType(ColKind.Float), v)
            Case &H6E, &H3C
                o.Value(New ColType(ColKind.Money), v)
            Case &H6F, &H3D
                o.Value(New ColType(ColKind.DateTime), v)
            Case &H6A, &H6C
                o.Value(New ColType(ColKind.Decimal, pt.Precision, pt.Scale), v)
            Case &H24
                o.Value(New ColType(ColKind.Guid), v)
            Case &HA7, &HAF, &HE7, &HEF, &HA5, &HAD
                Dim bytes As Byte() = Nothing
                If Not isNull Then
                    If pt.Type = &HE7 OrElse pt.Type = &HEF Then
                        bytes = Encoding.Unicode.GetBytes(ToStr(v))
                    ElseIf pt.Type = &HA7 OrElse pt.Type = &HAF Then
                        bytes = Encoding.Latin1.GetBytes(ToStr(v))
                    Else
                        bytes = ToBytes(v, isNull)
                    End If
                End If
                If pt.IsPlp Then
                    If bytes Is Nothing Then o.I64(-1) : Return
                    o.I64(bytes.Length)
                    If bytes.Length > 0 Then o.I32(bytes.Length) : o.Bytes(bytes)
                    o.I32(0)
                Else
                    If bytes Is Nothing Then o.U16(&HFFFF) : Return
                    If bytes.Length > pt.MaxLen Then Array.Resize(bytes, pt.MaxLen)
                    o.U16(bytes.Length) : o.Bytes(bytes)
                End If
            Case Else
                ' date, time, datetime2 and datetimeoffset OUTPUT parameters always come back as
                ' NULL here, whereas SQL Server returns their values.
                o.B(0) ' types the stand-in does not send back (date/time variants): NULL
        End Select
    End Sub
End Class
