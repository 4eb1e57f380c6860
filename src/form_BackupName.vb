' Dialog that asks for a backup name and validates it before the caller reads the result. Load
' fills in a timestamped default name and builds a display string of forbidden characters. OK
' rejects blank names and names with characters invalid in a file name. It then builds the path
' under DatabaseHelper.BackupLocation with an .smb extension and asks before overwriting an
' existing file. Only after all that does it set both properties and close with OK.
Option Explicit On 

Imports System.IO
Public Class form_BackupName

    Private m_backupName As String = ""
    Private m_backupFileName As String = ""
    ''' <summary>
    ''' This string only feeds the error message; the OK check calls GetInvalidFileNameChars itself.
    ''' </summary>
    Private m_invalidChars As String

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = My.Resources.SoilMate
    End Sub
    Public ReadOnly Property BackupName() As String
        Get
            Return m_backupName
        End Get
    End Property
    Public ReadOnly Property BackupFileName() As String
        Get
            Return m_backupFileName
        End Get
    End Property
    Private Sub frmBackupName_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Spaces rather than colons separate the time parts of the default name.
        Me.txtBackupName.Text = "SoilMate backup on " & Format(Now, "d MMMM yyyy HH mm ss")
        m_invalidChars = Path.AltDirectorySeparatorChar & Path.DirectorySeparatorChar & Path.PathSeparator & Path.VolumeSeparatorChar

        Dim invalidChars() As Char = System.IO.Path.GetInvalidFileNameChars()

        For Each ch As Char In invalidChars
            m_invalidChars = m_invalidChars & ch
        Next ch
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Dim enteredName As String
        enteredName = Me.txtBackupName.Text
        If enteredName.Trim().Length = 0 Then
            MsgBox("A Backup Name must be entered", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Any separator or other character not allowed in a file name is rejected here.
        If (enteredName.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0) Then
            MsgBox("Invalid backup name - Name cannot contain any of the following characters " & m_invalidChars, MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim filename As String
        ' Plain concatenation, so BackupLocation must already end with a separator; the name
        ' "Weekly" becomes BackupLocation & "Weekly.smb".
        filename = DatabaseHelper.BackupLocation + enteredName + ".smb"
        If (System.IO.File.Exists(filename)) Then
            Dim response As MsgBoxResult
            response = MsgBox("Backup file already exists.  Do you wish to overwrite the existing backup file?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
            If response <> MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If
        ' Both fields are set only once every check passes, so a cancelled dialog leaves the
        ' properties empty.
        m_backupName = enteredName
        m_backupFileName = filename

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
End Class
