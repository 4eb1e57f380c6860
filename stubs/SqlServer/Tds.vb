' Stands in for Microsoft SQL Server: the TDS wire format (packets, tokens and typed values) that SqlClient speaks.
Imports System.IO
Imports System.Text

''' <summary>
''' Maps declared column types to a smaller set of kinds. TokenWriter then writes metadata, rows,
''' DONE, ENVCHANGE, ERROR and INFO tokens into one buffer, using Conv to turn stored values into
''' each kind and raising SqlError when a conversion fails.
''' </summary>
Public Enum ColKind
    TinyInt
    SmallInt
    Int
    BigInt
    Bit
    DateTime
    [Decimal]
    Float
    Real
    Money
    NVarChar
    VarBinary
    Timestamp
    Guid
End Enum

''' <summary>A column type as the client must see it.</summary>
Public Class ColType
    Public Kind As ColKind
    Public Precision As Byte = 18
    Public Scale As Byte = 0
    ''' <summary>Declared length of a text column up to 4000 characters (e.g. varchar(10)); 0 for (max) and undeclared.</summary>
    Public Length As Integer

    Public Sub New(k As ColKind, Optional p As Integer = 18, Optional s As Integer = 0)
        Kind = k
        Precision = CByte(Math.Max(1, Math.Min(38, p)))
        Scale = CByte(Math.Max(0, Math.Min(Precision, s)))
    End Sub

    ''' <summary>Maps a declared T-SQL type name (e.g. "decimal(18,2)", "nvarchar(50)") to a client type; Nothing if unknown.</summary>
    Public Shared Function FromDeclared(decl As String) As ColType
        If String.IsNullOrWhiteSpace(decl) Then Return Nothing
        Dim d = decl.Trim().ToLowerInvariant()
        Dim args As String = ""
        Dim p = d.IndexOf("("c)
        If p >= 0 Then
            args = d.Substring(p + 1).TrimEnd(")"c, " "c)
            d = d.Substring(0, p).Trim()
        End If
        d = d.Replace("""", "").Replace("[", "").Replace("]", "").Trim()
        If d.Contains(" ") Then d = d.Substring(0, d.IndexOf(" "c))
        Select Case d
            Case "tinyint" : Return New ColType(ColKind.TinyInt)
            Case "smallint" : Return New ColType(ColKind.SmallInt)
            Case "int", "integer" : Return New ColType(ColKind.Int)
            Case "bigint" : Return New ColType(ColKind.BigInt)
            Case "bit" : Return New ColType(ColKind.Bit)
            ' date, smalldatetime and datetime2 all become an 8-byte datetime here, whereas SQL
            ' Server sends date and datetime2 in their own formats and smalldatetime in 4 bytes.
            Case "datetime", "smalldatetime", "date", "datetime2" : Return New ColType(ColKind.DateTime)
            Case "decimal", "numeric"
                Dim pr = 18, sc = 0
                If args <> "" Then
                    Dim parts = args.Split(","c)
                    Integer.TryParse(parts(0).Trim(), pr)
                    If parts.Length > 1 Then Integer.TryParse(parts(1).Trim(), sc)
                End If
                Return New ColType(ColKind.Decimal, pr, sc)
            Case "float", "double", "real_double" : Return New ColType(ColKind.Float)
            Case "real" : Return New ColType(ColKind.Real)
            ' smallmoney is sent as 8-byte money here, whereas SQL Server sends it in 4 bytes.
            Case "money", "smallmoney" : Return New ColType(ColKind.Money)
            ' char, varchar, text, xml, time and sql_variant all become nvarchar here, so clients
            ' see them as nvarchar, whereas SQL Server reports each with its own type.
            Case "char", "nchar", "varchar", "nvarchar", "text", "ntext", "xml", "sysname", "sql_variant", "time"
                Dim n As Integer
                Dim sized = (d = "char" OrElse d = "nchar" OrElse d = "varchar" OrElse d = "nvarchar") AndAlso Integer.TryParse(args, n) AndAlso n > 0 AndAlso n <= 4000
                Return New ColType(ColKind.NVarChar) With {.Length = If(sized, n, 0)}
            Case "binary", "varbinary", "image", "blob" : Return New ColType(ColKind.VarBinary)
            Case "timestamp", "rowversion" : Return New ColType(ColKind.Timestamp)
            Case "uniqueidentifier" : Return New ColType(ColKind.Guid)
        End Select
        Return Nothing
    End Function
End Class

''' <summary>Builds one TDS response message (a token stream) in memory.</summary>
Public Class TokenWriter
    Public ReadOnly Buf As New MemoryStream()
    ''' <summary>
    ''' Every text column gets this one fixed collation, whereas SQL Server sends the column's own
    ''' collation.
    ''' </summary>
    Public Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Public Shared ReadOnly BaseDate As New Date(1900, 1, 1)

    Public Sub B(v As Integer)
        Buf.WriteByte(CByte(v And &HFF))
    End Sub
    Public Sub U16(v As Integer)
        B(v) : B(v >> 8)
    End Sub
    Public Sub I32(v As Integer)
        Buf.Write(BitConverter.GetBytes(v), 0, 4)
    End Sub
    Public Sub U32(v As UInteger)
        Buf.Write(BitConverter.GetBytes(v), 0, 4)
    End Sub
    Public Sub I64(v As Long)
        Buf.Write(BitConverter.GetBytes(v), 0, 8)
    End Sub
    Public Sub Bytes(a As Byte())
        Buf.Write(a, 0, a.Length)
    End Sub
    Public Sub BVarChar(s As String)
        If s Is Nothing Then s = ""
        B(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Sub UsVarChar(s As String)
        If s Is Nothing Then s = ""
        U16(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub

    ''' <summary>A token with a USHORT length prefix, its body written by fill.</summary>
    Public Sub LenToken(token As Integer, fill As Action(Of TokenWriter))
        Dim t As New TokenWriter()
        fill(t)
        B(token) : U16(CInt(t.Buf.Length)) : Bytes(t.Buf.ToArray())
    End Sub

    Public Sub EnvChange(kind As Integer, newVal As String, oldVal As String)
        LenToken(&HE3, Sub(t)
                           t.B(kind) : t.BVarChar(newVal) : t.BVarChar(oldVal)
                       End Sub)
    End Sub

    Public Sub EnvChangeBytes(kind As Integer, newVal As Byte(), oldVal As Byte())
        LenToken(&HE3, Sub(t)
                           t.B(kind)
                           t.B(If(newVal Is Nothing, 0, newVal.Length)) : If newVal IsNot Nothing Then t.Bytes(newVal)
                           t.B(If(oldVal Is Nothing, 0, oldVal.Length)) : If oldVal IsNot Nothing Then t.Bytes(oldVal)
                       End Sub)
    End Sub

    Public Sub Done(token As Integer, status As Integer, curCmd As Integer, count As Long)
        B(token) : U16(status) : U16(curCmd) : I64(count)
    End Sub

    Public Sub [Error](number As Integer, cls As Integer, msg As String, Optional procName As String = "", Optional line As Integer = 1)
        LenToken(&HAA, Sub(t)
                           t.I32(number) : t.B(1) : t.B(cls)
                           ' The server name is always this fixed text and the state is always 1,
                           ' whereas SQL Server sends its own name and the state of the raised
                           ' error.
                           t.UsVarChar(msg) : t.BVarChar("SQLSTANDIN") : t.BVarChar(procName) : t.I32(line)
                       End Sub)
    End Sub

    ''' <summary>An INFO token: a message the client raises as InfoMessage.</summary>
    Public Sub Info(number As Integer, msg As String)
        LenToken(&HAB, Sub(t)
                           t.I32(number) : t.B(1) : t.B(0)
                           ' Severity is fixed at 0, the procedure name is empty and the line is
                           ' 1, whereas SQL Server sends the severity and line of the statement
                           ' that raised the message.
                           t.UsVarChar(msg) : t.BVarChar("SQLSTANDIN") : t.BVarChar("") : t.I32(1)
                       End Sub)
    End Sub

    ' ---- column metadata and values ----

    Public Sub TypeInfo(ct As ColType)
        Select Case ct.Kind
            Case ColKind.TinyInt : B(&H26) : B(1)
            Case ColKind.SmallInt : B(&H26) : B(2)
            Case ColKind.Int : B(&H26) : B(4)
            Case ColKind.BigInt : B(&H26) : B(8)
            Case ColKind.Bit : B(&H68) : B(1)
            Case ColKind.DateTime : B(&H6F) : B(8)
            ' Decimal is always declared 17 bytes long, whereas SQL Server picks 5, 9, 13 or 17
            ' bytes by precision.
            Case ColKind.Decimal : B(&H6A) : B(17) : B(ct.Precision) : B(ct.Scale)
            Case ColKind.Float : B(&H6D) : B(8)
            Case ColKind.Real : B(&H6D) : B(4)
            Case ColKind.Money : B(&H6E) : B(8)
            Case ColKind.NVarChar : B(&HE7) : U16(If(ct.Length > 0, ct.Length * 2, &HFFFF)) : Bytes(Collation)
            ' binary, varbinary and image are always sent as varbinary(max), whereas SQL Server
            ' sends binary(n) and varbinary(n) with their declared length.
            Case ColKind.VarBinary : B(&HA5) : U16(&HFFFF)
            Case ColKind.Timestamp : B(&HAD) : U16(8)
            Case ColKind.Guid : B(&H24) : B(16)
        End Select
    End Sub

    Public Sub ColMetadata(names As IList(Of String), types As IList(Of ColType), Optional identity As IList(Of Boolean) = Nothing)
        B(&H81) : U16(names.Count)
        For i = 0 To names.Count - 1
            Dim ct = types(i)
            U32(If(ct.Kind = ColKind.Timestamp, 80UI, 0UI))
            If ct.Kind = ColKind.Timestamp Then
                U16(&H0)   ' read-only
            ElseIf identity IsNot Nothing AndAlso identity(i) Then
                U16(&H10)  ' identity
            Else
                ' Every ordinary column is reported as nullable and updateable, whereas SQL Server
                ' reports a NOT NULL column as not nullable.
                U16(&H9)   ' nullable, updateable
            End If
            TypeInfo(ct)
            BVarChar(names(i))
        Next
    End Sub

    ''' <summary>TABNAME and COLINFO tokens (browse mode): base tables, base columns and key columns.</summary>
    Public Sub BrowseInfo(names As IList(Of String), tables As IList(Of String), cols As IList(Of String), keys As IList(Of Boolean))
        Dim tl = tables.Where(Function(x) x IsNot Nothing).Distinct().ToList()
        LenToken(&HA4, Sub(t)
                           For Each tb In tl
                               t.B(1) : t.UsVarChar(tb)
                           Next
                       End Sub)
        LenToken(&HA5, Sub(t)
                           For i = 0 To names.Count - 1
                               t.B(i + 1)
                               If tables(i) Is Nothing Then
                                   t.B(0) : t.B(&H4)
                               Else
                                   Dim diff = Not String.Equals(names(i), cols(i), StringComparison.Ordinal)
                                   t.B(tl.IndexOf(tables(i)) + 1)
                                   t.B(If(keys(i), &H8, 0) Or If(diff, &H20, 0))
                                   If diff Then t.BVarChar(cols(i))
                               End If
                           Next
                       End Sub)
    End Sub

    Public Sub Row(types As IList(Of ColType), values As Object())
        B(&HD1)
        For i = 0 To types.Count - 1
            Value(types(i), values(i))
        Next
    End Sub

    ''' <summary>Writes one value (SQLite storage form or a .NET value) in the form of the client type.</summary>
    Public Sub Value(ct As ColType, v As Object)
        Dim isNull = v Is Nothing OrElse TypeOf v Is DBNull
        Select Case ct.Kind
            Case ColKind.TinyInt, ColKind.SmallInt, ColKind.Int, ColKind.BigInt
                Dim n = Conv.ToLong(v, isNull)
                If isNull Then B(0) : Return
                Select Case ct.Kind
                    Case ColKind.TinyInt : B(1) : B(CInt(n And &HFF))
                    Case ColKind.SmallInt : B(2) : U16(CInt(n And &HFFFF))
                    Case ColKind.Int : B(4) : I32(CInt(n))
                    Case Else : B(8) : I64(n)
                End Select
            Case ColKind.Bit
                Dim n = Conv.ToLong(v, isNull)
                If isNull Then B(0) : Return
                B(1) : B(If(n <> 0, 1, 0))
            Case ColKind.DateTime
                Dim d = Conv.ToDate(v, isNull)
                If isNull Then B(0) : Return
                B(8)
                Dim days = CInt(Math.Floor((d.Date - BaseDate).TotalDays))
                Dim ticks = CUInt(Math.Round(d.TimeOfDay.TotalMilliseconds * 300.0 / 1000.0))
                I32(days) : U32(ticks)
            Case ColKind.Decimal
                Dim m = Conv.ToDec(v, isNull)
                If isNull Then B(0) : Return
                m = Math.Round(m, Math.Min(CInt(ct.Scale), 28), MidpointRounding.AwayFromZero)
                Dim bi = New System.Numerics.BigInteger(Math.Abs(m) * CDec(Math.Pow(10, ct.Scale)))
                Dim mag = bi.ToByteArray()
                Dim arr(15) As Byte
                Array.Copy(mag, arr, Math.Min(16, mag.Length))
                B(17) : B(If(m < 0, 0, 1)) : Bytes(arr)
            Case ColKind.Float
                Dim f = Conv.ToDbl(v, isNull)
                If isNull Then B(0) : Return
                B(8) : Buf.Write(BitConverter.GetBytes(f), 0, 8)
            Case ColKind.Real
                Dim f = Conv.ToDbl(v, isNull)
                If isNull Then B(0) : Return
                B(4) : Buf.Write(BitConverter.GetBytes(CSng(f)), 0, 4)
            Case ColKind.Money
                Dim m = Conv.ToDec(v, isNull)
                If isNull Then B(0) : Return
                Dim n = CLng(Math.Round(m * 10000D))
                B(8) : I32(CInt(n >> 32)) : U32(CUInt(n And &HFFFFFFFFL))
            Case ColKind.Guid
                Dim g = Conv.ToGuid(v, isNull)
                If isNull Then B(0) : Return
                B(16) : Bytes(g.ToByteArray())
            Case ColKind.Timestamp
                Dim a = Conv.ToBytes(v, isNull)
                If isNull Then U16(&HFFFF) : Return
                Dim r(7) As Byte
                Array.Copy(a, r, Math.Min(8, a.Length))
                U16(8) : Bytes(r)
            Case ColKind.NVarChar
                If isNull Then
                    If ct.Length > 0 Then U16(&HFFFF) Else I64(-1)
                    Return
                End If
                Dim a = Encoding.Unicode.GetBytes(Conv.ToStr(v))
                ' A sized column (nvarchar(n)) carries a two-byte length, as SQL Server sends it; (max) a PLP value.
                If ct.Length > 0 Then U16(a.Length) : Bytes(a) Else Plp(a)
            Case ColKind.VarBinary
                Dim a = Conv.ToBytes(v, isNull)
                If isNull Then I64(-1) : Return
                Plp(a)
        End Select
    End Sub

    Private Sub Plp(a As Byte())
        I64(a.Length)
        If a.Length > 0 Then I32(a.Length) : Bytes(a)
        I32(0)
    End Sub
End Class

''' <summary>Conversions between SQLite storage values, .NET values and the stand-in's storage forms.</summary>
Public Module Conv
    Public ReadOnly Inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
    Public Const DateFormat As String = "yyyy-MM-dd HH:mm:ss.fff"
    Private ReadOnly DateFormats As String() = {"yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-ddTHH:mm:ss.FFFFFFF", "yyyy-MM-dd", "yyyyMMdd", "yyyy-MM-dd HH:mm", "yyyyMMdd HH:mm:ss", "yyyyMMdd HH:mm", "yyyy-MM-ddTHH:mm:ss.FFFFFFFK"}

    Public Function ToLong(v As Object, ByRef isNull As Boolean) As Long
        If isNull Then Return 0
        If TypeOf v Is Long Then Return CLng(v)
        If TypeOf v Is Boolean Then Return If(CBool(v), 1, 0)
        If TypeOf v Is Double OrElse TypeOf v Is Decimal OrElse TypeOf v Is Single Then Return CLng(Math.Truncate(CDbl(v)))
        If TypeOf v Is String Then
            Dim s = CStr(v).Trim()
            Dim l As Long, d As Double
            If Long.TryParse(s, Globalization.NumberStyles.Any, Inv, l) Then Return l
            ' A string such as '1.5' is truncated to 1 here, whereas SQL Server fails to convert
            ' it to int with error 245.
            If Double.TryParse(s, Globalization.NumberStyles.Any, Inv, d) Then Return CLng(Math.Truncate(d))
            If s.Equals("true", StringComparison.OrdinalIgnoreCase) Then Return 1
            If s.Equals("false", StringComparison.OrdinalIgnoreCase) Then Return 0
            ' The message always names int as the target, whereas SQL Server names the actual
            ' source and target types.
            Throw New SqlError(245, "Conversion failed when converting the varchar value '" & s & "' to data type int.")
        End If
        If TypeOf v Is Byte() Then
            Dim a = CType(v, Byte())
            Dim r As Long = 0
            For Each x In a : r = (r << 8) Or x : Next
            Return r
        End If
        Return Convert.ToInt64(v, Inv)
    End Function

    Public Function ToDbl(v As Object, ByRef isNull As Boolean) As Double
        If isNull Then Return 0
        If TypeOf v Is String Then
            Dim d As Double
            If Double.TryParse(CStr(v).Trim(), Globalization.NumberStyles.Any, Inv, d) Then Return d
            Throw New SqlError(8114, "Error converting data type varchar to float.")
        End If
        Return Convert.ToDouble(v, Inv)
    End Function

    Public Function ToDec(v As Object, ByRef isNull As Boolean) As Decimal
        If isNull Then Return 0
        If TypeOf v Is Double Then
            Return CDec(Math.Round(CDbl(v), 10))
        End If
        If TypeOf v Is String Then
            Dim d As Decimal
            If Decimal.TryParse(CStr(v).Trim(), Globalization.NumberStyles.Any, Inv, d) Then Return d
            Throw New SqlError(8114, "Error converting data type varchar to numeric.")
        End If
        Return Convert.ToDecimal(v, Inv)
    End Function

    Public Function ToDate(v As Object, ByRef isNull As Boolean) As Date
        If isNull Then Return Date.MinValue
        If TypeOf v Is Date Then Return CDate(v)
        If TypeOf v Is String Then
            Dim s = CStr(v).Trim()
            Dim d As Date
            If Date.TryParseExact(s, DateFormats, Inv, Globalization.DateTimeStyles.None, d) Then Return d
            If Date.TryParse(s, Inv, Globalization.DateTimeStyles.None, d) Then Return d
            If s = "" Then Return BaseDate()
            Throw New SqlError(241, "Conversion failed when converting date and/or time from character string.")
        End If
        If TypeOf v Is Long OrElse TypeOf v Is Double Then Return BaseDate().AddDays(CDbl(v))
        Return Convert.ToDateTime(v, Inv)
    End Function

    Private Function BaseDate() As Date
        Return New Date(1900, 1, 1)
    End Function

    Public Function ToGuid(v As Object, ByRef isNull As Boolean) As Guid
        If isNull Then Return Guid.Empty
        If TypeOf v Is Guid Then Return CType(v, Guid)
        If TypeOf v Is Byte() AndAlso CType(v, Byte()).Length = 16 Then Return New Guid(CType(v, Byte()))
        Dim g As Guid
        If Guid.TryParse(CStr(v).Trim(), g) Then Return g
        Throw New SqlError(8169, "Conversion failed when converting from a character string to uniqueidentifier.")
    End Function

    Public Function ToBytes(v As Object, ByRef isNull As Boolean) As Byte()
        If isNull Then Return Nothing
        If TypeOf v Is Byte() Then Return CType(v, Byte())
        If TypeOf v Is String Then Return Encoding.Latin1.GetBytes(CStr(v))
        If TypeOf v Is Long Then
            Dim a = BitConverter.GetBytes(CLng(v))
            Array.Reverse(a)
            Return a
        End If
        Return Encoding.Latin1.GetBytes(Convert.ToString(v, Inv))
    End Function

    Public Function ToStr(v As Object) As String
        If TypeOf v Is String Then Return CStr(v)
        If TypeOf v Is Double Then Return CDbl(v).ToString("R", Inv)
        If TypeOf v Is Byte() Then Return Encoding.Latin1.GetString(CType(v, Byte()))
        If TypeOf v Is Date Then Return CDate(v).ToString(DateFormat, Inv)
        Return Convert.ToString(v, Inv)
    End Function

    ''' <summary>The SQLite storage form of a .NET value (from an RPC parameter).</summary>
    Public Function ToStorage(v As Object) As Object
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
        If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
        If TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Byte Then Return CLng(v)
        If TypeOf v Is Decimal OrElse TypeOf v Is Single Then Return CDbl(v)
        If TypeOf v Is Date Then Return CDate(v).ToString(DateFormat, Inv)
        If TypeOf v Is Guid Then Return CType(v, Guid).ToString().ToUpperInvariant()
        Return v
    End Function

    ''' <summary>The storage form of a value assigned to a variable or column of a declared type.</summary>
    Public Function Coerce(v As Object, ct As ColType) As Object
        If ct Is Nothing OrElse v Is Nothing OrElse TypeOf v Is DBNull Then Return If(v, DBNull.Value)
        Dim n As Boolean = False
        Select Case ct.Kind
            Case ColKind.TinyInt, ColKind.SmallInt, ColKind.Int, ColKind.BigInt : Return ToLong(v, n)
            Case ColKind.Bit : Return If(ToLong(v, n) <> 0, 1L, 0L)
            Case ColKind.Float, ColKind.Real, ColKind.Money, ColKind.Decimal : Return ToDbl(v, n)
            Case ColKind.DateTime : Return ToDate(v, n).ToString(DateFormat, Inv)
            Case ColKind.Guid : Return ToGuid(v, n).ToString().ToUpperInvariant()
            Case ColKind.NVarChar : Return ToStr(v)
            Case ColKind.VarBinary, ColKind.Timestamp : Return ToBytes(v, n)
        End Select
        Return v
    End Function
End Module

''' <summary>An error reported to the client as a SqlException.</summary>
Public Class SqlError
    Inherits Exception
    Public Number As Integer
    Public Sub New(number As Integer, msg As String)
        MyBase.New(msg)
        Me.Number = number
    End Sub
End Class
