' Stands in for Microsoft SQL Server: runs parsed T-SQL statements (batches and procedure bodies) on SQLite.
Imports System.Text
Imports Microsoft.Data.Sqlite

''' <summary>
''' Runs parsed T-SQL statement lists on the catalog's SQLite connection, one Executor per scope
''' with its own variables: Run walks blocks, IF/WHILE and TRY, ExecSimple dispatches each
''' statement, expressions are translated to SQLite SQL with T-SQL variables bound as parameters,
''' and result sets go to the TokenWriter typed from SQLite's declared types, CAST/CONVERT hints or
''' the returned values.
''' </summary>
Public Class ResultSet
    Public Names As New List(Of String)
    Public Types As New List(Of ColType)
    Public Rows As New List(Of Object())
    ''' <summary>Per column: base table and column (Nothing for expressions), key and identity flags.</summary>
    Public BaseTable As New List(Of String)
    Public BaseColumn As New List(Of String)
    Public IsKey As New List(Of Boolean)
    Public IsIdentity As New List(Of Boolean)
End Class

''' <summary>One scope of execution: a batch, an sp_executesql call or a procedure body.</summary>
Public Class Executor
    Implements ITranslateContext

    Public ReadOnly S As Session
    Public ReadOnly Out As TokenWriter
    Public ReadOnly InProc As Boolean
    Public ReadOnly Vars As New Dictionary(Of String, Variable)(StringComparer.OrdinalIgnoreCase)
    Public ProcName As String = ""
    Private LastErr As SqlError
    Private ReadOnly Tr As Translator

    Public Sub New(s As Session, out As TokenWriter, inProc As Boolean)
        Me.S = s : Me.Out = out : Me.InProc = inProc
        Tr = New Translator(Me)
    End Sub

    Private ReadOnly Property Cat As Catalog
        Get
            Return S.Cat
        End Get
    End Property

    Public Function IsTextColumn(name As String) As Boolean Implements ITranslateContext.IsTextColumn
        Return Cat.IsTextColumn(name)
    End Function

    Public Function IsDateColumn(name As String) As Boolean Implements ITranslateContext.IsDateColumn
        Return Cat.IsDateColumn(name)
    End Function

    Public Function IsTextVar(name As String) As Boolean Implements ITranslateContext.IsTextVar
        Dim v As Variable = Nothing
        If Not Vars.TryGetValue(name, v) Then Return False
        If v.Type IsNot Nothing Then Return v.Type.Kind = ColKind.NVarChar
        Return TypeOf v.Value Is String
    End Function

    Public Function TranCount() As Integer Implements ITranslateContext.TranCount
        Return S.TranDepth
    End Function

    Public Sub SetVar(name As String, value As Object, Optional type As ColType = Nothing)
        Vars(name) = New Variable With {.Value = Coerce(value, type), .Type = type}
    End Sub

    ' ---------------- statements ----------------

    ''' <summary>Runs statements; returns the RETURN value (0 when none).</summary>
    Public Function Run(stmts As List(Of Stmt)) As Integer
        Try
            For Each st In stmts
                ExecStmt(st)
            Next
        Catch r As ReturnSignal
            Return r.Value
        End Try
        Return 0
    End Function

    Private Sub ExecStmt(st As Stmt)
        If TypeOf st Is BlockStmt Then
            For Each x In CType(st, BlockStmt).Body
                ExecStmt(x)
            Next
        ElseIf TypeOf st Is IfStmt Then
            Dim f = CType(st, IfStmt)
            If f.IsWhile Then
                Dim guard = 0
                While EvalCond(f.Cond)
                    guard += 1
                    ' SQL Server puts no cap on WHILE iterations, but here a loop whose condition
                    ' holds more than 1,000,000 times fails with error 50000.
                    If guard > 1000000 Then Throw New SqlError(50000, "WHILE loop did not end.")
                    Try
                        If f.ThenS IsNot Nothing Then ExecStmt(f.ThenS)
                    Catch l As LoopSignal
                        If l.IsBreak Then Exit While
                    End Try
                End While
            ElseIf EvalCond(f.Cond) Then
                If f.ThenS IsNot Nothing Then ExecStmt(f.ThenS)
            ElseIf f.ElseS IsNot Nothing Then
                ExecStmt(f.ElseS)
            End If
        ElseIf TypeOf st Is TryStmt Then
            Dim t = CType(st, TryStmt)
            Try
                ExecStmt(t.Body)
            Catch e As SqlError
                LastErr = e
                If t.CatchBody IsNot Nothing Then ExecStmt(t.CatchBody)
            End Try
        Else
            ExecSimple(CType(st, SimpleStmt).Toks)
        End If
    End Sub

    Private Function EvalCond(cond As List(Of Tok)) As Boolean
        Dim v = Eval("CASE WHEN " & Translate(cond) & " THEN 1 ELSE 0 END", cond)
        Return v IsNot Nothing AndAlso Not TypeOf v Is DBNull AndAlso Convert.ToInt64(v) <> 0
    End Function

    Private Function Translate(toks As List(Of Tok)) As String
        Dim r = Tr.Translate(toks)
        If r.Contains("""sys_databases""") OrElse r.Contains("""sys_master_files""") Then Cat.FillServerViews()
        If LastErr IsNot Nothing Then
            r = r.Replace("ERROR_MESSAGE ( )", Translator.Lit(LastErr.Message)).Replace("ERROR_NUMBER ( )", LastErr.Number.ToString())
        End If
        Return r
    End Function

    ''' <summary>The value of a translated expression; varToks are the T-SQL tokens whose variables it uses.</summary>
    Private Function Eval(expr As String, varToks As List(Of Tok)) As Object
        Using c = Cat.Conn.CreateCommand()
            c.CommandText = "SELECT " & expr
            Bind(c, varToks)
            Dim v = c.ExecuteScalar()
            Return If(v, DBNull.Value)
        End Using
    End Function

    Private Function EvalToks(toks As List(Of Tok)) As Object
        If toks.Count = 1 AndAlso toks(0).Kind = TK.Var AndAlso Not toks(0).Text.StartsWith("@@") Then Return GetVar(toks(0).Text).Value
        Return Eval(Translate(toks), toks)
    End Function

    Private Function GetVar(name As String) As Variable
        Dim v As Variable = Nothing
        If Not Vars.TryGetValue(name, v) Then Throw New SqlError(137, "Must declare the scalar variable """ & name & """.")
        Return v
    End Function

    Private Sub Bind(c As SqliteCommand, toks As List(Of Tok))
        Dim seen As New HashSet(Of String)(StringComparer.Ordinal)
        For Each t In toks
            If t.Kind = TK.Var AndAlso Not t.Text.StartsWith("@@") AndAlso seen.Add(t.Text) Then
                c.Parameters.AddWithValue(t.Text, If(GetVar(t.Text).Value, DBNull.Value))
            End If
        Next
    End Sub

    Private Sub Done(curCmd As Integer, count As Long, hasCount As Boolean)
        Out.Done(If(InProc, &HFF, &HFD), &H1 Or If(hasCount, &H10, 0), curCmd, count)
    End Sub

    Private Sub ExecSimple(t As List(Of Tok))
        If t.Count = 0 Then Return
        Dim k = t(0).Text.ToUpperInvariant()
        If t(0).Kind <> TK.Word Then
            If t(0).Kind = TK.LParen Then ExecQuery(t) : Return
            Throw New SqlError(102, "Incorrect syntax near '" & t(0).Text & "'.")
        End If
        Select Case k
            Case "SELECT" : ExecSelect(t)
            Case "INSERT", "UPDATE", "DELETE", "TRUNCATE", "MERGE" : ExecDml(t)
            Case "SET" : ExecSet(t)
            Case "DECLARE" : ExecDeclare(t)
            Case "RETURN"
                Dim v = If(t.Count > 1, EvalToks(t.GetRange(1, t.Count - 1)), CObj(0L))
                Throw New ReturnSignal(If(v Is Nothing OrElse TypeOf v Is DBNull, 0, CInt(Convert.ToInt64(v))))
            Case "EXEC", "EXECUTE" : ExecExec(t)
            Case "BEGIN" : S.BeginTran()
            Case "COMMIT" : S.CommitTran()
            Case "ROLLBACK" : S.RollbackTran()
            Case "CREATE", "ALTER", "DROP" : Ddl.Run(Me, t) : Cat.SchemaChanged()
            Case "USE"
                Dim db = t(1).Text
                If Not Catalog.Exists(db) Then Throw New SqlError(911, "Database '" & db & "' does not exist. Make sure that the name is entered correctly.")
                Dim old = Cat.Name
                S.Cat = Catalog.Open(db)
                Out.EnvChange(1, S.Cat.Name, old)
            ' These statements do nothing here: PRINT sends no text and WAITFOR does not wait,
            ' whereas SQL Server returns PRINT text to the client as an informational message and
            ' WAITFOR delays the batch.
            Case "PRINT", "GRANT", "DENY", "REVOKE", "WAITFOR", "SAVE", "CHECKPOINT", "DBCC"
            Case "RAISERROR"
                Dim e = Translator.Match(t, 1)
                Dim args = Translator.SplitArgs(t, 2, e)
                Dim msg = ToStr(EvalToks(args(0)))
                Dim sev = If(args.Count > 1, Convert.ToInt32(EvalToks(args(1))), 16)
                ' Each % and the single character after it is replaced by the next argument's
                ' text, starting at the fourth argument, so the state argument is ignored; SQL
                ' Server instead parses printf-style specifications with flags, width and
                ' precision, such as %5d.
                For a = 3 To args.Count - 1
                    Dim p = msg.IndexOf("%"c)
                    If p < 0 OrElse p + 1 >= msg.Length Then Exit For
                    msg = msg.Substring(0, p) & ToStr(EvalToks(args(a))) & msg.Substring(p + 2)
                Next
                ' A severity of 10 or less produces nothing here, while SQL Server sends such a
                ' message to the client as information.
                If sev > 10 Then Throw New SqlError(50000, msg)
            Case "THROW"
                ' A bare THROW re-raises the last error caught in this scope even after its CATCH
                ' block has ended, where SQL Server allows a bare THROW only inside a CATCH block.
                If t.Count = 1 AndAlso LastErr IsNot Nothing Then Throw LastErr
                Dim args = Translator.SplitArgs(t, 1, t.Count)
                ' The state argument is ignored and the number is not checked, while SQL Server's
                ' THROW rejects error numbers below 50000.
                Throw New SqlError(CInt(Convert.ToInt64(EvalToks(args(0)))), ToStr(EvalToks(args(1))))
            Case "BACKUP", "RESTORE" : BackupRestore(t)
            Case "BREAK" : Throw New LoopSignal With {.IsBreak = True}
            Case "CONTINUE" : Throw New LoopSignal With {.IsBreak = False}
            Case Else
                Throw New SqlError(2812, "The SQL Server stand-in does not run '" & t(0).Text & "' statements.")
        End Select
    End Sub

    ' ---------------- BACKUP / RESTORE ----------------

    ''' <summary>BACKUP DATABASE [db] TO DISK = 'file' / RESTORE DATABASE [db] FROM DISK = 'file' [WITH MOVE 'x' TO 'file', STATS = n]:
    ''' the backup is a SQLite copy of the catalog; names and files may be variables.</summary>
    Private Sub BackupRestore(t As List(Of Tok))
        Dim isBackup = t(0).IsWord("BACKUP")
        If t.Count < 3 OrElse Not t(1).IsWord("DATABASE") Then Throw New SqlError(3201, "The SQL Server stand-in backs up and restores whole databases only.")
        Dim valueAt = Function(i As Integer) ToStr(EvalToks(New List(Of Tok) From {t(i)}))
        Dim db = If(t(2).Kind = TK.Var, valueAt(2), t(2).Text)
        Dim k = t.FindIndex(Function(x) x.IsWord("DISK"))
        If k < 0 OrElse k + 2 >= t.Count Then Throw New SqlError(3201, "BACKUP/RESTORE needs DISK = 'file'.")
        Dim file = Catalog.LocalPath(valueAt(k + 2))
        If isBackup Then
            If Catalog.ProgramFolder IsNot Nothing Then
                ' SQL Server would append a set to an existing file (RESTORE takes the first), but the program's File.Delete before
                ' each backup misses the file under Mono (it does not map the path as FileStream does), so the file starts afresh
                If IO.File.Exists(file) Then IO.File.Delete(file)
            End If
            ' When no program folder is set, an existing file is an error here rather than having
            ' a backup set added to it.
            If IO.File.Exists(file) Then Throw New SqlError(3201, "Cannot open backup device '" & file & "': the file exists.")
            Dim target = Catalog.Open(db)
            SyncLock target.Gate
                Using c = target.Conn.CreateCommand()
                    c.CommandText = "VACUUM INTO @f"
                    c.Parameters.AddWithValue("@f", file)
                    c.ExecuteNonQuery()
                End Using
            End SyncLock
        Else
            ' the data file's MOVE target (the one that is not the log's) is where the catalog's file goes
            Dim moveTo As String = Nothing
            For i = 0 To t.Count - 4
                If t(i).IsWord("MOVE") AndAlso t(i + 2).IsWord("TO") Then
                    Dim target = valueAt(i + 3)
                    If moveTo Is Nothing AndAlso Not target.EndsWith(".ldf", StringComparison.OrdinalIgnoreCase) Then moveTo = target
                End If
            Next
            Catalog.Restore(db, file, moveTo)
            If t.Any(Function(x) x.IsWord("STATS")) Then
                ' The progress messages all come after the restore has finished, one every 10
                ' percent whatever STATS value was given, while SQL Server reports at the
                ' requested interval as the restore runs.
                For pct = 10 To 100 Step 10
                    Out.Info(3211, pct & " percent processed.")
                Next
            End If
        End If
        Out.Info(3014, If(isBackup, "BACKUP", "RESTORE") & " DATABASE successfully processed.")
    End Sub

    ' ---------------- SELECT ----------------

    Private Sub ExecSelect(t As List(Of Tok))
        ' SELECT [TOP n | TOP (n)] @a = expr, @b = expr [FROM ...]
        Dim a = 1
        If t.Count > 2 AndAlso t(1).IsWord("TOP") Then
            a = 3
            If t(2).Kind = TK.LParen Then a = Translator.Match(t, 2) + 1
        End If
        If t.Count > a + 1 AndAlso t(a).Kind = TK.Var AndAlso t(a + 1).Kind = TK.Op AndAlso t(a + 1).Text = "=" Then
            Dim fromAt = FindTop(t, a, "FROM", "WHERE", "ORDER", "GROUP", "UNION")
            Dim items = Translator.SplitArgs(t, a, fromAt)
            Dim q As New List(Of Tok)(t.Take(a))
            Dim targets As New List(Of String)
            For Each it In items
                targets.Add(it(0).Text)
                If q.Count > a Then q.Add(New Tok(TK.Comma, ","))
                q.AddRange(it.Skip(2))
            Next
            q.AddRange(t.Skip(fromAt))
            Dim rs = Query(q)
            If rs.Rows.Count > 0 Then
                Dim last = rs.Rows(rs.Rows.Count - 1)
                For i = 0 To targets.Count - 1
                    Dim v = GetVar(targets(i))
                    v.Value = Coerce(last(i), v.Type)
                Next
            End If
            Return
        End If
        ExecQuery(t)
    End Sub

    Private Sub ExecQuery(t As List(Of Tok))
        Dim rs = Query(t)
        If S.FmtOnly Then rs.Rows.Clear()
        Out.ColMetadata(rs.Names, rs.Types, rs.IsIdentity)
        If S.BrowseTable Then Out.BrowseInfo(rs.Names, rs.BaseTable, rs.BaseColumn, rs.IsKey)
        For Each r In rs.Rows
            Out.Row(rs.Types, r)
        Next
        Done(&HC1, rs.Rows.Count, True)
    End Sub

    Private Shared Function FindTop(t As List(Of Tok), from As Integer, ParamArray words As String()) As Integer
        Dim d = 0
        For i = from To t.Count - 1
            If t(i).Kind = TK.LParen Then d += 1
            If t(i).Kind = TK.RParen Then d -= 1
            If d = 0 AndAlso t(i).IsWord(words) Then Return i
        Next
        Return t.Count
    End Function

    ''' <summary>Runs a query and reads every row, with the column types the client should see.</summary>
    Public Function Query(t As List(Of Tok)) As ResultSet
        Dim sql = Translate(t)
        Dim hints = SelectHints(t)
        Dim rs As New ResultSet()
        Using c = Cat.Conn.CreateCommand()
            c.CommandText = sql
            Bind(c, t)
            Using r = c.ExecuteReader()
                Dim n = r.FieldCount
                Dim decl(n - 1) As String
                For i = 0 To n - 1
                    rs.Names.Add(r.GetName(i))
                Next
                decl = DeclTypes(sql, n, rs)
                While r.Read()
                    Dim row(n - 1) As Object
                    For i = 0 To n - 1
                        row(i) = r.GetValue(i)
                    Next
                    rs.Rows.Add(row)
                End While
                For i = 0 To n - 1
                    Dim ct = ColType.FromDeclared(decl(i))
                    If ct Is Nothing AndAlso i < hints.Count Then ct = hints(i)
                    If ct Is Nothing Then ct = Infer(rs.Rows, i)
                    rs.Types.Add(ct)
                Next
            End Using
        End Using
        Return rs
    End Function

    ''' <summary>Declared types of the result columns (SQLite keeps them for plain column references).</summary>
    Private Function DeclTypes(sql As String, n As Integer, rs As ResultSet) As String()
        Dim r(n - 1) As String
        For i = 0 To n - 1
            rs.BaseTable.Add(Nothing) : rs.BaseColumn.Add(Nothing) : rs.IsKey.Add(False) : rs.IsIdentity.Add(False)
        Next
        Dim stmt As SQLitePCL.sqlite3_stmt = Nothing
        Dim tail As String = Nothing
        If SQLitePCL.raw.sqlite3_prepare_v2(Cat.Conn.Handle, sql, stmt, tail) = 0 AndAlso stmt IsNot Nothing Then
            For i = 0 To Math.Min(n, SQLitePCL.raw.sqlite3_column_count(stmt)) - 1
                r(i) = SQLitePCL.raw.sqlite3_column_decltype(stmt, i).utf8_to_string()
                If S.BrowseTable Then
                    rs.BaseTable(i) = SQLitePCL.raw.sqlite3_column_table_name(stmt, i).utf8_to_string()
                    rs.BaseColumn(i) = SQLitePCL.raw.sqlite3_column_origin_name(stmt, i).utf8_to_string()
                End If
            Next
            stmt.Dispose()
        End If
        If S.BrowseTable Then
            For Each tbl In rs.BaseTable.Where(Function(x) x IsNot Nothing).Distinct().ToList()
                Using c = Cat.Conn.CreateCommand()
                    c.CommandText = "SELECT name, pk, type, (SELECT COUNT(*) FROM sqlite_master WHERE name = @t AND sql LIKE '%AUTOINCREMENT%') FROM pragma_table_info(@t)"
                    c.Parameters.AddWithValue("@t", tbl)
                    Using rd = c.ExecuteReader()
                        While rd.Read()
                            For i = 0 To n - 1
                                If tbl.Equals(rs.BaseTable(i)) AndAlso rd.GetString(0).Equals(rs.BaseColumn(i), StringComparison.OrdinalIgnoreCase) AndAlso rd.GetInt64(1) > 0 Then
                                    rs.IsKey(i) = True
                                    rs.IsIdentity(i) = rd.GetString(2) = "INTEGER" AndAlso rd.GetInt64(3) > 0
                                End If
                            Next
                        End While
                    End Using
                End Using
            Next
        End If
        Return r
    End Function

    Private Shared ReadOnly DateRx As New RegularExpressions.Regex("^\d{4}-\d{2}-\d{2}( \d{2}:\d{2}:\d{2}(\.\d+)?)?$")

    Private Shared Function Infer(rows As List(Of Object()), i As Integer) As ColType
        Dim kind As ColKind? = Nothing
        For Each row In rows
            Dim v = row(i)
            If v Is Nothing OrElse TypeOf v Is DBNull Then Continue For
            If TypeOf v Is Long Then
                Dim l = CLng(v)
                If l > Integer.MaxValue OrElse l < Integer.MinValue Then Return New ColType(ColKind.BigInt)
                If kind Is Nothing Then kind = ColKind.Int
            ElseIf TypeOf v Is Double Then
                kind = ColKind.Float
            ElseIf TypeOf v Is Byte() Then
                Return New ColType(ColKind.VarBinary)
            Else
                If Not DateRx.IsMatch(CStr(v)) Then Return New ColType(ColKind.NVarChar)
                If kind Is Nothing Then kind = ColKind.DateTime
            End If
        Next
        Return New ColType(If(kind, ColKind.Int))
    End Function

    ''' <summary>Types that CONVERT/CAST or a variable give to items of the select list.</summary>
    Private Function SelectHints(t As List(Of Tok)) As List(Of ColType)
        Dim r As New List(Of ColType)
        If t.Count = 0 OrElse Not t(0).IsWord("SELECT") Then Return r
        Dim a = 1
        If a < t.Count AndAlso t(a).IsWord("DISTINCT", "ALL") Then a += 1
        If a < t.Count AndAlso t(a).IsWord("TOP") Then
            a += 1
            If a < t.Count AndAlso t(a).Kind = TK.LParen Then a = Translator.Match(t, a) + 1 Else a += 1
        End If
        Dim e = FindTop(t, a, "FROM", "WHERE", "ORDER", "GROUP", "UNION", "INTO")
        For Each it In Translator.SplitArgs(t, a, e)
            Dim ct As ColType = Nothing
            If it.Count > 0 Then
                Dim f = it(0)
                If f.IsWord("CONVERT", "CAST") AndAlso it.Count > 1 AndAlso it(1).Kind = TK.LParen Then
                    Dim m = Translator.Match(it, 1)
                    If f.IsWord("CONVERT") Then
                        ct = ColType.FromDeclared(String.Join("", it.Skip(2).TakeWhile(Function(x) x.Kind <> TK.Comma).Select(Function(x) x.Text)))
                    Else
                        Dim k = it.FindLastIndex(m, m - 1, Function(x) x.IsWord("AS"))
                        If k > 0 Then ct = ColType.FromDeclared(String.Join("", it.Skip(k + 1).Take(m - k - 1).Select(Function(x) x.Text)))
                    End If
                ElseIf f.Kind = TK.Var AndAlso Not f.Text.StartsWith("@@") AndAlso Vars.ContainsKey(f.Text) Then
                    ct = Vars(f.Text).Type
                End If
            End If
            r.Add(ct)
        Next
        Return r
    End Function

    ' ---------------- DML ----------------

    Private Sub ExecDml(t As List(Of Tok))
        Dim k = t(0).Text.ToUpperInvariant()
        Dim cmd = If(k = "INSERT", &HC3, If(k = "UPDATE", &HC5, &HC4))
        Dim q = New List(Of Tok)(t)
        If k = "TRUNCATE" Then
            q = New List(Of Tok) From {New Tok(TK.Word, "DELETE"), New Tok(TK.Word, "FROM")}
            q.AddRange(t.Skip(2))
        ElseIf k = "DELETE" AndAlso t.Count > 1 AndAlso Not t(1).IsWord("FROM") Then
            q.Insert(1, New Tok(TK.Word, "FROM"))
        ElseIf k = "INSERT" AndAlso t.Count > 1 AndAlso Not t(1).IsWord("INTO") Then
            q.Insert(1, New Tok(TK.Word, "INTO"))
        End If
        If S.FmtOnly Then Return
        If k = "INSERT" Then DateValues(q)
        Using c = Cat.Conn.CreateCommand()
            c.CommandText = Translate(q)
            Bind(c, q)
            Dim n = c.ExecuteNonQuery()
            If Not S.NoCount Then Done(cmd, n, True)
        End Using
    End Sub

    ''' <summary>INSERT INTO t (cols) VALUES (...): a string given for a datetime column takes the form datetimes are stored in.</summary>
    Private Sub DateValues(q As List(Of Tok))
        Dim lp = q.FindIndex(Function(x) x.Kind = TK.LParen)
        Dim v = q.FindIndex(Function(x) x.IsWord("VALUES"))
        If lp < 0 OrElse v < lp Then Return
        Dim cols = Translator.SplitArgs(q, lp + 1, Translator.Match(q, lp))
        Dim p = v + 1
        While p < q.Count AndAlso q(p).Kind = TK.LParen
            Dim e = Translator.Match(q, p)
            Dim items = Translator.SplitArgs(q, p + 1, e)
            Dim at = p + 1
            For j = 0 To items.Count - 1
                If j < cols.Count AndAlso items(j).Count = 1 AndAlso items(j)(0).Kind = TK.Str AndAlso cols(j).Count = 1 AndAlso Cat.IsDateColumn(cols(j)(0).Text) Then
                    q(at) = New Tok(TK.Str, Translator.DateLiteral(items(j)(0).Text))
                End If
                at += items(j).Count + 1
            Next
            p = e + 1
            If p < q.Count AndAlso q(p).Kind = TK.Comma Then p += 1
        End While
    End Sub

    ' ---------------- SET / DECLARE ----------------

    Private Sub ExecSet(t As List(Of Tok))
        If t.Count > 1 AndAlso t(1).Kind = TK.Var Then
            Dim v = GetVar(t(1).Text)
            Dim op = t(2).Text
            Dim val = EvalToks(t.GetRange(3, t.Count - 3))
            If op = "+=" OrElse op = "-=" Then
                Dim cur = v.Value
                Dim isN As Boolean = cur Is Nothing OrElse TypeOf cur Is DBNull OrElse TypeOf val Is DBNull
                If isN Then
                    val = DBNull.Value
                ElseIf TypeOf cur Is String AndAlso op = "+=" Then
                    val = CStr(cur) & ToStr(val)
                Else
                    val = If(op = "+=", ToDbl(cur, isN) + ToDbl(val, isN), ToDbl(cur, isN) - ToDbl(val, isN))
                End If
            End If
            v.Value = Coerce(val, v.Type)
            Return
        End If
        If t.Count < 2 Then Return
        Dim opt = t(1).Text.ToUpperInvariant()
        Dim onOff = t(t.Count - 1).IsWord("ON")
        Select Case opt
            Case "NOCOUNT" : S.NoCount = onOff
            Case "FMTONLY" : S.FmtOnly = onOff
            Case "NO_BROWSETABLE" : S.BrowseTable = onOff
        End Select
    End Sub

    Private Sub ExecDeclare(t As List(Of Tok))
        For Each it In Translator.SplitArgs(t, 1, t.Count)
            If it.Count = 0 Then Continue For
            Dim name = it(0).Text
            Dim p = 1
            If p < it.Count AndAlso it(p).IsWord("AS") Then p += 1
            ' SQL Server accepts DECLARE @t TABLE (...) and DECLARE c CURSOR, but here both end
            ' the batch with error 2812.
            If p < it.Count AndAlso it(p).IsWord("TABLE", "CURSOR") Then Throw New SqlError(2812, "The SQL Server stand-in does not keep table variables or cursors (" & name & ").")
            Dim eq = it.FindIndex(p, Function(x) x.Kind = TK.Op AndAlso x.Text = "=")
            Dim typeToks = it.GetRange(p, If(eq < 0, it.Count, eq) - p)
            Dim ct = ColType.FromDeclared(String.Join("", typeToks.Select(Function(x) x.Text)))
            Dim v As New Variable With {.Type = ct}
            Vars(name) = v
            If eq >= 0 Then v.Value = Coerce(EvalToks(it.GetRange(eq + 1, it.Count - eq - 1)), ct)
        Next
    End Sub

    ' ---------------- EXEC ----------------

    Private Sub ExecExec(t As List(Of Tok))
        Dim p = 1
        If p < t.Count AndAlso t(p).Kind = TK.LParen Then
            Dim e = Translator.Match(t, p)
            Dim sql = ToStr(EvalToks(t.GetRange(p + 1, e - p - 1)))
            Dim sub1 As New Executor(S, Out, InProc)
            sub1.Run(Parser.ParseBatch(sql))
            Return
        End If
        Dim rcVar As String = Nothing
        If p + 1 < t.Count AndAlso t(p).Kind = TK.Var AndAlso t(p + 1).Text = "=" Then
            rcVar = t(p).Text : p += 2
        End If
        Dim name = ""
        While p < t.Count AndAlso (t(p).Kind = TK.Word OrElse t(p).Kind = TK.Ident)
            name = t(p).Text : p += 1
            If p < t.Count AndAlso t(p).Kind = TK.Dot Then p += 1 Else Exit While
        End While
        Dim args As New List(Of ProcArg)
        Dim outTargets As New List(Of String)
        For Each a In Translator.SplitArgs(t, p, t.Count)
            If a.Count = 0 Then Continue For
            Dim pa As New ProcArg
            Dim vt = a
            If a.Count > 2 AndAlso a(0).Kind = TK.Var AndAlso a(1).Text = "=" Then
                pa.Name = a(0).Text : vt = a.GetRange(2, a.Count - 2)
            End If
            If vt.Count > 1 AndAlso vt(vt.Count - 1).IsWord("OUTPUT", "OUT") Then
                pa.IsOutput = True : vt = vt.GetRange(0, vt.Count - 1)
            End If
            If vt.Count = 1 AndAlso vt(0).IsWord("DEFAULT") Then
                pa.IsDefault = True
            ElseIf vt.Count = 1 AndAlso vt(0).Kind = TK.Word AndAlso Not vt(0).IsWord("NULL") Then
                pa.Value = vt(0).Text
            Else
                pa.Value = EvalToks(vt)
            End If
            outTargets.Add(If(pa.IsOutput AndAlso vt.Count = 1 AndAlso vt(0).Kind = TK.Var, vt(0).Text, Nothing))
            args.Add(pa)
        Next
        Dim rc = CallProc(name, args)
        For i = 0 To args.Count - 1
            If outTargets(i) IsNot Nothing Then
                Dim v = GetVar(outTargets(i))
                v.Value = Coerce(args(i).OutValue, v.Type)
            End If
        Next
        If rcVar IsNot Nothing Then GetVar(rcVar).Value = CLng(rc)
    End Sub

    ''' <summary>Runs a stored procedure (or sp_executesql); OUTPUT arguments get OutValue. Returns the RETURN value.</summary>
    Public Function CallProc(name As String, args As List(Of ProcArg)) As Integer
        If name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
            Return ExecuteSql(args)
        End If
        Dim def = Ddl.GetProc(Cat, name)
        If def Is Nothing AndAlso (name.Equals("sp_attach_db", StringComparison.OrdinalIgnoreCase) OrElse name.Equals("sp_detach_db", StringComparison.OrdinalIgnoreCase)) Then
            ' sp_attach_db @dbname, @filename1 [, ...]: the first file is the catalog's; sp_detach_db @dbname [, @skipchecks, ...]
            Dim db = ToStr(If(args.FirstOrDefault(Function(a) "@dbname".Equals(a.Name, StringComparison.OrdinalIgnoreCase)), args(0)).Value)
            If name.EndsWith("attach_db", StringComparison.OrdinalIgnoreCase) Then
                Catalog.Attach(db, ToStr(If(args.FirstOrDefault(Function(a) "@filename1".Equals(a.Name, StringComparison.OrdinalIgnoreCase)), args(1)).Value))
            Else
                Catalog.Detach(db)
            End If
            Return 0
        End If
        If def Is Nothing Then
            ' These system procedures return 0 and change nothing here, whereas SQL Server adds
            ' role members and logins, refreshes view metadata, marks objects for recompilation
            ' and updates statistics.
            If name.StartsWith("sp_", StringComparison.OrdinalIgnoreCase) AndAlso {"sp_addsrvrolemember", "sp_addrolemember", "sp_grantlogin", "sp_refreshview", "sp_recompile", "sp_updatestats"}.Contains(name.ToLowerInvariant()) Then Return 0
            Throw New SqlError(2812, "Could not find stored procedure '" & name & "'.")
        End If
        Dim ex As New Executor(S, Out, True) With {.ProcName = def.Name}
        Dim bound(def.Params.Count - 1) As ProcArg
        Dim pos = 0
        For Each a In args
            Dim k As Integer
            If a.Name IsNot Nothing Then
                k = def.Params.FindIndex(Function(x) x.Name.Equals(a.Name, StringComparison.OrdinalIgnoreCase))
                If k < 0 Then Throw New SqlError(8145, a.Name & " is not a parameter for procedure " & def.Name & ".")
            Else
                k = pos : pos += 1
                If k >= def.Params.Count Then Throw New SqlError(8144, "Procedure or function " & def.Name & " has too many arguments specified.")
            End If
            bound(k) = a
        Next
        Dim saveNoCount = S.NoCount
        For i = 0 To def.Params.Count - 1
            Dim pd = def.Params(i)
            Dim a = bound(i)
            Dim v As New Variable With {.Type = pd.Type}
            If a Is Nothing OrElse a.IsDefault Then
                If pd.DefaultToks Is Nothing Then Throw New SqlError(201, "Procedure or function '" & def.Name & "' expects parameter '" & pd.Name & "', which was not supplied.")
                v.Value = Coerce(ex.EvalToks(pd.DefaultToks), pd.Type)
            Else
                v.Value = Coerce(a.Value, pd.Type)
            End If
            ex.Vars(pd.Name) = v
        Next
        Dim rc As Integer
        Try
            rc = ex.Run(def.Body)
        Finally
            S.NoCount = saveNoCount
        End Try
        For i = 0 To def.Params.Count - 1
            If bound(i) IsNot Nothing AndAlso bound(i).IsOutput Then bound(i).OutValue = ex.Vars(def.Params(i).Name).Value
        Next
        Return rc
    End Function

    ''' <summary>sp_executesql @stmt, @params, @p1 = ..., ...</summary>
    Private Function ExecuteSql(args As List(Of ProcArg)) As Integer
        If args.Count = 0 Then Return 0
        Dim sql = ToStr(args(0).Value)
        Dim ex As New Executor(S, Out, True)
        If args.Count > 1 AndAlso Not TypeOf args(1).Value Is DBNull Then
            Dim decl = Tokenize(ToStr(args(1).Value))
            Dim defs = Translator.SplitArgs(decl, 0, decl.Count)
            Dim pos = 0
            For Each d In defs
                If d.Count = 0 Then Continue For
                Dim pname = d(0).Text
                Dim isOut = d(d.Count - 1).IsWord("OUTPUT", "OUT")
                Dim typeToks = d.Skip(1).Take(d.Count - 1 - If(isOut, 1, 0)).Where(Function(x) Not x.IsWord("AS"))
                Dim ct = ColType.FromDeclared(String.Join("", typeToks.Select(Function(x) x.Text)))
                Dim a = args.Skip(2).FirstOrDefault(Function(x) x.Name IsNot Nothing AndAlso x.Name.Equals(pname, StringComparison.OrdinalIgnoreCase))
                If a Is Nothing AndAlso args.Count > 2 + pos AndAlso args(2 + pos).Name Is Nothing Then a = args(2 + pos)
                pos += 1
                ex.Vars(pname) = New Variable With {.Type = ct, .Value = If(a Is Nothing, DBNull.Value, Coerce(a.Value, ct))}
            Next
        End If
        ' SET options changed inside the statement (as SqlClient's FillSchema sends them) end with it, as SQL Server's do
        Dim saved = (S.NoCount, S.FmtOnly, S.BrowseTable)
        Dim rc As Integer
        Try
            rc = ex.Run(Parser.ParseBatch(sql))
        Finally
            S.NoCount = saved.NoCount : S.FmtOnly = saved.FmtOnly : S.BrowseTable = saved.BrowseTable
        End Try
        For Each a In args.Skip(2)
            If a.IsOutput AndAlso a.Name IsNot Nothing AndAlso ex.Vars.ContainsKey(a.Name) Then a.OutValue = ex.Vars(a.Name).Value
        Next
        Return rc
    End Function
End Class
