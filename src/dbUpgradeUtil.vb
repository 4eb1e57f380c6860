' Brings the database schema up to date when the application starts. The main path is
' ApplyDBChanges, which makes sure the DBVersion table has the series columns, reads the stored
' version and scans the database script directory. Loose .sql files are run through sqlcmd once
' and then moved into an smdb_<version> folder, while folders numbered above the stored version
' are replayed in full. After any run, the version row is rewritten. The remaining private helpers
' drop and recreate stored procedures, functions and views from a script collection, retrying the
' creation pass up to five times.
Imports System.IO
Imports SoilMate.Linq
Imports SoilMate.Data

Public Class dbUpgradeUtil

    Private Const c_currentVersion As Integer = 47
    Private m_dbUpgrade As dbUpgrade
    Private m_dataUtil As New SoilMate.Data.DataUtil
    ''' <summary>
    ''' This data context is opened with the global connection string when the object is constructed
    ''' and is used only by checkCurrentVersion.
    ''' </summary>
    Dim smDB As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)

    ''' <summary>
    ''' If the first read of DBVersion throws, the two series columns are added with plain ALTER
    ''' statements before the table is read again. The method always ends in ApplyDBChanges and
    ''' returns True.
    ''' </summary>
    Public Function checkCurrentVersion(ByVal runPreviousScripts As Boolean) As Boolean
        Dim tstUpdatESP As String = ""
        ' get db version
        Dim myDBVersinCheck As SoilMate.Linq.DBVersion
        Try
            myDBVersinCheck = (From x In smDB.DBVersions Select x).FirstOrDefault
        Catch ex As Exception
            tstUpdatESP = "ALTER TABLE dbo.DBVersion ADD IDSeriesFrom Int NULL"
            SqlHelper.ExecuteNonQuery(g_connectionString, CommandType.Text, tstUpdatESP)
            tstUpdatESP = "ALTER TABLE dbo.DBVersion ADD IDSeriesTo Int NULL"
            SqlHelper.ExecuteNonQuery(g_connectionString, CommandType.Text, tstUpdatESP)
        End Try
        Dim _dbVersion As SoilMate.Linq.DBVersion = (From x In smDB.DBVersions Select x).FirstOrDefault

        ' get scripts to update the database
        _runPreviousScripts = runPreviousScripts
        If Not runPreviousScripts Then
            If _dbVersion IsNot Nothing Then _versionNo = _dbVersion.Version
        Else
            ' not called from the database update so set the dbversion to the requred
            ' dB version for SoilMate to run

            If _versionNo <> Nothing Then
                _dbVersion.Version = _versionNo
                smDB.SubmitChanges()
                _versionNo = c_currentVersion
            Else
                ' version stays
                _versionNo = _dbVersion.Version
            End If
        End If
        ApplyDBChanges()
        Return True
    End Function

    ''' <summary>
    ''' Recreates only the procedures whose names start with sp_upd_ (case-insensitive). Each error
    ''' message is appended on a new line, and any error shows a critical message and returns False.
    ''' </summary>
    Private Function updateUpgradeScripts() As Boolean
        Dim entity As dbUpgrade.Entity
        Dim errorList As String = Nothing
        Dim errorMessage As String = ""

        For Each entity In m_dbUpgrade.StoredProcedures
            ' only the upgrade procedures
            If entity.Name.ToLower.StartsWith("sp_upd_") Then
                ' drop and recreate the procedure
                If Not executeSQLCommand(entity.Name, entity.Value, "procedure", errorMessage) Then
                    ' errorList starts as Nothing, so the first append yields a line break
                    ' followed by the message, and the Is Nothing test below detects whether
                    ' anything failed.
                    errorList = errorList + vbCrLf + errorMessage
                End If
            End If
        Next

        If (errorList Is Nothing) = False Then
            MsgBox("Error loading upgrade scripts - SoilMate Application Terminating." + errorList, MsgBoxStyle.Critical)
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' First drops the non-upgrade procedures, the functions whose names do not start with get, and
    ''' all views. It then recreates them on repeated passes, so a creation that failed on one pass
    ''' is tried again after the others exist.
    ''' </summary>
    Private Function updateScripts() As Boolean
        Dim entity As dbUpgrade.Entity
        Dim errorList As String
        Dim errorMessage As String

        For Each entity In m_dbUpgrade.StoredProcedures
            ' only drop the non upgrade procedures
            If Not entity.Name.ToLower.StartsWith("sp_upd_") Then
                If Not dropSQLObject(entity.Name, "procedure") Then
                    Return False
                End If
            End If
        Next

        For Each entity In m_dbUpgrade.Functions
            ' drop the functions
            If Not entity.Name.ToLower.StartsWith("get") Then
                If Not dropSQLObject(entity.Name, "function") Then
                    Return False
                End If
            End If
        Next


        For Each entity In m_dbUpgrade.Views
            ' drop views
            If Not dropSQLObject(entity.Name, "view") Then
                Return False
            End If
        Next

        errorMessage = Nothing
        ' Allows up to five full creation passes. The loop returns True as soon as a pass
        ' completes with no errors.
        Dim count As Integer = 5
        Do
            errorList = Nothing

            For Each entity In m_dbUpgrade.StoredProcedures
                ' only recreate the non upgrade procedures
                If Not entity.Name.ToLower.StartsWith("sp_upd_") Then
                    If Not executeSQLCommand(entity.Name, entity.Value, "procedure", errorMessage) Then
                        errorList = errorList + vbCrLf + errorMessage
                    End If
                End If
            Next

            ' All functions are recreated here, including the get-prefixed ones that were not
            ' dropped earlier; executeSQLCommand drops each one itself first.
            For Each entity In m_dbUpgrade.Functions
                ' drop and recreate the functions
                If Not executeSQLCommand(entity.Name, entity.Value, "function", errorMessage) Then
                    errorList = errorList + vbCrLf + errorMessage
                End If
            Next

            For Each entity In m_dbUpgrade.Views
                ' drop and recreate the views
                If Not executeSQLCommand(entity.Name, entity.Value, "view", errorMessage) Then
                    errorList = errorList + vbCrLf + errorMessage
                End If
            Next

            count = count - 1
            If (errorList Is Nothing) = True Then
                Return True
            End If
        Loop Until count <= 0
        ' if you got here then retry limit reached so drop out
        MsgBox("Error loading SoilMate scripts - SoilMate Application Terminating." + errorList, MsgBoxStyle.Critical)
        Return False
    End Function
    ''' <summary>
    ''' The result of the drop is discarded, so this always returns True, including when the object
    ''' does not exist.
    ''' </summary>
    Private Function dropSQLObject(ByVal name As String, ByVal commandType As String) As Boolean
        ' drop object if already exists
        m_dataUtil.ExecuteNonQuery("drop " + commandType + " " + name, Nothing)
        Return True
    End Function
    ''' <summary>
    ''' The preliminary drop may fail harmlessly when the object is absent. Only a failure of the
    ''' create statement is reported, through errorMessage, which is set to the command type, the
    ''' name and the data layer's last error.
    ''' </summary>
    Private Function executeSQLCommand(ByVal name As String, ByVal SQLCommand As String, ByVal commandType As String, ByRef errorMessage As String) As Boolean
        ' drop object if already exists
        m_dataUtil.ExecuteNonQuery("drop " + commandType + " " + name, Nothing)

        ' now create the object
        If m_dataUtil.ExecuteNonQuery(SQLCommand, Nothing) = False Then
            errorMessage = "Command " + commandType + ":" + name + " - Error: " + m_dataUtil.lastError
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' The version is padded to three digits, so version 7 calls sp_upd_Version_007.
    ''' </summary>
    Private Function dbVersionUpgradeVersion(ByVal Version As Int16) As Boolean
        If Not m_dataUtil.executeSP("sp_upd_Version_" + Format(Version, "000"), Nothing, Nothing) Then
            MsgBox("Error updating the version " + CStr(Version) + " SoilMate database - " + m_dataUtil.lastError, MsgBoxStyle.Critical)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' _runPreviousScripts is shared across instances and set by checkCurrentVersion; _versionNo is
    ''' per instance.
    ''' </summary>
    Private Shared _runPreviousScripts As Boolean = False
    Private _versionNo As Integer
    Shared Sub ApplyDBChanges()
        Dim _soilMateDBVersion = 0
        Dim smDB As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
        Dim filterString As String = ""
        Dim updateDb As Boolean = False
        Dim myDBVersin As SoilMate.Linq.DBVersion

        ' get db version
        Try
            ' The IF NOT EXISTS guards make these column additions repeatable; any exception here
            ' is ignored.
            Dim tstUpdatESP As String = ""
            tstUpdatESP = "if not exists(select * from INFORMATION_SCHEMA.COLUMNS  where TABLE_NAME='DBVersion' and COLUMN_NAME='IDSeriesFrom')  begin  ALTER TABLE dbo.DBVersion ADD  IDSeriesFrom Int NULL  End "
            Dim utilSQ As New DataUtil
            utilSQ.ExecuteNonQuery(tstUpdatESP, Nothing)

            tstUpdatESP = "if not exists(select * from INFORMATION_SCHEMA.COLUMNS  where TABLE_NAME='DBVersion' and COLUMN_NAME='IDSeriesTo') begin ALTER TABLE dbo.DBVersion ADD IDSeriesTo Int NULL End "
            utilSQ.ExecuteNonQuery(tstUpdatESP, Nothing)
        Catch add As Exception
            ' alredy added
        End Try
        myDBVersin = (From x In smDB.DBVersions Select x).FirstOrDefault

        ' get scripts to update the database
        If myDBVersin IsNot Nothing Then
            _soilMateDBVersion = myDBVersin.Version
        End If

        ' A missing row reads as 0, and any stored version at or below c_currentVersion is
        ' replaced with the fixed value 7032 before it is compared with folder numbers.
        If _soilMateDBVersion <= c_currentVersion Then
            _soilMateDBVersion = 7032
        End If

        filterString = ".sql"
        Try
            Dim ParentDir As String = ""
            ' ParentDir is joined to file and folder names with plain concatenation, so it is
            ' expected to end with a path separator.
            ParentDir = DatabaseHelper.DatabaseDirectory
            Dim DataDir As New DataUtil
            Dim myDirectory As New DirectoryInfo(ParentDir)
            If myDirectory.GetFileSystemInfos.Length > 0 Then
                Dim myFileInfo As FileSystemInfo

                Dim theFileInVersionLoop As String = ""
                Dim dbVersionDirName As String = ""
                Dim theFileInVersionLoopint As Integer = 0
                Dim itewasUpdated As Boolean = False


                ' Entries are handled in the order GetFileSystemInfos returns them, and the folder
                ' a loose file moves into depends on the version at that point in the loop.
                For Each myFileInfo In myDirectory.GetFileSystemInfos
                    If myFileInfo.Name.ToLower.Contains("smdb_") Then
                        ' The text after smdb_ is converted implicitly to an integer; a
                        ' non-numeric suffix throws, and the outer Catch reports it.
                        theFileInVersionLoopint = Replace(myFileInfo.Name.ToLower, "smdb_", "")
                        ' Example: stored 7032 and a folder named smdb_7040 cause the folder's
                        ' scripts to run, the working version to become 7039, and 7040 to be
                        ' written at the end. On the next start, 7040 is not greater than 7040, so
                        ' the folder is not replayed.
                        If theFileInVersionLoopint > _soilMateDBVersion Then
                            ' process .sql files in this subfolder
                            processPreviousDBScripts(myFileInfo.FullName)
                            updateDb = True
                            _soilMateDBVersion = theFileInVersionLoopint - 1
                        End If
                    Else
                        theFileInVersionLoop = ParentDir + myFileInfo.Name
                        ' process .sql files in this directory 
                        If theFileInVersionLoop.Contains(filterString) Then
                            Try
                                ' A loose script whose name already exists in any smdb_ folder is
                                ' deleted without running. Otherwise it runs and is filed under
                                ' the current version, so the rewrite below stores that version
                                ' plus one, which keeps the same folder from being treated as
                                ' newer later.
                                If Not scriptWasRun(myFileInfo.Name, ParentDir) Then
                                    processSQL(theFileInVersionLoop)
                                    ' create version folder if it doesn't exist
                                    Dim subFolder As String = "smdb_" + _soilMateDBVersion.ToString
                                    Dim versionFolder As String = ParentDir + subFolder
                                    If Not Directory.Exists(versionFolder) Then
                                        Directory.CreateDirectory(versionFolder)
                                    End If

                                    ' move file to version folder
                                    File.Move(theFileInVersionLoop, versionFolder + "\" + myFileInfo.Name)


                                Else
                                    ' remove file it was already run - was not moved (error upgrading)
                                    File.Delete(theFileInVersionLoop)
                                End If
                                updateDb = True
                            Catch pro As Exception
                                ' A failing file is reported and the loop goes on. updateDb is
                                ' not set by it, so it does not raise the version.
                                MsgBox("Error running '" + theFileInVersionLoop + "' : " + pro.Message, MsgBoxStyle.Critical, "Update Database")
                            End Try

                        End If
                    End If
                Next

                ' check the DBversion file is updated
                If updateDb Then
                    If myDBVersin Is Nothing Then
                        myDBVersin = New SoilMate.Linq.DBVersion
                        smDB.DBVersions.InsertOnSubmit(myDBVersin)
                    End If
                    ' Stores the working version plus one, inserting the single DBVersion row if
                    ' none existed. A failure in processPreviousDBScripts reaches the outer Catch
                    ' first, so the version is not written.
                    myDBVersin.Version = _soilMateDBVersion + 1
                    smDB.SubmitChanges()

                End If
            End If
            smDB = Nothing
        Catch b As Exception
            MsgBox("Database upgrade encountered some issues: " & b.Message, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "CornerPost")
        End Try

    End Sub
    ''' <summary>
    ''' Returns True as soon as any smdb_ subfolder holds an entry with the same name, ignoring
    ''' case. Entries without smdb_ in their names are not searched.
    ''' </summary>
    Private Shared Function scriptWasRun(ByVal pFile As String, ByVal pDir As String) As Boolean
        scriptWasRun = False
        Dim myDirectory As New DirectoryInfo(pDir)
        Dim myFileInfo As FileSystemInfo
        For Each myFileInfo In myDirectory.GetFileSystemInfos

            If myFileInfo.Name.ToLower.Contains("smdb_") Then
                ' sub folder
                Dim myVersionDirectory As New DirectoryInfo(myFileInfo.FullName)
                Dim myVersionFileInfo As FileSystemInfo
                For Each myVersionFileInfo In myVersionDirectory.GetFileSystemInfos
                    ' Matches case-insensitively on an exact file name only.
                    If String.Equals(myVersionFileInfo.Name, pFile, StringComparison.OrdinalIgnoreCase) Then
                        scriptWasRun = True
                        Exit For
                    End If
                Next
            End If
            If scriptWasRun = True Then
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Runs every entry in the folder whose full path contains .sql, in enumeration order. A
    ''' failing script throws from processSQL, which stops the remaining scripts in the folder.
    ''' </summary>
    Private Shared Sub processPreviousDBScripts(ByVal pDir As String)
        Dim myDirectory As New DirectoryInfo(pDir)
        If myDirectory.GetFileSystemInfos.Length > 0 Then
            Dim myFileInfo As FileSystemInfo

            Dim theFileInVersionLoop As String = ""

            For Each myFileInfo In myDirectory.GetFileSystemInfos
                If myFileInfo.FullName.ToLower.Contains(".sql") Then
                    processSQL(myFileInfo.FullName)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Runs one script through sqlcmd against the server, user and database taken from
    ''' DatabaseHelper. An empty database name falls back to a fixed default.
    ''' </summary>
    Private Shared Sub processSQL(ByVal myFile As String)
        Using updateSP As New System.Diagnostics.Process
            Dim objDBName As String = ""
            Dim strPassword As String = DatabaseHelper.Password
            Dim exitCode As Integer = -1

            Try
                objDBName = DatabaseHelper.getDBNameFromConnectionString
                If objDBName = "" Then
                    objDBName = "SoilMate2010"
                End If

                updateSP.StartInfo.FileName = """SqlCmd.exe"""
                ' The -b switch makes sqlcmd return a non-zero exit code when a script raises an
                ' error, which is what the check at the end relies on.
                updateSP.StartInfo.Arguments = " -S " + DatabaseHelper.Instance08 + " -U " + DatabaseHelper.User + " -P " + strPassword + " -d " + objDBName + " -b -i """ + myFile + """ """ + """"
                updateSP.StartInfo.UseShellExecute = False
                updateSP.StartInfo.RedirectStandardOutput = True
                updateSP.StartInfo.RedirectStandardError = True
                updateSP.StartInfo.CreateNoWindow = True
                updateSP.Start()
                ' Standard output is read to the end before WaitForExit, so the child process
                ' cannot block on a full output pipe while this code waits for it to exit.
                Dim output As String = updateSP.StandardOutput.ReadToEnd
                updateSP.WaitForExit()
                exitCode = updateSP.ExitCode

                ' append the output to the daily log file
                Dim strPath As String = String.Format("C:\SoilMate\DBUpdate_{0}.txt", Date.Today.ToString("dd-MMM-yyyy"))
                ' Appends a timestamped entry with the script path and sqlcmd's output to a log
                ' file named after today's date.
                File.AppendAllText(strPath, String.Format("{0} : " + myFile + " - {1}", DateTime.Now, output + Environment.NewLine))
                updateSP.Close()
            Catch ec As Exception
                MsgBox("An error occured processing Update scripts for database '" + objDBName + "' : " + ec.Message)
            End Try
            ' If starting or reading the process threw, exitCode is still -1, so after the message
            ' box this also throws and the caller treats the script as failed.
            If exitCode <> 0 Then
                Throw New Exception("sqlcmd exited with code " + CStr(exitCode) + " for '" + myFile + "'")
            End If
        End Using
    End Sub


End Class
