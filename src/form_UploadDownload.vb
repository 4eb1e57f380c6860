Imports System.Configuration
Imports System.IO
Imports System.Net

''' <summary>
''' Sends a database backup (*.smb) to the support FTP site, or fetches one back into the backup
''' folder for Tools > Restore. Files on the site are named after the adviser:
''' "&lt;adviser name&gt;_&lt;yyyyMMddHHmmss&gt;.smb". The site is the AppSettings FtpURL.
''' Upload is mandatory where it is asked for: cancelling it returns Abort (the logon then gives
''' read-only access). A finished transfer returns OK; cancelling a download returns Cancel.
''' </summary>
Public Class form_UploadDownload

    Private m_upload As Boolean
    Private m_ftpHelper As New FtpHelper

    Public Sub New(ByVal upload As Boolean)
        InitializeComponent()
        Me.Icon = My.Resources.SoilMate

        m_upload = upload
        If upload Then
            Me.Text = "Upload Database"
            label_Info.Text = "Choose a database backup to send to the support site."
            button_Transfer.Text = "Upload..."
            list_Files.Visible = False
            button_Cancel.DialogResult = Windows.Forms.DialogResult.Abort
            Me.ControlBox = False
        Else
            Me.Text = "Download Database"
            label_Info.Text = "Choose a database backup to fetch into the backup folder."
            button_Transfer.Text = "Download"
        End If
    End Sub

    Private Sub form_UploadDownload_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If m_upload Then Exit Sub
        Try
            list_Files.Items.AddRange(m_ftpHelper.listBackups(g_currentUserAdviserName).ToArray)
        Catch ex As Exception
            MessageBox.Show("Unable to reach the support site." & vbNewLine & "Error: " & ex.Message, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub button_Transfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Transfer.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If m_upload Then
                Dim dlg As New OpenFileDialog
                dlg.Filter = "SoilMate backup (*.smb)|*.smb"
                dlg.InitialDirectory = DatabaseHelper.BackupLocation
                If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                m_ftpHelper.uploadFile(dlg.FileName, g_currentUserAdviserName & "_" & Format(Now, "yyyyMMddHHmmss") & ".smb")
                MessageBox.Show("The database backup was uploaded.", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                If list_Files.SelectedItem Is Nothing Then Exit Sub
                Dim fileName As String = CStr(list_Files.SelectedItem)
                m_ftpHelper.downloadFile(fileName, DatabaseHelper.BackupLocation & fileName)
                MessageBox.Show("The database backup was saved as " & DatabaseHelper.BackupLocation & fileName & "." & vbNewLine & "Restore it from Tools > Restore.", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("The transfer failed." & vbNewLine & "Error: " & ex.Message, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' FTP access to the support site given by the AppSettings FtpURL (a folder URL).
    ''' </summary>
    Public Class FtpHelper

        Private Function request(ByVal fileName As String, ByVal method As String) As FtpWebRequest
            Dim baseURL As String = ConfigurationManager.AppSettings("FtpURL")
            If Not baseURL.EndsWith("/") Then baseURL &= "/"
            Dim result As FtpWebRequest = CType(WebRequest.Create(baseURL & Uri.EscapeDataString(fileName)), FtpWebRequest)
            result.Method = method
            Return result
        End Function

        ''' <summary>The backups on the site whose name starts with the adviser's name.</summary>
        Public Function listBackups(ByVal adviserName As String) As List(Of String)
            Dim result As New List(Of String)
            Using response As WebResponse = request("", WebRequestMethods.Ftp.ListDirectory).GetResponse(), _
                  reader As New StreamReader(response.GetResponseStream())
                Do While reader.Peek >= 0
                    Dim name As String = Path.GetFileName(reader.ReadLine().Trim)
                    If name.StartsWith(adviserName & "_", StringComparison.OrdinalIgnoreCase) Then result.Add(name)
                Loop
            End Using
            Return result
        End Function

        ''' <summary>True when the site holds a backup of this adviser; False also when it cannot be reached.</summary>
        Public Function ftpHasUploadedBackup(ByVal adviserName As String) As Boolean
            Try
                Return listBackups(adviserName).Count > 0
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Sub uploadFile(ByVal localFile As String, ByVal remoteName As String)
            Dim ftp As FtpWebRequest = request(remoteName, WebRequestMethods.Ftp.UploadFile)
            Using input As FileStream = File.OpenRead(localFile), output As Stream = ftp.GetRequestStream()
                input.CopyTo(output)
            End Using
            ftp.GetResponse().Close()
        End Sub

        Public Sub downloadFile(ByVal remoteName As String, ByVal localFile As String)
            Using response As WebResponse = request(remoteName, WebRequestMethods.Ftp.DownloadFile).GetResponse(), _
                  output As FileStream = File.Create(localFile)
                response.GetResponseStream().CopyTo(output)
            End Using
        End Sub

    End Class

End Class
