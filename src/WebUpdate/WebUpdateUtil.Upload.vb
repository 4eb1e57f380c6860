' Synchronises the local database with a central web service in three ways. restoreData unpacks a
' downloaded zip archive table by table, after the user has approved any conflicts. uploadToCP
' sends local changes made since the last upload, plus any queued deletion files.
' updateWebImportZip applies a reference-data archive and stamps the version table. Last-upload
' and last-download times are kept as text in application settings through GetSetting/SaveSetting,
' and the upload time is keyed per adviser ID. Temporary XML files are deleted before each
' extraction and again after each import, so stale copies never get read.
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms

Imports C1.C1Zip
Imports SoilMate.SoilMateService
Imports System.Data.OleDb
Imports SoilMate.Data
Imports SoilMate.WebUpdate


Namespace WebUpdate
Partial Public Class WebUpdateUtil
    Implements IDisposable


    ''' <summary>
    ''' Conflicts are checked on a separate WebUpdateUtil instance before any table is touched, and
    ''' cancelling the dialog returns with the database unchanged. frmCaller must be a frmLogon,
    ''' because the CType casts throw for any other form.
    ''' </summary>
    Private Sub restoreData(ByVal dataFileName As String, ByVal _tmpPath As String, ByVal frmCaller As System.Windows.Forms.Form, Optional ByVal myAdviserName As String = "")
        Dim _wsDataUtil As New WebUpdateUtil()
        Dim CornerPostLogFile As String = ""
        Dim syncher As New Synchroniser()
        CornerPostLogFile = syncher.getCornerPostLog

        CType(frmCaller, frmLogon).UpdateTableProgressOnly(0, "Checking data for conflicts...")
        Dim _cflcts As New List(Of WebUpdateUtil.SyncIssue)
        _cflcts = _wsDataUtil.checkConflicts(dataFileName)

        ' The dialog opens when either the conflict list has entries or the barcode issue text is
        ' non-empty; VB's Or evaluates both sides.
        If _cflcts.Count > 0 Or _wsDataUtil.SynchIssuesBarcode <> "" Then
            Dim _dcfDlg As frmDownloadFromCentralDBConflicts = New frmDownloadFromCentralDBConflicts(_cflcts, _wsDataUtil.SynchIssuesBarcode)
            If _dcfDlg.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
                Return
            Else
                ' Only the barcode issue text reaches the log here; list conflicts are shown in
                ' the dialog but not written.
                If _wsDataUtil.SynchIssuesBarcode <> "" Then
                    Synchroniser.writeToLog(CornerPostLogFile, Format(Now(), "yyyy-MM-dd hh:mm:ss tt") + " Conflicts found [" + myAdviserName + "] as follows: " + vbNewLine)
                    Synchroniser.writeToLog(CornerPostLogFile, _wsDataUtil.SynchIssuesBarcode + vbNewLine)
                End If
            End If
        End If

        Dim _c1zipfile As New C1ZipFile(dataFileName)

        Dim _counter As Integer = 0
        Dim _referenceUpdate As New ReferenceUpdate.ReferenceUpdate
        Dim _tableCollection As List(Of String)
        Dim _schemaFileName As String
        Dim _dataFileName As String
        Dim _ds As New DataSet

        ' The order of this collection is the import order. Each name must have
        ' V3_<name>_Schema.xml and V3_<name>_Data.xml entries in the archive.
        _tableCollection = _referenceUpdate.getTableCollectionForAggregation

        CType(frmCaller, frmLogon).UpdateTableProgressOnly(0, "")
        Synchroniser.writeToLog(CornerPostLogFile, "-------------------------------" + vbNewLine)
        Synchroniser.writeToLog(CornerPostLogFile, Format(Now(), "yyyy-MM-dd hh:mm:ss tt") + " Synchronisation started [" + myAdviserName + "]" + vbNewLine)
        For Each tableName In _tableCollection
            _counter += 1

            _schemaFileName = "V3_" & tableName & "_Schema.xml"
            _dataFileName = "V3_" & tableName & "_Data.xml"
            ' The percentage comes from the position in the collection. For example, table 3 of 12
            ' gives CInt(3 / 12 * 100) = 25. Tables past the 100th still import but leave the
            ' progress text unchanged.
            If _counter <= 100 Then
                Dim _tableName As String = ""
                If myAdviserName <> "" Then
                    _tableName = "Updating " & tableName & " for user " & myAdviserName & "..."
                Else
                    _tableName = "Updating " & tableName & "..."
                End If
                CType(frmCaller, frmLogon).UpdateTableProgressOnly(CInt((_counter / _tableCollection.Count) * 100), _tableName)
            End If
            ' Lets the logon form repaint and show the new progress between tables.
            Application.DoEvents()

            ' Removes leftovers from an earlier run so Extract writes fresh copies.
            File.Delete(_tmpPath & _schemaFileName)
            File.Delete(_tmpPath & _dataFileName)

            _ds = New DataSet
            _c1zipfile.Entries.Extract(_schemaFileName, _tmpPath & _schemaFileName)
            _c1zipfile.Entries.Extract(_dataFileName, _tmpPath & _dataFileName)
            ' The schema is read first so that ReadXml loads typed columns into the matching
            ' tables.
            _ds.ReadXmlSchema(_tmpPath & _schemaFileName)
            _ds.ReadXml(_tmpPath & _dataFileName)
            'import the data from ds into the table
            Try
                ' An import failure is logged and the loop moves on to the next table. Extraction
                ' or XML read errors above are not caught and end the whole method.
                _wsDataUtil.importTableData(_ds, True, True)
                Synchroniser.writeToLog(CornerPostLogFile, Format(Now(), "yyyy-MM-dd hh:mm:ss tt") + " Processing " + tableName + " completed." + vbNewLine)
            Catch ex As Exception
                Synchroniser.writeToLog(CornerPostLogFile, Format(Now(), "yyyy-MM-dd hh:mm:ss tt") + " Error occured processing " + tableName + " - " + ex.Message + vbNewLine)
            End Try
            File.Delete(_tmpPath & _schemaFileName)
            File.Delete(_tmpPath & _dataFileName)
        Next

        Synchroniser.writeToLog(CornerPostLogFile, Format(Now(), "yyyy-MM-dd hh:mm:ss tt") + " Synchronisation completed. " + vbNewLine + vbNewLine)

    End Sub

    ''' <summary>
    ''' formType 1 reports progress on frmLogon and 2 on frmCPAlert; any other value shows no
    ''' progress. The outer empty Catch means upload failures never reach the user.
    ''' </summary>
    Public Sub uploadToCP(ByVal frmCaller As System.Windows.Forms.Form, formType As Integer)

        Select Case formType
            Case 1 ' frmLogon
                CType(frmCaller, frmLogon).UpdateTableProgressOnly(100, "Uploading local changes to CornerPost...")
            Case 2 'frmCPAlert
                CType(frmCaller, frmCPAlert).UpdateTableProgressOnly(100, "Uploading local changes to CornerPost...")
        End Select

        Try
            Dim _ss As New SoilMateService.SoilMateService()
            _ss.Url = My.Settings.SoilMate_SoilMateService_SoilMateService

            ' Start of the change window, read from the per-adviser setting.
            Dim dFrom As Date? = Me.getLastUpload
            If dFrom Is Nothing Then dFrom = CDate("01-Jan-2000 12:00 AM")

            Dim _ds As New ReferenceUpdate.ReferenceUpdate
            Dim _b() As Byte
            ' The generated bytes hold changes since dFrom. Deletion files are pushed next, with
            ' their errors swallowed, before the main data is sent.
            _b = _ds.GenerateDataForCentralDB(g_connectionString, dFrom.Value)
            'check for delete data - i.e. Fields deleted from the SM Samplers

            Try
                'Push deleted data to CornerPost
                Me.pushDeletedData()
            Catch ex As Exception

            End Try

            Dim _status As String = ""

            If _b IsNot Nothing Then
                ' The upload is named after the adviser's email plus ".zip", and the returned
                ' status is not inspected.
                _status = _ss.PushSMDesktopData(_b, g_currentUserLicenceDetail.licenceAdviser.email & ".zip")
            End If
            ' Stamped with the current UTC time whenever nothing above threw, including when _b
            ' was Nothing.
            Me.setLastUpload()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Deletion files queue in a DeletedData folder under My Documents, or under g_appPath if that
    ''' folder cannot be resolved. A missing folder is created, and the method returns because there
    ''' is nothing to send yet.
    ''' </summary>
    Private Sub pushDeletedData()
        Dim _deleteFolder As String = ""
        Dim _deleteFileContents As String = ""
        Dim _mydocs As String = ""
        Try
            _mydocs = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\"
        Catch ex As Exception
            _mydocs = g_appPath
        End Try
        _deleteFolder = _mydocs & "DeletedData"
        If Not Directory.Exists(_deleteFolder) Then
            Directory.CreateDirectory(_deleteFolder)
            Return
        End If
        Dim _rslt As String = ""
        Dim _diDeletedData As New DirectoryInfo(_deleteFolder)

        Dim SoilMateService As New SoilMateService.SoilMateService
        SoilMateService.Url = My.Settings.SoilMate_SoilMateService_SoilMateService

        If _diDeletedData.GetFileSystemInfos.Length > 0 Then
            Dim _fileName As String = ""
            Dim _fsInfo As FileSystemInfo
            For Each _fsInfo In _diDeletedData.GetFileSystemInfos
                Try
                    _fileName = _fsInfo.Name
                    Dim _fullFileName = _deleteFolder & "\" & _fileName
                    Dim _dataType As String = ""
                    _deleteFileContents = DataUtil.GetFileContents(_fullFileName, _dataType)
                    SoilMateService.pushSoilMateSamplerData(_deleteFileContents, g_currentUserLicenceDetail.licenceAdviser.email)
                    ' The file is deleted only after a successful push, so a failed file stays
                    ' queued for the next run. Its failure shows a message box and the loop
                    ' carries on with the remaining files.
                    File.Delete(_deleteFolder & "\" & _fileName)
                Catch ex As Exception
                    MsgBox("Failed to synchronise deleted data to CornerPost (" & _fileName & ") : " & ex.Message, MsgBoxStyle.Critical, "CornerPost")
                End Try
            Next
        End If

    End Sub

    ''' <summary>
    ''' The setting name ends with the adviser ID, so each adviser has an independent upload window.
    ''' A missing or unparseable value yields 1 Jan 1970, which makes the first upload include
    ''' everything.
    ''' </summary>
    Private Function getLastUpload() As Date?
        Dim _LastUploadSetting As String = ""
        _LastUploadSetting = "CornerPost_LastUpload" & g_currentUserLicenceDetail.licenceAdviser.adviserID.ToString
        Dim _LastUpload As Date? = CDate("01-Jan-1970")
        Try
            _LastUpload = CDate(GetSetting(ApplicationTitle, "System", _LastUploadSetting, "01-Jan-1970"))
        Catch ex As Exception
            _LastUpload = CDate("01-Jan-1970")
        End Try
        Return _LastUpload
    End Function

    Private Sub setLastUpload()
        Dim _LastUploadSetting As String = ""
        _LastUploadSetting = "CornerPost_LastUpload" & g_currentUserLicenceDetail.licenceAdviser.adviserID.ToString
        Try
            ' CStr formats the date with the machine's current culture, and getLastUpload parses
            ' it back with CDate under that same culture.
            SaveSetting(ApplicationTitle, "System", _LastUploadSetting, CStr(System.DateTime.UtcNow()))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' On first use the default 1970 value is returned, but the current UTC time is saved at once.
    ''' The caller gets the full history now, and the next call gets a recent window. A parse
    ''' failure is handled the same way.
    ''' </summary>
    Private Function getLastDownload() As Date?
        Dim _LastDownload As Date? = CDate("01-Jan-1970")
        Try
            _LastDownload = CDate(GetSetting(ApplicationTitle, "System", "CornerPost_LastDownload", "01-Jan-1970"))
            ' Matches midnight of the 1970 default, which shows that no real download time has
            ' been stored.
            If _LastDownload = CDate("1/1/1970 12:00:00 AM") Then
                SaveSetting(ApplicationTitle, "System", "CornerPost_LastDownload", CStr(System.DateTime.UtcNow()))
            End If
        Catch ex As Exception
            _LastDownload = CDate("01-Jan-1970")
            SaveSetting(ApplicationTitle, "System", "CornerPost_LastDownload", CStr(System.DateTime.UtcNow()))
        End Try
        Return _LastDownload
    End Function

    Private Sub setLastDownload()
        Try
            SaveSetting(ApplicationTitle, "System", "CornerPost_LastDownload", CStr(System.DateTime.UtcNow()))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The schema and data entries are extracted beside the zip file itself. The method returns
    ''' False after showing a message if extraction, XML reading or the version update fails.
    ''' </summary>
    Private Function updateWebImportZip(ByVal c1ZipFile As C1ZipFile, _
                                        ByVal referenceDatadate As Date) As Boolean

        Dim _tmpDir = Path.GetDirectoryName(c1ZipFile.FileName)
        ' Ensures the directory ends in a separator before file names are appended.
        If Not _tmpDir.EndsWith("\") Then _tmpDir = _tmpDir & "\"

        DataUtil.DeleteFile(_tmpDir & FileSchemaName)
        DataUtil.DeleteFile(_tmpDir & FileDataName)

        'extract the zip file
        Try
            c1ZipFile.Entries.Extract(FileSchemaName, _tmpDir & FileSchemaName)
            c1ZipFile.Entries.Extract(FileDataName, _tmpDir & FileDataName)
        Catch ex As Exception
            MsgBox("Error extracting from Web Import file " & c1ZipFile.FileName & "." & vbNewLine & _
                    "Error: " & ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
            Return False
        End Try


        'read the xml into a dataset
        Dim ds As New DataSet

        Try
            ds.ReadXmlSchema(_tmpDir & FileSchemaName)
            ds.ReadXml(_tmpDir & FileDataName)
        Catch ex As Exception
            SplashScreenMessageBox("Error reading Web Import file data into dataset." & vbNewLine & _
                                    "Error: " & ex.Message, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try

        ' New records are imported before deletions are applied, and the wait cursor covers both
        ' steps.
        Cursor.Current = Cursors.WaitCursor

        'add new records

        importTableData(ds)
        'delete records
        importTableDataDelete(ds)

        Cursor.Current = Cursors.Default

        DataUtil.DeleteFile(_tmpDir & FileSchemaName)
        DataUtil.DeleteFile(_tmpDir & FileDataName)

        'update the version table last update data
        Dim myDBVersion As New DBVersion
        ' Version record 1 is loaded in edit mode so that the reference data date can be
        ' overwritten and saved back.
        myDBVersion.loadDetail(EditModes.Edit, 1)
        myDBVersion.LastUpdateReferenceData = referenceDatadate
        If myDBVersion.updateDetail() = False Then
            SplashScreenMessageBox("Error updating the last reference data date." & vbNewLine & _
                "Error: " & myDBVersion.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Else
            SplashScreenMessageBox("Reference data update completed.", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Return True
        End If

    End Function


End Class
End Namespace
