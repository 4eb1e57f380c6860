' Lists the databases on the configured server instance that have a queryable DBVersion table, and
' lets the user pick one. Loading connects with Windows authentication, tries the query against
' each database, and then disconnects. Picking a database sets the global connection string. It
' then loads the licence and adviser ID from the first Adviser row, applies database changes, and
' closes the dialog.
Imports SoilMate.Data.DataUtil
Imports System.Data.SqlClient
Imports Microsoft.SqlServer.Management.Common
Imports Microsoft.SqlServer.Management.Smo

Public Class frmListSoilMateDBs
    Dim _server As Server = Nothing
    Dim _conSvr As New ServerConnection
    Private Sub frmListSoilMateDBs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Cursor = Cursors.WaitCursor
        _conSvr.LoginSecure = True
        _conSvr.ServerInstance = DatabaseHelper.Instance08
        _server = New Server(_conSvr)
        _server.ConnectionContext.Connect()
        Dim con As String = ""
        Dim sql As String = ""
        Dim ds As DataSet = Nothing
        ' Any exception from the query, such as a missing DBVersion table or no access, silently
        ' skips that database, so only databases where the query succeeds are added.
        For Each d As Database In _server.Databases
            con = "Data Source=" & DatabaseHelper.Instance08 & ";Initial Catalog=" & d.Name & ";Integrated Security=True;Connect Timeout=120"
            Dim connection As New SqlConnection(con)
            sql = "Select * from DBVersion"
            Try
                ds = SqlHelper.ExecuteDataset(connection, CommandType.Text, sql)
                Me.cboDatabase.Items.Add(d.Name)
            Catch ex As Exception
            End Try
        Next
        _server.ConnectionContext.Disconnect()
        Me.Cursor = Cursors.Default
        ' The placeholder is inserted after the loop, so it always sits at index 0, ahead of the
        ' listed names.
        cboDatabase.Items.Insert(0, "<Select Database>")
    End Sub

    Private Sub cboDatabase_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDatabase.SelectedIndexChanged
        ' The lowercase comparison matches the placeholder text exactly as it was inserted.
        If cboDatabase.SelectedItem.ToString.ToLower <> "<select database>" Then
            g_connectionString = "Data Source=" & DatabaseHelper.Instance08 & ";Initial Catalog=" & cboDatabase.SelectedItem.ToString & ";Integrated Security=True;Connect Timeout=120"
            Dim blicenceUtil As New Licence.LicenceUtil
            Dim licenceDetail As New SoilMateWeb.LicenceDetail
            Dim dataUtil As New Data.DataUtil
            Dim dtAdviser As DataTable = dataUtil.getData("Select Top 1 * From Adviser")
            If dtAdviser.Rows.Count > 0 Then
                Dim drAdviser As DataRow = dtAdviser.Rows(0)
                licenceDetail = blicenceUtil.getLicenceDetail(CType(drAdviser.Item("Licence"), Byte()))
                ' The globals change only when a licence detail comes back; otherwise they keep
                ' their earlier values.
                If licenceDetail IsNot Nothing Then
                    g_currentUserLicenceDetail = licenceDetail
                    g_currentUserAdviserID = CType(drAdviser.Item("AdviserID"), Integer)
                End If
            End If
            ' An upgrade failure is reported, and the dialog stays open.
            Try
                dbUpgradeUtil.ApplyDBChanges()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "CornerPost")
                Exit Sub
            End Try
            ' This is reached only after the upgrade succeeds.
            Me.Close()
        Else
            MsgBox("Please select a database.", MsgBoxStyle.Critical, "CornerPost")

        End If
    End Sub
End Class
