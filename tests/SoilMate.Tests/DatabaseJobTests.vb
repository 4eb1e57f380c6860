Imports System.Data.SqlClient
Imports SoilMate.Data

''' <summary>Tools - Backup and Restore, Tools - CornerPost - Open Database, Help - Database Updater.</summary>
<Collection("Session")>
Public Class DatabaseJobTests

    Private ReadOnly S As SessionFixture

    Public Sub New(ByVal session As SessionFixture)
        S = session
        ' xUnit builds a new instance for each test, so the window globals are set before every
        ' test.
        SetWindowGlobals()
    End Sub

    ''' <summary>Presses Yes on the next message box as soon as it waits for an answer.</summary>
    Friend Shared Function AnswerYes() As EventHandler
        ' Runs on every Application.Idle. It scans open forms whose type name contains
        ' "MessageBox" and clicks the button whose text, without the "&" mnemonic, is Yes. It
        ' keeps answering boxes until the caller removes the returned delegate.
        Dim handler As EventHandler = Sub()
                                          For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                              If Not f.GetType().Name.Contains("MessageBox") Then Continue For
                                              Dim yes As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes")
                                              If yes IsNot Nothing Then yes.PerformClick()
                                          Next
                                      End Sub
        ' Idle fires whenever the message loop has nothing left to do, which includes while a
        ' modal box waits for input.
        AddHandler Application.Idle, handler
        Return handler
    End Function

    ' A backup taken from the dialog is listed; a trading name renamed after it comes back by its
    ' old name when that backup is restored. The SQL Server stand-in writes and reads the backup
    ' where the program's own file calls reach 'C:\SoilMate\Database\SoilMateDB.bak'.
    <Fact>
    Public Sub RestoreBringsBackTheTradingNameOfTheBackup()
        ' TickCount Mod 100000 keeps the name short, and it varies between runs.
        Dim farm As Farm = S.NewFarm("Backup " & Environment.TickCount Mod 100000)
        Dim backupName As String = "Test backup " & Environment.TickCount
        ' The backup command opens a blocking naming dialog. This 200 ms timer polls the open
        ' forms, and once form_BackupName is visible it stops itself, types the name and presses
        ' OK.
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   Dim naming As Form = Application.OpenForms.OfType(Of form_BackupName)().FirstOrDefault()
                                   If naming Is Nothing OrElse Not naming.Visible Then Return
                                   timer.Stop()
                                   naming.Controls.Find("txtBackupName", True)(0).Text = backupName
                                   CType(naming.Controls.Find("cmdOK", True)(0), Button).PerformClick()
                               End Sub
        Dim dialog As New form_BackupRestore(True, True, False)
        Dim yes As EventHandler = Nothing
        Try
            dialog.Show()
            timer.Start()
            ' The handler is called by name as a click would call it. Single then requires exactly
            ' one listed backup with this name.
            CallMember(dialog, "cmdBackup_Click", dialog, EventArgs.Empty)
            Dim list As ListView = CType(dialog.Controls.Find("lvwBackup", True)(0), ListView)
            Dim item As ListViewItem = list.Items.Cast(Of ListViewItem)().Single(Function(x) x.Text = backupName)

            ' The rename comes after the backup, so the restore has a change to undo.
            Dim org As New Organisation
            Assert.True(org.loadDetail(EditModes.Edit, farm.OrganisationID), org.LastError)
            Dim oldName As String = org.OrganisationName
            org.OrganisationName = oldName & " renamed"
            Assert.True(org.updateDetail(), org.LastError)

            ' Restore works on the selected item. AnswerYes is attached just before it, so the
            ' confirmation box gets answered.
            item.Selected = True
            yes = AnswerYes()
            CallMember(dialog, "cmdRestore_Click", dialog, EventArgs.Empty)
            ' A new Organisation reloads from the database instead of reusing the renamed object.
            Dim restored As New Organisation
            Assert.True(restored.loadDetail(EditModes.Edit, farm.OrganisationID), restored.LastError)
            Assert.Equal(oldName, restored.OrganisationName)
        Finally
            ' yes stays Nothing if the test stopped before the restore. A handler left attached
            ' would keep clicking Yes in later tests.
            If yes IsNot Nothing Then RemoveHandler Application.Idle, yes
            timer.Dispose()
            dialog.Dispose()
        End Try
        AssertNoUiErrors()
    End Sub

    ''' <summary>A new catalog holding a copy of the session's, with its connection string.</summary>
    Private Function CopyCatalog(ByVal prefix As String, ByRef connectionString As String) As String
        ' For example, prefix "SoilMateOpen" with a TickCount remainder of 12345 gives catalog
        ' "SoilMateOpen12345" and file "SoilMateOpen12345.bak" in AppFolder.
        Dim catalog As String = prefix & Environment.TickCount Mod 100000
        Dim file As String = IO.Path.Combine(S.AppFolder, catalog & ".bak")
        DatabaseHelper.BackupDB(modMainDBName(), file)
        ' RESTORE creates the new catalog from the backup file, running through the session's
        ' connection.
        SqlHelper.ExecuteNonQuery(GetGlobal("g_connectionString").ToString(), CommandType.Text, "RESTORE DATABASE [" & catalog & "] FROM DISK = '" & file & "'")
        ' This is a plain text replace. It changes something only if the session string spells
        ' "Initial Catalog=" followed by the main name exactly; otherwise it returns the session's
        ' own string.
        connectionString = GetGlobal("g_connectionString").ToString().Replace("Initial Catalog=" & modMainDBName(), "Initial Catalog=" & catalog)
        Return catalog
    End Function

    ' Open Database connects with Integrated Security (NTLM here), lists the catalogs that hold a
    ' DBVersion table and switches the session to the one chosen: its trading names are read.
    <Fact>
    Public Sub OpenDatabaseSwitchesToTheChosenCatalog()
        Dim other As String = Nothing
        Dim catalog As String = CopyCatalog("SoilMateOpen", other)
        ' This row exists only in the copy, so a later read shows which catalog the session is on.
        SqlHelper.ExecuteNonQuery(other, CommandType.Text, "INSERT INTO Organisation (OrganisationName) VALUES ('Only in " & catalog & "')")

        ' Kept so finally can put it back, since choosing a catalog changes the global connection
        ' string used by later tests.
        Dim session As String = GetGlobal("g_connectionString").ToString()
        Dim dialog As New frmListSoilMateDBs
        Try
            dialog.Show()
            Dim combo As ComboBox = CType(dialog.Controls.Find("cboDatabase", True)(0), ComboBox)
            Dim names As List(Of String) = combo.Items.Cast(Of Object)().Select(Function(x) x.ToString()).ToList()
            Assert.Contains(modMainDBName(), names)
            Assert.DoesNotContain("master", names)
            ' Setting SelectedIndex is enough to switch. If the copy were not listed, IndexOf
            ' gives -1, nothing is chosen and the next assertion fails.
            combo.SelectedIndex = names.IndexOf(catalog)
            Dim found As DataTable = New DataUtil().getData("SELECT OrganisationName FROM Organisation")
            ' Only names beginning "Only in" are compared, so other tests' rows don't matter.
            ' Exactly one such name means the copy was read.
            Assert.Equal({"Only in " & catalog}, found.Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString()).Where(Function(n) n.StartsWith("Only in")).ToArray())
        Finally
            SetGlobal("g_connectionString", session)
            dialog.Dispose()
        End Try
        AssertNoUiErrors()
    End Sub

    ' Database Updater: a login without a name is refused; an administrator login then runs
    ' the update scripts of the program's Database folder with sqlcmd on the session's catalog.
    <Fact>
    Public Sub DatabaseUpdaterRunsTheUpdateScriptsOnTheSessionCatalog()
        Dim other As String = Nothing
        CopyCatalog("SoilMateUpdate", other)
        ' GO separates batches as sqlcmd expects, so the table exists before the insert runs.
        IO.File.WriteAllText(IO.Path.Combine(S.AppFolder, "Database", "UpdaterCheck.sql"),
                             "CREATE TABLE dbo.UpdaterCheck (Note nvarchar(50) NULL)" & vbLf & "GO" & vbLf & "INSERT INTO dbo.UpdaterCheck (Note) VALUES ('run')" & vbLf & "GO" & vbLf)
        Dim session As String = GetGlobal("g_connectionString").ToString()
        Dim refused As New form_MultiDBUpdate
        Dim updater As New form_MultiDBUpdate
        Try
            ' The global points at the copy before either form acts, so the update runs there and
            ' not on the session catalog.
            SetGlobal("g_connectionString", other)
            refused.Show()
            ' No username has been typed, and the form is expected to close itself.
            CallMember(refused, "btnAdmin_Click", refused, EventArgs.Empty)
            Assert.True(refused.IsDisposed)

            updater.Show()
            ' The fixture's server login serves as the administrator login.
            updater.Controls.Find("txtUsername", True)(0).Text = DatabaseHelper.User
            updater.Controls.Find("txtPassword", True)(0).Text = DatabaseHelper.Password
            CallMember(updater, "btnAdmin_Click", updater, EventArgs.Empty)
            Assert.False(updater.IsDisposed)
            ' The box selects the version update, and Button1_Click runs it.
            CType(updater.Controls.Find("chkDBVersion", True)(0), CheckBox).Checked = True
            CallMember(updater, "Button1_Click", updater, EventArgs.Empty)
            Assert.Equal("Database version update completed.", updater.Controls.Find("lblStatus", True)(0).Text)
            ' Reading the note from the copy shows the script ran on that catalog.
            Assert.Equal("run", SqlHelper.ExecuteScalar(other, CommandType.Text, "SELECT Note FROM UpdaterCheck"))
        Finally
            SetGlobal("g_connectionString", session)
            refused.Dispose()
            updater.Dispose()
        End Try
        AssertNoUiErrors()
    End Sub

    ' Database Updater: a script that fails in sqlcmd stays in the Database folder to run again,
    ' and the catalog's version is not raised as if it had run.
    <Fact>
    Public Sub DatabaseUpdaterKeepsAFailingScriptAndTheVersion()
        Dim other As String = Nothing
        CopyCatalog("SoilMateFailing", other)
        Dim script As String = IO.Path.Combine(S.AppFolder, "Database", "FailingCheck.sql")
        ' The insert names a table that does not exist, so the first batch fails in sqlcmd.
        IO.File.WriteAllText(script, "INSERT INTO dbo.NoSuchTable (Note) VALUES ('run')" & vbLf & "GO" & vbLf)
        ' Read before the update so it can be compared afterwards.
        Dim version As Object = SqlHelper.ExecuteScalar(other, CommandType.Text, "SELECT Version FROM DBVersion")
        Dim session As String = GetGlobal("g_connectionString").ToString()
        Dim updater As New form_MultiDBUpdate
        Try
            SetGlobal("g_connectionString", other)
            updater.Show()
            updater.Controls.Find("txtUsername", True)(0).Text = DatabaseHelper.User
            updater.Controls.Find("txtPassword", True)(0).Text = DatabaseHelper.Password
            CallMember(updater, "btnAdmin_Click", updater, EventArgs.Empty)
            CType(updater.Controls.Find("chkDBVersion", True)(0), CheckBox).Checked = True
            CallMember(updater, "Button1_Click", updater, EventArgs.Empty)
            Assert.True(IO.File.Exists(script))
            Assert.Equal(version, SqlHelper.ExecuteScalar(other, CommandType.Text, "SELECT Version FROM DBVersion"))
        Finally
            ' Deleted in finally so later updater runs over the shared Database folder don't meet
            ' this failing script.
            IO.File.Delete(script)
            SetGlobal("g_connectionString", session)
            updater.Dispose()
        End Try
        AssertNoUiErrors()
    End Sub

    Private Shared Function modMainDBName() As String
        ' Reaches modMain through Friendly and CallMember by name. getDBName gives the session
        ' catalog's name, which the backup and the connection-string replace use.
        Return CStr(CallMember(Friendly("SoilMate.modMain"), "getDBName"))
    End Function

End Class
