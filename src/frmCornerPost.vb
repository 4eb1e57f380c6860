''' <summary>
''' Gives the user three synchronisation actions: a modal download dialog, a reset of the stored
''' last-upload and last-download times, and a modal database list. On load it hides the database
''' button and its two labels when the configured server matches one host name.
''' </summary>
Public Class frmCornerPost
  Private Sub btnSynchronise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSynchronise.Click
    '*** download from CornerPost
    Dim frmDownload As New frmDownloadFromCentralDB
    ' ShowDialog blocks until the window closes, so Dispose runs only after the user dismisses it.
    frmDownload.ShowDialog()
    frmDownload.Dispose()
    frmDownload = Nothing
  End Sub

  Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
    If MsgBox("Ok to reset CornerPost synchronisation clock?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "CornerPost") <> MsgBoxResult.Yes Then Exit Sub
    Dim retrieveSetting As String = ""
    ' The upload key ends with the adviser's ID, so only the current adviser's upload time is
    ' reset; the download key is shared.
    retrieveSetting = "CornerPost_LastUpload" + g_currentUserLicenceDetail.licenceAdviser.adviserID.ToString
    Try
      ' Storing 1 January 1970 puts both last-synchronisation times before any real date.
      SaveSetting(modMain.ApplicationTitle, "System", retrieveSetting, DateSerial(1970, 1, 1))
      SaveSetting(modMain.ApplicationTitle, "System", "CornerPost_LastDownload", DateSerial(1970, 1, 1))
    Catch ex As Exception
      ' If the first save fails, the second is skipped, so the download time keeps its old value.
      MsgBox("CornerPost synchronisation clock could not be reset: " + ex.Message, MsgBoxStyle.Exclamation, "CornerPost")
    End Try

  End Sub

  Private Sub btnOpenDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenDB.Click
    Dim frmListDBs As New frmListSoilMateDBs
    frmListDBs.ShowDialog()
    frmListDBs.Dispose()
    frmListDBs = Nothing
  End Sub

  Private Sub btnXClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXClose.Click

    Me.Close()
  End Sub

  Private Sub frmCornerPost_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' The setting is lowercased before comparing, so the match ignores case.
    If System.Configuration.ConfigurationManager.AppSettings("Server").ToLower = "terminal-srv.example" Then
      Me.btnOpenDB.Visible = False
      Me.Label6.Visible = False
      Me.Label5.Visible = False
    Else
      Me.btnOpenDB.Visible = True
      Me.Label6.Visible = True
      Me.Label5.Visible = True
    End If
  End Sub
End Class
