' Stands in for SQL Server Management Objects (Microsoft.SqlServer.Management.Common and .Smo:
' ServerConnection, Server, Database, Restore): each call sends the T-SQL that SQL Server takes for it
' over System.Data.SqlClient.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Namespace Microsoft.SqlServer.Management.Common

    Public Class ServerConnection
        Private m_connection As SqlConnection
        Public Property LoginSecure As Boolean = True
        Public Property ServerInstance As String = "(local)"
        Public Property Login As String = ""
        Public Property Password As String = ""

        Private ReadOnly Property ConnectionString As String
            Get
                Dim b As New SqlConnectionStringBuilder()
                b.DataSource = ServerInstance
                b.InitialCatalog = "master"
                b.ConnectTimeout = 120
                If LoginSecure Then
                    b.IntegratedSecurity = True
                Else
                    b.UserID = Login
                    b.Password = Password
                End If
                Return b.ConnectionString
            End Get
        End Property

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return m_connection IsNot Nothing AndAlso m_connection.State = ConnectionState.Open
            End Get
        End Property

        Public Sub Connect()
            If IsOpen Then Return
            m_connection = New SqlConnection(ConnectionString)
            m_connection.Open()
        End Sub

        Public Sub Disconnect()
            If m_connection IsNot Nothing Then
                m_connection.Dispose()
                m_connection = Nothing
            End If
        End Sub

        ' Runs a command in the given database; the connection opens on first use, as SMO's does.
        Friend Function CreateCommand(ByVal database As String, ByVal sql As String) As SqlCommand
            Connect()
            If Not String.IsNullOrEmpty(database) AndAlso Not String.Equals(m_connection.Database, database, StringComparison.OrdinalIgnoreCase) Then
                m_connection.ChangeDatabase(database)
            End If
            Dim command As New SqlCommand(sql, m_connection)
            ' A restore or attach may run long; SMO waits without limit.
            command.CommandTimeout = 0
            Return command
        End Function

        Friend ReadOnly Property SqlConnectionObject As SqlConnection
            Get
                Connect()
                Return m_connection
            End Get
        End Property
    End Class

End Namespace

Namespace Microsoft.SqlServer.Management.Smo

    Public Enum DatabaseStatus
        Normal = 1
        Restoring = 2
        RecoveryPending = 4
        Suspect = 16
        Offline = 32
        Standby = 64
        EmergencyMode = 256
        Inaccessible = 512
    End Enum

    Public Enum DeviceType
        LogicalDevice = 0
        Tape = 1
        File = 2
        Pipe = 3
        VirtualDevice = 4
        Url = 5
    End Enum

    Public Enum RestoreActionType
        Database = 0
        Files = 1
        OnlinePage = 2
        OnlineFiles = 3
        Log = 4
    End Enum

    Friend Module SqlName
        ' Quotes a database name as an identifier: [name], with ] doubled.
        Friend Function Quote(ByVal name As String) As String
            Return "[" & name.Replace("]", "]]") & "]"
        End Function
    End Module

    Public Class Server
        Private ReadOnly m_context As Global.Microsoft.SqlServer.Management.Common.ServerConnection
        Private ReadOnly m_databases As DatabaseCollection

        Public Sub New()
            Me.New(New Global.Microsoft.SqlServer.Management.Common.ServerConnection())
        End Sub

        Public Sub New(ByVal serverConnection As Global.Microsoft.SqlServer.Management.Common.ServerConnection)
            m_context = serverConnection
            m_databases = New DatabaseCollection(Me)
        End Sub

        Public ReadOnly Property ConnectionContext As Global.Microsoft.SqlServer.Management.Common.ServerConnection
            Get
                Return m_context
            End Get
        End Property

        Public ReadOnly Property Databases As DatabaseCollection
            Get
                Return m_databases
            End Get
        End Property

        ' sp_attach_db takes the name and up to 16 files as parameters.
        Public Sub AttachDatabase(ByVal name As String, ByVal files As StringCollection)
            Using command As SqlCommand = m_context.CreateCommand("master", "sp_attach_db")
                command.CommandType = CommandType.StoredProcedure
                command.Parameters.AddWithValue("@dbname", name)
                ' Only the first 16 entries of files reach sp_attach_db, and any further ones are
                ' dropped without an error. SMO's AttachDatabase takes the whole collection,
                ' because it attaches with CREATE DATABASE ... FOR ATTACH.
                For i As Integer = 0 To Math.Min(files.Count, 16) - 1
                    command.Parameters.AddWithValue("@filename" & (i + 1), files(i))
                Next
                command.ExecuteNonQuery()
            End Using
            m_databases.Refresh()
        End Sub

        Public Sub DetachDatabase(ByVal name As String, ByVal updateStatistics As Boolean, Optional ByVal removeFulltextIndexFile As Boolean = False)
            Using command As SqlCommand = m_context.CreateCommand("master", "sp_detach_db")
                command.CommandType = CommandType.StoredProcedure
                command.Parameters.AddWithValue("@dbname", name)
                command.Parameters.AddWithValue("@skipchecks", If(updateStatistics, "false", "true"))
                command.Parameters.AddWithValue("@keepfulltextindexfile", If(removeFulltextIndexFile, "false", "true"))
                command.ExecuteNonQuery()
            End Using
            m_databases.Refresh()
        End Sub
    End Class

    Public Class DatabaseCollection
        Implements IEnumerable
        Private ReadOnly m_server As Server
        Private m_list As List(Of Database)

        Friend Sub New(ByVal server As Server)
            m_server = server
        End Sub

        Private ReadOnly Property List As List(Of Database)
            Get
                If m_list Is Nothing Then Refresh()
                Return m_list
            End Get
        End Property

        Public Sub Refresh()
            Dim found As New List(Of Database)
            Using command As SqlCommand = m_server.ConnectionContext.CreateCommand("master", "SELECT name, state_desc FROM sys.databases ORDER BY name")
                Using reader As SqlDataReader = command.ExecuteReader()
                    While reader.Read()
                        found.Add(New Database(m_server, reader.GetString(0), ToStatus(If(reader.IsDBNull(1), "", reader.GetString(1)))))
                    End While
                End Using
            End Using
            m_list = found
        End Sub

        Friend Shared Function ToStatus(ByVal state As String) As DatabaseStatus
            Select Case state.ToUpperInvariant()
                Case "ONLINE" : Return DatabaseStatus.Normal
                Case "RESTORING" : Return DatabaseStatus.Restoring
                Case "RECOVERY_PENDING" : Return DatabaseStatus.RecoveryPending
                Case "SUSPECT" : Return DatabaseStatus.Suspect
                Case "OFFLINE" : Return DatabaseStatus.Offline
                Case "EMERGENCY" : Return DatabaseStatus.EmergencyMode
            End Select
            Return DatabaseStatus.Inaccessible
        End Function

        ' The database of that name (case-insensitive, [brackets] allowed), or Nothing.
        Default Public ReadOnly Property Item(ByVal name As String) As Database
            Get
                Dim bare As String = name
                If bare.StartsWith("[") AndAlso bare.EndsWith("]") Then bare = bare.Substring(1, bare.Length - 2).Replace("]]", "]")
                Return List.FirstOrDefault(Function(d) String.Equals(d.Name, bare, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToList().GetEnumerator()
        End Function
    End Class

    Public Class Database
        Private ReadOnly m_server As Server
        Private ReadOnly m_name As String
        Private m_status As DatabaseStatus
        Private m_fileGroups As FileGroupCollection

        Friend Sub New(ByVal server As Server, ByVal name As String, ByVal status As DatabaseStatus)
            m_server = server
            m_name = name
            m_status = status
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return m_name
            End Get
        End Property

        Public ReadOnly Property Status As DatabaseStatus
            Get
                Return m_status
            End Get
        End Property

        Friend ReadOnly Property Parent As Server
            Get
                Return m_server
            End Get
        End Property

        Public ReadOnly Property FileGroups As FileGroupCollection
            Get
                If m_fileGroups Is Nothing Then m_fileGroups = New FileGroupCollection(Me)
                Return m_fileGroups
            End Get
        End Property

        Private Sub RunInMaster(ByVal sql As String)
            Using command As SqlCommand = m_server.ConnectionContext.CreateCommand("master", sql)
                command.ExecuteNonQuery()
            End Using
        End Sub

        ' Reads the database's state again from sys.databases.
        Public Sub Refresh()
            Using command As SqlCommand = m_server.ConnectionContext.CreateCommand("master", "SELECT state_desc FROM sys.databases WHERE name = @name")
                command.Parameters.AddWithValue("@name", m_name)
                Dim state As Object = command.ExecuteScalar()
                m_status = DatabaseCollection.ToStatus(If(state Is Nothing OrElse IsDBNull(state), "", CStr(state)))
            End Using
            m_fileGroups = Nothing
        End Sub

        Public Sub SetOffline()
            RunInMaster("ALTER DATABASE " & Quote(m_name) & " SET OFFLINE WITH ROLLBACK IMMEDIATE")
            m_status = DatabaseStatus.Offline
        End Sub

        Public Sub SetOnline()
            RunInMaster("ALTER DATABASE " & Quote(m_name) & " SET ONLINE")
            m_status = DatabaseStatus.Normal
        End Sub

        Public Sub Drop()
            RunInMaster("DROP DATABASE " & Quote(m_name))
            m_server.Databases.Refresh()
        End Sub

        ' Runs the batch in this database.
        Public Sub ExecuteNonQuery(ByVal sqlCommand As String)
            ' The whole text goes to SQL Server as one SqlCommand, so a script that holds GO
            ' separator lines fails here. SMO's ExecuteNonQuery splits the text into batches at
            ' each GO and runs them in turn.
            Using command As SqlCommand = m_server.ConnectionContext.CreateCommand(m_name, sqlCommand)
                command.ExecuteNonQuery()
            End Using
        End Sub
    End Class

    ' The database's files, read from sys.master_files: rows files (type 0) form the PRIMARY group.
    Public Class FileGroupCollection
        Private ReadOnly m_database As Database
        Private m_groups As List(Of FileGroup)

        Friend Sub New(ByVal database As Database)
            m_database = database
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As FileGroup
            Get
                If m_groups Is Nothing Then
                    Dim files As New List(Of DataFile)
                    Dim sql As String = "SELECT physical_name FROM sys.master_files WHERE database_id = DB_ID(@name) AND type = 0 ORDER BY file_id"
                    Using command As SqlCommand = m_database.Parent.ConnectionContext.CreateCommand("master", sql)
                        command.Parameters.AddWithValue("@name", m_database.Name)
                        Using reader As SqlDataReader = command.ExecuteReader()
                            While reader.Read()
                                files.Add(New DataFile(reader.GetString(0)))
                            End While
                        End Using
                    End Using
                    ' Every rows file of the database goes into one group at index 0, whatever its
                    ' filegroup, so any other index throws ArgumentOutOfRangeException. SMO's
                    ' FileGroups holds one FileGroup per filegroup, each with only that
                    ' filegroup's files.
                    m_groups = New List(Of FileGroup) From {New FileGroup(files)}
                End If
                Return m_groups(index)
            End Get
        End Property
    End Class

    Public Class FileGroup
        Private ReadOnly m_files As List(Of DataFile)

        Friend Sub New(ByVal files As List(Of DataFile))
            m_files = files
        End Sub

        Public ReadOnly Property Files As List(Of DataFile)
            Get
                Return m_files
            End Get
        End Property
    End Class

    Public Class DataFile
        Private ReadOnly m_fileName As String

        Friend Sub New(ByVal fileName As String)
            m_fileName = fileName
        End Sub

        Public ReadOnly Property FileName As String
            Get
                Return m_fileName
            End Get
        End Property
    End Class

    Public Class RelocateFile
        Public Property LogicalFileName As String
        Public Property PhysicalFileName As String

        Public Sub New(ByVal logicalFileName As String, ByVal physicalFileName As String)
            Me.LogicalFileName = logicalFileName
            Me.PhysicalFileName = physicalFileName
        End Sub
    End Class

    Public Class BackupDeviceItem
        Public Property Name As String
        Public Property DeviceType As DeviceType

        Public Sub New(ByVal name As String, ByVal deviceType As DeviceType)
            Me.Name = name
            Me.DeviceType = deviceType
        End Sub
    End Class

    Public Class BackupDeviceList
        Inherits List(Of BackupDeviceItem)

        Public Sub AddDevice(ByVal name As String, ByVal deviceType As DeviceType)
            Add(New BackupDeviceItem(name, deviceType))
        End Sub
    End Class

    Public Class PercentCompleteEventArgs
        Inherits EventArgs
        Private ReadOnly m_percent As Integer

        Public Sub New(ByVal percent As Integer)
            m_percent = percent
        End Sub

        Public ReadOnly Property Percent As Integer
            Get
                Return m_percent
            End Get
        End Property
    End Class

    Public Delegate Sub PercentCompleteEventHandler(ByVal sender As Object, ByVal e As PercentCompleteEventArgs)

    Public Class Restore
        Private ReadOnly m_devices As New BackupDeviceList()
        Private ReadOnly m_relocateFiles As New List(Of RelocateFile)
        Public Property Database As String = ""
        Public Property Action As RestoreActionType = RestoreActionType.Database
        Private Const PercentCompleteNotification As Integer = 10

        Public Event PercentComplete As PercentCompleteEventHandler

        Public ReadOnly Property Devices As BackupDeviceList
            Get
                Return m_devices
            End Get
        End Property

        Public ReadOnly Property RelocateFiles As List(Of RelocateFile)
            Get
                Return m_relocateFiles
            End Get
        End Property

        ' RESTORE takes the database name, the backup files and the MOVE targets as variables,
        ' so they all go as parameters; the server's "n percent processed" messages raise PercentComplete.
        Public Sub SqlRestore(ByVal srv As Server)
            Dim sql As New System.Text.StringBuilder("RESTORE ")
            ' Only Log gives RESTORE LOG. Files, OnlinePage and OnlineFiles all give a plain
            ' whole-database RESTORE DATABASE in this stub, unlike SMO, which restores only the
            ' chosen files or pages for those actions.
            sql.Append(If(Action = RestoreActionType.Log, "LOG", "DATABASE")).Append(" @database FROM ")
            For i As Integer = 0 To m_devices.Count - 1
                If i > 0 Then sql.Append(", ")
                ' Every device that is not Tape is written as DISK here, including a LogicalDevice
                ' or Url device. SMO names a logical backup device directly and writes a Url
                ' device as URL = ... in the FROM clause.
                sql.Append(If(m_devices(i).DeviceType = DeviceType.Tape, "TAPE", "DISK")).Append(" = @device").Append(i)
            Next
            Dim options As New List(Of String)
            For i As Integer = 0 To m_relocateFiles.Count - 1
                options.Add("MOVE @logical" & i & " TO @physical" & i)
            Next
            ' Progress messages are fixed at every 10 percent here. In SMO this step comes from
            ' Restore's settable PercentCompleteNotification property, whose default is 10.
            options.Add("STATS = " & PercentCompleteNotification)
            If options.Count > 0 Then sql.Append(" WITH ").Append(String.Join(", ", options))

            Dim connection As SqlConnection = srv.ConnectionContext.SqlConnectionObject
            Dim handler As SqlInfoMessageEventHandler =
                Sub(sender As Object, e As SqlInfoMessageEventArgs)
                    Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(e.Message, "(\d+) percent processed")
                    If m.Success Then RaiseEvent PercentComplete(Me, New PercentCompleteEventArgs(CInt(m.Groups(1).Value)))
                End Sub
            AddHandler connection.InfoMessage, handler
            Try
                Using command As SqlCommand = srv.ConnectionContext.CreateCommand("master", sql.ToString())
                    command.Parameters.AddWithValue("@database", Database)
                    For i As Integer = 0 To m_devices.Count - 1
                        command.Parameters.AddWithValue("@device" & i, m_devices(i).Name)
                    Next
                    For i As Integer = 0 To m_relocateFiles.Count - 1
                        command.Parameters.AddWithValue("@logical" & i, m_relocateFiles(i).LogicalFileName)
                        command.Parameters.AddWithValue("@physical" & i, m_relocateFiles(i).PhysicalFileName)
                    Next
                    command.ExecuteNonQuery()
                End Using
            Finally
                RemoveHandler connection.InfoMessage, handler
            End Try
            srv.Databases.Refresh()
        End Sub
    End Class

End Namespace
