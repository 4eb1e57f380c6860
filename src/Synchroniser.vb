''' <summary>
''' Prepares a per-user database through DatabaseHelper, builds a dated log file path in the user's
''' Documents folder and appends raw text to log files.
''' </summary>
Public Class Synchroniser

    Public Function PrepareOtherUserDB(ByVal userName As String) As Boolean
        Dim bResult As Boolean = True

        Return DatabaseHelper.RestoreToNewUserDB(userName)
    End Function
    Public Sub SynchroniseOwnData(ByVal dtImport As DataTable)

    End Sub

    Public Function getCornerPostLog() As String
        Dim logdir As String = ""
        Try
            logdir = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\"
        Catch ex As Exception
            ' If the Documents folder cannot be resolved, the log path falls back to g_appPath.
            logdir = g_appPath
        End Try


        ' The yyyy-MM-dd format gives one log file per calendar day.
        Dim sLogFileName As String = logdir & "CornerPost_Log_" & Format(Now, "yyyy-MM-dd") & ".txt"

        Return sLogFileName
    End Function
    Public Shared Sub writeToLog(ByVal _filename As String, ByVal _text As String)

        ' Create or open a file for writing


        Dim isExists = System.IO.File.Exists(_filename)
        If Not isExists Then
            Dim fs2 As System.IO.FileStream = System.IO.File.Create(_filename)
            fs2.Close()

        End If

        ' ASCII encoding writes each non-ASCII character as a question mark.
        Dim info As Byte() = System.Text.Encoding.ASCII.GetBytes(_text)
        ' Append mode writes after any existing content and adds no newline, so callers must
        ' supply their own line breaks.
        Dim fsWriter As New System.IO.FileStream(_filename, System.IO.FileMode.Append)
        fsWriter.Write(info, 0, info.Length)
        fsWriter.Close()
    End Sub
End Class
