' Part of the CornerPost / SoilMate web service stand-in: the service's store, plain files in the folder given at
' start (environment SOILMATE_SERVICE_DATA, set by start.sh):
'   people.txt        e-mail, adviser ID, contact ID, name          (getAdviserID, getContactID)
'   keyblocks.txt     e-mail, key block number                      (getStartKeyRange)
'   seasons.txt       growing year, season ID, growing season ID    (checkGrowingSeason)
'   orders.txt        order ID, e-mail, order number, enterprise, time; orders/<ID>_detail.xml, _prerec.xml
'   pushes/<e-mail>/<UTC ticks>.zip   what PushSMDesktopData received (V3_<table>_Schema/Data.xml entries)
'   deleted.txt       time, e-mail, table, record ID                (pushSoilMateSamplerData)
'   reference/01_Tables.sql, 04_ReferenceData.sql   the reference rows served (copied from src/Database at start);
'   reference/served.txt, deleted.txt   keys of the rows served, and of rows served before that are gone (getDeletedData)
Imports System.Globalization
Imports System.IO.Compression
Imports System.Text
Imports System.Text.RegularExpressions

Public Class Store

    Public Class Person
        Public Email As String
        Public AdviserID As Integer
        Public ContactID As Integer
        Public Name As String
    End Class

    Private Shared ReadOnly s_lock As New Object
    Private Shared s_current As Store
    Private ReadOnly m_folder As String
    Private m_columns As Dictionary(Of String, List(Of KeyValuePair(Of String, String)))
    Private m_reference As DataSet

    Public Shared ReadOnly Property Current As Store
        Get
            SyncLock s_lock
                If s_current Is Nothing Then
                    Dim folder As String = Environment.GetEnvironmentVariable("SOILMATE_SERVICE_DATA")
                    If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "SoilMateService")
                    s_current = New Store(folder)
                End If
                Return s_current
            End SyncLock
        End Get
    End Property

    Public Sub New(ByVal folder As String)
        m_folder = folder
        Directory.CreateDirectory(folder)
    End Sub

#Region "Lines files"
    Private Function ReadLines(ByVal name As String) As List(Of String())
        Dim file As String = Path.Combine(m_folder, name)
        Dim result As New List(Of String())
        If IO.File.Exists(file) Then
            For Each line As String In IO.File.ReadAllLines(file)
                If line <> "" Then result.Add(line.Split(ControlChars.Tab))
            Next
        End If
        Return result
    End Function

    Private Sub AppendLine(ByVal name As String, ByVal ParamArray fields() As String)
        IO.File.AppendAllText(Path.Combine(m_folder, name), String.Join(ControlChars.Tab, (From f In fields Select Clean(f)).ToArray) & vbLf)
    End Sub

    Private Shared Function Clean(ByVal value As String) As String
        Return If(value, "").Replace(ControlChars.Tab, " ").Replace(vbCr, " ").Replace(vbLf, " ")
    End Function

    Private Shared Function SameText(ByVal a As String, ByVal b As String) As Boolean
        Return String.Equals(If(a, "").Trim, If(b, "").Trim, StringComparison.OrdinalIgnoreCase)
    End Function
#End Region

#Region "Advisers"
    Public Function KeyBlock(ByVal email As String) As Integer
        SyncLock s_lock
            Dim rows = ReadLines("keyblocks.txt")
            For Each r In rows
                If SameText(r(0), email) Then Return CInt(r(1))
            Next
            Dim block As Integer = If(rows.Count = 0, 1, rows.Max(Function(r) CInt(r(1))) + 1)
            AppendLine("keyblocks.txt", email.Trim, block.ToString)
            Return block
        End SyncLock
    End Function

    ''' <summary>The person of that e-mail, made with the next adviser and contact IDs on first sight.</summary>
    Public Function PersonOf(ByVal email As String, ByVal name As String) As Person
        If String.IsNullOrWhiteSpace(email) Then Return Nothing
        SyncLock s_lock
            Dim rows = ReadLines("people.txt")
            For Each r In rows
                If SameText(r(0), email) Then Return New Person With {.Email = r(0), .AdviserID = CInt(r(1)), .ContactID = CInt(r(2)), .Name = r(3)}
            Next
            Dim p As New Person With {.Email = email.Trim, .Name = If(name, "")}
            p.AdviserID = If(rows.Count = 0, 1, rows.Max(Function(r) CInt(r(1))) + 1)
            p.ContactID = If(rows.Count = 0, 1, rows.Max(Function(r) CInt(r(2))) + 1)
            AppendLine("people.txt", p.Email, p.AdviserID.ToString, p.ContactID.ToString, p.Name)
            Return p
        End SyncLock
    End Function

    ''' <summary>Every e-mail the store knows: from people, key blocks and pushes.</summary>
    Private Function KnownEmails() As List(Of String)
        Dim result As New List(Of String)
        For Each r In ReadLines("people.txt").Concat(ReadLines("keyblocks.txt"))
            If Not result.Any(Function(e) SameText(e, r(0))) Then result.Add(r(0))
        Next
        Dim pushes As String = Path.Combine(m_folder, "pushes")
        If Directory.Exists(pushes) Then
            For Each d In Directory.GetDirectories(pushes)
                Dim e As String = Path.GetFileName(d)
                If Not result.Any(Function(x) SameText(x, e)) Then result.Add(e)
            Next
        End If
        Return result
    End Function

    Private Shared Function Domain(ByVal email As String) As String
        Dim at As Integer = If(email, "").LastIndexOf("@"c)
        Return If(at < 0, "", email.Substring(at + 1).Trim.ToLowerInvariant)
    End Function

    ''' <summary>
    ''' Advisers of one firm share their data: those whose e-mail has the caller's domain, the caller
    ''' included, each as "adviser ID|database name|e-mail" (the program restores each other adviser's
    ''' data into a catalog of that name).
    ''' </summary>
    Public Function SharingAdvisers(ByVal email As String) As String()
        If String.IsNullOrWhiteSpace(email) OrElse Domain(email) = "" Then Return New String() {}
        Dim emails As List(Of String)
        SyncLock s_lock
            emails = (From e In KnownEmails() Where Domain(e) = Domain(email)).ToList
        End SyncLock
        If Not emails.Any(Function(e) SameText(e, email)) Then emails.Insert(0, email.Trim)
        Return (From e In emails Select PersonOf(e, "").AdviserID.ToString & "|" & DatabaseName(e) & "|" & e).ToArray
    End Function

    Public Shared Function DatabaseName(ByVal email As String) As String
        Dim local As String = email.Substring(0, Math.Max(0, email.IndexOf("@"c)))
        Return "SoilMate_" & Regex.Replace(local, "[^A-Za-z0-9]", "")
    End Function
#End Region

#Region "Growing seasons"
    Public Function GrowingSeasonID(ByVal year As Integer, ByVal seasonID As Integer) As Integer
        SyncLock s_lock
            Dim rows = ReadLines("seasons.txt")
            For Each r In rows
                If CInt(r(0)) = year AndAlso CInt(r(1)) = seasonID Then Return CInt(r(2))
            Next
            ' A new pair is numbered GrowingYear * 100 + SeasonID (2027 Winter: 202703), far above the IDs a
            ' desktop gives the seasons it saves offline, and distinct for every pair.
            Dim id As Integer = year * 100 + seasonID
            AppendLine("seasons.txt", year.ToString, seasonID.ToString, id.ToString)
            Return id
        End SyncLock
    End Function
#End Region

#Region "Sample orders"
    Private Shared Function FirstRow(ByVal xml As String, ByVal table As String) As DataRow
        Dim ds As New DataSet
        ds.ReadXml(New StringReader(xml))
        If Not ds.Tables.Contains(table) OrElse ds.Tables(table).Rows.Count = 0 Then Return Nothing
        Return ds.Tables(table).Rows(0)
    End Function

    Private Shared Function Field(ByVal row As DataRow, ByVal name As String) As String
        If Not row.Table.Columns.Contains(name) OrElse IsDBNull(row(name)) Then Return ""
        Return CStr(row(name))
    End Function

    Public Function OrderNumbers(ByVal email As String) As String()
        SyncLock s_lock
            Return (From r In ReadLines("orders.txt") Where SameText(r(1), email) Select r(2)).Distinct.ToArray
        End SyncLock
    End Function

    ''' <summary>Keeps the order of the header's adviser and number; an order sent again keeps its ID.</summary>
    Public Function SaveOrderHeader(ByVal xml As String) As Long
        Dim row As DataRow = FirstRow(xml, "POHeader")
        If row Is Nothing Then Return 0
        Dim number As String = Field(row, "PurchaseOrderNo"), email As String = Field(row, "AdviserEmail")
        If number.Trim = "" OrElse email.Trim = "" Then Return 0
        SyncLock s_lock
            Dim rows = ReadLines("orders.txt")
            For Each r In rows
                If SameText(r(1), email) AndAlso SameText(r(2), number) Then Return CLng(r(0))
            Next
            Dim id As Long = If(rows.Count = 0, 1, rows.Max(Function(r) CLng(r(0))) + 1)
            AppendLine("orders.txt", id.ToString, email.Trim, number.Trim, Field(row, "EnterpriseID"), DateTime.UtcNow.ToString("o"))
            Return id
        End SyncLock
    End Function

    Public Function SaveOrderPart(ByVal orderID As Long, ByVal part As String, ByVal xml As String) As Boolean
        SyncLock s_lock
            If Not ReadLines("orders.txt").Any(Function(r) CLng(r(0)) = orderID) Then Return False
            Directory.CreateDirectory(Path.Combine(m_folder, "orders"))
            IO.File.WriteAllText(Path.Combine(m_folder, "orders", orderID & "_" & part & ".xml"), xml)
            Return True
        End SyncLock
    End Function

    Public Function SavePreRecommendation(ByVal xml As String) As Boolean
        Dim row As DataRow = FirstRow(xml, "PreRec")
        If row Is Nothing Then Return False
        Dim number As String = Field(row, "PurchaseOrderNo"), email As String = Field(row, "AdviserEmail")
        Dim order = ReadLines("orders.txt").FirstOrDefault(Function(r) SameText(r(1), email) AndAlso SameText(r(2), number))
        If order Is Nothing Then Return False
        Return SaveOrderPart(CLng(order(0)), "prerec", xml)
    End Function
#End Region

#Region "CornerPost synchronisation"
    ''' <summary>Keeps a pushed archive under its adviser (the document is named e-mail.zip) and its UTC time.</summary>
    Public Function KeepPush(ByVal data() As Byte, ByVal docname As String) As String
        If data Is Nothing OrElse data.Length = 0 Then Return "Error: no data"
        Dim email As String = If(docname, "").Trim
        If email.EndsWith(".zip", StringComparison.OrdinalIgnoreCase) Then email = email.Substring(0, email.Length - 4)
        If Domain(email) = "" Then Return "Error: document name is not an adviser e-mail: " & docname
        Dim tables As Integer
        Try
            Using zip As New ZipArchive(New MemoryStream(data), ZipArchiveMode.Read)
                tables = zip.Entries.Where(Function(e) e.FullName.EndsWith("_Data.xml")).Count
            End Using
        Catch ex As Exception
            Return "Error: " & ex.Message
        End Try
        SyncLock s_lock
            Dim folder As String = Path.Combine(m_folder, "pushes", email.ToLowerInvariant)
            Directory.CreateDirectory(folder)
            Dim ticks As Long = DateTime.UtcNow.Ticks
            While IO.File.Exists(Path.Combine(folder, ticks & ".zip"))
                ticks += 1
            End While
            IO.File.WriteAllBytes(Path.Combine(folder, ticks & ".zip"), data)
        End SyncLock
        Return "OK: " & tables & " tables received from " & email
    End Function

    ''' <summary>
    ''' What the adviser pushed on or after the date given, as one archive in the form pushed: each table's
    ''' rows from all those pushes, a later row replacing an earlier one of the same key (first column), and
    ''' an empty DataSet for every other table of the schema. Nothing when nothing was pushed since.
    ''' </summary>
    Public Function SynchronisationData(ByVal email As String, ByVal since As Date) As Byte()
        Dim folder As String = Path.Combine(m_folder, "pushes", If(email, "").Trim.ToLowerInvariant)
        If email Is Nothing OrElse Not Directory.Exists(folder) Then Return Nothing
        Dim sinceUtc As Date = If(since.Kind = DateTimeKind.Local, since.ToUniversalTime, since)
        Dim files As List(Of String)
        SyncLock s_lock
            files = (From f In Directory.GetFiles(folder, "*.zip") Let t = CLng(Path.GetFileNameWithoutExtension(f))
                     Where t >= sinceUtc.Ticks Order By t Select f).ToList
        End SyncLock
        If files.Count = 0 Then Return Nothing

        Dim merged As New Dictionary(Of String, DataSet)(StringComparer.OrdinalIgnoreCase)
        For Each f In files
            Using zip As New ZipArchive(New MemoryStream(IO.File.ReadAllBytes(f)), ZipArchiveMode.Read)
                For Each entry In zip.Entries.Where(Function(e) e.FullName.StartsWith("V3_") AndAlso e.FullName.EndsWith("_Schema.xml")).ToList
                    Dim table As String = entry.FullName.Substring(3, entry.FullName.Length - 3 - "_Schema.xml".Length)
                    Dim dataEntry = zip.GetEntry("V3_" & table & "_Data.xml")
                    If dataEntry Is Nothing Then Continue For
                    Dim ds As New DataSet
                    Using s As Stream = entry.Open()
                        ds.ReadXmlSchema(s)
                    End Using
                    Using s As Stream = dataEntry.Open()
                        ds.ReadXml(s)
                    End Using
                    If ds.Tables.Count = 0 Then Continue For
                    If Not merged.ContainsKey(table) Then
                        merged(table) = ds
                    Else
                        MergeRows(merged(table).Tables(0), ds.Tables(0))
                    End If
                Next
            End Using
        Next

        Dim tables As New List(Of String)(Columns.Keys)
        For Each t In merged.Keys
            If Not tables.Contains(t, StringComparer.OrdinalIgnoreCase) Then tables.Add(t)
        Next
        Using output As New MemoryStream
            Using zip As New ZipArchive(output, ZipArchiveMode.Create, True)
                For Each t In tables
                    Dim ds As DataSet = If(merged.ContainsKey(t), merged(t), New DataSet("SoilMate"))
                    WriteEntry(zip, "V3_" & t & "_Schema.xml", Sub(s) ds.WriteXmlSchema(s))
                    WriteEntry(zip, "V3_" & t & "_Data.xml", Sub(s) ds.WriteXml(s))
                Next
                WriteEntry(zip, "ReferenceUpdate.Manifest", Sub(s) WriteText(s, String.Join(vbCrLf, merged.Keys.ToArray)))
            End Using
            Return output.ToArray
        End Using
    End Function

    Private Shared Sub MergeRows(ByVal target As DataTable, ByVal source As DataTable)
        Dim key As String = target.Columns(0).ColumnName
        For Each row As DataRow In source.Rows
            If Not source.Columns.Contains(key) Then Exit For
            Dim value As Object = row(key)
            For i As Integer = target.Rows.Count - 1 To 0 Step -1
                If Object.Equals(target.Rows(i)(key), value) Then target.Rows.RemoveAt(i)
            Next
            Dim copy As DataRow = target.NewRow
            For Each c As DataColumn In target.Columns
                If source.Columns.Contains(c.ColumnName) Then copy(c.ColumnName) = row(c.ColumnName)
            Next
            target.Rows.Add(copy)
        Next
    End Sub

    ''' <summary>Keeps the DataDeleted rows of a DeletedData file and returns the time they were kept.</summary>
    Public Function KeepDeletions(ByVal xml As String, ByVal email As String) As Date?
        Dim ds As New DataSet
        Try
            ds.ReadXml(New StringReader(xml))
        Catch ex As Exception
            Return Nothing
        End Try
        If Not ds.Tables.Contains("DataDeleted") Then Return Nothing
        Dim now As Date = DateTime.UtcNow
        SyncLock s_lock
            For Each row As DataRow In ds.Tables("DataDeleted").Rows
                AppendLine("deleted.txt", now.ToString("o"), If(email, "").Trim, Field(row, "TableName"), Field(row, "RecordID"))
            Next
        End SyncLock
        Return now
    End Function

    ''' <summary>
    ''' Reference rows deleted centrally, each as "table|ID column|ID": rows an earlier seeding served
    ''' (reference/served.txt) that the reference rows no longer hold (reference/deleted.txt).
    ''' </summary>
    Public Function DeletedFor(ByVal adviserID As Integer) As String()
        Dim ds As DataSet = Reference
        SyncLock s_lock
            Return ReadLines(Path.Combine("reference", "deleted.txt")).Select(Function(r) String.Join("|", r)).ToArray
        End SyncLock
    End Function

    ''' <summary>Records the rows now served and, as deleted, those served before that are gone.</summary>
    Private Sub NoteDeletedReference(ByVal ds As DataSet)
        Dim current As New HashSet(Of String)
        For Each t As DataTable In ds.Tables
            For Each r As DataRow In t.Rows
                current.Add(t.TableName & ControlChars.Tab & t.Columns(0).ColumnName & ControlChars.Tab & CStr(r(0)))
            Next
        Next
        Dim served As String = Path.Combine(m_folder, "reference", "served.txt")
        If IO.File.Exists(served) Then
            For Each line In IO.File.ReadAllLines(served)
                If line <> "" AndAlso Not current.Contains(line) Then IO.File.AppendAllText(Path.Combine(m_folder, "reference", "deleted.txt"), line & vbLf)
            Next
        End If
        IO.File.WriteAllLines(served, current.ToArray)
    End Sub
#End Region

#Region "Reference data"
    ''' <summary>Column names and SQL types of every table in reference/01_Tables.sql.</summary>
    Private ReadOnly Property Columns As Dictionary(Of String, List(Of KeyValuePair(Of String, String)))
        Get
            SyncLock s_lock
                If m_columns Is Nothing Then
                    m_columns = New Dictionary(Of String, List(Of KeyValuePair(Of String, String)))(StringComparer.OrdinalIgnoreCase)
                    Dim file As String = Path.Combine(m_folder, "reference", "01_Tables.sql")
                    Dim current As List(Of KeyValuePair(Of String, String)) = Nothing
                    If IO.File.Exists(file) Then
                        For Each line In IO.File.ReadAllLines(file)
                            Dim m As Match = Regex.Match(line, "^CREATE TABLE \[dbo\]\.\[(\w+)\]")
                            If m.Success Then
                                current = New List(Of KeyValuePair(Of String, String))
                                m_columns(m.Groups(1).Value) = current
                                Continue For
                            End If
                            m = Regex.Match(line, "^\s+\[(\w+)\] (\w+).*?(?:DEFAULT \(?(.*?)\)?,?\s*$|$)")
                            If m.Success AndAlso current IsNot Nothing Then
                                ' Type and column default, e.g. "int|0", "datetime|getdate()", "varchar|''".
                                current.Add(New KeyValuePair(Of String, String)(m.Groups(1).Value, m.Groups(2).Value.ToLowerInvariant & "|" & m.Groups(3).Value))
                            ElseIf line.StartsWith(")") Then
                                current = Nothing
                            End If
                        Next
                    End If
                End If
                Return m_columns
            End SyncLock
        End Get
    End Property

    Private Shared Function ClrType(ByVal sqlType As String) As Type
        Select Case sqlType
            Case "int" : Return GetType(Integer)
            Case "bigint" : Return GetType(Long)
            Case "bit" : Return GetType(Boolean)
            Case "decimal", "money", "numeric" : Return GetType(Decimal)
            Case "float", "real" : Return GetType(Double)
            Case "datetime", "smalldatetime", "date" : Return GetType(DateTime)
            Case "uniqueidentifier" : Return GetType(Guid)
            Case "image", "varbinary", "rowversion", "timestamp" : Return GetType(Byte())
            Case Else : Return GetType(String)
        End Select
    End Function

    ''' <summary>The reference rows of reference/04_ReferenceData.sql, one DataTable per table that has rows.</summary>
    Private ReadOnly Property Reference As DataSet
        Get
            Dim cols = Columns
            SyncLock s_lock
                If m_reference Is Nothing Then
                    Dim ds As New DataSet("SoilMate")
                    Dim file As String = Path.Combine(m_folder, "reference", "04_ReferenceData.sql")
                    Dim stamp As Date = If(IO.File.Exists(file), IO.File.GetLastWriteTime(file), Now)
                    If IO.File.Exists(file) Then
                        For Each line In IO.File.ReadAllLines(file)
                            Dim m As Match = Regex.Match(line, "^INSERT INTO \[(\w+)\] \((.*?)\) VALUES \((.*)\)\s*$")
                            If Not m.Success OrElse Not cols.ContainsKey(m.Groups(1).Value) Then Continue For
                            Dim name As String = m.Groups(1).Value
                            If Not ds.Tables.Contains(name) Then
                                Dim t As New DataTable(name)
                                For Each c In cols(name)
                                    t.Columns.Add(c.Key, ClrType(c.Value.Split("|"c)(0)))
                                Next
                                ds.Tables.Add(t)
                            End If
                            Dim table As DataTable = ds.Tables(name)
                            Dim names = (From n In m.Groups(2).Value.Split(","c) Select n.Trim.Trim("["c, "]"c)).ToArray
                            Dim values = SqlValues(m.Groups(3).Value)
                            Dim row As DataRow = table.NewRow
                            For i As Integer = 0 To Math.Min(names.Length, values.Count) - 1
                                If table.Columns.Contains(names(i)) Then row(names(i)) = Convert(values(i), table.Columns(names(i)).DataType, stamp)
                            Next
                            ' A column the INSERT leaves out takes its default, as the database gives it.
                            For Each c In cols(name)
                                Dim d As String = c.Value.Substring(c.Value.IndexOf("|"c) + 1)
                                If Not names.Contains(c.Key) AndAlso d <> "" Then
                                    Dim v = SqlValues(d)
                                    If v.Count = 1 Then row(c.Key) = Convert(v(0), table.Columns(c.Key).DataType, stamp)
                                End If
                            Next
                            table.Rows.Add(row)
                        Next
                    End If
                    NoteDeletedReference(ds)
                    m_reference = ds
                End If
                Return m_reference
            End SyncLock
        End Get
    End Property

    ''' <summary>Splits a VALUES list: 'text' (with ''), N'text', NULL, getdate(), numbers.</summary>
    Private Shared Function SqlValues(ByVal text As String) As List(Of Object)
        Dim result As New List(Of Object)
        Dim i As Integer = 0
        While i < text.Length
            While i < text.Length AndAlso (text(i) = " "c OrElse text(i) = ","c)
                i += 1
            End While
            If i >= text.Length Then Exit While
            If text(i) = "N"c AndAlso i + 1 < text.Length AndAlso text(i + 1) = "'"c Then i += 1
            If text(i) = "'"c Then
                Dim sb As New StringBuilder
                i += 1
                While i < text.Length
                    If text(i) = "'"c Then
                        If i + 1 < text.Length AndAlso text(i + 1) = "'"c Then
                            sb.Append("'"c) : i += 2 : Continue While
                        End If
                        i += 1 : Exit While
                    End If
                    sb.Append(text(i)) : i += 1
                End While
                result.Add(sb.ToString)
            Else
                Dim start As Integer = i, depth As Integer = 0
                While i < text.Length AndAlso Not (text(i) = ","c AndAlso depth = 0)
                    If text(i) = "("c Then depth += 1
                    If text(i) = ")"c Then depth -= 1
                    i += 1
                End While
                Dim token As String = text.Substring(start, i - start).Trim
                If token.Equals("NULL", StringComparison.OrdinalIgnoreCase) Then
                    result.Add(DBNull.Value)
                ElseIf token.EndsWith(")") Then
                    result.Add(New SqlFunction With {.Text = token})
                Else
                    result.Add(token)
                End If
            End If
        End While
        Return result
    End Function

    Private Class SqlFunction
        Public Text As String
    End Class

    Private Shared Function Convert(ByVal value As Object, ByVal type As Type, ByVal stamp As Date) As Object
        If IsDBNull(value) Then Return DBNull.Value
        If TypeOf value Is SqlFunction Then
            Dim f As String = CType(value, SqlFunction).Text.ToLowerInvariant
            If f.StartsWith("getdate") Then Return stamp
            If f.StartsWith("newid") Then Return Guid.NewGuid
            Return DBNull.Value
        End If
        Dim s As String = CStr(value)
        Dim inv As CultureInfo = CultureInfo.InvariantCulture
        If type Is GetType(Integer) Then Return Integer.Parse(s, inv)
        If type Is GetType(Long) Then Return Long.Parse(s, inv)
        If type Is GetType(Boolean) Then Return s <> "0" AndAlso Not s.Equals("false", StringComparison.OrdinalIgnoreCase)
        If type Is GetType(Decimal) Then Return Decimal.Parse(s, NumberStyles.Float, inv)
        If type Is GetType(Double) Then Return Double.Parse(s, NumberStyles.Float, inv)
        If type Is GetType(DateTime) Then Return DateTime.Parse(s, inv)
        If type Is GetType(Guid) Then Return Guid.Parse(s)
        If type Is GetType(Byte()) Then Return DBNull.Value
        Return s
    End Function

    ''' <summary>The reference tables of one kind (Reference: Ref_*, Evaluation: Evaluation*, FPD: FPD_*) in one DataSet.</summary>
    Public Function ReferenceTables(ByVal kind As String) As DataSet
        Dim prefix As String = If(kind = "Reference", "Ref_", If(kind = "FPD", "FPD_", kind))
        Dim result As New DataSet("SoilMate")
        SyncLock s_lock
            For Each t As DataTable In Reference.Tables
                If t.TableName.StartsWith(prefix, StringComparison.OrdinalIgnoreCase) Then result.Tables.Add(t.Copy)
            Next
        End SyncLock
        Return result
    End Function

    ''' <summary>The reference export archive: V3_&lt;table&gt;_Schema.xml and _Data.xml per reference table, and a manifest.</summary>
    Public Function ReferenceExport() As Byte()
        Dim tables As New List(Of DataTable)
        SyncLock s_lock
            For Each t As DataTable In Reference.Tables
                If Not t.TableName.Equals("DBVersion", StringComparison.OrdinalIgnoreCase) Then tables.Add(t.Copy)
            Next
        End SyncLock
        Using output As New MemoryStream
            Using zip As New ZipArchive(output, ZipArchiveMode.Create, True)
                For Each t In tables
                    Dim ds As New DataSet("SoilMate")
                    ds.Tables.Add(t)
                    WriteEntry(zip, "V3_" & t.TableName & "_Schema.xml", Sub(s) ds.WriteXmlSchema(s))
                    WriteEntry(zip, "V3_" & t.TableName & "_Data.xml", Sub(s) ds.WriteXml(s))
                Next
                WriteEntry(zip, "ReferenceUpdate.Manifest", Sub(s) WriteText(s, String.Join(vbCrLf, (From t In tables Select t.TableName).ToArray)))
            End Using
            Return output.ToArray
        End Using
    End Function
#End Region

#Region "Archives"
    Private Shared Sub WriteEntry(ByVal zip As ZipArchive, ByVal name As String, ByVal write As Action(Of Stream))
        Using s As Stream = zip.CreateEntry(name).Open()
            write(s)
        End Using
    End Sub

    Private Shared Sub WriteText(ByVal s As Stream, ByVal text As String)
        Dim bytes() As Byte = Encoding.UTF8.GetBytes(text)
        s.Write(bytes, 0, bytes.Length)
    End Sub

    ''' <summary>zlib (RFC 1950): header, deflate data, Adler-32 of the input.</summary>
    Public Shared Function Zlib(ByVal data() As Byte) As Byte()
        Using output As New MemoryStream
            output.WriteByte(&H78) : output.WriteByte(&H9C)
            Using deflate As New DeflateStream(output, CompressionMode.Compress, True)
                deflate.Write(data, 0, data.Length)
            End Using
            Dim a As UInteger = 1, b As UInteger = 0
            For Each x As Byte In data
                a = (a + x) Mod 65521UI
                b = (b + a) Mod 65521UI
            Next
            Dim adler As UInteger = (b << 16) Or a
            output.WriteByte(CByte(adler >> 24)) : output.WriteByte(CByte((adler >> 16) And &HFF))
            output.WriteByte(CByte((adler >> 8) And &HFF)) : output.WriteByte(CByte(adler And &HFF))
            Return output.ToArray
        End Using
    End Function
#End Region

End Class
