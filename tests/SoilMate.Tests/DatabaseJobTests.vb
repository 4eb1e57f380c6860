Imports System.Data.SqlClient
Imports SoilMate.Data

''' <summary>J52 Tools - Backup and Restore, J57 Tools - CornerPost - Open Database.</summary>
<Collection("Session")>
Public Class DatabaseJobTests

    Private ReadOnly S As SessionFixture

    Public Sub New(ByVal session As SessionFixture)
        S = session
        SetWindowGlobals()
    End Sub

    ''' <summary>Presses Yes on the next message box as soon as it waits for an answer.</summary>
    Private Shared Function AnswerYes() As EventHandler
        Dim handler As EventHandler = Sub()
                                          For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                              If Not f.GetType().Name.Contains("MessageBox") Then Continue For
                                              Dim yes As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes")
                                              If yes IsNot Nothing Then yes.PerformClick()
                                          Next
                                      End Sub
        AddHandler Application.Idle, handler
        Return handler
    End Function

    ' A backup taken from the dialog is listed; a trading name renamed after it comes back by its
    ' old name when that backup is restored. The SQL Server stand-in writes and reads the backup
    ' where the program's own file calls reach 'C:\SoilMate\Database\SoilMateDB.bak'.
    <Fact>
    Public Sub RestoreBringsBackTheTradingNameOfTheBackup()
        Dim farm As Farm = S.NewFarm("Backup " & Environment.TickCount Mod 100000)
        Dim backupName As String = "Test backup " & Environment.TickCount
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
            CallMember(dialog, "cmdBackup_Click", dialog, EventArgs.Empty)
            Dim list As ListView = CType(dialog.Controls.Find("lvwBackup", True)(0), ListView)
            Dim item As ListViewItem = list.Items.Cast(Of ListViewItem)().Single(Function(x) x.Text = backupName)

            Dim org As New Organisation
            Assert.True(org.loadDetail(EditModes.Edit, farm.OrganisationID), org.LastError)
            Dim oldName As String = org.OrganisationName
            org.OrganisationName = oldName & " renamed"
            Assert.True(org.updateDetail(), org.LastError)

            item.Selected = True
            yes = AnswerYes()
            CallMember(dialog, "cmdRestore_Click", dialog, EventArgs.Empty)
            Dim restored As New Organisation
            Assert.True(restored.loadDetail(EditModes.Edit, farm.OrganisationID), restored.LastError)
            Assert.Equal(oldName, restored.OrganisationName)
        Finally
            If yes IsNot Nothing Then RemoveHandler Application.Idle, yes
            timer.Dispose()
            dialog.Dispose()
        End Try
        AssertNoUiErrors()
    End Sub

    ' Open Database connects with Integrated Security (NTLM here), lists the catalogs that hold a
    ' DBVersion table and switches the session to the one chosen: its trading names are read.
    <Fact>
    Public Sub OpenDatabaseSwitchesToTheChosenCatalog()
        Dim catalog As String = "SoilMateOpen" & Environment.TickCount Mod 100000
        Dim file As String = IO.Path.Combine(S.AppFolder, catalog & ".bak")
        DatabaseHelper.BackupDB(modMainDBName(), file)
        SqlHelper.ExecuteNonQuery(GetGlobal("g_connectionString").ToString(), CommandType.Text, "RESTORE DATABASE [" & catalog & "] FROM DISK = '" & file & "'")
        Dim other As String = GetGlobal("g_connectionString").ToString().Replace("Initial Catalog=" & modMainDBName(), "Initial Catalog=" & catalog)
        SqlHelper.ExecuteNonQuery(other, CommandType.Text, "INSERT INTO Organisation (OrganisationName) VALUES ('Only in " & catalog & "')")

        Dim session As String = GetGlobal("g_connectionString").ToString()
        Dim dialog As New frmListSoilMateDBs
        Try
            dialog.Show()
            Dim combo As ComboBox = CType(dialog.Controls.Find("cboDatabase", True)(0), ComboBox)
            Dim names As List(Of String) = combo.Items.Cast(Of Object)().Select(Function(x) x.ToString()).ToList()
            Assert.Contains(modMainDBName(), names)
            Assert.DoesNotContain("master", names)
            combo.SelectedIndex = names.IndexOf(catalog)
            Dim found As DataTable = New DataUtil().getData("SELECT OrganisationName FROM Organisation")
            Assert.Equal({"Only in " & catalog}, found.Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString()).Where(Function(n) n.StartsWith("Only in")).ToArray())
        Finally
            SetGlobal("g_connectionString", session)
            dialog.Dispose()
        End Try
        AssertNoUiErrors()
    End Sub

    Private Shared Function modMainDBName() As String
        Return CStr(CallMember(Friendly("SoilMate.modMain"), "getDBName"))
    End Function

End Class
