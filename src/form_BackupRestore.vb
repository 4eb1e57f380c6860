Imports System.Data.SqlClient
Imports System.IO
Imports C1.C1Zip
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports SoilMate.Data

''' <summary>
''' Shows the backup archives found in the backup folder and lets the user create, restore or delete
''' them. On load, and whenever the folder changes, loadBackupDetail rebuilds the list from the
''' *.smb files there. Each list item is tagged with its BackupDetail, so the button handlers read
''' the description and file path from the selection. A backup writes a database backup file and an
''' XML description into one zip archive through the shared m_c1ZipFile. That archive's Progress
''' event and the helper's restore percentage event both drive the same progress bar. The backup or
''' restore result is assigned to the form's DialogResult, so any value other than None closes a
''' modally shown form.
''' </summary>
Public Class form_BackupRestore
    Inherits Form

    ''' <summary>
    ''' Shared by backup and restore. WithEvents lets m_c1ZipFile_Progress update the progress bar
    ''' while entries are compressed or extracted.
    ''' </summary>
    Private WithEvents m_c1ZipFile As C1ZipFile
    Private m_backupDetailCollection As List(Of DatabaseHelper.BackupDetail)
    Private m_databaseDir As String
    ''' <summary>
    ''' When True, a successful restore is followed by a version check and the logon dialog. A
    ''' restore through RestoreDatabase forces it to True.
    ''' </summary>
    Private m_showLogon As Boolean

    Public Sub New(ByVal ShowBackup As Boolean, ByVal ShowRestore As Boolean, ByVal ShowLogon As Boolean)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.Icon = My.Resources.SoilMate
        ' Add any initialization after the InitializeComponent() call.
        Me.cmdBackup.Enabled = ShowBackup
        Me.cmdRestore.Enabled = ShowRestore
        m_showLogon = ShowLogon
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        m_c1ZipFile = New C1ZipFile
        loadBackupDetail()
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The backup name and file name are read before Dispose because the dialog's properties are
    ''' needed afterwards. Nothing happens unless the user confirms with OK.
    ''' </summary>
    Private Sub cmdBackup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdBackup.Click
        If Not checkBackupLocation() Then Exit Sub

        Dim frmBackupName = New form_BackupName
        Dim ret = frmBackupName.ShowDialog
        Dim BackupName = frmBackupName.BackupName
        Dim BackupFileName = frmBackupName.BackupFileName
        frmBackupName.Dispose()
        If ret = Windows.Forms.DialogResult.OK Then
            Try
                lvwBackup.Update()
                Me.Cursor = Cursors.WaitCursor
                ' doBackup returns OK on success and None on failure, so the form closes only
                ' after a successful backup.
                Me.DialogResult = doBackup(BackupName, BackupFileName)
            Catch ex As Exception
                MsgBox("Unhandled Backup Error - " + ex.Message + vbCrLf + ex.StackTrace, vbCritical)
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub cmdRestore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRestore.Click
        If Not checkBackupLocation() Then Exit Sub

        Try
            Me.Cursor = Cursors.WaitCursor
            ' doRestore returns None when nothing was selected or the user declined, which keeps
            ' the form open. Cancel, Abort or OK close it when it is shown modally.
            Me.DialogResult = doRestore()
        Catch ex As Exception
            MsgBox("Unhandled Restore Error - " + ex.Message + vbCrLf + ex.StackTrace, vbCritical)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDeteleBackup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDeteleBackup.Click
        Dim backupDetail As DatabaseHelper.BackupDetail

        If lvwBackup.SelectedItems.Count = 0 Then
            MsgBox("Select backup to restore", MsgBoxStyle.Information)
            Return
        End If
        ' The Tag was set by addItem, so it always holds the BackupDetail, including the archive's
        ' full path.
        backupDetail = lvwBackup.SelectedItems(0).Tag
        If Not MsgBox("Are you sure you wish to delete SoilMate backup '" + backupDetail.description + "'?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
            Exit Sub
        End If

        ' The archive is deleted from disk and its row is removed from the list.
        ' m_backupDetailCollection keeps the entry until the next loadBackupDetail rebuilds it.
        DataUtil.DeleteFile(backupDetail.filename)
        lvwBackup.Items.Remove(lvwBackup.SelectedItems(0))
        lvwBackup.SelectedItems.Clear()
    End Sub

    Private Sub loadBackupDetail()
        Dim files As String()
        Dim file As String
        Dim backupDetail As DatabaseHelper.BackupDetail

        lblBackupLocation.Text = "Backup Location: " + DatabaseHelper.BackupLocation

        ' The collection is reset before the folder checks. If the folder is missing or
        ' unreadable, the method exits before clearing lvwBackup, so the list keeps whatever rows
        ' it showed before.
        m_backupDetailCollection = New List(Of DatabaseHelper.BackupDetail)
        Dim exists As Boolean = False
        Try
            ' Directory.Exists and GetFiles are wrapped separately. A folder can exist yet still
            ' refuse listing, and that case gets its own warning.
            exists = Directory.Exists(DatabaseHelper.BackupLocation)
        Catch e As Exception
            exists = False
        End Try

        If Not exists Then
            MessageBox.Show("The Backup Location of """ + DatabaseHelper.BackupLocation + """ appears to be invalid - please set Backup Location button", "Backup Location", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' only load database backup files (*.smb)
        files = Nothing
        Try
            files = Directory.GetFiles(DatabaseHelper.BackupLocation, "*.smb")
        Catch e As Exception
            files = Nothing
        End Try

        If files Is Nothing Then
            MessageBox.Show("The Backup Location of """ + DatabaseHelper.BackupLocation + """ appears to be invalid or you have no access - please set Backup Location button", "Backup Location", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        For Each file In files
            ' Files that GetBackupDetail cannot read as a backup come back as Nothing and are left
            ' out of the list.
            backupDetail = DatabaseHelper.GetBackupDetail(file)
            If Not backupDetail Is Nothing Then
                ' The path on disk replaces any filename stored inside the archive, so delete and
                ' restore act on the file actually found.
                backupDetail.filename = file
                m_backupDetailCollection.Add(backupDetail)
            End If
        Next

        lvwBackup.Items.Clear()
        For Each _backupDetail As DatabaseHelper.BackupDetail In m_backupDetailCollection
            addItem(_backupDetail)
        Next
    End Sub

    Private Sub addItem(ByVal _backupDetail As DatabaseHelper.BackupDetail)
        Dim listItem As ListViewItem

        listItem = lvwBackup.Items.Add(_backupDetail.description)
        ' The date is shown in a second column. The whole detail object is kept in Tag for later
        ' lookups.
        listItem.SubItems.Add(_backupDetail.backupDateTime)
        listItem.Tag = _backupDetail
    End Sub

    Private Function doBackup(ByVal BackupName As String, ByVal BackupFileName As String) As DialogResult
        ' This flag tracks whether a partial archive exists. The catch block closes and deletes
        ' the file only while it is True; it is cleared right after a successful Close, so a later
        ' failure cannot delete a finished backup.
        Dim archiveCreated As Boolean = False
        Try
            ' Discards pooled SqlClient connections before the backup starts. DoEvents then lets
            ' the UI repaint before the long operation.
            SqlConnection.ClearAllPools()

            Application.DoEvents()

            pbrBackupRestore.Value = 0

            Dim backupDetail As DatabaseHelper.BackupDetail = New DatabaseHelper.BackupDetail
            backupDetail.description = BackupName
            backupDetail.backupDateTime = Now
            backupDetail.version = 1

            Dim xmlSerializer As XmlSerializer = New XmlSerializer(GetType(DatabaseHelper.BackupDetail))
            Dim memoryStream As MemoryStream = New MemoryStream()
            xmlSerializer.Serialize(memoryStream, backupDetail)
            ' The stream is rewound so the zip entry reads the serialized XML from the start
            ' rather than from its end.
            memoryStream.Seek(0, SeekOrigin.Begin)

            m_c1ZipFile.Create(BackupFileName)
            archiveCreated = True

            Dim dbPath As String = DatabaseHelper.getMDFLocationFromConnectionString
            Dim sDbName As String = DatabaseHelper.getDBNameFromConnectionString
            If dbPath = "" Then
                dbPath = "C:\SoilMate\Database\SoilMate.mdf"
            End If
            ' The server writes its backup to this fixed file. The file is then compressed into
            ' the archive and deleted, so only the zipped copy remains.
            Dim sBackupLocation As String = "C:\SoilMate\Database\SoilMateDB.bak"
            DatabaseHelper.BackupDB(sDbName, sBackupLocation)
            m_c1ZipFile.Entries.Add(sBackupLocation)
            System.IO.File.Delete(sBackupLocation)

            m_c1ZipFile.Entries.Add(memoryStream, "SoilMateBackupDetail.txt")
            pbrBackupRestore.Value = 100

            m_c1ZipFile.Close()
            archiveCreated = False
            pbrBackupRestore.Value = 0

            ' The list is reloaded so the new archive appears, provided it was created inside the
            ' backup folder.
            loadBackupDetail()
            MessageBox.Show("SoilMate database backup succeeded.", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return DialogResult.OK
        Catch ex As Exception
            If archiveCreated Then
                m_c1ZipFile.Close()
                System.IO.File.Delete(BackupFileName)
            End If
            MessageBox.Show("Unhandled Backup Error - " + ex.ToString, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return DialogResult.None
        End Try
    End Function

    Private Function doRestore() As DialogResult
        Dim backupDetail As DatabaseHelper.BackupDetail

        If lvwBackup.SelectedItems.Count = 0 Then
            MessageBox.Show("Select backup from list to Restore from", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return DialogResult.None
        End If
        backupDetail = lvwBackup.SelectedItems(0).Tag
        ' Declining here returns None, so the form stays open for another choice.
        If MessageBox.Show("Are you sure you wish to restore """ + backupDetail.description + """?", ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
            Return DialogResult.None
        End If

        pbrBackupRestore.Value = 0

        Dim dbHelper As New DatabaseHelper
        AddHandler dbHelper.RestorePercentageComplete, AddressOf RestorePercentageComplete

        ' The archive is opened only to inspect its entries and, on the first path, handed to
        ' RestoreDatabase.
        m_c1ZipFile.Open(backupDetail.filename)  ' open the zipped file

        ' Archives without a SoilMateDB.bak entry take the RestoreDatabase path, which receives
        ' the open archive. Archives that contain it are restored by database name through
        ' RestoreDB.
        If Not m_c1ZipFile.Entries.Contains("SoilMateDB.bak") Then ' UNZIP  mdf and ldf files to ..\database if either is missing

            ' RestorePercentageComplete reports progress from this call through the handler added
            ' above. A False result returns Cancel without further prompts.
            If dbHelper.RestoreDatabase(Me, backupDetail.filename, m_c1ZipFile) Then ' w\ c1ZipFile object as argument
                m_showLogon = True
                Try
                    ' Runs cacls with /E /G to add full-control entries on the data file and log
                    ' file for the SQL Server service account and the current domain user. A
                    ' failure to launch cacls is only reported and does not stop the restore.
                    Process.Start("C:\WINDOWS\System32\cacls.exe", "C:\SoilMate\Database\SoilMate.mdf /E /G ""NT SERVICE\MSSQL$SOILMATE08"":F """ + Environment.UserDomainName + "\" + Environment.UserName + """:F")
                    Process.Start("C:\WINDOWS\System32\cacls.exe", "C:\SoilMate\Database\SoilMate_Log.ldf /E /G ""NT SERVICE\MSSQL$SOILMATE08"":F """ + Environment.UserDomainName + "\" + Environment.UserName + """:F")
                Catch ex As Exception
                    MessageBox.Show("Error: " + ex.Message, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
                MessageBox.Show("SoilMate database restore succeeded.", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                If m_showLogon Then
                    Dim dbUpgradeUtil = New dbUpgradeUtil
                    ' A False result from checkCurrentVersion, or a logon dialog closed without
                    ' OK, returns Abort instead of OK.
                    If Not dbUpgradeUtil.checkCurrentVersion(False) Then Return DialogResult.Abort
                    Dim frmLogon = New frmLogon
                    Dim ret = frmLogon.ShowDialog
                    frmLogon.Dispose()
                    frmLogon = Nothing
                    If ret <> Windows.Forms.DialogResult.OK Then
                        Return DialogResult.Abort
                    End If
                End If
                Return DialogResult.OK
            Else
                Return DialogResult.Cancel
            End If
        Else
            Try
                DatabaseHelper.RestoreDB(modMain.getDBName(), backupDetail.filename)
                MessageBox.Show("SoilMate database restore succeeded.", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                If m_showLogon Then
                    Dim dbUpgradeUtil = New dbUpgradeUtil
                    If Not dbUpgradeUtil.checkCurrentVersion(False) Then Return DialogResult.Abort
                    Dim frmLogon = New frmLogon
                    Dim ret = frmLogon.ShowDialog
                    frmLogon.Dispose()
                    frmLogon = Nothing
                    If ret <> Windows.Forms.DialogResult.OK Then
                        Return DialogResult.Abort
                    End If
                End If
                Return DialogResult.OK
            Catch ex As Exception
                ' Any error from RestoreDB is shown and mapped to Cancel. No logon is attempted in
                ' that case.
                MessageBox.Show("SoilMate database restore failed - " + ex.Message, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return DialogResult.Cancel
            End Try
        End If
    End Function

    Private Sub cmdBackupLocation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdBackupLocation.Click
        setBackupLocation()
    End Sub

    ''' <summary>
    ''' Returns True at once if the folder exists. Otherwise it returns whether the user picked a
    ''' new folder in setBackupLocation; that choice is not checked again here.
    ''' </summary>
    Private Function checkBackupLocation() As Boolean
        If Not Directory.Exists(DatabaseHelper.BackupLocation) Then
            MessageBox.Show("Backup Location is invalid (" + DatabaseHelper.BackupLocation + ")- please select a new Backup Location", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return setBackupLocation()
        End If

        Return True
    End Function

    ''' <summary>
    ''' On OK, the chosen folder becomes the stored backup location and the list is rebuilt from it.
    ''' Cancelling leaves the location unchanged and returns False.
    ''' </summary>
    Private Function setBackupLocation() As Boolean
        Dim folderBrowserDlg = New FolderBrowserDialog
        Dim backupLocation As String
        Dim folderBrowserDlgResult As Windows.Forms.DialogResult
        With folderBrowserDlg
            .Description = "Change Backup Directory from " + DatabaseHelper.BackupLocation
            .RootFolder = Environment.SpecialFolder.MyComputer
            .SelectedPath = DatabaseHelper.BackupLocation
            .ShowNewFolderButton = True
            folderBrowserDlgResult = .ShowDialog
            backupLocation = .SelectedPath
            .Dispose()
        End With
        If folderBrowserDlgResult = Windows.Forms.DialogResult.OK Then
            DatabaseHelper.BackupLocation = folderBrowserDlg.SelectedPath
            loadBackupDetail()
            Return True
        End If

        Return False
    End Function

    Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRefresh.Click
        loadBackupDetail()
    End Sub

    Private Sub m_c1ZipFile_Progress(ByVal sender As Object, ByVal e As C1.C1Zip.ZipProgressEventArgs) Handles m_c1ZipFile.Progress
        ' The bar shows the share of the current file processed. For example, Position 512 of
        ' FileLength 2048 gives 512*100/2048 = 25.
        pbrBackupRestore.Value = CInt((e.Position * 100.0F) / e.FileLength)
        pbrBackupRestore.Refresh()
        ' Refresh and DoEvents let the bar repaint during the zip operation, which runs on the UI
        ' thread.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Receives percentages from DatabaseHelper during RestoreDatabase and shows them on the same
    ''' bar the zip progress uses.
    ''' </summary>
    Private Sub RestorePercentageComplete(ByVal Percentage As Integer)
        pbrBackupRestore.Value = Percentage
        pbrBackupRestore.Refresh()
        Application.DoEvents()
    End Sub

End Class
