' Stands in for Microsoft SQL Server: CREATE / ALTER / DROP of tables, views, indexes and stored procedures, kept in SQLite.
Imports System.Text
Imports Microsoft.Data.Sqlite

Public Module Ddl
    Private Function W(t As List(Of Tok), p As Integer, ParamArray words As String()) As Boolean
        Return p < t.Count AndAlso t(p).IsWord(words)
    End Function

    ''' <summary>Reads a possibly qualified name ([db].[dbo].[x]) and returns its last part.</summary>
    Private Function ReadName(t As List(Of Tok), ByRef p As Integer) As String
        ' Database and schema qualifiers are dropped, so [otherdb].[dbo].[x] and [x] reach the
        ' same object, whereas SQL Server resolves each part.
        Dim name = ""
        While p < t.Count AndAlso (t(p).Kind = TK.Word OrElse t(p).Kind = TK.Ident)
            name = t(p).Text : p += 1
            If p < t.Count AndAlso t(p).Kind = TK.Dot Then p += 1 Else Exit While
        End While
        Return name
    End Function

    Private Function Q(name As String) As String
        Return Translator.Quote(name)
    End Function

    Public Function TokText(x As Tok) As String
        Select Case x.Kind
            Case TK.Str : Return "N'" & x.Text.Replace("'", "''") & "'"
            Case TK.Ident : Return "[" & x.Text.Replace("]", "]]") & "]"
        End Select
        Return x.Text
    End Function

    Private Function Exists(cat As Catalog, name As String) As Boolean
        Using c = cat.Conn.CreateCommand()
            c.CommandText = "SELECT COUNT(*) FROM sys_objects WHERE name = @n COLLATE NOCASE"
            c.Parameters.AddWithValue("@n", name)
            Return Convert.ToInt64(c.ExecuteScalar()) > 0
        End Using
    End Function

    Private Sub Exec(cat As Catalog, sql As String)
        cat.Exec(sql)
    End Sub

    Public Sub Run(ex As Executor, t As List(Of Tok))
        Dim cat = ex.S.Cat
        Dim tr As New Translator(ex)
        Dim verb = t(0).Text.ToUpperInvariant()
        Dim p = 1
        Dim orAlter = False
        If verb = "CREATE" AndAlso W(t, p, "OR") Then orAlter = True : p += 2
        ' ALTER VIEW and ALTER PROCEDURE therefore create the object when it is missing, where SQL
        ' Server raises an error.
        If verb = "ALTER" Then orAlter = True
        Dim unique = False
        While W(t, p, "UNIQUE", "CLUSTERED", "NONCLUSTERED")
            If W(t, p, "UNIQUE") Then unique = True
            p += 1
        End While
        If p >= t.Count Then Throw New SqlError(102, "Incorrect syntax near '" & t(0).Text & "'.")
        Dim kind = t(p).Text.ToUpperInvariant()
        p += 1
        If kind = "PROC" Then kind = "PROCEDURE"
        If verb = "DROP" Then DropObjects(cat, kind, t, p) : Return
        Select Case kind
            Case "TABLE"
                If verb = "ALTER" Then AlterTable(ex, tr, t, p) Else CreateTable(ex, tr, t, p)
            Case "VIEW"
                Dim name = ReadName(t, p)
                Dim asAt = p
                While asAt < t.Count AndAlso Not t(asAt).IsWord("AS") : asAt += 1 : End While
                Dim cols = ""
                If p < asAt AndAlso t(p).Kind = TK.LParen Then
                    cols = "(" & String.Join(", ", Translator.SplitArgs(t, p + 1, Translator.Match(t, p)).Select(Function(c) Q(c(0).Text))) & ") "
                End If
                Dim body = t.GetRange(asAt + 1, t.Count - asAt - 1)
                While body.Count > 0 AndAlso body(body.Count - 1).Kind = TK.Semi : body.RemoveAt(body.Count - 1) : End While
                If orAlter Then
                    Exec(cat, "DROP VIEW IF EXISTS " & Q(name))
                ElseIf Exists(cat, name) Then
                    Throw New SqlError(2714, "There is already an object named '" & name & "' in the database.")
                End If
                Exec(cat, "CREATE VIEW " & Q(name) & " " & cols & "AS " & tr.Translate(body))
            Case "PROCEDURE"
                Dim name = ReadName(t, p)
                If Not orAlter AndAlso Exists(cat, name) Then Throw New SqlError(2714, "There is already an object named '" & name & "' in the database.")
                Dim text = String.Join(" ", t.Select(AddressOf TokText))
                ParseProc(text) ' reports syntax faults now rather than at the first call
                Using c = cat.Conn.CreateCommand()
                    c.CommandText = "INSERT OR REPLACE INTO __procs(name, body) VALUES (@n, @b)"
                    c.Parameters.AddWithValue("@n", name)
                    c.Parameters.AddWithValue("@b", text)
                    c.ExecuteNonQuery()
                End Using
                SyncLock cat.Procs
                    cat.Procs.Remove(name)
                End SyncLock
            Case "INDEX"
                Dim ix = ReadName(t, p)
                If Not W(t, p, "ON") Then Throw New SqlError(102, "Incorrect syntax near 'INDEX'.")
                p += 1
                Dim tbl = ReadName(t, p)
                Dim e = Translator.Match(t, p)
                Dim cols = Translator.SplitArgs(t, p + 1, e).Select(Function(c) Q(c(0).Text) & If(c.Count > 1 AndAlso c(1).IsWord("DESC"), " DESC", ""))
                ' IF NOT EXISTS keeps an index already made under that name without error, while
                ' SQL Server rejects a duplicate index name on a table.
                Exec(cat, "CREATE " & If(unique, "UNIQUE ", "") & "INDEX IF NOT EXISTS " & Q(tbl & "_" & ix) & " ON " & Q(tbl) & " (" & String.Join(", ", cols) & ")")
            Case "DATABASE"
                Dim db = ReadName(t, p)
                If verb = "CREATE" Then
                    If Catalog.Exists(db) Then Throw New SqlError(1801, "Database '" & db & "' already exists. Choose a different database name.")
                    Catalog.Open(db)
                ElseIf W(t, p, "SET") AndAlso W(t, p + 1, "OFFLINE", "ONLINE") Then
                    ' Other ALTER DATABASE options are accepted and ignored, unlike SQL Server,
                    ' which applies them.
                    Catalog.SetOffline(db, W(t, p + 1, "OFFLINE"))
                End If
            Case "LOGIN", "USER", "SCHEMA", "ROLE", "SYNONYM", "STATISTICS", "TYPE", "FULLTEXT"
                ' server-level objects: nothing to keep in the catalog file
            Case Else
                ' Kinds such as FUNCTION or TRIGGER end in this error, although SQL Server creates
                ' them.
                Throw New SqlError(2812, "The SQL Server stand-in does not keep " & kind & " objects.")
        End Select
    End Sub

    Private Sub DropObjects(cat As Catalog, kind As String, t As List(Of Tok), p As Integer)
        Dim ifExists = False
        If W(t, p, "IF") AndAlso W(t, p + 1, "EXISTS") Then ifExists = True : p += 2
        While p < t.Count
            Dim name = ReadName(t, p)
            Select Case kind
                Case "TABLE", "VIEW"
                    If Not ifExists AndAlso Not Exists(cat, name) Then Throw New SqlError(3701, "Cannot drop the " & kind.ToLowerInvariant() & " '" & name & "', because it does not exist or you do not have permission.")
                    Exec(cat, "DROP " & kind & " IF EXISTS " & Q(name))
                Case "PROCEDURE"
                    Using c = cat.Conn.CreateCommand()
                        c.CommandText = "DELETE FROM __procs WHERE name = @n"
                        c.Parameters.AddWithValue("@n", name)
                        If c.ExecuteNonQuery() = 0 AndAlso Not ifExists Then Throw New SqlError(3701, "Cannot drop the procedure '" & name & "', because it does not exist or you do not have permission.")
                    End Using
                    SyncLock cat.Procs
                        cat.Procs.Remove(name)
                    End SyncLock
                Case "DATABASE"
                    If Not ifExists OrElse Catalog.Exists(name) Then Catalog.Drop(name)
                Case "INDEX"
                    Dim tbl = ""
                    If W(t, p, "ON") Then p += 1 : tbl = ReadName(t, p)
                    ' A missing index never raises an error here, with or without IF EXISTS,
                    ' unlike SQL Server.
                    Exec(cat, "DROP INDEX IF EXISTS " & Q(If(tbl = "", name, tbl & "_" & name)))
            End Select
            If p < t.Count AndAlso t(p).Kind = TK.Comma Then p += 1 Else Exit While
        End While
    End Sub

    ' ---------------- tables ----------------

    Private Class ColDef
        Public Name As String
        Public Decl As String
        Public Identity As Boolean
        Public NotNull As Boolean
        Public PrimaryKey As Boolean
        Public Unique As Boolean
        Public DefaultSql As String
        Public Computed As String
        Public IsRowVersion As Boolean
        Public IsText As Boolean
    End Class

    Private Function ReadCol(tr As Translator, d As List(Of Tok)) As ColDef
        Dim c As New ColDef With {.Name = d(0).Text}
        Dim p = 1
        If W(d, p, "AS") Then
            c.Computed = tr.Translate(d.GetRange(p + 1, d.Count - p - 1))
            Return c
        End If
        Dim typeName = d(p).Text.ToLowerInvariant() : p += 1
        Dim typeArgs = ""
        If p < d.Count AndAlso d(p).Kind = TK.LParen Then
            Dim e = Translator.Match(d, p)
            typeArgs = "(" & String.Join("", d.Skip(p + 1).Take(e - p - 1).Select(Function(x) If(x.IsWord("max"), "2147483647", x.Text))) & ")"
            p = e + 1
        End If
        c.Decl = typeName & typeArgs
        Dim ct = ColType.FromDeclared(c.Decl)
        c.IsRowVersion = ct IsNot Nothing AndAlso ct.Kind = ColKind.Timestamp
        c.IsText = ct Is Nothing OrElse ct.Kind = ColKind.NVarChar OrElse ct.Kind = ColKind.Guid
        While p < d.Count
            Dim x = d(p)
            If x.IsWord("IDENTITY") Then
                c.Identity = True : p += 1
                ' The seed and increment in parentheses are skipped, so an identity key numbers by
                ' SQLite's AUTOINCREMENT from 1 by 1 instead of the declared values.
                If p < d.Count AndAlso d(p).Kind = TK.LParen Then p = Translator.Match(d, p) + 1
            ElseIf x.IsWord("NOT") AndAlso W(d, p + 1, "NULL") Then
                c.NotNull = True : p += 2
            ElseIf x.IsWord("NOT") AndAlso W(d, p + 1, "FOR") Then
                p += 3
            ElseIf x.IsWord("CONSTRAINT") Then
                p += 2
            ElseIf x.IsWord("DEFAULT") Then
                p += 1
                Dim a = p
                If p < d.Count AndAlso d(p).Kind = TK.LParen Then
                    p = Translator.Match(d, p) + 1
                ElseIf p < d.Count AndAlso d(p).Kind = TK.Op Then
                    p += 2
                ElseIf p + 1 < d.Count AndAlso d(p + 1).Kind = TK.LParen Then
                    p = Translator.Match(d, p + 1) + 1
                Else
                    p += 1
                End If
                c.DefaultSql = "(" & tr.Translate(d.GetRange(a, p - a)) & ")"
            ElseIf x.IsWord("PRIMARY") Then
                c.PrimaryKey = True : p += 2
            ElseIf x.IsWord("UNIQUE") Then
                c.Unique = True : p += 1
            ElseIf x.IsWord("REFERENCES") Then
                ' Column REFERENCES clauses, like CHECK below, are read past and not kept, so SQL
                ' Server's foreign key and check enforcement is absent.
                p += 1
                ReadName(d, p)
                If p < d.Count AndAlso d(p).Kind = TK.LParen Then p = Translator.Match(d, p) + 1
                While W(d, p, "ON")
                    p += 2
                    If W(d, p, "NO", "SET") Then p += 2 Else p += 1
                End While
            ElseIf x.IsWord("CHECK", "WITH") AndAlso p + 1 < d.Count AndAlso d(p + 1).Kind = TK.LParen Then
                p = Translator.Match(d, p + 1) + 1
            ElseIf x.IsWord("COLLATE") Then
                ' The declared collation is ignored, and ColSql gives every text column NOCASE,
                ' where SQL Server compares by the collation named.
                p += 2
            Else
                p += 1
            End If
        End While
        Return c
    End Function

    Private Function ColSql(c As ColDef, pkIdentity As Boolean, forAdd As Boolean) As String
        If c.Computed IsNot Nothing Then Return Q(c.Name) & " AS (" & c.Computed & ")"
        If pkIdentity Then Return Q(c.Name) & " INTEGER PRIMARY KEY AUTOINCREMENT NOT NULL"
        Dim sb As New StringBuilder(Q(c.Name) & " " & c.Decl)
        If c.PrimaryKey AndAlso Not forAdd Then sb.Append(" PRIMARY KEY")
        If c.Unique AndAlso Not forAdd Then sb.Append(" UNIQUE")
        Dim def = If(c.IsRowVersion, "(__rowver())", c.DefaultSql)
        ' On ADD COLUMN, PRIMARY KEY and UNIQUE are left off, and a function default is dropped
        ' from the schema. AlterTable fills existing rows once, so later inserts get NULL. NOT
        ' NULL also goes when no default remains. SQL Server keeps all of these.
        If forAdd AndAlso def IsNot Nothing AndAlso def.Contains("(") AndAlso IsNonConstant(def) Then def = Nothing
        If c.NotNull AndAlso Not (forAdd AndAlso def Is Nothing) Then sb.Append(" NOT NULL")
        If def IsNot Nothing Then sb.Append(" DEFAULT " & def)
        If c.IsText Then sb.Append(" COLLATE NOCASE")
        Return sb.ToString()
    End Function

    Private Function IsNonConstant(def As String) As Boolean
        Return RegularExpressions.Regex.IsMatch(def, "[A-Za-z_]\w*\s*\(")
    End Function

    Private Sub RowVersionTriggers(cat As Catalog, table As String, col As String, withInsert As Boolean)
        Exec(cat, "CREATE TRIGGER IF NOT EXISTS " & Q("__rv_u_" & table) & " AFTER UPDATE ON " & Q(table) & " FOR EACH ROW WHEN __undoing() = 0 BEGIN UPDATE " & Q(table) & " SET " & Q(col) & " = __rowver() WHERE rowid = NEW.rowid; END")
        If withInsert Then
            Exec(cat, "CREATE TRIGGER IF NOT EXISTS " & Q("__rv_i_" & table) & " AFTER INSERT ON " & Q(table) & " FOR EACH ROW BEGIN UPDATE " & Q(table) & " SET " & Q(col) & " = __rowver() WHERE rowid = NEW.rowid; END")
        End If
    End Sub

    Private Sub CreateTable(ex As Executor, tr As Translator, t As List(Of Tok), p As Integer)
        Dim cat = ex.S.Cat
        Dim name = ReadName(t, p)
        If Exists(cat, name) Then Throw New SqlError(2714, "There is already an object named '" & name & "' in the database.")
        Dim e = Translator.Match(t, p)
        Dim cols As New List(Of ColDef)
        Dim constraints As New List(Of String)
        Dim pkCols As New List(Of String)
        For Each d In Translator.SplitArgs(t, p + 1, e)
            If d.Count = 0 Then Continue For
            Dim qi = 0
            If d(0).IsWord("CONSTRAINT") Then qi = 2
            If W(d, qi, "PRIMARY", "UNIQUE") Then
                Dim lp = d.FindIndex(qi, Function(x) x.Kind = TK.LParen)
                Dim names = Translator.SplitArgs(d, lp + 1, Translator.Match(d, lp)).Select(Function(c) c(0).Text).ToList()
                If d(qi).IsWord("PRIMARY") Then pkCols = names Else constraints.Add("UNIQUE (" & String.Join(", ", names.Select(Function(x) Q(x))) & ")")
            ElseIf W(d, qi, "FOREIGN", "CHECK", "INDEX") Then
                ' not enforced by the stand-in
            Else
                cols.Add(ReadCol(tr, d))
            End If
        Next
        Dim ident = cols.FirstOrDefault(Function(c) c.Identity)
        Dim colPk = cols.FirstOrDefault(Function(c) c.PrimaryKey)
        ' The identity column becomes an AUTOINCREMENT primary key also when the table declares no
        ' key, and gets no generated values when another key is declared; SQL Server numbers
        ' identity columns apart from any key.
        Dim identIsPk = ident IsNot Nothing AndAlso (colPk Is ident OrElse (colPk Is Nothing AndAlso (pkCols.Count = 0 OrElse (pkCols.Count = 1 AndAlso pkCols(0).Equals(ident.Name, StringComparison.OrdinalIgnoreCase)))))
        Dim parts As New List(Of String)
        For Each c In cols
            parts.Add(ColSql(c, identIsPk AndAlso c Is ident, False))
        Next
        If pkCols.Count > 0 AndAlso Not identIsPk Then parts.Add("PRIMARY KEY (" & String.Join(", ", pkCols.Select(Function(x) Q(x))) & ")")
        parts.AddRange(constraints)
        Dim temp = name.StartsWith("#")
        Exec(cat, "CREATE " & If(temp, "TEMP ", "") & "TABLE " & Q(name) & " (" & String.Join(", ", parts) & ")")
        Dim rv = cols.FirstOrDefault(Function(c) c.IsRowVersion)
        If rv IsNot Nothing Then RowVersionTriggers(cat, name, rv.Name, False)
    End Sub

    Private Sub AlterTable(ex As Executor, tr As Translator, t As List(Of Tok), p As Integer)
        Dim cat = ex.S.Cat
        Dim name = ReadName(t, p)
        If W(t, p, "WITH") Then p += 2
        If W(t, p, "ADD") Then
            p += 1
            If W(t, p, "COLUMN") Then p += 1
            For Each d In Translator.SplitArgs(t, p, t.Count)
                If d.Count = 0 OrElse W(d, 0, "CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK", "DEFAULT") Then Continue For
                Dim c = ReadCol(tr, d)
                Exec(cat, "ALTER TABLE " & Q(name) & " ADD COLUMN " & ColSql(c, False, True))
                Dim fill = If(c.IsRowVersion, "__rowver()", If(c.DefaultSql IsNot Nothing AndAlso IsNonConstant(c.DefaultSql), c.DefaultSql, Nothing))
                If fill IsNot Nothing Then Exec(cat, "UPDATE " & Q(name) & " SET " & Q(c.Name) & " = " & fill)
                If c.IsRowVersion Then RowVersionTriggers(cat, name, c.Name, True)
            Next
        ElseIf W(t, p, "DROP") AndAlso W(t, p + 1, "COLUMN") Then
            p += 2
            For Each d In Translator.SplitArgs(t, p, t.Count)
                Exec(cat, "ALTER TABLE " & Q(name) & " DROP COLUMN " & Q(d(0).Text))
            Next
        End If
        ' ALTER COLUMN, constraints and CHECK/NOCHECK: SQLite keeps no column types or constraints to change
    End Sub

    ' ---------------- procedures ----------------

    Public Function GetProc(cat As Catalog, name As String) As ProcDef
        SyncLock cat.Procs
            Dim d As ProcDef = Nothing
            If cat.Procs.TryGetValue(name, d) Then Return d
        End SyncLock
        Dim text As String
        Using c = cat.Conn.CreateCommand()
            c.CommandText = "SELECT body FROM __procs WHERE name = @n"
            c.Parameters.AddWithValue("@n", name)
            text = TryCast(c.ExecuteScalar(), String)
        End Using
        If text Is Nothing Then Return Nothing
        Dim def = ParseProc(text)
        SyncLock cat.Procs
            cat.Procs(name) = def
        End SyncLock
        Return def
    End Function

    Public Function ParseProc(text As String) As ProcDef
        Dim t = Tokenize(text)
        Dim p = 1
        If W(t, p, "OR") Then p += 2
        p += 1 ' PROC / PROCEDURE
        Dim def As New ProcDef With {.Name = ReadName(t, p)}
        If p < t.Count AndAlso t(p).Kind = TK.Semi Then p += 2
        Dim paren = p < t.Count AndAlso t(p).Kind = TK.LParen
        If paren Then p += 1
        While p < t.Count AndAlso t(p).Kind = TK.Var
            Dim pp As New ProcParam With {.Name = t(p).Text}
            p += 1
            If W(t, p, "AS") Then p += 1
            Dim typeText = t(p).Text : p += 1
            If p < t.Count AndAlso t(p).Kind = TK.LParen Then
                Dim e = Translator.Match(t, p)
                typeText &= "(" & String.Join("", t.Skip(p + 1).Take(e - p - 1).Select(Function(x) x.Text)) & ")"
                p = e + 1
            End If
            pp.TypeText = typeText
            pp.Type = ColType.FromDeclared(typeText)
            If W(t, p, "VARYING") Then p += 1
            If W(t, p, "NULL") Then p += 1
            If p < t.Count AndAlso t(p).Kind = TK.Op AndAlso t(p).Text = "=" Then
                p += 1
                pp.DefaultToks = New List(Of Tok)
                Dim depth = 0
                While p < t.Count
                    Dim x = t(p)
                    If x.Kind = TK.LParen Then depth += 1
                    If x.Kind = TK.RParen Then
                        If depth = 0 Then Exit While
                        depth -= 1
                    End If
                    If depth = 0 AndAlso (x.Kind = TK.Comma OrElse x.IsWord("OUTPUT", "OUT", "READONLY", "AS", "WITH")) Then Exit While
                    pp.DefaultToks.Add(x) : p += 1
                End While
            End If
            While W(t, p, "OUTPUT", "OUT", "READONLY")
                If Not t(p).IsWord("READONLY") Then pp.IsOutput = True
                p += 1
            End While
            def.Params.Add(pp)
            If p < t.Count AndAlso t(p).Kind = TK.Comma Then p += 1
        End While
        If paren AndAlso p < t.Count AndAlso t(p).Kind = TK.RParen Then p += 1
        While p < t.Count AndAlso Not t(p).IsWord("AS") : p += 1 : End While
        If p >= t.Count Then Throw New SqlError(102, "Incorrect syntax near the end of procedure '" & def.Name & "'.")
        def.Body = Parser.ParseToks(t.GetRange(p + 1, t.Count - p - 1))
        Return def
    End Function
End Module
