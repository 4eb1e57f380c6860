' Gates database maintenance behind a credential check: the admin button tries a SQL Server
' connection built from the typed login and reveals the second group box only if it opens. The run
' button then performs each ticked task in order: version update, version update with True, then
' opening the live-update form.
Imports System.Data.SqlClient

Public Class form_MultiDBUpdate
    Private _chkConnStr As String = ""

    Private Sub btnAdmin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdmin.Click

        'Test connection to Live Database
        Dim strDB As String = ""
        strDB = DatabaseHelper.DatabaseFileNameMultiUser(Environment.UserName.ToUpper)
        Dim csb As New SqlConnectionStringBuilder()
        ' If(x, "") gives an empty string when the helper returns Nothing.
        csb.DataSource = If(DatabaseHelper.Instance08, "")
        csb.InitialCatalog = If(strDB, "")
        csb.UserID = txtUsername.Text
        csb.Password = txtPassword.Text
        ' ConnectTimeout is in seconds, so Open may block the form for up to two minutes before
        ' failing into the Catch.
        csb.ConnectTimeout = 120
        _chkConnStr = csb.ConnectionString

        Dim valconn As New SqlConnection()
        valconn.ConnectionString = _chkConnStr
        Try
            valconn.Open()
            GroupBox2.Visible = True
        Catch ex As Exception
            MsgBox("Access to database is denied.", MsgBoxStyle.Information, "Database access")
            ' Any open failure, such as a wrong password or unreachable server, closes the form
            ' instead of allowing a retry.
            Me.Close()
        Finally
            ' The connection only tests access, so it is disposed on both paths.
            valconn.Dispose()
        End Try

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        lblStatus.Visible = True
        lblStatus.Text = ""

        If chkDBVersion.Checked = True Then
            Dim d As New dbUpgradeUtil
            Me.Cursor = Cursors.WaitCursor
            lblStatus.Text = "Updating database version, please wait..."
            ' DoEvents lets the label repaint before the blocking call runs on the UI thread.
            Application.DoEvents()

            d.checkCurrentVersion(False)

            lblStatus.Text = "Database version update completed."
            Application.DoEvents()
            Me.Cursor = Cursors.Default

        End If

        If chkPrevious.Checked = True Then
            Dim d As New dbUpgradeUtil
            Me.Cursor = Cursors.WaitCursor
            lblStatus.Text = "Updating database version, please wait..."
            Application.DoEvents()

            ' If both boxes are ticked, checkCurrentVersion runs twice, first with False, then
            ' with True.
            d.checkCurrentVersion(True)

            lblStatus.Text = "Database version update completed."
            Application.DoEvents()
            Me.Cursor = Cursors.Default
        End If

        If chkReferenceData.Checked = True Then
            Dim s As New frmLiveUpdate()
            ' Show is modeless, so this handler returns without waiting for that form.
            s.Show()
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
