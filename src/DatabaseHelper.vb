' Works out where the application's SQL Server database lives and sets the shared
' g_connectionString, then creates, attaches, backs up and restores that database. Settings come
' from appSettings keys, an optional registry key and a per-user backup path.
' determineConectionString is the start-up entry point: it picks a LocalDB template restore, a
' registry connection string, a single-user MDF attach or copy, or a per-user catalog, and falls
' back to the interactive RestoreDatabase dialog when no MDF can be found. Server work is done
' either through SMO objects that connect, act and disconnect within one method, or through
' SqlHelper running plain T-SQL. Backups are C1Zip archives that carry an XML BackupDetail, whose
' version picks the restore route.
Imports System.Configuration
Imports System.ServiceProcess
Imports System.Xml.Serialization
Imports Microsoft.Win32
Imports SoilMate.Linq
Imports SoilMate.Data


''' <summary>
''' The restore members that raise RestorePercentageComplete (both RestoreDatabase overloads,
''' RestoreNew, RestoreOld and RestorePercentComplete) are instance members. Everything else is
''' Shared and works only through configuration and the global g_connectionString, so the
''' connection-string helpers give wrong results until determineConectionString, RestoreToNewUserDB
''' or AttachOtherUserDB has set it.
''' </summary>
Public Class DatabaseHelper

    ''' <summary>
    ''' Read back with XmlSerializer from the archive entry named by SoilMateBackupDetail, so the
    ''' public fields are what gets mapped. RestoreDatabase uses version to choose a route: 0
    ''' restores a SQL backup set through SMO Restore, 1 extracts and attaches an MDF, and any other
    ''' value falls through to a False result.
    ''' </summary>
    Public Class BackupDetail
        Public description As String
        Public backupDateTime As Date
        Public filename As String
        Public version As Integer
    End Class

    ''' <summary>
    ''' Percentage is the Percent value of SMO's PercentComplete event, forwarded unchanged. The
    ''' only subscription is on the Restore object created in RestoreOld, so the event fires only
    ''' during a version 0 restore.
    ''' </summary>
    Public Delegate Sub RestorePercentageCompleteEventHandler(ByVal Percentage As Integer)
    Public Event RestorePercentageComplete As RestorePercentageCompleteEventHandler
    ''' <summary>
    ''' Name of the zip entry that holds the serialized BackupDetail. GetBackupDetail returns
    ''' Nothing for archives that lack this entry.
    ''' </summary>
    Public Const SoilMateBackupDetail As String = "SoilMateBackupDetail.txt"
    ''' <summary>
    ''' Used both as the zip entry name of the version 0 SQL backup and as the file name it is
    ''' extracted to under ApplicationPath.
    ''' </summary>
    Public Const SoilMateSQLBackupFile As String = "SoilMateBackup"

    ''' <summary>
    ''' Falls back to the machine name when Server is blank and appends a named instance. For
    ''' example, with Server empty, machine PC1 and Instance SQLX the result is PC1\SQLX. The SMO
    ''' connections in determineConectionString and AddCurrentUserAsSysAdmin use this value, while
    ''' the other connection paths use Instance08 directly.
    ''' </summary>
    Public Shared ReadOnly Property ServerName() As String
        Get
            Dim Result As String = If(ConfigurationManager.AppSettings("Server"), "")
            If Result = "" Then
                Result = SystemInformation.ComputerName
            End If
            If Instance.Trim.Length > 0 Then
                Result += "\" + Instance
            End If
            Return Result
        End Get
    End Property

    ''' <summary>
    ''' Like the other appSettings properties here, this one turns a missing key into an empty
    ''' string through the If coalesce, so callers such as ServerName can call Trim or compare
    ''' without a null check.
    ''' </summary>
    Public Shared ReadOnly Property Instance() As String
        Get
            Return If(ConfigurationManager.AppSettings("Instance"), "")
        End Get
    End Property

    Public Shared ReadOnly Property Catalog() As String
        Get
            Dim Result As String = If(ConfigurationManager.AppSettings("Catalog"), "")
            Return Result
        End Get
    End Property

    Public Shared ReadOnly Property User() As String
        Get
            Return If(ConfigurationManager.AppSettings("User"), "")
        End Get
    End Property

    Public Shared ReadOnly Property Password() As String
        Get
            Return If(ConfigurationManager.AppSettings("Password"), "")
        End Get
    End Property

    ''' <summary>
    ''' Server instance used by every connection string built in this class and by most SMO
    ''' connections. determineConectionString also checks it for the text localdb to choose its
    ''' LocalDB branch.
    ''' </summary>
    Public Shared ReadOnly Property Instance08() As String
        Get
            Return If(ConfigurationManager.AppSettings("Instance08"), "")
        End Get
    End Property

    ''' <summary>
    ''' Compared as a string: only the exact value "1" selects the per-user catalog branch of
    ''' determineConectionString and changes the second flag passed to form_BackupRestore.
    ''' </summary>
    Public Shared ReadOnly Property MultiUser() As String
        Get
            Dim XMultiUser As String = If(ConfigurationManager.AppSettings("MultiUser"), "")
            Return XMultiUser
        End Get
    End Property

    Public Shared ReadOnly Property DatabaseDirectory() As String
        Get
            ' Built by plain concatenation, so ApplicationPath must already end in a backslash for
            ' DatabaseFile and DatabaseLogFile to come out as valid paths.
            Return ApplicationPath() + "Database\"
        End Get
    End Property

    Public Shared ReadOnly Property DatabaseFile() As String
        Get
            Return DatabaseDirectory() + DatabaseFileName()
        End Get
    End Property

    Public Shared ReadOnly Property DatabaseFileName() As String
        Get
            Return "SoilMate.mdf"
        End Get
    End Property

    ''' <summary>
    ''' The appSettings key is the caller's argument. determineConectionString passes the
    ''' upper-cased Windows user name, so each user needs a key whose value is that user's catalog
    ''' name, and the caller treats an empty result as no database for that user.
    ''' </summary>
    Public Shared ReadOnly Property DatabaseFileNameMultiUser(enterpriseLoginDB As String) As String
        Get
            'an additional key will be added for each user and DB name will be mapped from users login name to this DB for system wide
            Return DataUtil.convString(System.Configuration.ConfigurationManager.AppSettings(enterpriseLoginDB))
        End Get
    End Property

    Public Shared ReadOnly Property DatabaseLogFile() As String
        Get
            Return DatabaseDirectory() + "SoilMate_Log.ldf"
        End Get
    End Property

    ' Gets Database name from connection string
    Public Shared ReadOnly Property getDBNameFromConnectionString() As String
        Get
            ' Takes the text between "Initial Catalog=" and the next semicolon. For example, "Data
            ' Source=S;Initial Catalog=Farm;Connect Timeout=120" gives Farm. The match is
            ' case-sensitive, and the key must be present and followed by a semicolon for
            ' Substring to get a valid range.
            Dim X As String = ""
            Dim textToFind As String = ""
            Dim startPosition As Integer = 0
            Dim stopPosition As Integer = 0

            '===============================================================================================
            ' Get DB name 
            '===============================================================================================
            textToFind = "Initial Catalog="
            startPosition = g_connectionString.IndexOf(textToFind) + Len(textToFind)
            stopPosition = g_connectionString.IndexOf(";", startPosition)
            X = g_connectionString.Substring(startPosition, stopPosition - startPosition)

            Return X
        End Get
    End Property

    Public Shared Property BackupLocation() As String
        Get
            ' GetSetting reads the Visual Basic per-user registry area under ApplicationTitle and
            ' defaults to ApplicationPath. A stored empty value also falls back, and a trailing
            ' backslash is added, so callers such as GetBackupDetail can append a file name
            ' directly. The setter stores the value as given; this normalising happens only on
            ' read.
            Dim Result As String = GetSetting(ApplicationTitle, "System", "BackupPath", ApplicationPath()) ' as above read input path or use default path
            If Result = "" Then
                Result = ApplicationPath()
            End If
            If Not Result.EndsWith("\") Then
                Result += "\"
            End If
            Return Result
        End Get
        Set(ByVal Value As String)
            Call SaveSetting(ApplicationTitle, "System", "BackupPath", Value)
        End Set
    End Property

    ' Wraps a name in brackets for use as an SQL identifier
    Private Shared Function QuoteName(ByVal name As String) As String
        ' Escapes a closing bracket by doubling it, so "a]b" becomes "[a]]b]" and Nothing becomes
        ' "[]". It is used for database and login names placed in SQL text.
        Return "[" & If(name, "").Replace("]", "]]") & "]"
    End Function

    ' Doubles quotes for use inside an SQL string literal
    Private Shared Function QuoteLiteral(ByVal value As String) As String
        ' Doubles single quotes only, so "O'Neil" becomes "O''Neil". The caller supplies the
        ' surrounding quotes.
        Return If(value, "").Replace("'", "''")
    End Function

    ' check if DB Exists
    Private Shared Function smDBExists(ByVal myDBName As String) As Boolean
        ' Connects to Instance08 with the configured SQL login and reports whether the named
        ' database exists and reaches Normal status. A database that is still restoring is polled
        ' up to eleven times, a second apart. Any connection or SMO error returns False, and the
        ' Finally disconnects on every path.
        Dim srv As Microsoft.SqlServer.Management.Smo.Server = Nothing
        Try
            Dim conn As New Microsoft.SqlServer.Management.Common.ServerConnection
            conn.LoginSecure = False
            conn.Login = User
            conn.Password = Password
            conn.ServerInstance = Instance08

            srv = New Microsoft.SqlServer.Management.Smo.Server(conn)
            srv.ConnectionContext.Connect()
            ' Refresh is needed so that a database created moments ago, for example by
            ' RestoreToNewUserDB, appears in the collection.
            srv.Databases.Refresh()

            If Not srv.Databases(myDBName) Is Nothing Then
                ' The range 0 To 10 gives eleven checks, so a caller can wait about eleven seconds
                ' on each call before a database that never reaches Normal is reported as False.
                For iTries As Integer = 0 To 10 Step 1
                    If srv.Databases(myDBName).Status.ToString.ToLower.Contains("normal") Then
                        Return True
                    End If
                    System.Threading.Thread.Sleep(1000)
                    srv.Databases(myDBName).Refresh()
                Next
            End If
        Catch ex As Exception
            Return False
        Finally
            If Not srv Is Nothing AndAlso srv.ConnectionContext.IsOpen Then
                srv.ConnectionContext.Disconnect()
            End If
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Creates a per-user database by restoring the blank template file over a new name and moving
    ''' its data and log files to &lt;name&gt;.mdf and &lt;name&gt;_log.ldf in the fixed database
    ''' folder. If the database already exists and is Normal, no restore runs and the connection
    ''' string is simply pointed at it. Returns False when the database cannot be confirmed after
    ''' the retries, or on any outer error.
    ''' </summary>
    Public Shared Function RestoreToNewUserDB(ByVal NewUserName As String) As Boolean

        Try
            Dim iTries As Integer = 0
            Dim sMsg As String = ""
            ' smDBExists is called again after every attempt and at the end, and each call can
            ' wait about eleven seconds.
            If smDBExists(NewUserName) = False Then
                Do
                    ' QUERY
                    Try

                        ' A successful attempt adds one to iTries, and the loop stops once the
                        ' database checks out or iTries reaches 10. An attempt that throws adds
                        ' two (here and in the Catch), and the loop then stops only when iTries
                        ' passes 10. So if every attempt throws, the counts run 2, 4, 6, 8, 10, 12
                        ' and six attempts are made.
                        iTries = iTries + 1
                        Dim sSQL As String = ""
                        sSQL = "RESTORE DATABASE " + QuoteName(NewUserName) + " "
                        sSQL = sSQL + "FROM DISK = 'C:\SoilMate\Database\BlankDatabase\SoilMate.mdf' "
                        sSQL = sSQL + "WITH REPLACE, MOVE 'SoilMate_Data' TO 'C:\SoilMate\Database\" + QuoteLiteral(NewUserName) + ".mdf', MOVE 'SoilMate_Log' TO 'C:\SoilMate\Database\" + QuoteLiteral(NewUserName) + "_log.ldf'"

                        ' Runs against master because the target database does not exist yet, and
                        ' a RESTORE cannot run while connected to the database being replaced.
                        SqlHelper.ExecuteNonQuery("Data Source=" + Instance08 + ";Initial Catalog=master;Integrated Security=True;Connect Timeout=120", _
                                                            CommandType.Text, sSQL)


                        ' Test for valid database
                        If smDBExists(NewUserName) = True Or iTries = 10 Then
                            Exit Do
                        End If

                    Catch ex As Exception
                        sMsg = ex.Message
                        iTries = iTries + 1
                    End Try

                    If iTries > 10 Then
                        Exit Do
                    End If
                Loop
            End If

            ' Reaching 10 attempts is not a failure by itself; the final existence check decides.
            ' A loop that ended early because the database appeared goes to the Else branch.
            If iTries >= 10 AndAlso smDBExists(NewUserName) = False Then
                Return False
            Else
                ' The SQL login that smDBExists uses: Mono's SqlClient cannot sign in with Integrated Security.
                g_connectionString = "Data Source=" + Instance08 + ";Initial Catalog=" + NewUserName + ";User ID=" + User + ";Password=" + Password + ";Connect Timeout=120"
            End If

        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

   
    ''' <summary>
    ''' Gives this database its own block of record IDs the first time it runs. The web service
    ''' returns a block number n, and the block covers IDs from (n-1)*4,000,000+1 to n*4,000,000.
    ''' For example, n = 3 gives IDSeriesFrom 8,000,001 and IDSeriesTo 12,000,000. Once IDSeriesFrom
    ''' is set, later calls change nothing.
    ''' </summary>
    Public Shared Sub SetPrimaryKeyRange(pAdviserEmail As String)
        Dim db As New SoilMate_LinqDataContext(g_connectionString)
        Try
            ' Only the first DBVersions row is used, and a database with no rows is left
            ' untouched.
            Dim dbVersion = (From x In db.DBVersions).FirstOrDefault

            If dbVersion IsNot Nothing Then
                If dbVersion.IDSeriesFrom Is Nothing Then
                    Try
                        Dim WebService As New SoilMate.SoilMateService.SoilMateService
                        WebService.Url = My.Settings.SoilMate_SoilMateService_SoilMateService
                        Dim StartKeyRange As Integer = WebService.getStartKeyRange(pAdviserEmail, False, "")
                        dbVersion.IDSeriesTo = 4000000 * StartKeyRange
                        dbVersion.IDSeriesFrom = dbVersion.IDSeriesTo - 3999999
                        db.SubmitChanges()
                    Catch ex As Exception
                        MsgBox("Could not connect to the CornerPost server.  Please resolve this issue prior to using this program." & vbCrLf & vbCrLf & "Check that the configuration file is setup with the correct CornerPost URL.", MsgBoxStyle.Critical, "CornerPost")
                    End Try
                End If
            End If
        Catch ex As Exception
            Dim dbVersion = (From x In db.DBVersions).FirstOrDefault

            If dbVersion IsNot Nothing Then
                dbVersion.IDSeriesFrom = 0
                dbVersion.IDSeriesTo = 4000000
                db.SubmitChanges()
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Shows the backup/restore form modally, owned by the given window. The second constructor
    ''' flag is False only when MultiUser is "1". The result is True only when the dialog closes
    ''' with OK, and the form is disposed whichever way it closes.
    ''' </summary>
    Public Function RestoreDatabase(owner As IWin32Window) As Boolean
        Dim backupForm As New form_BackupRestore(False, IIf(ConfigurationManager.AppSettings("MultiUser") = "1", False, True), False)
        backupForm.Owner = owner
        Try
            Return (backupForm.ShowDialog = DialogResult.OK)
        Finally
            backupForm.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Restores from a zip backup using the version stored in its BackupDetail. It returns False
    ''' when the file is missing or its detail cannot be read; the Exit Function leaves the default
    ''' False.
    ''' </summary>
    Public Function RestoreDatabase(owner As IWin32Window, BackupFileName As String, C1ZipFile As C1.C1Zip.C1ZipFile) As Boolean


        Dim filename As String = ApplicationPath() & SoilMateSQLBackupFile
        ' Removes any earlier extract first, so a leftover file from a failed run is never
        ' restored by mistake.
        DataUtil.DeleteFile(filename)
        If Not IO.File.Exists(BackupFileName) Then
            Return False
        End If

        ' first determine version
        Dim detail As BackupDetail = GetBackupDetail(BackupFileName)
        If detail Is Nothing Then
            Exit Function
        End If

        Select Case detail.version
            ' Version 0 holds a SQL backup set. It is extracted under ApplicationPath and restored
            ' through RestoreOld, first with the SQL login and then with Windows authentication.
            ' The Connect calls sit outside any Try, so a server that cannot be reached throws to
            ' the caller.
            Case 0
                Try
                    C1ZipFile.Open(BackupFileName)
                    C1ZipFile.Entries.Extract(SoilMateSQLBackupFile, filename)
                    C1ZipFile.Close()
                Catch ex As Exception
                    C1ZipFile.Close()
                    MessageBox.Show(owner, "Unable to extract SoilMate backup file from backup." & vbNewLine & "Error: " + ex.Message, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Function
                End Try

                'begin restore
                DataUtil.DeleteFile(DatabaseFile)
                DataUtil.DeleteFile(DatabaseLogFile)

                ' 1. attempt restore using SoilMate credentails 
                Dim _server As Microsoft.SqlServer.Management.Smo.Server = Nothing
                Dim ServerConn As New Microsoft.SqlServer.Management.Common.ServerConnection
                ServerConn.LoginSecure = False
                ServerConn.Login = User
                ServerConn.Password = Password
                ServerConn.ServerInstance = Instance08
                _server = New Microsoft.SqlServer.Management.Smo.Server(ServerConn)
                _server.ConnectionContext.Connect()
                If RestoreOld(_server, filename, owner) Then
                    Return True
                End If

                ' 2. attempt restore using network credentails
                ServerConn = New Microsoft.SqlServer.Management.Common.ServerConnection
                ServerConn.LoginSecure = True
                ServerConn.ServerInstance = Instance08
                _server = New Microsoft.SqlServer.Management.Smo.Server(ServerConn)
                _server.ConnectionContext.Connect()
                If Not RestoreOld(_server, filename, owner) Then
                    Return False
                End If
            ' Version 1 holds the MDF itself. It is extracted over DatabaseFile and then checked
            ' by RestoreNew, which attaches and detaches it, first with the SQL login and then
            ' with Windows authentication. Extraction and connection errors close the archive,
            ' show a warning and return False.
            Case 1
                Try
                    C1ZipFile.Open(BackupFileName)
                    C1ZipFile.Entries.Extract(DatabaseFileName, DatabaseFile)
                    C1ZipFile.Close()

                    ' The old log file is removed so that the attach in RestoreNew does not pair
                    ' the new data file with a stale log.
                    DataUtil.DeleteFile(DatabaseLogFile)


                    Dim _server As Microsoft.SqlServer.Management.Smo.Server = Nothing
                    ' 1. attempt restore using SoilMate credentails 
                    Dim ServerConn As New Microsoft.SqlServer.Management.Common.ServerConnection
                    ServerConn.LoginSecure = False
                    ServerConn.Login = User
                    ServerConn.Password = Password
                    ServerConn.ServerInstance = Instance08
                    _server = New Microsoft.SqlServer.Management.Smo.Server(ServerConn)
                    _server.ConnectionContext.Connect()


                    If Not RestoreNew(_server) Then
                        ' 2. attempt restore using network credentails
                        ServerConn = New Microsoft.SqlServer.Management.Common.ServerConnection
                        ServerConn.LoginSecure = True
                        ServerConn.ServerInstance = Instance08
                        _server = New Microsoft.SqlServer.Management.Smo.Server(ServerConn)
                        _server.ConnectionContext.Connect()
                        If Not RestoreNew(_server) Then
                            Return False
                        Else
                            Return True
                        End If
                    Else
                        Return True
                    End If


                Catch ex As Exception
                    C1ZipFile.Close()
                    MessageBox.Show(owner, "Unable to extract SoilMate backup file from backup." & vbNewLine & "Error: " + ex.Message, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End Try
        End Select


        Return False

    End Function

    ''' <summary>
    ''' Attaches the data file at path DBName under the name DBAlias using Windows authentication,
    ''' and points g_connectionString at it. If a database with that name already exists, no attach
    ''' is done and the existing database is reused, so that path reaches the final return with
    ''' True. Returns False when the attach does not register the database or on any SMO error. The
    ''' Finally disconnects on every path.
    ''' </summary>
    Public Shared Function AttachOtherUserDB(ByVal DBName As String, ByVal DBAlias As String) As Boolean
        Dim BackupSuccessful As Boolean = True
        Dim _server As Microsoft.SqlServer.Management.Smo.Server = Nothing
        Try
            Dim ServerConn As New Microsoft.SqlServer.Management.Common.ServerConnection
            ServerConn.LoginSecure = True
            ServerConn.ServerInstance = Instance08
            _server = New Microsoft.SqlServer.Management.Smo.Server(ServerConn)
            _server.ConnectionContext.Connect()
            Dim attachDBCol As New Collections.Specialized.StringCollection
            Dim sFile As String = DBName

            attachDBCol.Add(sFile)
            If _server.Databases(DBAlias) Is Nothing Then
                _server.AttachDatabase(DBAlias, attachDBCol)
                ' Refresh reloads the collection so the check that follows can see the database
                ' just attached.
                _server.Databases.Refresh()
                If Not _server.Databases(DBAlias) Is Nothing Then
                    g_connectionString = "Data Source=" + Instance08 + ";Initial Catalog=" + DBAlias + ";Integrated Security=True;Connect Timeout=120"
                    Return True
                Else
                    Return False
                End If
            Else
                g_connectionString = "Data Source=" + Instance08 + ";Initial Catalog=" + DBAlias + ";Integrated Security=True;Connect Timeout=120"
            End If

        Catch ex As Exception
            Return False

        Finally
            If Not _server Is Nothing AndAlso _server.ConnectionContext.IsOpen Then
                _server.ConnectionContext.Disconnect()
            End If
        End Try
        Return BackupSuccessful

    End Function

    ''' <summary>
    ''' Checks that the extracted MDF can be attached: it attaches it under a fixed name, then sets
    ''' it offline and detaches it, leaving only the files on disk for the AttachDbFilename
    ''' connection strings to use. Any exception is swallowed and gives False. The Finally always
    ''' disconnects, which is why RestoreDatabase builds a new connection before a second call.
    ''' </summary>
    Private Function RestoreNew(_server As Microsoft.SqlServer.Management.Smo.Server) As Boolean

        Try
            ' Attach a DB

            Dim attachDBCol As New Collections.Specialized.StringCollection
            Dim sFile As String = "C:\SoilMate\Database\SoilMate.mdf"

            attachDBCol.Add(sFile)
            _server.AttachDatabase("SoilMate", attachDBCol)
            _server.Databases.Refresh()
            If Not _server.Databases("SoilMate") Is Nothing Then
                _server.Databases("SoilMate").SetOffline()
                _server.DetachDatabase("SoilMate", True, True)
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
        Finally
            If Not _server Is Nothing AndAlso _server.ConnectionContext.IsOpen Then
                _server.ConnectionContext.Disconnect()
            End If
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Restores a SQL backup set into the application's MDF and LDF paths. It first clears a
    ''' leftover database named Restore and drops any database already registered under the
    ''' application database's names, so the restored files do not clash with files still in use.
    ''' Failures show the full exception and return False.
    ''' </summary>
    Private Function RestoreOld(_server As Microsoft.SqlServer.Management.Smo.Server, _restoreFile As String, owner As IWin32Window) As Boolean

        Dim Result As Boolean = True
        Try
            ' delete unwanted database from sql server

            If Not _server.Databases("Restore") Is Nothing Then
                _server.Databases("Restore").SetOffline()
                _server.DetachDatabase("Restore", True, True)
            End If

            ' Each drop is tried on its own and its errors are ignored, because either database
            ' may simply not exist.
            Try
                _server.Databases("[C:\SOILMATE\DATABASE\SOILMATE.MDF]").Drop()
            Catch ex As Exception
                ' ignore
            End Try

            Try
                _server.Databases("SOILMATE").Drop()
            Catch ex As Exception
                ' ignore
            End Try

            Dim _restore As New Microsoft.SqlServer.Management.Smo.Restore

            ' Forwards SMO progress to RestorePercentageComplete while SqlRestore runs.
            AddHandler _restore.PercentComplete, AddressOf RestorePercentComplete
            _restore.Devices.AddDevice(_restoreFile, Microsoft.SqlServer.Management.Smo.DeviceType.File)
            _restore.Database = "Restore"
            _restore.Action = Microsoft.SqlServer.Management.Smo.RestoreActionType.Database
            ' Maps the backup's logical file names to the local paths. With Catalog "Farm", the
            ' logical names Farm_Data and Farm_Log go to DatabaseFile and DatabaseLogFile, so
            ' Catalog must match the logical names recorded in the backup.
            _restore.RelocateFiles.Add(New Microsoft.SqlServer.Management.Smo.RelocateFile(Catalog + "_Data", DatabaseFile))
            _restore.RelocateFiles.Add(New Microsoft.SqlServer.Management.Smo.RelocateFile(Catalog + "_Log", DatabaseLogFile))
            _restore.SqlRestore(_server)

            ' now detatch db
            _server.Databases.Refresh()
            If Not _server.Databases("Restore") Is Nothing Then
                _server.Databases("Restore").SetOffline()
                _server.DetachDatabase("Restore", True, True)
            End If
        Catch ex As Exception
            MessageBox.Show(owner, "Restore Failed " + ex.ToString(), ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Result = False
        Finally
            If Not _server Is Nothing AndAlso _server.ConnectionContext.IsOpen Then
                _server.ConnectionContext.Disconnect()
            End If
            _server = Nothing
            ' Result keeps the outcome set above, so the caller's second-credential attempt
            ' runs when this attempt fails. The extracted backup is kept for that attempt and
            ' deleted once restored; RestoreDatabase deletes a leftover before its next extract.
            If Result Then DataUtil.DeleteFile(_restoreFile)
        End Try

        Return Result

    End Function

    ''' <summary>
    ''' Passes each SMO PercentComplete value straight to listeners of RestorePercentageComplete.
    ''' </summary>
    Private Sub RestorePercentComplete(ByVal sender As Object, ByVal e As Microsoft.SqlServer.Management.Smo.PercentCompleteEventArgs)
        RaiseEvent RestorePercentageComplete(e.Percent)
    End Sub

    ''' <summary>
    ''' Returns Nothing in four cases: the file is missing, the zip cannot be opened (for example
    ''' because it is locked), the archive has no detail entry, or the entry does not deserialize as
    ''' BackupDetail. RestoreDatabase treats Nothing as a backup it cannot restore. The outer
    ''' Finally closes the archive on every path, including the early returns.
    ''' </summary>
    Public Shared Function GetBackupDetail(BackupFileName As String) As BackupDetail
        Dim z As New C1.C1Zip.C1ZipFile
        Try
            Try
                If Not IO.File.Exists(BackupFileName) Then
                    Return Nothing
                End If
                z.Open(BackupFileName)
            Catch ex As Exception
                ' File being used by someother process
                Return Nothing
            End Try

            Dim BackupDetailFileName As String = BackupLocation() & SoilMateBackupDetail
            Dim BackupDetailfs As IO.FileStream = Nothing

            If Not z.Entries.Contains(SoilMateBackupDetail) Then
                Return Nothing
            End If

            Dim entry As C1.C1Zip.C1ZipEntry = z.Entries(SoilMateBackupDetail)
            Dim detail As BackupDetail
            Try
                Dim XmlSerialize As New XmlSerializer(GetType(BackupDetail))
                ' The entry is read from a stream opened on the archive, so nothing is written to
                ' disk to read the detail.
                Using reader As IO.Stream = entry.OpenReader()
                    detail = XmlSerialize.Deserialize(reader)
                End Using
            Catch ex As Exception
                ' zip file from old version
                Return Nothing
            End Try
            Return detail
        Finally
            z.Close()
        End Try
    End Function

    '==================================================
    'Determine connection string 
    '========================================================
    Public Shared Function determineConectionString() As Boolean
        ' Tries the sources in this order: LocalDB, the registry connection string, then either
        ' the single-user MDF branch or the multi-user branch, chosen by MultiUser. Each branch
        ' ends by setting g_connectionString and returning True, or by showing a splash-screen
        ' message and returning False. The outer Catch turns any unexpected error into a message
        ' and False.
        Try

            If Instance08.ToLower.Contains("localdb") Then


                ' check if file exists
                If Not IO.File.Exists("C:\SoilMate\Database\SoilMate.mdf") Then

                    Dim sSQL As String = ""
                    sSQL = "RESTORE DATABASE [SoilMate2010] "
                    sSQL = sSQL + "FROM DISK = 'C:\SoilMate\Database\BlankDatabase\SoilMate.mdf' "
                    sSQL = sSQL + "WITH REPLACE, MOVE 'SoilMate_Data' TO 'C:\SoilMate\Database\SoilMate.mdf', MOVE 'SoilMate_Log' TO 'C:\SoilMate\Database\SoilMate_log.ldf'"

                    SqlHelper.ExecuteNonQuery("Data Source=" + Instance08 + ";Initial Catalog=master;Integrated Security=True;Connect Timeout=120", _
                                                        CommandType.Text, sSQL)

                End If


                g_connectionString = "Data Source=" + Instance08 + ";Initial Catalog=" + Catalog + ";Integrated Security=true"
                Return True
            End If


            '==================================================================================
            ' Read database information from registry if set.
            ' Else determine intial catalog from app config file 
            ' if access path to database is via network, else attach local db, MDF.
            '==================================================================================
            Dim regKey As RegistryKey = Nothing

            Try

                ' The registry string is used only when UseConfigConnection converts to True and
                ' the string is not empty. Otherwise the value read stays in g_connectionString
                ' until a later branch replaces it. Registry errors are ignored, and the key is
                ' closed in the Finally.
                regKey = Registry.LocalMachine.OpenSubKey("Software\JalraNia\SoilMate")
                If Not regKey Is Nothing Then
                    Dim UseConfigConnection As Boolean
                    UseConfigConnection = CType(regKey.GetValue("UseConfigConnection", False), Boolean)

                    g_connectionString = regKey.GetValue("ConnectionString", "") & ""
                    If UseConfigConnection And g_connectionString <> "" Then
                        Return True
                    End If
                End If

            Catch ex As Exception
            Finally
                If Not regKey Is Nothing Then
                    regKey.Close()
                    regKey = Nothing
                End If
            End Try

            Dim cDB As Microsoft.SqlServer.Management.Smo.Database = Nothing
            ' A missing UseWindowsAcct key makes ToString throw, which the outer Catch reports as
            ' a failed connection.
            Dim useWinAcct As String = ConfigurationManager.AppSettings("UseWindowsAcct").ToString
            '====================================================================
            ' First check if data fields have been set in Application config file
            '=====================================================================

            If MultiUser <> "1" Then

                ' =========================================================================
                'Add current logged in user(windows account to SQL Admin role )
                '' ========================================================================
                Try
                    If useWinAcct = "1" Then

                        Dim cDBUser As Microsoft.SqlServer.Management.Smo.Server = Nothing
                        cDBUser = New Microsoft.SqlServer.Management.Smo.Server

                        With cDBUser.ConnectionContext
                            .LoginSecure = False ' Setup network account
                            .ServerInstance = ServerName
                            .Login = User
                            .Password = Password
                            .Connect()
                        End With

                        Dim DB As Microsoft.SqlServer.Management.Smo.Database

                        DB = cDBUser.Databases("Master")

                        Try
                            DB.ExecuteNonQuery("CREATE LOGIN " + QuoteName(System.Environment.UserDomainName + "\" + System.Environment.UserName) + " FROM WINDOWS")
                        Catch ex As Exception

                        End Try

                        Try
                            ' assign to server role
                            DB.ExecuteNonQuery("Sp_addsrvrolemember  " + QuoteName(System.Environment.UserDomainName + "\" + System.Environment.UserName) + ", 'sysadmin'")
                        Catch ex As Exception
                            MsgBox("determineConnectionString (1): " + ex.Message)

                        End Try

                        ' Disconnect from server
                        cDBUser.ConnectionContext.Disconnect()


                    End If
                    '========================================================================================
                Catch ex As Exception
                    MsgBox("WARNING : Could not connect to the database using Windows account (" + ex.Message + ")", MsgBoxStyle.Information, "Database")
                End Try
                '========================================================================================
                Try

                    'determine database file location ( currently old SOILMATE.MDF )
                    Dim cDBR As Microsoft.SqlServer.Management.Smo.Server = New Microsoft.SqlServer.Management.Smo.Server
                    ' Looks for an existing application database by its known names, connecting
                    ' with the SQL login unless UseWindowsAcct is "1". Any failure here stops
                    ' start-up with False.
                    If useWinAcct <> "1" Then
                        With cDBR.ConnectionContext
                            .LoginSecure = False ' Setup network account
                            .ServerInstance = ServerName
                            .Login = User
                            .Password = Password
                            .Connect()

                        End With
                    Else
                        With cDBR.ConnectionContext
                            .LoginSecure = True ' Setup network account
                            .ServerInstance = ServerName
                            .Connect()

                        End With
                    End If

                    For Each srvDBR As Microsoft.SqlServer.Management.Smo.Database In cDBR.Databases

                        If srvDBR.Name.ToString.ToUpper = "SOILMATE" Or _
                            srvDBR.Name.ToString.ToUpper = "C:\SOILMATE\DATABASE\SOILMATE.MDF" Or _
                            srvDBR.Name.ToString.ToUpper = "SOILMATE2010" Then
                            cDB = cDBR.Databases(srvDBR.Name.ToString.ToUpper)
                            Exit For
                        End If
                    Next

                    cDBR.ConnectionContext.Disconnect()

                Catch ex As Exception
                    SplashScreenMessageBox("Unable to reset database - " & ex.Message, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    Return False
                End Try
                '========================================================================================

                Try
                    ' Every single-user connection string uses AttachDbFilename=DatabaseFile, so
                    ' SQL Server attaches the MDF when the connection is first opened. The
                    ' Windows-account string and the SQL-login string also name a fixed catalog;
                    ' the LocalDB string names none.
                    If useWinAcct = "1" Then
                        g_connectionString = "Data Source=" + Instance08 + ";AttachDbFilename=" + DatabaseFile + ";Integrated Security=True;Initial Catalog=SoilMate2010;Connect Timeout=120"
                    Else
                        If Instance08.ToLower.Contains("localdb") Then
                            g_connectionString = "Data Source=" + Instance08 + ";AttachDbFilename=" + DatabaseFile + ";Integrated Security=true"
                        Else

                            ' Assign database connection string
                            g_connectionString = "Data Source=" + Instance08 + ";AttachDbFilename=" + DatabaseFile + ";User Id=" + User + "; Password=" + Password + ";Initial Catalog=SoilMate2010;Connect Timeout=120"
                        End If
                    End If
                Catch ex As Exception
                    SplashScreenMessageBox("Unable to determine database connection - " & ex.Message, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    Return False
                End Try


                Try
                    '' Create folders if required
                    If System.IO.Directory.Exists(DatabaseDirectory) = False Then
                        System.IO.Directory.CreateDirectory(DatabaseDirectory)
                    End If
                Catch ex As Exception
                    SplashScreenMessageBox("Unable to create database directory - " & DatabaseDirectory, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    Return False
                End Try

                ' First check if MDF file Exists
                If IO.File.Exists(DatabaseFile) Then
                    Return True
                Else

                    Dim ConnectionTested As Boolean = False
                    Dim DB As Microsoft.SqlServer.Management.Smo.Server = Nothing
                    ' Next check if instance is running on current computer
                    DB = New Microsoft.SqlServer.Management.Smo.Server
                    With DB.ConnectionContext
                        .LoginSecure = False ' Setup network account
                        .ServerInstance = ServerName
                        .Login = User
                        .Password = Password
                    End With

                    If Not DB Is Nothing Then
                        Try
                            DB.ConnectionContext.Connect()
                            DB.ConnectionContext.Disconnect()
                            ConnectionTested = True
                        Catch ex As Exception

                        End Try

                    End If

                    If Not ConnectionTested Then
                        Try
                            DB.DetachDatabase(ServerName, False)
                            ConnectionTested = True
                        Catch ex As Exception

                        End Try
                    End If


                    ' Copies the data file of the server database named Catalog into DatabaseFile.
                    ' The database is set offline first so its file is not locked, and set back
                    ' online in the Finally even if the copy fails. File.Copy does not overwrite,
                    ' which is safe here only because this branch runs when DatabaseFile is
                    ' missing. A missing Catalog database falls through to the restore dialog.
                    If ConnectionTested Then
                        Dim cDBC As Microsoft.SqlServer.Management.Smo.Server = Nothing
                        Try
                            Try
                                ' Other database
                                cDBC = New Microsoft.SqlServer.Management.Smo.Server
                                With cDBC.ConnectionContext
                                    .LoginSecure = False
                                    .ServerInstance = ServerName
                                    .Login = User
                                    .Password = Password
                                    .Connect()
                                End With

                            Catch ex As Exception
                                cDBC = Nothing
                                ConnectionTested = False
                            End Try


                            If ConnectionTested Then
                                Dim cDBSoilMate As Microsoft.SqlServer.Management.Smo.Database
                                cDBSoilMate = cDBC.Databases(Catalog)
                                If cDBSoilMate Is Nothing Then
                                    ConnectionTested = False
                                Else
                                    cDBSoilMate.SetOffline()
                                    Try
                                        ' FileGroups(0).Files(0) is taken as the database's data
                                        ' file, and only that file is copied; no log file is
                                        ' copied.
                                        System.IO.File.Copy(cDBSoilMate.FileGroups(0).Files(0).FileName, DatabaseFile)
                                    Finally
                                        cDBSoilMate.SetOnline()
                                    End Try

                                    Return True
                                End If
                            End If

                        Catch ex As Exception
                            ConnectionTested = False
                        Finally
                            If Not cDBC Is Nothing Then
                                If cDBC.ConnectionContext.IsOpen = True Then
                                    cDBC.ConnectionContext.Disconnect()
                                End If
                                cDBC = Nothing
                            End If

                        End Try


                    End If

                    If Not DB Is Nothing Then
                        DB = Nothing
                    End If

                    '=====================================================================================
                    'Determine DB file name and Path
                    '=====================================================================================
                    Dim newDatabase As New DatabaseHelper()

                    If newDatabase.RestoreDatabase(My.Application.SplashScreen) Then

                        Return True

                    Else

                        SplashScreenMessageBox("Failed to locate and load suitable SoilMate database", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

                    End If

                    Return False

                End If

            Else

                ' user type 1 is multi user, proceed to restore new DB
                Dim X As String = ""
                ' Per-user lookup. For example, Windows user jsmith reads the appSettings key
                ' JSMITH, whose value is used as the catalog. These connection strings name a
                ' server catalog and do not attach a file.
                X = DatabaseHelper.DatabaseFileNameMultiUser(Environment.UserName.ToUpper())

                If X <> "" Then

                    If useWinAcct = "1" Then
                        g_connectionString = "Data Source=" + Instance08 + ";Initial Catalog=" + X + ";Integrated Security=True;Connect Timeout=120"
                    Else

                        g_connectionString = "Data Source=" + Instance08 + ";Initial Catalog=" + X + ";User Id=SM; Password=<password>;Connect Timeout=120;"

                    End If

                    Return True
                Else

                    ' display warning
                    SplashScreenMessageBox("Database was not found for this user. Please contact the Helpdesk.", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Return False

                End If


            End If

        Catch ex As Exception
            SplashScreenMessageBox("Connection to the database could not be established. Please contact the Helpdesk. - " + ex.Message, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Adds an Allow rule for username to a directory; despite its name, filePath is opened as a
    ''' directory. FullControl and Write each add three rules: one for the folder itself, one
    ''' inherited only by files and one inherited only by subfolders, so the grant covers everything
    ''' below without applying inherit-only entries to the folder. ReadOnly and Modify use the short
    ''' constructor, which has no inheritance, so they apply to the folder only. Any other power
    ''' adds nothing, but the unchanged ACL is still written back.
    ''' </summary>
    Private Shared Sub AddFileSecurity(ByVal filePath As String, ByVal username As String, ByVal power As String)

        Dim dInfo As New System.IO.DirectoryInfo(filePath)
        Dim dSecurity As System.Security.AccessControl.DirectorySecurity = dInfo.GetAccessControl()

        Select Case power
            Case "FullControl"
                dSecurity.AddAccessRule( _
                    New System.Security.AccessControl.FileSystemAccessRule( _
                    username, _
                    System.Security.AccessControl.FileSystemRights.FullControl, _
                    System.Security.AccessControl.InheritanceFlags.ObjectInherit, _
                    System.Security.AccessControl.PropagationFlags.InheritOnly, _
                    System.Security.AccessControl.AccessControlType.Allow))

                dSecurity.AddAccessRule( _
                    New System.Security.AccessControl.FileSystemAccessRule( _
                    username, _
                    System.Security.AccessControl.FileSystemRights.FullControl, _
                    System.Security.AccessControl.InheritanceFlags.None, _
                    System.Security.AccessControl.PropagationFlags.None, _
                    System.Security.AccessControl.AccessControlType.Allow))

                dSecurity.AddAccessRule( _
                    New System.Security.AccessControl.FileSystemAccessRule( _
                    username, _
                    System.Security.AccessControl.FileSystemRights.FullControl, _
                    System.Security.AccessControl.InheritanceFlags.ContainerInherit, _
                    System.Security.AccessControl.PropagationFlags.InheritOnly, _
                    System.Security.AccessControl.AccessControlType.Allow))

            Case "ReadOnly"
                dSecurity.AddAccessRule( _
                    New System.Security.AccessControl.FileSystemAccessRule( _
                    username, _
                    System.Security.AccessControl.FileSystemRights.Read, _
                    System.Security.AccessControl.AccessControlType.Allow))
            Case "Write"
                dSecurity.AddAccessRule( _
                   New System.Security.AccessControl.FileSystemAccessRule( _
                   username, _
                   System.Security.AccessControl.FileSystemRights.Write, _
                   System.Security.AccessControl.InheritanceFlags.ContainerInherit, _
                   System.Security.AccessControl.PropagationFlags.InheritOnly, _
                   System.Security.AccessControl.AccessControlType.Allow))

                dSecurity.AddAccessRule( _
                    New System.Security.AccessControl.FileSystemAccessRule( _
                    username, _
                    System.Security.AccessControl.FileSystemRights.Write, _
                    System.Security.AccessControl.InheritanceFlags.None, _
                    System.Security.AccessControl.PropagationFlags.None, _
                    System.Security.AccessControl.AccessControlType.Allow))

                dSecurity.AddAccessRule( _
                    New System.Security.AccessControl.FileSystemAccessRule( _
                    username, _
                    System.Security.AccessControl.FileSystemRights.Write, _
                    System.Security.AccessControl.InheritanceFlags.ObjectInherit, _
                    System.Security.AccessControl.PropagationFlags.InheritOnly, _
                    System.Security.AccessControl.AccessControlType.Allow))
            Case "Modify"

                dSecurity.AddAccessRule( _
                    New System.Security.AccessControl.FileSystemAccessRule( _
                    username, _
                    System.Security.AccessControl.FileSystemRights.Modify, _
                    System.Security.AccessControl.AccessControlType.Allow))
        End Select
        dInfo.SetAccessControl(dSecurity)

    End Sub


    '===============================================================================================
    'Determine database location from current connection string
    '===============================================================================================
    Public Shared ReadOnly Property getMDFLocationFromConnectionString() As String
        Get
            Dim X As String = ""
            Dim db As String = ""
            Dim textToFind As String = ""
            Dim startPosition As Integer = 0
            Dim stopPosition As Integer = 0

            '===============================================================================================
            ' Get DB name 
            '===============================================================================================
            textToFind = "Initial Catalog="
            ' The catalog is parsed exactly as in getDBNameFromConnectionString, with the same
            ' need for an Initial Catalog entry followed by a semicolon.
            startPosition = g_connectionString.IndexOf(textToFind) + Len(textToFind)
            stopPosition = g_connectionString.IndexOf(";", startPosition)
            db = g_connectionString.Substring(startPosition, stopPosition - startPosition)

            '================================================================
            ' get DB location
            '================================================================
            Dim SQL As String = "SELECT Top 1 Physical_Name From sys.master_files Where physical_name like '%" + QuoteLiteral(db) + "%' and physical_name like '%mdf%'"

            Dim ds As DataSet = SqlHelper.ExecuteDataset( _
                g_connectionString, CommandType.Text, SQL)
            If ds.Tables(0).Rows.Count <> 0 Then
                With ds.Tables(0).Rows(0)
                    X = .Item("Physical_Name")
                End With
            End If

            Return X

        End Get
    End Property

    '===============================================================================================
    'Determine log file location from current connection string
    '===============================================================================================
    Public Shared ReadOnly Property getLDFLocationFromConnectionString() As String
        Get
            Dim X As String = ""
            Dim db As String = ""
            Dim textToFind As String = ""
            Dim startPosition As Integer = 0
            Dim stopPosition As Integer = 0

            '===============================================================================================
            ' Get DB name 
            '===============================================================================================
            textToFind = "Initial Catalog="
            startPosition = g_connectionString.IndexOf(textToFind) + Len(textToFind)
            stopPosition = g_connectionString.IndexOf(";", startPosition)
            db = g_connectionString.Substring(startPosition, stopPosition - startPosition)

            '================================================================
            ' get DB location
            '================================================================
            Dim SQL As String = "SELECT Top 1 Physical_Name From sys.master_files Where physical_name like '%" + QuoteLiteral(db) + "%' and physical_name like '%ldf%'"

            Dim ds As DataSet = SqlHelper.ExecuteDataset( _
                g_connectionString, CommandType.Text, SQL)
            If ds.Tables(0).Rows.Count <> 0 Then
                With ds.Tables(0).Rows(0)
                    X = .Item("Physical_Name")
                End With
            End If

            Return X

        End Get
    End Property

    ''' <summary>
    ''' Connects to master with the SQL login and then clears every SqlClient connection pool in
    ''' this process, so that pooled connections to the application database are released before a
    ''' backup or restore. It does not detach anything, and pDBName is not read. Errors are shown
    ''' rather than thrown.
    ''' </summary>
    Public Shared Sub DetachDB(pDBName As String)
        Try
            Dim CS = "Data Source=" + Instance08 + ";Initial Catalog=master;User Id=" + User + "; Password=" + Password + ";Connect Timeout=120;"

            Dim SQL As String = "use master"
            SqlHelper.ExecuteNonQuery(CS, CommandType.Text, SQL)
            System.Data.SqlClient.SqlConnection.ClearAllPools()
        Catch ex As Exception
            MsgBox("Error closing all connections to the SoilMate database :" & ex.Message, MsgBoxStyle.Critical, "Backup")
        End Try
    End Sub

    ''' <summary>
    ''' Opens a connection with g_connectionString and switches to the named database, which checks
    ''' that the database can be opened again after DetachDB. Errors are shown rather than thrown.
    ''' </summary>
    Public Shared Sub ReAttachDB(pDBName As String)
        Try
            Dim SQL As String = "use " + QuoteName(pDBName)
            SqlHelper.ExecuteNonQuery(g_connectionString, CommandType.Text, SQL)
        Catch ex As Exception
            MsgBox("Error reconnecting to the SoilMate database :" & ex.Message, MsgBoxStyle.Critical, "Backup")
        End Try
    End Sub

    Public Shared Sub BackupDB(pDBName As String, pFileName As String)
        ' Deleting the file first matters because BACKUP TO DISK appends a new backup set to an
        ' existing file by default. The path is written by the SQL Server service, so it must be
        ' reachable and writable from the server's side.
        If System.IO.File.Exists(pFileName) Then System.IO.File.Delete(pFileName)
        ' COPY_ONLY takes the backup without changing the database's differential base, so other
        ' backup routines are not affected.
        Dim SQL As String = "backup database " & QuoteName(pDBName) & " to disk='" & QuoteLiteral(pFileName) & "' WITH COPY_ONLY"
        SqlHelper.ExecuteNonQuery(g_connectionString, CommandType.Text, SQL)
    End Sub

    ''' <summary>
    ''' Extracts the backup entry from the zip to a fixed .bak path, deleting any earlier copy
    ''' first, and restores it over pDBName WITH REPLACE while connected to master with the SQL
    ''' login. On any error the archive is closed and the exception is rethrown, so the caller must
    ''' handle failures. The BackupDetail read first is not used to choose a route.
    ''' </summary>
    Public Shared Sub RestoreDB(pDBName As String, pFileName As String)
        Dim detail As BackupDetail = GetBackupDetail(pFileName)
        'Begin restore
        Dim z As New C1.C1Zip.C1ZipFile
        Try
            Dim filename As String = "C:\SoilMate\Database\SoilMateDB.bak"
            If IO.File.Exists(filename) Then
                IO.File.Delete(filename)
            End If
            z.Open(pFileName)
            z.Entries.Extract("SoilMateDB.bak", filename)
            z.Close()
            Dim CS As String = "Data Source=" + Instance08 + ";Initial Catalog=master;User Id=" + User + "; Password=" + Password + ";Connect Timeout=120;"
            Dim SQL As String = "restore database " & QuoteName(pDBName) & " from disk='" & filename & "' WITH REPLACE"
            SqlHelper.ExecuteNonQuery(CS, CommandType.Text, SQL)
        Catch ex As Exception
            z.Close()
            Throw
        End Try

    End Sub

    Public Shared Sub AddCurrentUserAsSysAdmin()

        Try

            Dim WindowsUser As String = ""
            WindowsUser = System.Security.Principal.WindowsIdentity.GetCurrent().Name.ToString

            Dim cDBUser As Microsoft.SqlServer.Management.Smo.Server = Nothing
            cDBUser = New Microsoft.SqlServer.Management.Smo.Server
            With cDBUser.ConnectionContext
                .LoginSecure = False ' Setup network account
                .ServerInstance = ServerName
                .Login = User
                .Password = Password
                .Connect()
            End With
            Dim DB As Microsoft.SqlServer.Management.Smo.Database
            DB = cDBUser.Databases("Master")
            Try
                DB.ExecuteNonQuery("Sp_addsrvrolemember  '" + QuoteLiteral(WindowsUser) + "', 'sysadmin'")
            Catch ex As Exception

            End Try
            cDBUser.ConnectionContext.Disconnect()
            cDBUser = Nothing
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Restarts the named SQL Server Windows service on the local machine, but only when it is
    ''' running. It waits for Stopped before calling Start, since starting a service that is still
    ''' stopping fails. It does not wait for Running afterwards, and all errors are swallowed.
    ''' </summary>
    Private Shared Sub restartSQL()

        Try

            ' Restart the SQL Windows service.
            Dim sc As New ServiceController
            sc.MachineName = System.Environment.MachineName
            sc.ServiceName = "MSSQL$SOILMATE08"
            If sc.Status = ServiceProcess.ServiceControllerStatus.Running Then
                sc.Stop()
                sc.WaitForStatus(ServiceProcess.ServiceControllerStatus.Stopped)
                sc.Start()

            End If
        Catch ex As Exception

        End Try


    End Sub

End Class
