' Stands in for Microsoft SQL Server: catalogs (one SQLite file each), sessions, transactions and the T-SQL executor.
Imports System.IO
Imports System.Threading
Imports Microsoft.Data.Sqlite

''' <summary>One database (catalog): a SQLite file shared by every session through one connection.</summary>
Public Class Catalog
    Public Shared Folder As String = "."
    Private Shared ReadOnly All As New Dictionary(Of String, Catalog)(StringComparer.OrdinalIgnoreCase)
    Private Shared RowVer As Long = Date.UtcNow.Ticks

    Public ReadOnly Name As String
    Public ReadOnly Conn As SqliteConnection
    Public ReadOnly Gate As New Object
    Public ReadOnly Procs As New Dictionary(Of String, ProcDef)(StringComparer.OrdinalIgnoreCase)
    ''' <summary>The session whose request runs now (requests run one at a time under Gate).</summary>
    Public Active As Session
    Private Undoing As Boolean
    Private UndoTriggersDirty As Boolean = True
    Private _textCols As HashSet(Of String)
    Private _dateCols As HashSet(Of String)

    ''' <summary>Catalogs whose file lies outside the data folder (sp_attach_db, RESTORE ... WITH MOVE): name and file, kept in attached.txt.</summary>
    Private Shared _attached As Dictionary(Of String, String)
    Private Shared ReadOnly OfflineNames As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

    Public Shared Function Open(name As String) As Catalog
        If String.IsNullOrWhiteSpace(name) Then name = "master"
        SyncLock All
            Dim c As Catalog = Nothing
            If Not All.TryGetValue(name, c) Then
                If OfflineNames.Contains(name) Then Throw New SqlError(942, "Database '" & name & "' cannot be opened because it is offline.")
                c = New Catalog(name)
                All(name) = c
            End If
            Return c
        End SyncLock
    End Function

    ''' <summary>True when the catalog has been created (CREATE DATABASE or RESTORE DATABASE); master always is.</summary>
    Public Shared Function Exists(name As String) As Boolean
        If String.IsNullOrWhiteSpace(name) OrElse name.Equals("master", StringComparison.OrdinalIgnoreCase) Then Return True
        SyncLock All
            If All.ContainsKey(name) Then Return True
        End SyncLock
        Return File.Exists(FileOf(name))
    End Function

    Private Shared ReadOnly Property Attached As Dictionary(Of String, String)
        Get
            If _attached Is Nothing Then
                _attached = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                Dim list = Path.Combine(Folder, "attached.txt")
                If File.Exists(list) Then
                    For Each line In File.ReadAllLines(list)
                        Dim tab = line.IndexOf(vbTab)
                        If tab > 0 Then _attached(line.Substring(0, tab)) = line.Substring(tab + 1)
                    Next
                End If
            End If
            Return _attached
        End Get
    End Property

    Private Shared Sub SaveAttached()
        File.WriteAllLines(Path.Combine(Folder, "attached.txt"), Attached.Select(Function(kv) kv.Key & vbTab & kv.Value))
    End Sub

    Public Shared Function FileOf(name As String) As String
        SyncLock All
            Dim f As String = Nothing
            If Attached.TryGetValue(name, f) Then Return f
        End SyncLock
        Dim safe = String.Concat(name.Select(Function(ch) If(Char.IsLetterOrDigit(ch) OrElse ch = "_"c OrElse ch = "-"c, ch, "_"c)))
        Return Path.Combine(Folder, safe.ToLowerInvariant() & ".db")
    End Function

    ''' <summary>The program's working folder when the start step names it, else Nothing.</summary>
    Public Shared ProgramFolder As String

    ''' <summary>A Windows path as the program gives it, as the place the program reaches with it: with ProgramFolder set, where
    ''' Mono 6.8 under MONO_IOMAP=all opens it for the program's FileStreams (C:\x\y.bak is C:/x/y.bak below the working folder);
    ''' else no drive letter, forward slashes.</summary>
    Public Shared Function LocalPath(file As String) As String
        If ProgramFolder IsNot Nothing Then Return Path.Combine(ProgramFolder, file.Replace("\"c, "/"c))
        If file.Length > 1 AndAlso file(1) = ":"c Then file = file.Substring(2)
        Return file.Replace("\"c, "/"c)
    End Function

    ''' <summary>Every catalog the server knows (master first), with its state: sys.databases.</summary>
    Public Shared Function ListAll() As List(Of (Name As String, Online As Boolean))
        Dim names As New List(Of String) From {"master"}
        SyncLock All
            names.AddRange(All.Keys)
            names.AddRange(Attached.Keys)
            names.AddRange(OfflineNames)
        End SyncLock
        For Each f In Directory.GetFiles(Folder, "*.db")
            names.Add(Path.GetFileNameWithoutExtension(f))
        Next
        Dim r As New List(Of (Name As String, Online As Boolean))
        For Each n In names.Distinct(StringComparer.OrdinalIgnoreCase)
            r.Add((n, Not OfflineNames.Contains(n)))
        Next
        Return r
    End Function

    ''' <summary>DB_ID: the catalog's place in ListAll (master is 1), or NULL.</summary>
    Public Shared Function IdOf(name As String) As Object
        ' SQL Server keeps each database_id fixed and gives tempdb, model and msdb ids 2 to 4.
        ' Here the id is the catalog's position in ListAll, which holds only master and the
        ' catalogs found, so ids after 1 can shift as catalogs are created, dropped or attached.
        Dim k = ListAll().FindIndex(Function(x) x.Name.Equals(name.Trim("["c, "]"c), StringComparison.OrdinalIgnoreCase))
        If k < 0 Then Return Nothing
        Return CLng(k + 1)
    End Function

    ''' <summary>Closes a catalog's file; its sessions fail from then on, as under ROLLBACK IMMEDIATE.</summary>
    Private Shared Sub CloseCat(name As String)
        Dim c As Catalog = Nothing
        SyncLock All
            If Not All.TryGetValue(name, c) Then Return
            All.Remove(name)
        End SyncLock
        SyncLock c.Gate
            c.Conn.Close()
        End SyncLock
    End Sub

    Private Shared Sub MustExist(name As String)
        If Not Exists(name) AndAlso Not OfflineNames.Contains(name) Then Throw New SqlError(3701, "Cannot find the database '" & name & "', because it does not exist or you do not have permission.")
    End Sub

    ''' <summary>sp_attach_db: the catalog of that name is the SQLite file at that place.</summary>
    Public Shared Sub Attach(name As String, file As String)
        If Exists(name) Then Throw New SqlError(1801, "Database '" & name & "' already exists. Choose a different database name.")
        file = Path.GetFullPath(LocalPath(file))
        If Not IO.File.Exists(file) Then Throw New SqlError(5120, "Unable to open the physical file """ & file & """. Operating system error 2: ""2(The system cannot find the file specified.)"".")
        SyncLock All
            Attached(name) = file
            SaveAttached()
        End SyncLock
    End Sub

    ''' <summary>sp_detach_db: the server forgets the catalog; its file stays (one in the data folder is renamed to .mdf).</summary>
    Public Shared Sub Detach(name As String)
        MustExist(name)
        CloseCat(name)
        SyncLock All
            OfflineNames.Remove(name)
            If Attached.Remove(name) Then
                SaveAttached()
            ElseIf File.Exists(FileOf(name)) Then
                File.Move(FileOf(name), Path.ChangeExtension(FileOf(name), ".mdf"), True)
            End If
        End SyncLock
    End Sub

    ''' <summary>ALTER DATABASE ... SET OFFLINE / ONLINE.</summary>
    Public Shared Sub SetOffline(name As String, offline As Boolean)
        MustExist(name)
        If offline Then CloseCat(name)
        SyncLock All
            If offline Then OfflineNames.Add(name) Else OfflineNames.Remove(name)
        End SyncLock
    End Sub

    ''' <summary>DROP DATABASE: closes the catalog and deletes its file.</summary>
    Public Shared Sub Drop(name As String)
        MustExist(name)
        ' SQL Server refuses DROP DATABASE with error 3702 while another session uses the
        ' database. This code closes the shared connection anyway, and those sessions fail from
        ' then on.
        CloseCat(name)
        Dim file = FileOf(name)
        SyncLock All
            OfflineNames.Remove(name)
            If Attached.Remove(name) Then SaveAttached()
        End SyncLock
        For Each f In {file, file & "-wal", file & "-shm"}
            If IO.File.Exists(f) Then IO.File.Delete(f)
        Next
    End Sub

    ''' <summary>RESTORE DATABASE: the catalog's file becomes a copy of the backup, at the MOVE place when one is given.</summary>
    Public Shared Sub Restore(name As String, backup As String, moveTo As String)
        backup = LocalPath(backup)
        If Not File.Exists(backup) Then Throw New SqlError(3201, "Cannot open backup device '" & backup & "'. Operating system error 2(The system cannot find the file specified.).")
        ' restored in place the catalog stays open for its sessions; moved, it is reopened at its new file
        If moveTo IsNot Nothing OrElse OfflineNames.Contains(name) Then CloseCat(name)
        SyncLock All
            OfflineNames.Remove(name)
            If moveTo IsNot Nothing Then
                moveTo = Path.GetFullPath(LocalPath(moveTo))
                Directory.CreateDirectory(Path.GetDirectoryName(moveTo))
                Attached(name) = moveTo
                SaveAttached()
            End If
        End SyncLock
        Dim target = Open(name)
        SyncLock target.Gate
            Using src As New SqliteConnection("Data Source=" & backup & ";Mode=ReadOnly;Pooling=False")
                src.Open()
                src.BackupDatabase(target.Conn)
            End Using
            SyncLock target.Procs
                target.Procs.Clear()
            End SyncLock
            target.SchemaChanged()
        End SyncLock
    End Sub

    ''' <summary>Fills this connection's sys.databases and sys.master_files from the server's catalogs.</summary>
    Public Sub FillServerViews()
        Exec("CREATE TEMP TABLE IF NOT EXISTS sys_databases(database_id INTEGER, name TEXT COLLATE NOCASE, state INTEGER, state_desc TEXT)")
        Exec("CREATE TEMP TABLE IF NOT EXISTS sys_master_files(database_id INTEGER, file_id INTEGER, type INTEGER, type_desc TEXT, name TEXT COLLATE NOCASE, physical_name TEXT COLLATE NOCASE, state_desc TEXT)")
        Exec("DELETE FROM temp.sys_databases")
        Exec("DELETE FROM temp.sys_master_files")
        Dim all = ListAll()
        For i = 0 To all.Count - 1
            Using c = Conn.CreateCommand()
                c.CommandText = "INSERT INTO temp.sys_databases VALUES (@id, @n, @s, @sd); INSERT INTO temp.sys_master_files VALUES (@id, 1, 0, 'ROWS', @n || '_Data', @f, @sd)"
                c.Parameters.AddWithValue("@id", i + 1)
                c.Parameters.AddWithValue("@n", all(i).Name)
                c.Parameters.AddWithValue("@s", If(all(i).Online, 0, 6))
                c.Parameters.AddWithValue("@sd", If(all(i).Online, "ONLINE", "OFFLINE"))
                c.Parameters.AddWithValue("@f", FileOf(all(i).Name))
                c.ExecuteNonQuery()
            End Using
        Next
    End Sub

    Private Sub New(name As String)
        Me.Name = name
        Dim file = FileOf(name)
        Conn = New SqliteConnection("Data Source=" & file & ";Pooling=False")
        Conn.Open()
        RegisterFunctions(Conn)
        Conn.CreateFunction("db_id", Function(n As String) IdOf(If(n, Me.Name)), False)
        Conn.CreateFunction("__txn", Function() If(Active IsNot Nothing AndAlso Active.TranDepth > 0, Active.TranId, 0L), False)
        Conn.CreateFunction("__undoing", Function() If(Undoing, 1L, 0L), False)
        Exec("PRAGMA journal_mode=WAL")
        Exec("PRAGMA busy_timeout=10000")
        Exec("PRAGMA synchronous=NORMAL")
        Exec("CREATE TABLE IF NOT EXISTS __procs(name TEXT PRIMARY KEY COLLATE NOCASE, body TEXT)")
        Exec("CREATE TEMP VIEW sys_objects AS SELECT rowid AS id, rowid AS object_id, name COLLATE NOCASE AS name, " &
             "CASE type WHEN 'table' THEN 'U' WHEN 'view' THEN 'V' WHEN 'index' THEN 'IX' WHEN 'trigger' THEN 'TR' ELSE type END AS type, " &
             "CASE type WHEN 'table' THEN 'U' WHEN 'view' THEN 'V' WHEN 'index' THEN 'IX' WHEN 'trigger' THEN 'TR' ELSE type END AS xtype " &
             "FROM main.sqlite_master WHERE name NOT LIKE 'sqlite%' UNION ALL SELECT 1000000 + rowid, 1000000 + rowid, name, 'P', 'P' FROM main.__procs")
        Exec("CREATE TEMP VIEW sys_tables AS SELECT * FROM sys_objects WHERE type = 'U'")
        Exec("CREATE TEMP VIEW sys_views AS SELECT * FROM sys_objects WHERE type = 'V'")
        Exec("CREATE TEMP VIEW sys_procedures AS SELECT * FROM sys_objects WHERE type = 'P'")
        Exec("CREATE TEMP VIEW INFORMATION_SCHEMA_TABLES AS SELECT 'dbo' AS TABLE_SCHEMA, name COLLATE NOCASE AS TABLE_NAME, " &
             "CASE type WHEN 'table' THEN 'BASE TABLE' ELSE 'VIEW' END AS TABLE_TYPE FROM main.sqlite_master WHERE type IN ('table','view') AND name NOT LIKE 'sqlite%' AND name NOT LIKE '\_\_%' ESCAPE '\'")
        Exec("CREATE TEMP VIEW INFORMATION_SCHEMA_COLUMNS AS SELECT 'dbo' AS TABLE_SCHEMA, m.name COLLATE NOCASE AS TABLE_NAME, p.name COLLATE NOCASE AS COLUMN_NAME, " &
             "p.type AS DATA_TYPE, p.cid + 1 AS ORDINAL_POSITION, CASE p.""notnull"" WHEN 1 THEN 'NO' ELSE 'YES' END AS IS_NULLABLE " &
             "FROM main.sqlite_master m JOIN pragma_table_info(m.name) p WHERE m.type IN ('table','view') AND m.name NOT LIKE 'sqlite%'")
        Exec("CREATE TEMP VIEW INFORMATION_SCHEMA_ROUTINES AS SELECT 'dbo' AS ROUTINE_SCHEMA, name AS ROUTINE_NAME, 'PROCEDURE' AS ROUTINE_TYPE FROM main.__procs")
    End Sub

    Public Sub Exec(sql As String)
        Using c = Conn.CreateCommand()
            c.CommandText = sql
            c.ExecuteNonQuery()
        End Using
    End Sub

    Public Sub SchemaChanged()
        _textCols = Nothing
        _dateCols = Nothing
        UndoTriggersDirty = True
        If Active IsNot Nothing AndAlso Active.TranDepth > 0 Then EnsureUndoTriggers()
    End Sub

    ' A transaction's writes go straight to the shared connection (so other sessions never wait on it); triggers
    ' log the statements that undo them, per transaction, and ROLLBACK runs those statements in reverse order.

    Public Sub EnsureUndoTriggers()
        If Not UndoTriggersDirty Then Return
        UndoTriggersDirty = False
        Exec("CREATE TEMP TABLE IF NOT EXISTS __undo(seq INTEGER PRIMARY KEY AUTOINCREMENT, txn INTEGER, stmt TEXT)")
        Dim old As New List(Of String)
        Dim tables As New List(Of String)
        Using c = Conn.CreateCommand()
            c.CommandText = "SELECT name FROM temp.sqlite_master WHERE type = 'trigger' AND name LIKE '\_\_u\_%' ESCAPE '\'"
            Using r = c.ExecuteReader()
                While r.Read() : old.Add(r.GetString(0)) : End While
            End Using
            c.CommandText = "SELECT name FROM main.sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite%' AND name NOT LIKE '\_\_%' ESCAPE '\'"
            Using r = c.ExecuteReader()
                While r.Read() : tables.Add(r.GetString(0)) : End While
            End Using
        End Using
        For Each t In old
            Exec("DROP TRIGGER IF EXISTS temp." & Translator.Quote(t))
        Next
        For Each t In tables
            Dim cols As New List(Of String)
            Using c = Conn.CreateCommand()
                c.CommandText = "SELECT name FROM pragma_table_info(@t)"
                c.Parameters.AddWithValue("@t", t)
                Using r = c.ExecuteReader()
                    While r.Read() : cols.Add(r.GetString(0)) : End While
                End Using
            End Using
            Dim qt = Translator.Quote(t)
            Dim lit = Function(sql As String) "'" & sql.Replace("'", "''") & "'"
            Dim head = "CREATE TEMP TRIGGER " & Translator.Quote("__u_{0}_" & t) & " AFTER {1} ON main." & qt & " WHEN __txn() > 0 BEGIN INSERT INTO __undo(txn, stmt) VALUES (__txn(), "
            Exec(String.Format(head, "i", "INSERT") & lit("DELETE FROM " & qt & " WHERE rowid = ") & " || NEW.rowid); END")
            Dim sets = String.Join(" || ',' || ", cols.Select(Function(c) lit(Translator.Quote(c) & " = ") & " || quote(OLD." & Translator.Quote(c) & ")"))
            Exec(String.Format(head, "u", "UPDATE") & lit("UPDATE " & qt & " SET ") & " || " & sets & " || " & lit(" WHERE rowid = ") & " || OLD.rowid); END")
            Dim vals = String.Join(" || ',' || ", cols.Select(Function(c) "quote(OLD." & Translator.Quote(c) & ")"))
            Exec(String.Format(head, "d", "DELETE") & lit("INSERT INTO " & qt & " (rowid, " & String.Join(", ", cols.Select(Function(c) Translator.Quote(c))) & ") VALUES (") & " || OLD.rowid || ',' || " & vals & " || ')'); END")
        Next
    End Sub

    Public Sub ForgetUndo(txn As Long)
        If Not TempTableExists("__undo") Then Return
        Using c = Conn.CreateCommand()
            c.CommandText = "DELETE FROM temp.__undo WHERE txn = @t"
            c.Parameters.AddWithValue("@t", txn)
            c.ExecuteNonQuery()
        End Using
    End Sub

    Public Sub Undo(txn As Long)
        If Not TempTableExists("__undo") Then Return
        Dim stmts As New List(Of String)
        Using c = Conn.CreateCommand()
            c.CommandText = "SELECT stmt FROM temp.__undo WHERE txn = @t ORDER BY seq DESC"
            c.Parameters.AddWithValue("@t", txn)
            Using r = c.ExecuteReader()
                While r.Read() : stmts.Add(r.GetString(0)) : End While
            End Using
        End Using
        Dim saved = Active
        Active = Nothing
        Undoing = True
        Try
            For Each st In stmts
                Exec(st)
            Next
        Finally
            Undoing = False
            Active = saved
        End Try
        ForgetUndo(txn)
    End Sub

    Private Function TempTableExists(name As String) As Boolean
        Using c = Conn.CreateCommand()
            c.CommandText = "SELECT COUNT(*) FROM temp.sqlite_master WHERE name = @n"
            c.Parameters.AddWithValue("@n", name)
            Return Convert.ToInt64(c.ExecuteScalar()) > 0
        End Using
    End Function

    ''' <summary>True when a column of that name is declared as text in some table and as nothing else anywhere.</summary>
    Public Function IsTextColumn(col As String) As Boolean
        If _textCols Is Nothing Then
            Dim txt As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Dim dates As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Dim other As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Using c = Conn.CreateCommand()
                c.CommandText = "SELECT p.name, p.type FROM main.sqlite_master m JOIN pragma_table_info(m.name) p WHERE m.type = 'table'"
                Using r = c.ExecuteReader()
                    While r.Read()
                        Dim ct = ColType.FromDeclared(r.GetString(1))
                        If ct IsNot Nothing AndAlso ct.Kind = ColKind.NVarChar Then
                            txt.Add(r.GetString(0))
                        ElseIf ct IsNot Nothing AndAlso ct.Kind = ColKind.DateTime Then
                            dates.Add(r.GetString(0))
                        Else
                            other.Add(r.GetString(0))
                        End If
                    End While
                End Using
            End Using
            _dateCols = New HashSet(Of String)(dates.Except(txt).Except(other), StringComparer.OrdinalIgnoreCase)
            txt.ExceptWith(other)
            txt.ExceptWith(dates)
            _textCols = txt
        End If
        Return _textCols.Contains(col)
    End Function

    ''' <summary>True when a column of that name is declared as datetime in some table and as nothing else anywhere.</summary>
    Public Function IsDateColumn(col As String) As Boolean
        If _dateCols Is Nothing Then IsTextColumn(col)
        Return _dateCols.Contains(col)
    End Function

    Private Shared Sub RegisterFunctions(c As SqliteConnection)
        ' This gives text in the DateFormat layout, not a datetime value as SQL Server's GETDATE
        ' does, so date arithmetic and comparisons act on strings unless the other date functions
        ' here parse them.
        c.CreateFunction("getdate", Function() Date.Now.ToString(DateFormat, Inv), False)
        ' This gives the same text as getdate. SQL Server's SYSDATETIME returns datetime2, a
        ' different type from GETDATE's datetime.
        c.CreateFunction("sysdatetime", Function() Date.Now.ToString(DateFormat, Inv), False)
        c.CreateFunction("getutcdate", Function() Date.UtcNow.ToString(DateFormat, Inv), False)
        c.CreateFunction("newid", Function() Guid.NewGuid().ToString().ToUpperInvariant(), False)
        c.CreateFunction("__rowver", Function()
                                         Dim a = BitConverter.GetBytes(Interlocked.Increment(RowVer))
                                         Array.Reverse(a)
                                         Return a
                                     End Function, False)
        c.CreateFunction("__objname", Function(v As Object)
                                          If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
                                          Dim s = CStr(v).Trim()
                                          Dim parts = s.Split("."c)
                                          Return parts(parts.Length - 1).Trim("["c, "]"c, """"c)
                                      End Function)
        c.CreateFunction("len", Function(v As Object) As Object
                                    If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
                                    Return CLng(ToStr(v).TrimEnd(" "c).Length)
                                End Function)
        c.CreateFunction("datalength", Function(v As Object) As Object
                                           If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
                                           If TypeOf v Is Byte() Then Return CLng(CType(v, Byte()).Length)
                                           ' Every non-binary value counts two bytes per character
                                           ' of its text. SQL Server counts one byte per character
                                           ' for varchar and the storage size for numbers, so
                                           ' DATALENGTH of an int is 4 there but 2 here for the
                                           ' value 7.
                                           Return CLng(ToStr(v).Length * 2)
                                       End Function)
        c.CreateFunction("charindex", Function(f As Object, s As Object) As Object
                                          If f Is Nothing OrElse s Is Nothing OrElse TypeOf f Is DBNull OrElse TypeOf s Is DBNull Then Return Nothing
                                          ' The search always ignores case, whatever the
                                          ' collation. There is no third start_location argument
                                          ' as in SQL Server, so a three-argument CHARINDEX finds
                                          ' no function here.
                                          Return CLng(ToStr(s).IndexOf(ToStr(f), StringComparison.OrdinalIgnoreCase) + 1)
                                      End Function)
        c.CreateFunction("__left", Function(s As Object, n As Object) As Object
                                       If s Is Nothing OrElse TypeOf s Is DBNull Then Return Nothing
                                       Dim t = ToStr(s), k = CInt(Convert.ToInt64(n))
                                       ' A negative length gives an empty string here. SQL Server
                                       ' raises an invalid length parameter error for LEFT and
                                       ' RIGHT with a negative length.
                                       Return t.Substring(0, Math.Max(0, Math.Min(k, t.Length)))
                                   End Function)
        c.CreateFunction("__right", Function(s As Object, n As Object) As Object
                                        If s Is Nothing OrElse TypeOf s Is DBNull Then Return Nothing
                                        Dim t = ToStr(s), k = CInt(Convert.ToInt64(n))
                                        k = Math.Max(0, Math.Min(k, t.Length))
                                        Return t.Substring(t.Length - k)
                                    End Function)
        ' SQL Server returns NULL for a NULL or negative count in SPACE and REPLICATE. Here a NULL
        ' count fails in Convert.ToInt64, and a negative one throws from New String or
        ' Enumerable.Repeat.
        c.CreateFunction("space", Function(n As Object) New String(" "c, CInt(Convert.ToInt64(n))))
        c.CreateFunction("replicate", Function(s As Object, n As Object) String.Concat(Enumerable.Repeat(ToStr(s), CInt(Convert.ToInt64(n)))))
        ' The result is always a double. SQL Server's CEILING and FLOOR keep the argument's type,
        ' so CEILING of an int stays an int there.
        c.CreateFunction("ceiling", Function(v As Object) If(v Is Nothing OrElse TypeOf v Is DBNull, Nothing, CObj(Math.Ceiling(Convert.ToDouble(v)))))
        c.CreateFunction("floor", Function(v As Object) If(v Is Nothing OrElse TypeOf v Is DBNull, Nothing, CObj(Math.Floor(Convert.ToDouble(v)))))
        ' The result is always a double. SQL Server returns POWER in the type of its first
        ' argument, so POWER(2, 3) is the int 8 there.
        c.CreateFunction("power", Function(v As Object, p As Object) If(v Is Nothing OrElse TypeOf v Is DBNull, Nothing, CObj(Math.Pow(Convert.ToDouble(v), Convert.ToDouble(p)))))
        ' A negative argument gives NaN here, while SQL Server raises an invalid floating point
        ' operation error for SQRT of a negative number.
        c.CreateFunction("sqrt", Function(v As Object) If(v Is Nothing OrElse TypeOf v Is DBNull, Nothing, CObj(Math.Sqrt(Convert.ToDouble(v)))))
        c.CreateFunction("year", Function(v As Object) DatePartOf("year", v))
        c.CreateFunction("month", Function(v As Object) DatePartOf("month", v))
        c.CreateFunction("day", Function(v As Object) DatePartOf("day", v))
        c.CreateFunction("datepart", Function(p As Object, v As Object) DatePartOf(CStr(p), v))
        c.CreateFunction("datename", Function(p As Object, v As Object) As Object
                                         Dim r = DatePartOf(CStr(p), v)
                                         If r Is Nothing Then Return Nothing
                                         Dim n As Boolean = False
                                         If CStr(p).StartsWith("m") AndAlso CStr(p) <> "minute" AndAlso CStr(p) <> "mi" Then Return ToDate(v, n).ToString("MMMM", Inv)
                                         If CStr(p).StartsWith("dw") OrElse CStr(p) = "weekday" Then Return ToDate(v, n).ToString("dddd", Inv)
                                         Return ToStr(r)
                                     End Function)
        c.CreateFunction("dateadd", Function(p As Object, n As Object, v As Object) As Object
                                        If v Is Nothing OrElse TypeOf v Is DBNull OrElse n Is Nothing OrElse TypeOf n Is DBNull Then Return Nothing
                                        Dim isN As Boolean = False
                                        Dim d = ToDate(v, isN)
                                        ' CInt rounds half to even, so DATEADD(day, 2.5, d) adds 2
                                        ' and 3.5 adds 4. SQL Server truncates a fractional
                                        ' number, adding 2 and 3.
                                        Dim k = Convert.ToDouble(n, Inv)
                                        Select Case CStr(p)
                                            Case "year", "yy", "yyyy" : d = d.AddYears(CInt(k))
                                            Case "quarter", "qq", "q" : d = d.AddMonths(CInt(k) * 3)
                                            Case "month", "mm", "m" : d = d.AddMonths(CInt(k))
                                            Case "week", "wk", "ww" : d = d.AddDays(7 * CInt(k))
                                            Case "hour", "hh" : d = d.AddHours(CInt(k))
                                            Case "minute", "mi", "n" : d = d.AddMinutes(CInt(k))
                                            Case "second", "ss", "s" : d = d.AddSeconds(CInt(k))
                                            Case "millisecond", "ms" : d = d.AddMilliseconds(CInt(k))
                                            ' Any datepart not listed, including an unknown one,
                                            ' adds days. SQL Server raises an error for a datepart
                                            ' it does not recognise.
                                            Case Else : d = d.AddDays(CInt(k))
                                        End Select
                                        Return d.ToString(DateFormat, Inv)
                                    End Function)
        c.CreateFunction("datediff", Function(p As Object, a As Object, b As Object) As Object
                                         If a Is Nothing OrElse b Is Nothing OrElse TypeOf a Is DBNull OrElse TypeOf b Is DBNull Then Return Nothing
                                         Dim isN As Boolean = False
                                         Dim d1 = ToDate(a, isN), d2 = ToDate(b, isN)
                                         Select Case CStr(p)
                                             Case "year", "yy", "yyyy" : Return CLng(d2.Year - d1.Year)
                                             Case "month", "mm", "m" : Return CLng((d2.Year - d1.Year) * 12 + d2.Month - d1.Month)
                                             Case "week", "wk", "ww" : Return CLng(Math.Floor((d2.Date - d1.Date).TotalDays / 7))
                                             ' This counts whole elapsed units. SQL Server counts
                                             ' unit boundaries crossed: from 10:59 to 11:01,
                                             ' DATEDIFF(hour) is 1 there but Floor(0.033) = 0
                                             ' here. Weeks likewise floor days / 7 instead of
                                             ' counting Sundays crossed.
                                             Case "hour", "hh" : Return CLng(Math.Floor((d2 - d1).TotalHours))
                                             Case "minute", "mi", "n" : Return CLng(Math.Floor((d2 - d1).TotalMinutes))
                                             Case "second", "ss", "s" : Return CLng(Math.Floor((d2 - d1).TotalSeconds))
                                             Case "millisecond", "ms" : Return CLng(Math.Floor((d2 - d1).TotalMilliseconds))
                                             ' Quarter has no case here, so DATEDIFF(quarter, ...)
                                             ' falls to this branch and returns days, while SQL
                                             ' Server returns the number of quarter boundaries
                                             ' crossed.
                                             Case Else : Return CLng((d2.Date - d1.Date).TotalDays)
                                         End Select
                                     End Function)
        c.CreateFunction("__convdate", Function(v As Object, style As Object) As Object
                                           If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
                                           If Not TypeOf v Is String Then
                                               Dim n As Boolean = False
                                               Return ToDate(v, n).ToString(DateFormat, Inv)
                                           End If
                                           Dim s = CStr(v).Trim()
                                           Dim d As Date
                                           Dim st = Convert.ToInt32(style)
                                           Dim dayFirst = {3, 103, 4, 104, 5, 105, 13, 113}.Contains(st)
                                           Dim monthFirst = {1, 101, 10, 110}.Contains(st)
                                           Dim fmts = If(dayFirst, {"dd/MM/yyyy", "d/M/yyyy", "d/M/yyyy H:mm:ss", "d/M/yyyy h:mm:ss tt", "dd/MM/yyyy HH:mm:ss", "dd.MM.yyyy", "dd-MM-yyyy", "d/M/yyyy H:mm"},
                                                      If(monthFirst, {"MM/dd/yyyy", "M/d/yyyy", "M/d/yyyy H:mm:ss", "M/d/yyyy h:mm:ss tt", "MM-dd-yyyy"}, New String() {}))
                                           If Date.TryParseExact(s, fmts, Inv, Globalization.DateTimeStyles.AllowWhiteSpaces, d) Then Return d.ToString(DateFormat, Inv)
                                           Dim isN As Boolean = False
                                           Return ToDate(s, isN).ToString(DateFormat, Inv)
                                       End Function)
        c.CreateFunction("__convtext", Function(v As Object, style As Object) As Object
                                           If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
                                           If TypeOf v Is String Then
                                               Dim d As Date
                                               If Date.TryParseExact(CStr(v), DateFormat, Inv, Globalization.DateTimeStyles.None, d) Then
                                                   Select Case Convert.ToInt32(style)
                                                       Case 103 : Return d.ToString("dd/MM/yyyy", Inv)
                                                       Case 101 : Return d.ToString("MM/dd/yyyy", Inv)
                                                       Case 112 : Return d.ToString("yyyyMMdd", Inv)
                                                       Case 108 : Return d.ToString("HH:mm:ss", Inv)
                                                       Case 120, 20 : Return d.ToString("yyyy-MM-dd HH:mm:ss", Inv)
                                                       Case 121, 21 : Return d.ToString(DateFormat, Inv)
                                                       Case 126 : Return d.ToString("yyyy-MM-ddTHH:mm:ss.fff", Inv)
                                                   End Select
                                               End If
                                           End If
                                           Return ToStr(v)
                                       End Function)
    End Sub

    Private Shared Function DatePartOf(p As String, v As Object) As Object
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
        Dim isN As Boolean = False
        Dim d = ToDate(v, isN)
        Select Case p.ToLowerInvariant()
            Case "year", "yy", "yyyy" : Return CLng(d.Year)
            Case "quarter", "qq", "q" : Return CLng((d.Month - 1) \ 3 + 1)
            Case "month", "mm", "m" : Return CLng(d.Month)
            Case "dayofyear", "dy", "y" : Return CLng(d.DayOfYear)
            Case "week", "wk", "ww" : Return CLng(Globalization.CultureInfo.InvariantCulture.Calendar.GetWeekOfYear(d, Globalization.CalendarWeekRule.FirstDay, DayOfWeek.Sunday))
            Case "weekday", "dw" : Return CLng(d.DayOfWeek) + 1
            Case "hour", "hh" : Return CLng(d.Hour)
            Case "minute", "mi", "n" : Return CLng(d.Minute)
            Case "second", "ss", "s" : Return CLng(d.Second)
            Case "millisecond", "ms" : Return CLng(d.Millisecond)
            ' This branch serves day, dd and d, but also any unknown datepart, which returns the
            ' day of month here. SQL Server raises an error for it. SET DATEFIRST has no effect on
            ' weekday, which is always Sunday = 1.
            Case Else : Return CLng(d.Day)
        End Select
    End Function
End Class

''' <summary>A stored procedure as created by CREATE PROCEDURE.</summary>
Public Class ProcDef
    Public Name As String
    Public Params As New List(Of ProcParam)
    Public Body As List(Of Stmt)
End Class

Public Class ProcParam
    Public Name As String
    Public Type As ColType
    Public TypeText As String
    Public DefaultToks As List(Of Tok)
    Public IsOutput As Boolean
End Class

Public Class Variable
    Public Value As Object = DBNull.Value
    Public Type As ColType
End Class

''' <summary>A value passed to a procedure, with the variable that takes it back when it is an OUTPUT argument.</summary>
Public Class ProcArg
    Public Name As String
    Public Value As Object = DBNull.Value
    Public IsOutput As Boolean
    Public IsDefault As Boolean
    Public OutValue As Object = DBNull.Value
End Class

Public Class ReturnSignal
    Inherits Exception
    Public Value As Integer
    Public Sub New(v As Integer)
        Value = v
    End Sub
End Class

Public Class LoopSignal
    Inherits Exception
    Public IsBreak As Boolean
End Class

''' <summary>One client connection's state.</summary>
Public Class Session
    Public Cat As Catalog
    Public NoCount As Boolean
    Public FmtOnly As Boolean
    Public BrowseTable As Boolean
    Public TranDepth As Integer
    Public TranId As Long
    ''' <summary>ENVCHANGE kind of the last end of a transaction: 9 commit, 10 rollback.</summary>
    Public LastTranEnd As Integer = 9
    Private Shared NextId As Long

    ''' <summary>Begins (or nests) this session's transaction; call under Cat.Gate.</summary>
    Public Sub BeginTran()
        ' Writes made inside the transaction are visible to other sessions before COMMIT, unlike
        ' SQL Server's default READ COMMITTED isolation, which hides them until commit.
        TranDepth += 1
        If TranDepth = 1 Then
            TranId = Interlocked.Increment(NextId)
            Cat.EnsureUndoTriggers()
        End If
    End Sub

    Public Sub CommitTran()
        If TranDepth = 0 Then Throw New SqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.")
        TranDepth -= 1
        If TranDepth > 0 Then Return
        LastTranEnd = 9
        Cat.ForgetUndo(TranId)
    End Sub

    Public Sub RollbackTran()
        If TranDepth = 0 Then Throw New SqlError(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.")
        TranDepth = 0
        LastTranEnd = 10
        Cat.Undo(TranId)
    End Sub

    Public ReadOnly Property TranDescriptor As Byte()
        Get
            Return BitConverter.GetBytes(TranId)
        End Get
    End Property
End Class
