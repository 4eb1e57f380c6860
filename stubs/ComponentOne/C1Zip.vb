' Stands in for ComponentOne C1.C1Zip (C1ZipFile, its entries and the zlib stream reader/writer):
' the zip work is done by System.IO.Compression (ZipArchive, DeflateStream).
Imports System.IO
Imports System.IO.Compression

Namespace C1.C1Zip

    Public Class ZipProgressEventArgs
        Inherits EventArgs
        Private ReadOnly m_fileName As String
        Private ReadOnly m_position As Long
        Private ReadOnly m_fileLength As Long

        Public Sub New(ByVal fileName As String, ByVal position As Long, ByVal fileLength As Long)
            m_fileName = fileName
            m_position = position
            m_fileLength = fileLength
        End Sub

        Public ReadOnly Property FileName As String
            Get
                Return m_fileName
            End Get
        End Property

        Public ReadOnly Property Position As Long
            Get
                Return m_position
            End Get
        End Property

        Public ReadOnly Property FileLength As Long
            Get
                Return m_fileLength
            End Get
        End Property
    End Class

    Public Class C1ZipFile
        Private m_fileName As String = ""
        Private ReadOnly m_entries As C1ZipEntryCollection

        Public Event Progress(ByVal sender As Object, ByVal e As ZipProgressEventArgs)

        Public Sub New()
            m_entries = New C1ZipEntryCollection(Me)
        End Sub

        ' Opens the zip file, or creates it when there is none.
        Public Sub New(ByVal fileName As String)
            Me.New()
            If File.Exists(fileName) Then Open(fileName) Else Create(fileName)
        End Sub

        Public ReadOnly Property FileName As String
            Get
                Return m_fileName
            End Get
        End Property

        Public ReadOnly Property Entries As C1ZipEntryCollection
            Get
                Return m_entries
            End Get
        End Property

        ' Creates a new, empty zip file (an existing one is overwritten).
        Public Sub Create(ByVal fileName As String)
            Using fs As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                Using zip As New ZipArchive(fs, ZipArchiveMode.Create)
                End Using
            End Using
            m_fileName = fileName
        End Sub

        Public Sub Open(ByVal fileName As String)
            If Not File.Exists(fileName) Then Throw New FileNotFoundException("Zip file not found.", fileName)
            Using zip As ZipArchive = OpenArchive(fileName, ZipArchiveMode.Read)
            End Using
            m_fileName = fileName
        End Sub

        Public Sub Close()
            m_fileName = ""
        End Sub

        Friend Function OpenArchive(ByVal mode As ZipArchiveMode) As ZipArchive
            If String.IsNullOrEmpty(m_fileName) Then Throw New InvalidOperationException("No zip file is open.")
            Return OpenArchive(m_fileName, mode)
        End Function

        Private Shared Function OpenArchive(ByVal fileName As String, ByVal mode As ZipArchiveMode) As ZipArchive
            Dim fs As FileStream
            If mode = ZipArchiveMode.Read Then
                fs = New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.Read)
            Else
                fs = New FileStream(fileName, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            End If
            Return New ZipArchive(fs, mode, False)
        End Function

        Friend Sub OnProgress(ByVal e As ZipProgressEventArgs)
            RaiseEvent Progress(Me, e)
        End Sub
    End Class

    Public Class C1ZipEntryCollection
        Implements IEnumerable
        Private ReadOnly m_owner As C1ZipFile

        Friend Sub New(ByVal owner As C1ZipFile)
            m_owner = owner
        End Sub

        Private Function Snapshot() As List(Of C1ZipEntry)
            Dim list As New List(Of C1ZipEntry)
            Using zip As ZipArchive = m_owner.OpenArchive(ZipArchiveMode.Read)
                For Each e As ZipArchiveEntry In zip.Entries
                    list.Add(New C1ZipEntry(m_owner, e))
                Next
            End Using
            Return list
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Snapshot().Count
            End Get
        End Property

        ' The entry of that name (case-insensitive), or Nothing.
        Default Public ReadOnly Property Item(ByVal name As String) As C1ZipEntry
            Get
                Return Snapshot().FirstOrDefault(Function(e) String.Equals(e.FileName, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As C1ZipEntry
            Get
                Return Snapshot()(index)
            End Get
        End Property

        Public Function Contains(ByVal name As String) As Boolean
            Return Item(name) IsNot Nothing
        End Function

        Public Sub Extract(ByVal entryName As String, ByVal destFileName As String)
            Using zip As ZipArchive = m_owner.OpenArchive(ZipArchiveMode.Read)
                Dim entry As ZipArchiveEntry = zip.Entries.FirstOrDefault(Function(e) String.Equals(e.FullName, entryName, StringComparison.OrdinalIgnoreCase))
                If entry Is Nothing Then Throw New ArgumentException("Entry not found in zip file: " & entryName)
                Dim dir As String = Path.GetDirectoryName(destFileName)
                If Not String.IsNullOrEmpty(dir) Then Directory.CreateDirectory(dir)
                entry.ExtractToFile(destFileName, True)
            End Using
        End Sub

        ' Adds a file under its own name (after the last \ or /, as on Windows); an entry of that name is replaced.
        Public Sub Add(ByVal fileName As String)
            Using fs As New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.Read)
                AddStream(fs, Path.GetFileName(fileName.Replace("\"c, "/"c)), File.GetLastWriteTime(fileName))
            End Using
        End Sub

        Public Sub Add(ByVal stream As Stream, ByVal entryName As String)
            AddStream(stream, entryName, DateTime.Now)
        End Sub

        Private Sub AddStream(ByVal source As Stream, ByVal entryName As String, ByVal stamp As DateTime)
            Dim length As Long = 0
            If source.CanSeek Then length = source.Length - source.Position
            Using zip As ZipArchive = m_owner.OpenArchive(ZipArchiveMode.Update)
                Dim old As ZipArchiveEntry = zip.GetEntry(entryName)
                If old IsNot Nothing Then old.Delete()
                Dim entry As ZipArchiveEntry = zip.CreateEntry(entryName, CompressionLevel.Optimal)
                entry.LastWriteTime = stamp
                Using target As Stream = entry.Open()
                    Dim buffer(81919) As Byte
                    Dim position As Long = 0
                    Do
                        Dim n As Integer = source.Read(buffer, 0, buffer.Length)
                        If n <= 0 Then Exit Do
                        target.Write(buffer, 0, n)
                        position += n
                        ' Progress is raised only while adding, once per buffer of up to 80 KB,
                        ' and only when the source length is known. Extracting and OpenReader
                        ' raise none, whereas the C1 class also reports progress while data is
                        ' read from the zip file.
                        If length > 0 Then m_owner.OnProgress(New ZipProgressEventArgs(entryName, position, length))
                    Loop
                End Using
            End Using
        End Sub

        Public Sub Remove(ByVal name As String)
            Using zip As ZipArchive = m_owner.OpenArchive(ZipArchiveMode.Update)
                Dim entry As ZipArchiveEntry = zip.GetEntry(name)
                If entry IsNot Nothing Then entry.Delete()
            End Using
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Snapshot().GetEnumerator()
        End Function
    End Class

    Public Class C1ZipEntry
        Private ReadOnly m_owner As C1ZipFile
        Private ReadOnly m_fileName As String
        Private ReadOnly m_date As DateTime
        Private ReadOnly m_size As Long
        Private ReadOnly m_sizeCompressed As Long

        Friend Sub New(ByVal owner As C1ZipFile, ByVal entry As ZipArchiveEntry)
            m_owner = owner
            m_fileName = entry.FullName
            m_date = entry.LastWriteTime.DateTime
            m_size = entry.Length
            m_sizeCompressed = entry.CompressedLength
        End Sub

        Public ReadOnly Property FileName As String
            Get
                Return m_fileName
            End Get
        End Property

        Public ReadOnly Property [Date] As DateTime
            Get
                Return m_date
            End Get
        End Property

        Public ReadOnly Property SizeUncompressed As Long
            Get
                Return m_size
            End Get
        End Property

        Public ReadOnly Property SizeCompressed As Long
            Get
                Return m_sizeCompressed
            End Get
        End Property

        ' A stream over the entry's uncompressed content (read into memory, so the zip file is not held open).
        Public Function OpenReader() As Stream
            Dim ms As New MemoryStream()
            Using zip As ZipArchive = m_owner.OpenArchive(ZipArchiveMode.Read)
                Using s As Stream = zip.GetEntry(m_fileName).Open()
                    s.CopyTo(ms)
                End Using
            End Using
            ms.Position = 0
            Return ms
        End Function
    End Class

    ' Reads data compressed in the zlib format (a 2-byte header, deflate data, an Adler-32 checksum).
    Public Class C1ZStreamReader
        Inherits Stream
        Private ReadOnly m_inflater As DeflateStream

        Public Sub New(ByVal baseStream As Stream)
            Dim cmf As Integer = baseStream.ReadByte()
            Dim flg As Integer = baseStream.ReadByte()
            If cmf < 0 OrElse flg < 0 OrElse (cmf And &HF) <> 8 OrElse ((cmf << 8) + flg) Mod 31 <> 0 Then
                Throw New InvalidDataException("The stream is not in the zlib format.")
            End If
            m_inflater = New DeflateStream(baseStream, CompressionMode.Decompress, False)
        End Sub

        Public Overrides Function Read(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer) As Integer
            Return m_inflater.Read(buffer, offset, count)
        End Function

        Public Overrides Sub Write(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer)
            Throw New NotSupportedException()
        End Sub

        Public Overrides ReadOnly Property CanRead As Boolean
            Get
                Return True
            End Get
        End Property
        Public Overrides ReadOnly Property CanSeek As Boolean
            Get
                Return False
            End Get
        End Property
        Public Overrides ReadOnly Property CanWrite As Boolean
            Get
                Return False
            End Get
        End Property
        Public Overrides ReadOnly Property Length As Long
            Get
                Throw New NotSupportedException()
            End Get
        End Property
        Public Overrides Property Position As Long
            Get
                Throw New NotSupportedException()
            End Get
            Set(ByVal value As Long)
                Throw New NotSupportedException()
            End Set
        End Property
        Public Overrides Sub Flush()
        End Sub
        Public Overrides Function Seek(ByVal offset As Long, ByVal origin As SeekOrigin) As Long
            Throw New NotSupportedException()
        End Function
        Public Overrides Sub SetLength(ByVal value As Long)
            Throw New NotSupportedException()
        End Sub
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then m_inflater.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ' Writes data compressed in the zlib format to the base stream; Close writes the checksum.
    Public Class C1ZStreamWriter
        Inherits Stream
        Private ReadOnly m_base As Stream
        Private ReadOnly m_deflater As DeflateStream
        Private m_a As UInteger = 1, m_b As UInteger = 0
        Private m_closed As Boolean

        Public Sub New(ByVal baseStream As Stream)
            m_base = baseStream
            m_base.WriteByte(&H78)
            m_base.WriteByte(&H9C)
            m_deflater = New DeflateStream(baseStream, CompressionMode.Compress, True)
        End Sub

        Public Overrides Sub Write(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer)
            For i As Integer = offset To offset + count - 1
                m_a = (m_a + buffer(i)) Mod 65521UI
                m_b = (m_b + m_a) Mod 65521UI
            Next
            m_deflater.Write(buffer, offset, count)
        End Sub

        Public Overrides ReadOnly Property CanRead As Boolean
            Get
                Return False
            End Get
        End Property
        Public Overrides ReadOnly Property CanSeek As Boolean
            Get
                Return False
            End Get
        End Property
        Public Overrides ReadOnly Property CanWrite As Boolean
            Get
                Return True
            End Get
        End Property
        Public Overrides ReadOnly Property Length As Long
            Get
                Throw New NotSupportedException()
            End Get
        End Property
        Public Overrides Property Position As Long
            Get
                Throw New NotSupportedException()
            End Get
            Set(ByVal value As Long)
                Throw New NotSupportedException()
            End Set
        End Property
        Public Overrides Sub Flush()
            m_deflater.Flush()
        End Sub
        Public Overrides Function Read(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer) As Integer
            Throw New NotSupportedException()
        End Function
        Public Overrides Function Seek(ByVal offset As Long, ByVal origin As SeekOrigin) As Long
            Throw New NotSupportedException()
        End Function
        Public Overrides Sub SetLength(ByVal value As Long)
            Throw New NotSupportedException()
        End Sub
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso Not m_closed Then
                m_closed = True
                m_deflater.Dispose()
                Dim sum As UInteger = (m_b << 16) Or m_a
                m_base.WriteByte(CByte(sum >> 24))
                m_base.WriteByte(CByte((sum >> 16) And &HFFUI))
                m_base.WriteByte(CByte((sum >> 8) And &HFFUI))
                m_base.WriteByte(CByte(sum And &HFFUI))
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
