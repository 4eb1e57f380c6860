' Stands in for Microsoft SQL Server: reads T-SQL (tokens, statements, control flow) and translates it to SQLite's SQL.
Imports System.Text

''' <summary>
''' Scripts move from SplitGo into batches, then through Tokenize into Tok lists, then through
''' Parser into Stmt trees. Translator turns each SimpleStmt token run into SQLite text, asking an
''' ITranslateContext which columns and variables hold text or dates.
''' </summary>
Public Enum TK
    Word
    Ident     ' [bracketed] or "quoted"
    Str
    Num
    Var       ' @name or @@name
    Op
    LParen
    RParen
    Comma
    Semi
    Dot
End Enum

Public Class Tok
    Public Kind As TK
    Public Text As String
    Public Sub New(k As TK, t As String)
        Kind = k : Text = t
    End Sub
    Public Function IsWord(ParamArray w As String()) As Boolean
        If Kind <> TK.Word Then Return False
        For Each x In w
            If String.Equals(Text, x, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function
    ''' <summary>The name an identifier token stands for (word or quoted).</summary>
    Public ReadOnly Property Name As String
        Get
            Return Text
        End Get
    End Property
    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class

Public Module Lexer
    Public Function Tokenize(sql As String) As List(Of Tok)
        Dim r As New List(Of Tok)
        Dim i = 0, n = sql.Length
        While i < n
            Dim c = sql(i)
            If Char.IsWhiteSpace(c) Then
                i += 1
            ElseIf c = "-"c AndAlso i + 1 < n AndAlso sql(i + 1) = "-"c Then
                While i < n AndAlso sql(i) <> vbLf(0) : i += 1 : End While
            ElseIf c = "/"c AndAlso i + 1 < n AndAlso sql(i + 1) = "*"c Then
                Dim depth = 0
                Do
                    If i + 1 < n AndAlso sql(i) = "/"c AndAlso sql(i + 1) = "*"c Then
                        depth += 1 : i += 2
                    ElseIf i + 1 < n AndAlso sql(i) = "*"c AndAlso sql(i + 1) = "/"c Then
                        depth -= 1 : i += 2
                    Else
                        i += 1
                    End If
                Loop While depth > 0 AndAlso i < n
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso sql(i + 1) = "'"c) Then
                ' The N prefix is simply skipped, so N'...' and '...' give the same Str token,
                ' whereas SQL Server types the first as Unicode nvarchar and the second as
                ' varchar.
                If c <> "'"c Then i += 1
                Dim sb As New StringBuilder()
                i += 1
                While i < n
                    If sql(i) = "'"c Then
                        If i + 1 < n AndAlso sql(i + 1) = "'"c Then
                            sb.Append("'"c) : i += 2
                        Else
                            i += 1 : Exit While
                        End If
                    Else
                        sb.Append(sql(i)) : i += 1
                    End If
                End While
                r.Add(New Tok(TK.Str, sb.ToString()))
            ElseIf c = "["c Then
                Dim sb As New StringBuilder()
                i += 1
                While i < n
                    If sql(i) = "]"c Then
                        If i + 1 < n AndAlso sql(i + 1) = "]"c Then
                            sb.Append("]"c) : i += 2
                        Else
                            i += 1 : Exit While
                        End If
                    Else
                        sb.Append(sql(i)) : i += 1
                    End If
                End While
                r.Add(New Tok(TK.Ident, sb.ToString()))
            ElseIf c = """"c Then
                ' A double-quoted identifier ends at the first double quote here. SQL Server reads
                ' a doubled "" inside it as one quote character, as the bracket branch above does
                ' for ]].
                Dim j = sql.IndexOf(""""c, i + 1)
                If j < 0 Then j = n
                r.Add(New Tok(TK.Ident, sql.Substring(i + 1, j - i - 1)))
                i = j + 1
            ElseIf c = "@"c OrElse c = "#"c OrElse Char.IsLetter(c) OrElse c = "_"c Then
                Dim j = i + 1
                While j < n AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c OrElse sql(j) = "@"c OrElse sql(j) = "#"c OrElse sql(j) = "$"c)
                    j += 1
                End While
                Dim w = sql.Substring(i, j - i)
                r.Add(New Tok(If(c = "@"c, TK.Var, TK.Word), w))
                i = j
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(sql(i + 1))) Then
                Dim j = i
                If c = "0"c AndAlso i + 1 < n AndAlso (sql(i + 1) = "x"c OrElse sql(i + 1) = "X"c) Then
                    j = i + 2
                    While j < n AndAlso Uri.IsHexDigit(sql(j)) : j += 1 : End While
                    r.Add(New Tok(TK.Num, sql.Substring(i, j - i)))
                    i = j
                    Continue While
                End If
                While j < n AndAlso (Char.IsDigit(sql(j)) OrElse sql(j) = "."c) : j += 1 : End While
                If j < n AndAlso (sql(j) = "e"c OrElse sql(j) = "E"c) AndAlso j + 1 < n AndAlso (Char.IsDigit(sql(j + 1)) OrElse sql(j + 1) = "-"c OrElse sql(j + 1) = "+"c) Then
                    j += 2
                    While j < n AndAlso Char.IsDigit(sql(j)) : j += 1 : End While
                End If
                r.Add(New Tok(TK.Num, sql.Substring(i, j - i)))
                i = j
            ElseIf c = "("c Then
                r.Add(New Tok(TK.LParen, "(")) : i += 1
            ElseIf c = ")"c Then
                r.Add(New Tok(TK.RParen, ")")) : i += 1
            ElseIf c = ","c Then
                r.Add(New Tok(TK.Comma, ",")) : i += 1
            ElseIf c = ";"c Then
                r.Add(New Tok(TK.Semi, ";")) : i += 1
            ElseIf c = "."c Then
                r.Add(New Tok(TK.Dot, ".")) : i += 1
            Else
                Dim two = If(i + 1 < n, sql.Substring(i, 2), "")
                If two = "<>" OrElse two = "!=" OrElse two = ">=" OrElse two = "<=" OrElse two = "!<" OrElse two = "!>" OrElse two = "+=" OrElse two = "-=" OrElse two = "||" Then
                    r.Add(New Tok(TK.Op, If(two = "!<", ">=", If(two = "!>", "<=", two)))) : i += 2
                Else
                    r.Add(New Tok(TK.Op, c.ToString())) : i += 1
                End If
            End If
        End While
        Return r
    End Function

    ''' <summary>Splits a script into batches on lines that hold only GO.</summary>
    Public Function SplitGo(script As String) As List(Of String)
        Dim r As New List(Of String)
        Dim sb As New StringBuilder()
        For Each line In script.Replace(vbCrLf, vbLf).Split(vbLf(0))
            ' A line such as GO 5 (under eight characters) only ends the batch here, while the SQL
            ' Server client tools that read GO run the batch that many times.
            If line.Trim().Equals("GO", StringComparison.OrdinalIgnoreCase) OrElse line.Trim().StartsWith("GO ", StringComparison.OrdinalIgnoreCase) AndAlso line.Trim().Length < 8 Then
                If sb.ToString().Trim() <> "" Then r.Add(sb.ToString())
                sb.Clear()
            Else
                sb.Append(line).Append(vbLf)
            End If
        Next
        If sb.ToString().Trim() <> "" Then r.Add(sb.ToString())
        Return r
    End Function
End Module

' ---------------- statements and control flow ----------------

Public MustInherit Class Stmt
End Class

Public Class SimpleStmt
    Inherits Stmt
    Public Toks As List(Of Tok)
    Public Sub New(t As List(Of Tok))
        Toks = t
    End Sub
End Class

Public Class BlockStmt
    Inherits Stmt
    Public Body As New List(Of Stmt)
End Class

Public Class IfStmt
    Inherits Stmt
    Public Cond As List(Of Tok)
    Public ThenS As Stmt
    Public ElseS As Stmt
    Public IsWhile As Boolean
End Class

Public Class TryStmt
    Inherits Stmt
    Public Body As BlockStmt
    Public CatchBody As BlockStmt
End Class

Public Class Parser
    Private ReadOnly T As List(Of Tok)
    Private P As Integer

    Private Shared ReadOnly Starters As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "SELECT", "INSERT", "UPDATE", "DELETE", "SET", "DECLARE", "IF", "ELSE", "BEGIN", "END", "RETURN", "EXEC", "EXECUTE",
        "CREATE", "ALTER", "DROP", "PRINT", "USE", "TRUNCATE", "WHILE", "COMMIT", "ROLLBACK", "RAISERROR", "THROW", "GRANT",
        "BACKUP", "RESTORE", "BREAK", "CONTINUE", "DENY", "REVOKE", "SAVE", "WAITFOR"}

    Public Sub New(toks As List(Of Tok))
        T = toks
    End Sub

    Public Shared Function ParseBatch(sql As String) As List(Of Stmt)
        Dim p As New Parser(Tokenize(sql))
        Return p.ParseList(False)
    End Function

    Public Shared Function ParseToks(toks As List(Of Tok)) As List(Of Stmt)
        Dim p As New Parser(toks)
        Return p.ParseList(False)
    End Function

    Private Function Peek(Optional k As Integer = 0) As Tok
        If P + k < T.Count Then Return T(P + k)
        Return Nothing
    End Function

    Private Function ParseList(untilEnd As Boolean) As List(Of Stmt)
        Dim r As New List(Of Stmt)
        While P < T.Count
            Dim t0 = Peek()
            If t0.Kind = TK.Semi Then P += 1 : Continue While
            If untilEnd AndAlso t0.IsWord("END") Then Exit While
            Dim s = ParseStmt()
            If s IsNot Nothing Then r.Add(s)
        End While
        Return r
    End Function

    Private Function ParseStmt() As Stmt
        Dim t0 = Peek()
        If t0.IsWord("BEGIN") Then
            Dim t1 = Peek(1)
            If t1 IsNot Nothing AndAlso t1.IsWord("TRAN", "TRANSACTION", "DISTRIBUTED") Then Return ParseSimple()
            If t1 IsNot Nothing AndAlso t1.IsWord("TRY") Then
                P += 2
                Dim tr As New TryStmt With {.Body = New BlockStmt()}
                tr.Body.Body.AddRange(ParseList(True))
                P += 2 ' END TRY
                If Peek() IsNot Nothing AndAlso Peek().IsWord("BEGIN") AndAlso Peek(1) IsNot Nothing AndAlso Peek(1).IsWord("CATCH") Then
                    P += 2
                    tr.CatchBody = New BlockStmt()
                    tr.CatchBody.Body.AddRange(ParseList(True))
                    P += 2 ' END CATCH
                End If
                Return tr
            End If
            P += 1
            Dim b As New BlockStmt()
            b.Body.AddRange(ParseList(True))
            If P < T.Count Then P += 1 ' END
            Return b
        End If
        If t0.IsWord("IF", "WHILE") Then
            P += 1
            Dim st As New IfStmt With {.IsWhile = t0.IsWord("WHILE"), .Cond = New List(Of Tok)}
            Dim depth = 0
            While P < T.Count
                Dim t = Peek()
                If t.Kind = TK.LParen Then depth += 1
                If t.Kind = TK.RParen Then depth -= 1
                If depth = 0 AndAlso st.Cond.Count > 0 AndAlso t.Kind = TK.Word AndAlso Starters.Contains(t.Text) AndAlso Not t.IsWord("SELECT") Then Exit While
                If depth = 0 AndAlso t.Kind = TK.Word AndAlso t.IsWord("SELECT") AndAlso st.Cond.Count > 0 Then Exit While
                st.Cond.Add(t) : P += 1
            End While
            st.ThenS = ParseStmt()
            While Peek() IsNot Nothing AndAlso Peek().Kind = TK.Semi : P += 1 : End While
            If Not st.IsWhile AndAlso Peek() IsNot Nothing AndAlso Peek().IsWord("ELSE") Then
                P += 1
                st.ElseS = ParseStmt()
            End If
            Return st
        End If
        If t0.IsWord("END") OrElse t0.IsWord("ELSE") Then
            P += 1 : Return Nothing
        End If
        Return ParseSimple()
    End Function

    Private Function ParseSimple() As Stmt
        Dim toks As New List(Of Tok)
        Dim first = Peek()
        toks.Add(first) : P += 1
        ' CREATE PROCEDURE / VIEW / FUNCTION / TRIGGER take the rest of the batch
        If first.IsWord("CREATE", "ALTER") AndAlso Peek() IsNot Nothing Then
            Dim k = 0
            If Peek().IsWord("OR") Then k = 2
            Dim w = Peek(k)
            If w IsNot Nothing AndAlso w.IsWord("PROC", "PROCEDURE", "VIEW", "FUNCTION", "TRIGGER") Then
                While P < T.Count : toks.Add(T(P)) : P += 1 : End While
                Return New SimpleStmt(toks)
            End If
        End If
        Dim depth = 0, caseDepth = 0
        Dim seenSet = False, seenSelect = False, seenValues = False
        While P < T.Count
            Dim t = Peek()
            If t.Kind = TK.LParen Then depth += 1
            If t.Kind = TK.RParen Then depth -= 1
            If depth <= 0 AndAlso t.Kind = TK.Semi Then P += 1 : Exit While
            If t.Kind = TK.Word Then
                If t.IsWord("CASE") Then caseDepth += 1
                If depth = 0 AndAlso caseDepth = 0 AndAlso Starters.Contains(t.Text) Then
                    Dim prev = toks(toks.Count - 1)
                    Dim prev2 = If(toks.Count > 1, toks(toks.Count - 2), Nothing)
                    Dim cont = False
                    If t.IsWord("SELECT") AndAlso (prev.IsWord("UNION", "ALL", "EXCEPT", "INTERSECT") OrElse (first.IsWord("INSERT") AndAlso Not seenSelect AndAlso Not seenValues)) Then cont = True
                    If t.IsWord("SET") AndAlso first.IsWord("UPDATE") AndAlso Not seenSet Then cont = True
                    If prev.IsWord("ON") AndAlso t.IsWord("DELETE", "UPDATE") Then cont = True
                    If prev2 IsNot Nothing AndAlso prev2.IsWord("ON") AndAlso t.IsWord("SET") Then cont = True
                    If first.IsWord("GRANT", "DENY", "REVOKE") AndAlso toks.Count < 3 Then cont = True
                    If first.IsWord("ALTER") AndAlso toks.Count > 1 AndAlso toks(1).IsWord("DATABASE") Then cont = True ' SET OFFLINE WITH ROLLBACK IMMEDIATE
                    If first.IsWord("BEGIN", "COMMIT", "ROLLBACK", "SAVE") AndAlso t.IsWord("TRAN", "TRANSACTION") Then cont = True
                    If t.IsWord("END") AndAlso caseDepth > 0 Then cont = True
                    If Not cont Then Exit While
                End If
                If t.IsWord("END") AndAlso caseDepth > 0 Then caseDepth -= 1
                If t.IsWord("SET") Then seenSet = True
                If t.IsWord("SELECT") Then seenSelect = True
                If t.IsWord("VALUES") Then seenValues = True
            End If
            If depth < 0 Then Exit While
            toks.Add(t) : P += 1
        End While
        Return New SimpleStmt(toks)
    End Function
End Class

' ---------------- translation to SQLite ----------------

''' <summary>What the translator needs to know about the database and the variables in scope.</summary>
Public Interface ITranslateContext
    Function IsTextColumn(name As String) As Boolean
    Function IsDateColumn(name As String) As Boolean
    Function IsTextVar(name As String) As Boolean
    Function TranCount() As Integer
End Interface

Public Class Translator
    Private ReadOnly Ctx As ITranslateContext
    Public Sub New(ctx As ITranslateContext)
        Me.Ctx = ctx
    End Sub

    Private Shared ReadOnly TextFuncs As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "LTRIM", "RTRIM", "UPPER", "LOWER", "SUBSTRING", "REPLACE", "LEFT", "RIGHT", "STR", "CHAR", "NCHAR", "SPACE", "REPLICATE", "TRIM"}
    Private Shared ReadOnly Hints As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "NOLOCK", "ROWLOCK", "UPDLOCK", "HOLDLOCK", "READPAST", "TABLOCK", "TABLOCKX", "XLOCK", "READUNCOMMITTED", "NOWAIT", "PAGLOCK", "READCOMMITTED", "SERIALIZABLE", "REPEATABLEREAD"}

    Public Function Translate(toks As List(Of Tok)) As String
        Return String.Join(" ", Tr(toks, 0, toks.Count))
    End Function

    Public Shared Function Quote(name As String) As String
        Return """" & name.Replace("""", """""") & """"
    End Function

    Public Shared Function Lit(s As String) As String
        Return "'" & s.Replace("'", "''") & "'"
    End Function

    ''' <summary>Index of the parenthesis that closes the one at open.</summary>
    Public Shared Function Match(toks As List(Of Tok), open As Integer) As Integer
        Dim d = 0
        For i = open To toks.Count - 1
            If toks(i).Kind = TK.LParen Then d += 1
            If toks(i).Kind = TK.RParen Then
                d -= 1
                If d = 0 Then Return i
            End If
        Next
        Return toks.Count - 1
    End Function

    ''' <summary>Splits toks(a..b) on commas at depth 0.</summary>
    Public Shared Function SplitArgs(toks As List(Of Tok), a As Integer, b As Integer) As List(Of List(Of Tok))
        Dim r As New List(Of List(Of Tok))
        Dim cur As New List(Of Tok)
        Dim d = 0
        For i = a To b - 1
            Dim t = toks(i)
            If t.Kind = TK.LParen Then d += 1
            If t.Kind = TK.RParen Then d -= 1
            If d = 0 AndAlso t.Kind = TK.Comma Then
                r.Add(cur) : cur = New List(Of Tok)
            Else
                cur.Add(t)
            End If
        Next
        If cur.Count > 0 OrElse r.Count > 0 Then r.Add(cur)
        Return r
    End Function

    ''' <summary>The SQLite CAST target for a T-SQL type, or Nothing where the value is kept as it is (dates).</summary>
    Public Shared Function CastTarget(typeToks As List(Of Tok)) As String
        Dim tn = typeToks(0).Text.ToLowerInvariant()
        Select Case tn
            Case "int", "integer", "bigint", "smallint", "tinyint", "bit" : Return "INTEGER"
            Case "float", "real", "decimal", "numeric", "money", "smallmoney" : Return "REAL"
            Case "varbinary", "binary", "image", "timestamp", "rowversion" : Return "BLOB"
            Case "datetime", "date", "smalldatetime", "datetime2" : Return Nothing
        End Select
        Return "TEXT"
    End Function

    Private Function TypeIsText(typeToks As List(Of Tok)) As Boolean
        Return typeToks.Count > 0 AndAlso CastTarget(typeToks) = "TEXT"
    End Function

    Private Function Tr(toks As List(Of Tok), a As Integer, b As Integer) As List(Of String)
        Dim o As New List(Of String)
        Dim depth = 0
        Dim limits As New Dictionary(Of Integer, String)
        Dim i = a
        While i < b
            Dim t = toks(i)
            Dim nx = If(i + 1 < b, toks(i + 1), Nothing)
            Select Case t.Kind
                Case TK.Str
                    o.Add(Lit(If(IsDateOperand(toks, i, a, b), DateLiteral(t.Text), t.Text)))
                Case TK.Ident
                    If nx IsNot Nothing AndAlso nx.Kind = TK.Dot AndAlso t.Text.Equals("dbo", StringComparison.OrdinalIgnoreCase) Then
                        i += 2 : Continue While
                    End If
                    o.Add(Quote(t.Text))
                Case TK.Num
                    If t.Text.StartsWith("0x", StringComparison.OrdinalIgnoreCase) Then
                        o.Add("X'" & t.Text.Substring(2) & If(t.Text.Length Mod 2 = 1, "0", "") & "'")
                    Else
                        o.Add(t.Text)
                    End If
                Case TK.Var
                    Select Case t.Text.ToUpperInvariant()
                        Case "@@IDENTITY" : o.Add("last_insert_rowid()")
                        ' changes() counts only the rows touched by the last INSERT, UPDATE or
                        ' DELETE, while SQL Server's @@ROWCOUNT after a SELECT gives the number of
                        ' rows it returned.
                        Case "@@ROWCOUNT" : o.Add("changes()")
                        ' @@ERROR is always 0 here, whereas SQL Server gives the error number of
                        ' the previous statement, or 0 only when it succeeded.
                        Case "@@ERROR" : o.Add("0")
                        Case "@@TRANCOUNT" : o.Add(Ctx.TranCount().ToString())
                        ' @@SPID, @@VERSION and @@SERVERNAME are fixed values here, while SQL
                        ' Server reports the current session id, its own version text and the
                        ' server's name.
                        Case "@@SPID" : o.Add("51")
                        Case "@@VERSION" : o.Add("'Microsoft SQL Server stand-in on SQLite'")
                        Case "@@SERVERNAME" : o.Add("'SQLSTANDIN'")
                        Case Else : o.Add(t.Text)
                    End Select
                Case TK.LParen
                    depth += 1 : o.Add("(")
                Case TK.RParen
                    If limits.ContainsKey(depth) Then o.Add(limits(depth)) : limits.Remove(depth)
                    depth -= 1 : o.Add(")")
                Case TK.Comma, TK.Semi, TK.Dot
                    o.Add(t.Text)
                Case TK.Op
                    If t.Text = "+" AndAlso IsConcat(toks, i, a, b) Then
                        o.Add("||")
                    Else
                        o.Add(t.Text)
                    End If
                Case TK.Word
                    Dim u = t.Text.ToUpperInvariant()
                    Dim isCall = nx IsNot Nothing AndAlso nx.Kind = TK.LParen
                    If u = "DBO" AndAlso nx IsNot Nothing AndAlso nx.Kind = TK.Dot Then
                        i += 2 : Continue While
                    End If
                    If u = "INFORMATION_SCHEMA" AndAlso nx IsNot Nothing AndAlso nx.Kind = TK.Dot AndAlso i + 2 < b Then
                        o.Add(Quote("INFORMATION_SCHEMA_" & toks(i + 2).Text.ToUpperInvariant())) : i += 3 : Continue While
                    End If
                    If u = "SYS" AndAlso nx IsNot Nothing AndAlso nx.Kind = TK.Dot AndAlso i + 2 < b Then
                        o.Add(Quote("sys_" & toks(i + 2).Text.ToLowerInvariant())) : i += 3 : Continue While
                    End If
                    If u = "SYSOBJECTS" Then o.Add(Quote("sys_objects")) : i += 1 : Continue While
                    If (u = "TOP") AndAlso i > a AndAlso toks(i - 1).IsWord("SELECT", "DISTINCT", "ALL") Then
                        Dim lim As String
                        If nx IsNot Nothing AndAlso nx.Kind = TK.LParen Then
                            Dim e = Match(toks, i + 1)
                            lim = "LIMIT (" & String.Join(" ", Tr(toks, i + 2, e)) & ")"
                            i = e + 1
                        Else
                            lim = "LIMIT " & nx.Text
                            i += 2
                        End If
                        ' With PERCENT the limit is dropped and every row comes back, whereas SQL
                        ' Server returns only that percentage of the rows.
                        If i < b AndAlso toks(i).IsWord("PERCENT") Then i += 1 : lim = Nothing
                        ' WITH TIES is skipped, so rows past n are cut off, unlike SQL Server,
                        ' which also returns the rows that tie with the last one under ORDER BY.
                        If i + 1 < b AndAlso toks(i).IsWord("WITH") AndAlso toks(i + 1).IsWord("TIES") Then i += 2
                        If lim IsNot Nothing Then limits(depth) = lim
                        Continue While
                    End If
                    ' Locking hints such as WITH (NOLOCK) are removed and have no effect, unlike
                    ' SQL Server, which applies them to that table.
                    If u = "WITH" AndAlso isCall AndAlso i + 2 < b AndAlso Hints.Contains(toks(i + 2).Text) Then
                        i = Match(toks, i + 1) + 1 : Continue While
                    End If
                    If (u = "OUTER" OrElse u = "CROSS") AndAlso nx IsNot Nothing AndAlso nx.IsWord("APPLY") AndAlso i + 2 < b AndAlso toks(i + 2).Kind = TK.LParen Then
                        Dim applied = TranslateApply(toks, i, u = "OUTER")
                        If applied IsNot Nothing Then o.AddRange(applied.Item1) : i = applied.Item2 : Continue While
                    End If
                    If u = "COLLATE" AndAlso nx IsNot Nothing Then
                        ' Any named collation becomes NOCASE, so a case-sensitive SQL Server
                        ' collation still compares case-insensitively here.
                        o.Add("COLLATE NOCASE") : i += 2 : Continue While
                    End If
                    If isCall Then
                        Dim e = Match(toks, i + 1)
                        Dim args = SplitArgs(toks, i + 2, e)
                        Select Case u
                            ' TRY_CONVERT and TRY_CAST are translated exactly like CONVERT and
                            ' CAST, with no step that turns a failed conversion into NULL as SQL
                            ' Server's TRY_ forms do.
                            Case "CONVERT", "TRY_CONVERT"
                                Dim target = CastTarget(args(0))
                                Dim inner = String.Join(" ", Tr(args(1), 0, args(1).Count))
                                If target Is Nothing Then
                                    o.Add("__convdate(" & inner & ", " & If(args.Count > 2, String.Join(" ", Tr(args(2), 0, args(2).Count)), "0") & ")")
                                ElseIf target = "TEXT" AndAlso args.Count > 2 Then
                                    o.Add("__convtext(" & inner & ", " & String.Join(" ", Tr(args(2), 0, args(2).Count)) & ")")
                                Else
                                    o.Add("CAST(" & inner & " AS " & target & ")")
                                End If
                                i = e + 1 : Continue While
                            Case "CAST", "TRY_CAST"
                                Dim asAt = -1, d2 = 0
                                For k = i + 2 To e - 1
                                    If toks(k).Kind = TK.LParen Then d2 += 1
                                    If toks(k).Kind = TK.RParen Then d2 -= 1
                                    If d2 = 0 AndAlso toks(k).IsWord("AS") Then asAt = k
                                Next
                                Dim inner = String.Join(" ", Tr(toks, i + 2, asAt))
                                Dim target = CastTarget(toks.GetRange(asAt + 1, e - asAt - 1))
                                o.Add(If(target Is Nothing, "__convdate(" & inner & ", 0)", "CAST(" & inner & " AS " & target & ")"))
                                i = e + 1 : Continue While
                            Case "SCOPE_IDENTITY", "IDENT_CURRENT"
                                ' The table argument of IDENT_CURRENT is ignored, so both
                                ' functions give the rowid of this connection's last insert. SQL
                                ' Server's IDENT_CURRENT instead returns the last identity of the
                                ' named table from any session.
                                o.Add("last_insert_rowid()") : i = e + 1 : Continue While
                            Case "ISNULL"
                                o.Add("ifnull") : i += 1 : Continue While
                            Case "LEFT", "RIGHT"
                                o.Add("__" & u.ToLowerInvariant()) : i += 1 : Continue While
                            Case "DATEADD", "DATEDIFF", "DATEPART", "DATENAME"
                                o.Add(u.ToLowerInvariant() & "(" & Lit(args(0)(0).Text.ToLowerInvariant()))
                                For k = 1 To args.Count - 1
                                    o.Add(",") : o.AddRange(Tr(args(k), 0, args(k).Count))
                                Next
                                o.Add(")")
                                i = e + 1 : Continue While
                            Case "OBJECT_ID"
                                ' Only the name argument is used. A second object-type argument,
                                ' which SQL Server uses to restrict the match, is ignored.
                                o.Add("(SELECT id FROM ""sys_objects"" WHERE name = __objname(" & String.Join(" ", Tr(args(0), 0, args(0).Count)) & "))")
                                i = e + 1 : Continue While
                            Case "OBJECTPROPERTY"
                                Dim prop = If(args.Count > 1 AndAlso args(1).Count > 0, args(1)(0).Text.ToLowerInvariant(), "")
                                ' Only IsUserTable, IsProcedure and IsView are recognised. Any
                                ' other property compares type with '?' and so yields 0 for an
                                ' existing object, where SQL Server answers the property asked or
                                ' returns NULL for an unknown one.
                                Dim ty = If(prop = "isusertable", "U", If(prop = "isprocedure", "P", If(prop = "isview", "V", "?")))
                                o.Add("(SELECT CASE WHEN type = '" & ty & "' THEN 1 ELSE 0 END FROM ""sys_objects"" WHERE id = (" & String.Join(" ", Tr(args(0), 0, args(0).Count)) & "))")
                                i = e + 1 : Continue While
                        End Select
                    End If
                    o.Add(If(t.Text.StartsWith("#"), Quote(t.Text), t.Text))
            End Select
            i += 1
        End While
        If limits.ContainsKey(depth) Then o.Add(limits(depth))
        Return o
    End Function

    ''' <summary>
    ''' SQLite has no APPLY. The shape LINQ to SQL sends, OUTER/CROSS APPLY (SELECT [TOP n] cols FROM table [AS] a [WHERE/ORDER BY ...]) [AS] x,
    ''' becomes LEFT/INNER JOIN (SELECT cols, a.rowid FROM table AS a) AS x ON x.rowid IN (SELECT [TOP n] a.rowid FROM table AS a ...):
    ''' the correlated filter and its limit pick the rows joined. Returns Nothing (left as it is) for any other shape;
    ''' otherwise the SQL and the index after the alias.
    ''' </summary>
    Private Function TranslateApply(toks As List(Of Tok), i As Integer, outer As Boolean) As Tuple(Of List(Of String), Integer)
        Dim e = Match(toks, i + 2)
        Dim q = toks.GetRange(i + 3, e - i - 3)
        If q.Count = 0 OrElse Not q(0).IsWord("SELECT") Then Return Nothing
        Dim p = 1, top As New List(Of Tok)
        If p < q.Count AndAlso q(p).IsWord("TOP") Then
            Dim last = If(q(p + 1).Kind = TK.LParen, Match(q, p + 1), p + 1)
            top = q.GetRange(p, last - p + 1) : p = last + 1
        End If
        Dim fromAt = -1, d = 0
        For k = p To q.Count - 1
            If q(k).Kind = TK.LParen Then d += 1
            If q(k).Kind = TK.RParen Then d -= 1
            If d = 0 AndAlso q(k).IsWord("FROM") Then fromAt = k : Exit For
        Next
        If fromAt < 0 OrElse fromAt + 2 >= q.Count Then Return Nothing
        Dim tableEnd = fromAt + 2
        While tableEnd < q.Count AndAlso q(tableEnd).Kind = TK.Dot : tableEnd += 2 : End While
        If tableEnd < q.Count AndAlso q(tableEnd).IsWord("AS") Then tableEnd += 1
        If tableEnd >= q.Count OrElse (q(tableEnd).Kind <> TK.Ident AndAlso q(tableEnd).Kind <> TK.Word) OrElse q(tableEnd).IsWord("WHERE", "ORDER") Then Return Nothing
        Dim inner = q(tableEnd)
        Dim rest = q.GetRange(tableEnd + 1, q.Count - tableEnd - 1)
        If rest.Count > 0 AndAlso Not rest(0).IsWord("WHERE", "ORDER") Then Return Nothing
        Dim source = q.GetRange(fromAt, tableEnd - fromAt + 1)
        Dim n = e + 1
        If n < toks.Count AndAlso toks(n).IsWord("AS") Then n += 1
        If n >= toks.Count Then Return Nothing
        Dim x = toks(n)
        Dim rowid As New List(Of Tok) From {inner, New Tok(TK.Dot, "."), New Tok(TK.Word, "rowid")}
        Dim joined As New List(Of Tok) From {New Tok(TK.Word, "SELECT")}
        joined.AddRange(q.GetRange(p, fromAt - p)) : joined.Add(New Tok(TK.Comma, ",")) : joined.AddRange(rowid)
        joined.Add(New Tok(TK.Word, "AS")) : joined.Add(New Tok(TK.Ident, "__applyrowid")) : joined.AddRange(source)
        Dim picked As New List(Of Tok) From {New Tok(TK.Word, "SELECT")}
        picked.AddRange(top) : picked.AddRange(rowid) : picked.AddRange(source) : picked.AddRange(rest)
        Dim r As New List(Of String) From {If(outer, "LEFT JOIN (", "INNER JOIN (")}
        r.AddRange(Tr(joined, 0, joined.Count))
        r.Add(") AS " & Quote(x.Text) & " ON " & Quote(x.Text) & ".""__applyrowid"" IN (")
        r.AddRange(Tr(picked, 0, picked.Count))
        r.Add(")")
        Return Tuple.Create(r, n + 1)
    End Function

    ' ---- a string compared with a datetime column is a date: it takes the form datetimes are stored in ----

    Private Shared ReadOnly CompareOps As New HashSet(Of String) From {"=", "<>", "!=", "<", ">", "<=", ">="}

    Private Function IsDateCol(toks As List(Of Tok), j As Integer, a As Integer, b As Integer) As Boolean
        Return j >= a AndAlso j < b AndAlso (toks(j).Kind = TK.Word OrElse toks(j).Kind = TK.Ident) AndAlso Ctx.IsDateColumn(toks(j).Text)
    End Function

    Private Function IsDateOperand(toks As List(Of Tok), i As Integer, a As Integer, b As Integer) As Boolean
        Dim isOp = Function(j As Integer) j >= a AndAlso j < b AndAlso toks(j).Kind = TK.Op AndAlso CompareOps.Contains(toks(j).Text)
        If isOp(i - 1) AndAlso IsDateCol(toks, i - 2, a, b) Then Return True
        Dim k = i + 2
        While k + 2 < b AndAlso toks(k + 1).Kind = TK.Dot : k += 2 : End While
        If isOp(i + 1) AndAlso IsDateCol(toks, k, a, b) Then Return True
        If i - 2 >= a AndAlso toks(i - 1).IsWord("BETWEEN") AndAlso IsDateCol(toks, i - 2, a, b) Then Return True
        Return i - 4 >= a AndAlso toks(i - 1).IsWord("AND") AndAlso toks(i - 3).IsWord("BETWEEN") AndAlso IsDateCol(toks, i - 4, a, b)
    End Function

    Public Shared Function DateLiteral(s As String) As String
        Dim isNull As Boolean = False
        Try
            Return ToDate(s, isNull).ToString(DateFormat, Inv)
        Catch ex As SqlError
            Return s
        End Try
    End Function

    ' ---- string concatenation: + between text operands becomes || ----

    Private Function IsConcat(toks As List(Of Tok), i As Integer, a As Integer, b As Integer) As Boolean
        Return IsTextBehind(toks, i - 1, a) OrElse IsTextAhead(toks, i + 1, b)
    End Function

    Private Function IsTextAhead(toks As List(Of Tok), j As Integer, b As Integer) As Boolean
        If j >= b Then Return False
        Dim t = toks(j)
        Select Case t.Kind
            Case TK.Str : Return True
            Case TK.Var : Return Ctx.IsTextVar(t.Text)
            Case TK.LParen
                Dim e = Match(toks, j)
                Return IsTextAhead(toks, j + 1, e)
            Case TK.Word, TK.Ident
                If j + 1 < b AndAlso toks(j + 1).Kind = TK.LParen AndAlso t.Kind = TK.Word Then
                    Return IsTextCall(toks, j, Match(toks, j + 1))
                End If
                Dim k = j
                While k + 2 < b AndAlso toks(k + 1).Kind = TK.Dot : k += 2 : End While
                Return Ctx.IsTextColumn(toks(k).Text)
        End Select
        Return False
    End Function

    Private Function IsTextBehind(toks As List(Of Tok), j As Integer, a As Integer) As Boolean
        If j < a Then Return False
        Dim t = toks(j)
        Select Case t.Kind
            Case TK.Str : Return True
            Case TK.Var : Return Ctx.IsTextVar(t.Text)
            Case TK.Word, TK.Ident : Return Ctx.IsTextColumn(t.Text)
            Case TK.RParen
                Dim d = 0, k = j
                While k >= a
                    If toks(k).Kind = TK.RParen Then d += 1
                    If toks(k).Kind = TK.LParen Then
                        d -= 1
                        If d = 0 Then Exit While
                    End If
                    k -= 1
                End While
                If k > a AndAlso toks(k - 1).Kind = TK.Word Then Return IsTextCall(toks, k - 1, j)
                Return IsTextAhead(toks, k + 1, j)
        End Select
        Return False
    End Function

    Private Function IsTextCall(toks As List(Of Tok), f As Integer, e As Integer) As Boolean
        Dim u = toks(f).Text.ToUpperInvariant()
        If TextFuncs.Contains(u) Then Return True
        Dim args = SplitArgs(toks, f + 2, e)
        If args.Count = 0 Then Return False
        Select Case u
            Case "CONVERT" : Return TypeIsText(args(0))
            Case "CAST"
                Dim last = args(0)
                Dim k = last.FindLastIndex(Function(x) x.IsWord("AS"))
                Return k >= 0 AndAlso TypeIsText(last.GetRange(k + 1, last.Count - k - 1))
            Case "ISNULL", "COALESCE", "IFNULL"
                For Each x In args
                    If x.Count > 0 AndAlso IsTextAhead(x, 0, x.Count) Then Return True
                Next
        End Select
        Return False
    End Function
End Class
