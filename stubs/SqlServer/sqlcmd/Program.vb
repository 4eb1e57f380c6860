' Stands in for SQL Server's sqlcmd utility: sends script files (split on GO lines) or a query to the SQL Server stand-in.
' Usage: sqlcmd -S 127.0.0.1,PORT -U user -P password -d catalog -i file[,file...] [-Q query] [-b]
' Exits 1 when any batch failed (with -b it stops at the first failure).
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text

''' <summary>
''' Reads every file into GO-separated batches, then runs them in order on one connection; unlike
''' the real sqlcmd, a failed batch gives exit code 1 even without -b, and -q exits instead of
''' staying at a prompt.
''' </summary>
Module Program
    Function Main(args As String()) As Integer
        ' With no -U this logs on as sa, where the real sqlcmd uses Windows authentication.
        Dim server = "127.0.0.1", user = "sa", pass = "", db = "master", query As String = Nothing
        Dim files As New List(Of String)
        Dim stopOnError = False
        Dim i = 0
        While i < args.Length
            Dim a = args(i)
            Dim nextArg = Function() As String
                              i += 1
                              Return If(i < args.Length, args(i), "")
                          End Function
            Select Case a
                Case "-S" : server = nextArg()
                Case "-U" : user = nextArg()
                Case "-P" : pass = nextArg()
                Case "-d" : db = nextArg()
                Case "-i" : files.AddRange(nextArg().Split(","c).Where(Function(f) f.Trim() <> ""))
                Case "-Q", "-q" : query = nextArg()
                Case "-b" : stopOnError = True
                Case "-E" : Console.Error.WriteLine("sqlcmd stand-in: Windows authentication is not available; give -U and -P.")
                Case Else
                    If a.StartsWith("-") AndAlso a.Length = 2 AndAlso "otlvwhsWxr".Contains(a(1)) Then nextArg()
            End Select
            i += 1
        End While
        If server.StartsWith("tcp:", StringComparison.OrdinalIgnoreCase) Then server = server.Substring(4)
        If Not server.Contains(",") Then server &= ",1433"
        Dim cs = "Data Source=" & server & ";Initial Catalog=" & db & ";User ID=" & user & ";Password=" & pass & ";Encrypt=false;Pooling=false;Connect Timeout=15"
        Dim batches As New List(Of String)
        Try
            For Each f In files
                ' a Windows path (as the program passes it) names the place Mono's MONO_IOMAP gives it: no drive letter, forward slashes
                If Not File.Exists(f) AndAlso f.Length > 1 AndAlso f(1) = ":"c Then f = f.Substring(2).Replace("\"c, "/"c)
                If Not File.Exists(f) Then f = f.Replace("\"c, "/"c)
                batches.AddRange(SplitGo(File.ReadAllText(f)))
            Next
        Catch ex As IOException
            Console.WriteLine("Sqlcmd: '" & String.Join(",", files) & "': Invalid filename. " & ex.Message)
            Return 1
        End Try
        If query IsNot Nothing Then batches.AddRange(SplitGo(query))
        Dim failed = False
        Try
            Using con As New SqlConnection(cs)
                AddHandler con.InfoMessage, Sub(s, e) Console.WriteLine(e.Message)
                con.Open()
                For Each b In batches
                    If Not RunBatch(con, b) Then
                        failed = True
                        If stopOnError Then Exit For
                    End If
                Next
            End Using
        Catch ex As SqlException
            Console.WriteLine("Sqlcmd: Error: " & ex.Message)
            Return 1
        End Try
        Return If(failed, 1, 0)
    End Function

    Private Function SplitGo(script As String) As List(Of String)
        Dim r As New List(Of String)
        Dim sb As New StringBuilder()
        For Each line In script.Replace(vbCrLf, vbLf).Split(vbLf(0))
            Dim t = line.Trim()
            ' Only a bare GO ends a batch; GO with a count stays in the text, where the real
            ' sqlcmd repeats the batch.
            If t.Equals("GO", StringComparison.OrdinalIgnoreCase) Then
                If sb.ToString().Trim() <> "" Then r.Add(sb.ToString())
                sb.Clear()
            Else
                sb.Append(line).Append(vbLf)
            End If
        Next
        If sb.ToString().Trim() <> "" Then r.Add(sb.ToString())
        Return r
    End Function

    Private Function RunBatch(con As SqlConnection, sql As String) As Boolean
        Try
            Using cmd As New SqlCommand(sql, con)
                cmd.CommandTimeout = 0
                Using rd = cmd.ExecuteReader()
                    Do
                        If rd.FieldCount > 0 Then
                            ' Tab-separated, where the real sqlcmd pads columns and underlines the
                            ' names.
                            Console.WriteLine(String.Join(vbTab, Enumerable.Range(0, rd.FieldCount).Select(Function(k) rd.GetName(k))))
                            Dim n = 0
                            While rd.Read()
                                Console.WriteLine(String.Join(vbTab, Enumerable.Range(0, rd.FieldCount).Select(Function(k) If(rd.IsDBNull(k), "NULL", Convert.ToString(rd.GetValue(k))))))
                                n += 1
                            End While
                            Console.WriteLine("(" & n & " rows affected)")
                        End If
                    Loop While rd.NextResult()
                    If rd.RecordsAffected > 0 Then Console.WriteLine("(" & rd.RecordsAffected & " rows affected)")
                End Using
            End Using
            Return True
        Catch ex As SqlException
            For Each er As SqlError In ex.Errors
                Console.WriteLine("Msg " & er.Number & ", Level " & er.Class & ", State " & er.State & ", Server " & er.Server & ", Line " & er.LineNumber)
                Console.WriteLine(er.Message)
            Next
            Dim first = sql.Trim().Split(vbLf(0))(0)
            Console.WriteLine("  (batch beginning: " & first.Substring(0, Math.Min(100, first.Length)) & ")")
            Return False
        End Try
    End Function
End Module
