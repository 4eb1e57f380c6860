' Brings data from the SoilMate web service and from a local zip archive into the local SQL Server
' database, and runs the per-user sync that downloads and restores each listed user's data.
' Deletions reported by the service become bound DELETE statements. Table data arrives as
' compressed schema and data pairs, which are expanded into a DataSet, and the importTableData
' overloads push each DataTable through webImportUpdateTable and webImportDeleteTable in up to
' three passes. webImport and webImportAuto open an archive through getWebImportZip, compare its
' manifest entry date with the stored LastUpdateReferenceData, and pass the open zip on to
' ReferenceUpdateUtil. m_lastError is shared state that these methods clear, overwrite or append
' to, and m_fullUpdate selects both the export version and whether a delete pass follows updates.
Imports System.Xml
Imports C1.C1Zip
Imports System.IO
Imports System.Data.SqlClient
Imports SoilMate.WebUpdate.ReferenceUpdate
Imports SoilMate.Data
Imports SoilMate.SoilMateService
Imports WABroadacre.linq
Imports SoilMate.DMI
Imports SoilMate.GRID
Imports System.Configuration

Namespace WebUpdate
Partial Public Class WebUpdateUtil : Implements IDisposable


#Region "WebUpdate Delete methods"
    Public Sub ProcessDeletedData()
        Dim obj As New SoilMateService.SoilMateService
        Dim strList As New List(Of String)
        Try
            Dim mydata = obj.getDeletedData(g_currentUserLicenceDetail.licenceAdviser.adviserID)
            Dim ai() As String
            Dim w As String = ""
            For Each x As String In mydata
                ai = x.Split("|")
                ' Table and column names cannot be passed as parameters, so they are quoted by
                ' QuoteSqlName and only the id value is bound.
                w = "Delete From " & QuoteSqlName(ai(0)) & " Where " & QuoteSqlName(ai(1)) & " = @id"
                Try
                    ' Each row uses its own connection and command with no surrounding
                    ' transaction, so every delete stands alone and a later failure does not undo
                    ' earlier ones.
                    Using conn As New SqlConnection(GetConnection)
                        Using cmd As New SqlCommand(w, conn)
                            cmd.Parameters.AddWithValue("@id", ai(2))
                            conn.Open()
                            cmd.ExecuteNonQuery()
                        End Using
                    End Using
                Catch ex As Exception
                    m_lastError &= vbCrLf & "Could not delete " & ai(1) & " " & ai(2) & " from " & _
                        ai(0) & ": " & ex.Message
                End Try
            Next
        Catch ex As Exception
            MsgBox("Could not connect to the web services, please try again later.", MsgBoxStyle.Exclamation, "Web Update")
        End Try
    End Sub

    ''' <summary>
    ''' Splits a possibly schema-qualified name on dots, strips any square brackets already around
    ''' each part and re-quotes the part with QuoteIdentifier, so "dbo.[Farm]" becomes
    ''' "[dbo].[Farm]". Any closing bracket left inside a part is doubled by QuoteIdentifier.
    ''' </summary>
    Private Shared Function QuoteSqlName(ByVal name As String) As String
        Dim builder As New SqlCommandBuilder
        Dim parts() As String = name.Trim().Split("."c)
        For i As Integer = 0 To parts.Length - 1
            parts(i) = builder.QuoteIdentifier(parts(i).Trim().TrimStart("["c).TrimEnd("]"c))
        Next
        Return String.Join(".", parts)
    End Function
#End Region

#Region "WebUpdate Import methods"
    ''' <summary>
    ''' Returns the raw export bytes unchanged, with no Try, so a service failure surfaces as an
    ''' exception to the caller. A full update calls webExportV4 and any other update calls
    ''' webExportV3.
    ''' </summary>
    Public Function getTableData() As Byte()
        Dim obj As New SoilMateService.SoilMateService
        ' Timeout is in milliseconds, so 900 * 1000 gives the call fifteen minutes.
        obj.Timeout = (900 * 1000)
        If (m_fullUpdate = True) Then
            getTableData = obj.webExportV4(g_currentUserLicenceDetail.licenceAdviser.adviserID)
        Else
            getTableData = obj.webExportV3(g_currentUserLicenceDetail.licenceAdviser.adviserID)
        End If
    End Function

    ''' <summary>
    ''' Returns Nothing and sets m_lastError in three cases: the service call fails, datasetError is
    ''' not empty, or expanding and parsing the XML fails. Callers must test for Nothing before
    ''' importing.
    ''' </summary>
    Public Function getTableData(ByVal tableType As SoilMateService.tableTypes) As DataSet
        Dim obj As New SoilMateService.SoilMateService
        Dim dsx As tableData
        Try
            dsx = obj.getTablesV2(tableType)
        Catch ex As Exception
            m_lastError = "Unable to return required data from Web Service." & vbCrLf & _
                "Error: " & ex.Message
            Return Nothing
        End Try
        If (dsx.datasetError <> "") Then
            m_lastError = dsx.datasetError
            Return Nothing
        End If

        Dim ds As New DataSet
        Try
            ' The schema is loaded before the data so that columns take their declared types. If
            ' ReadXml ran first, it would infer the columns from the data instead.
            ds.ReadXmlSchema(expandToReader(dsx.datasetSchema))
            ds.ReadXml(expandToReader(dsx.datasetData))
        Catch ex As Exception
            m_lastError = "Unable to convert return data from Web Service." & vbCrLf & _
                "Error: " & ex.Message
            Return Nothing
        End Try
        Return ds
    End Function

    ''' <summary>
    ''' Stacks a MemoryStream, a C1ZStreamReader that decompresses as it is read, and a StreamReader
    ''' over the bytes. This lets ReadXmlSchema and ReadXml consume compressed content directly.
    ''' </summary>
    Private Function expandToReader(ByVal _compressedStream() As Byte) As StreamReader
        Dim ms As New MemoryStream(_compressedStream)
        Dim z As New C1ZStreamReader(ms)
        Dim sr As New StreamReader(z)
        Return sr
    End Function


    ''' <summary>
    ''' Runs up to three passes over every table. Any exception in one table sets DoRetry, and the
    ''' next pass repeats all tables, not just the failed one. Errors are written to m_lastError and
    ''' the log only on the third pass, so a table that fails twice and then succeeds leaves no
    ''' record.
    ''' </summary>
    Public Sub importTableData(ByVal ds As DataSet, ByVal myFlag As Boolean, _
                               Optional ByVal isIDInsert As Boolean = False, Optional ByRef myForm As frmDownloadFromCentralDB = Nothing)

        Dim DoRetry As Boolean
        Dim count As Integer = 0
        Dim conn As New SqlConnection(GetConnection)
        Dim objSynchroniser As New Synchroniser
        Dim cornerPostLog = ""
        ' The log target is read once, so every error written in the retry loop goes to the same
        ' place.
        cornerPostLog = objSynchroniser.getCornerPostLog


        Do
            DoRetry = False
            count += 1

            'for each individual table DataTable
            For Each mytdx As Object In ds.Tables
                Try
                    'Check whether insert record from cornerpost
                    If isIDInsert Then
                        ' This route passes True and the caller's form to
                        ' webImportUpdateTableCornerPost. It never runs the delete step that the
                        ' other branch may run.
                        webImportUpdateTableCornerPost(mytdx, conn, True, myForm)
                    Else
                        webImportUpdateTable(mytdx, conn)

                        ' ***************************************************************************
                        ' if its a fullupdate for the reference data delete any records that no longer exist.
                        Try
                            ' Deletion follows only on a full update. Its exceptions are swallowed
                            ' by the empty Catch, so they neither set DoRetry nor reach
                            ' m_lastError.
                            If (m_fullUpdate = True) Then
                                Dim notDeletedList As String = Nothing
                                webImportDeleteTable(mytdx, conn, notDeletedList)
                            End If
                        Catch ex As Exception
                        End Try
                    End If

                Catch ex As Exception
                    DoRetry = True
                    ' For example, failures on passes 1 and 2 only cause a retry; a failure on
                    ' pass 3 is recorded.
                    If 3 = count Then
                        m_lastError &= vbCrLf & mytdx.TableName & ": " & ex.Message
                        ' "hh" with "tt" gives a 12-hour clock with an AM/PM marker.
                        Synchroniser.writeToLog(cornerPostLog, Format(Now(), "yyyy-MM-dd hh:mm:ss tt") & " " & "Error occured : " & m_lastError & vbCrLf)
                    End If
                End Try
            Next
        Loop While (DoRetry And count < 3)
    End Sub

    ''' <summary>
    ''' One open connection serves both phases. The delete phase walks the tables last-to-first,
    ''' then the update phase walks them first-to-last, so the DataSet's table order is applied in
    ''' opposite directions for the two phases.
    ''' </summary>
    Public Sub importTableData(ByVal ds As DataSet)
        Dim conn As New SqlConnection(GetConnection)
        Dim dtbl As DataTable = Nothing
        Dim myMode As String = Nothing
        Try
            Dim i As Integer
            Dim DoRetry As Boolean
            Dim count As Integer
            Dim errtext As String
            ' myMode tracks the current phase ("Connection", "PreDelete" or "Update") so the outer
            ' handler's message names where the failure happened.
            myMode = "Connection"
            conn.Open()
            myMode = "PreDelete"
            count = 0
            Do
                DoRetry = False
                count += 1
                ' A False return and an exception from webImportDeleteTable both set DoRetry.
                ' After the third pass the delete phase stops without any message, and the update
                ' phase still runs.
                For i = ds.Tables.Count - 1 To 0 Step -1
                    Try
                        Dim NotDeleted As String = Nothing
                        If Not (webImportDeleteTable(ds.Tables(i), conn, NotDeleted)) Then
                            DoRetry = True
                        End If
                    Catch
                        DoRetry = True
                    End Try
                Next
            Loop While (DoRetry And count < 3)

            myMode = "Update"
            count = 0
            Do
                DoRetry = False
                count += 1
                ' dtbl is declared outside the Try so the outer Catch can name the last table
                ' reached.
                For Each dtbl In ds.Tables
                    Try
                        webImportUpdateTable(dtbl, conn)
                    Catch ex As Exception
                        DoRetry = True
                        ' Only a failure on the third pass shows a message, and it appears once
                        ' per failing table.
                        If 3 = count Then
                            errtext = dtbl.TableName & ": " & ex.Message
                            MsgBox("Error on import: Mode=" & myMode & " - " & errtext)
                        End If
                    End Try
                Next
            Loop While (DoRetry And count < 3)
        Catch ex As Exception
            Dim errtext As String = ""
            If Not (dtbl Is Nothing) Then
                errtext &= dtbl.TableName & ": "
            End If
            errtext &= ex.Message
            MsgBox("Error on import: Mode=" & myMode & " - " & errtext)
        Finally
            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' A single pass with no retry, walking the tables last-to-first. A False result shows the
    ''' NotDeleted text and moves on to the next table, while an exception stops the remaining
    ''' tables and reports the table name.
    ''' </summary>
    Public Sub importTableDataDelete(ByVal ds As DataSet)
        Dim conn As New SqlConnection(GetConnection)
        Dim dtbl As DataTable = Nothing
        Dim myMode As String = Nothing
        Dim errtext As String

        Try
            dtbl = Nothing
            myMode = "Connection"
            conn.Open()
            myMode = "Delete"
            For i As Integer = ds.Tables.Count - 1 To 0 Step -1
                dtbl = ds.Tables(i)
                Dim NotDeleted As String = Nothing
                If Not (webImportDeleteTable(dtbl, conn, NotDeleted)) Then
                    MsgBox("The following tables/IDs were unable to be deleted:" & vbCrLf & NotDeleted, MsgBoxStyle.Exclamation)
                End If
            Next
        Catch ex As Exception
            errtext = ""
            If Not (dtbl Is Nothing) Then
                errtext += dtbl.TableName & ": "
            End If
            errtext += ex.Message
            MsgBox("Error on import: Mode=" & myMode & " - " & errtext)
        Finally
            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If
        End Try
    End Sub
#End Region

#Region "Web Update methods"
    ''' <summary>
    ''' Cancelling the file dialog returns an empty name and ends the import. A zip that
    ''' getWebImportZip rejects shows its m_lastError text instead.
    ''' </summary>
    Public Sub webImport()
        Dim fn As String = getWebImportFilename()
        If (fn = "") Then Exit Sub

        Dim z As C1ZipFile = getWebImportZip(fn)
        If (z Is Nothing) Then
            MsgBox(m_lastError, MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim manifestDatetime As Date
        Dim useFileDateTime As Boolean
        If (z.Entries(ManifestName) Is Nothing) Then
            manifestDatetime = z.Entries(FileDataName).Date
            useFileDateTime = True
        Else
            manifestDatetime = (z.Entries(ManifestName).Date)
            useFileDateTime = False
        End If

        Dim ver As New soilmate.data.DBVersion
        ver.loadDetail(EditModes.Edit, 1)
        ' An archive dated older than the stored reference data needs confirmation, with No as the
        ' default button. An archive with the same date or a newer one goes ahead without a
        ' prompt.
        If manifestDatetime < ver.LastUpdateReferenceData Then
            If MsgBoxResult.Yes <> MsgBox("The web import reference data is older than your current reference data." & vbCrLf & _
                "Do you wish to update your current reference data with old data?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2) Then
                z.Close()
                z = Nothing
                Exit Sub
            End If
        End If

        If useFileDateTime Then
            updateWebImportZip(z, manifestDatetime)
        Else
            ' frmLiveUpdate2 is shown first and handed to ReferenceUpdateUtil.Update along with
            ' the open zip and the manifest date, then closed once Update returns.
            Dim ufrm As New frmLiveUpdate2
            Call ShowForm(ufrm)
            Dim refUpdateUtility As New ReferenceUpdateUtil
            refUpdateUtility.Update(ufrm, z, manifestDatetime)
            ufrm.Close()
            ufrm = Nothing
        End If
        ' Closing the zip releases the archive file once the update has finished or been declined.
        z.Close()
        z = Nothing
    End Sub

    ''' <summary>
    ''' Looks for FileZipName in the application path and then in My Documents, and exits without a
    ''' message if neither exists. Unlike webImport, it acts only when the archive is strictly newer
    ''' than LastUpdateReferenceData; an older or equal archive is closed untouched.
    ''' </summary>
    Public Sub webImportAuto()
        Dim fn As String = ApplicationPath() + FileZipName
        Dim myDocs As String
        myDocs = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        If Not File.Exists(fn) Then
            fn = myDocs & "\" & FileZipName
            If Not File.Exists(fn) Then
                Exit Sub
            End If
        End If

        Dim z As C1ZipFile = getWebImportZip(fn)
        If (z Is Nothing) Then
            MsgBox("Error: " & m_lastError, MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim manifestDatetime As Date
        Dim useFileDateTime As Boolean
        If (z.Entries(ManifestName) Is Nothing) Then
            manifestDatetime = z.Entries(FileDataName).Date
            useFileDateTime = True
        Else
            manifestDatetime = (z.Entries(ManifestName).Date)
            useFileDateTime = False
        End If

        Dim ver As New soilmate.data.DBVersion
        ver.loadDetail(EditModes.Edit, 1)
        ' With m_updateSplash set, the splash screen's WillUpdate answer decides whether to
        ' proceed. Otherwise the update runs without asking.
        If manifestDatetime > ver.LastUpdateReferenceData Then
            If (m_updateSplash) Then
                If (CType(My.Application.SplashScreen, frmSplash).WillUpdate(False) = MsgBoxResult.Yes) Then
                    If useFileDateTime Then
                        updateWebImportZip(z, manifestDatetime)
                    Else
                        Dim refUpdateUtility As New ReferenceUpdateUtil
                        ' ApplyDBChanges runs before ReferenceUpdateUtil.Update in both branches.
                        ' The splash screen, cast to IReferenceUpdate, is the object passed to
                        ' Update.
                        dbUpgradeUtil.ApplyDBChanges()
                        refUpdateUtility.Update(CType(My.Application.SplashScreen, IReferenceUpdate), z, manifestDatetime)
                    End If
                End If
            Else
                If useFileDateTime Then
                    updateWebImportZip(z, manifestDatetime)
                Else
                    Dim refUpdateUtility As New ReferenceUpdateUtil
                    dbUpgradeUtil.ApplyDBChanges()
                    refUpdateUtility.Update(CType(My.Application.SplashScreen, IReferenceUpdate), z, manifestDatetime)
                End If
            End If
        End If
        z.Close()
        z = Nothing
    End Sub

    ''' <summary>
    ''' The starting folder comes from the WebImportPath value in the per-user Visual Basic registry
    ''' settings, defaulting to My Documents. Only after OK is that value updated to the chosen
    ''' file's folder, so the next import opens there; any other result returns an empty string.
    ''' </summary>
    Private Function getWebImportFilename() As String
        Dim fn As String
        Dim r As System.Windows.Forms.DialogResult
        Dim dlg As New OpenFileDialog

        With dlg
            .Multiselect = False
            .AddExtension = True
            .CheckFileExists = True
            .CheckPathExists = True
            .DefaultExt = ".xml"
            .Filter = "zip files (*.zip)|*.zip"
            .FilterIndex = 1
            .InitialDirectory = GetSetting(ApplicationTitle, "System", "WebImportPath", Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
            .FileName = FileZipName
            .RestoreDirectory = True
            .ShowReadOnly = False
            .ShowHelp = False
            .Title = "Web Import File Selection"
            r = .ShowDialog
            fn = .FileName
            .Dispose()
        End With
        dlg = Nothing

        If (r = Windows.Forms.DialogResult.OK) Then
            SaveSetting(ApplicationTitle, "System", "WebImportPath", System.IO.Path.GetDirectoryName(fn))
        Else
            Return ""
        End If

        Return fn
    End Function

    ''' <summary>
    ''' Clears m_lastError, then returns Nothing with a message when the file is missing, cannot be
    ''' opened, or has no ManifestName entry. In the last case, an archive holding both the schema
    ''' and data entries is treated as old format and the user is told; otherwise it is called
    ''' invalid. So any zip returned here has a manifest entry and is still open for the caller to
    ''' close.
    ''' </summary>
    Private Function getWebImportZip(ByVal Filename As String) As C1ZipFile
        m_lastError = ""
        If Not System.IO.File.Exists(Filename) Then
            m_lastError = "Web Import file " & Filename & " is missing."
            Return Nothing
        End If

        'try to make it normal.
        Try
            ' The Try has only a Finally, so an exception from SetAttributes is not caught here
            ' and propagates to the caller.
            System.IO.File.SetAttributes(Filename, IO.FileAttributes.Normal)
        Finally

        End Try
        Dim z As New C1ZipFile
        Try
            z.Open(Filename)
        Catch ex As Exception
            z = Nothing
            m_lastError = "Error opening Web Import file " & Filename & "." & vbCrLf & _
                "Error: " & ex.Message
            Return Nothing
        End Try

        Try
            If (z.Entries(ManifestName) Is Nothing) Then
                ' either is an old zip file or not a Web Update file, check
                If (z.Entries(FileSchemaName) Is Nothing Or z.Entries(FileDataName) Is Nothing) Then
                    z.Close()
                    z = Nothing
                    m_lastError = "Invalid Web Import file " & Filename & "."
                    Return Nothing
                End If
                MessageBox.Show("This version of the Reference Data that you are trying to update is in the old format.  " & _
                    "Please download the latest version of the Reference Data from the NutrientMS web site.", _
                    ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                z.Close()
                z = Nothing
                m_lastError = "Reference Data Not Updated"
                Return Nothing

            End If
        Catch ex As Exception
            z.Close()
            z = Nothing
            m_lastError = "Invalid Web Import file " & Filename & "." & vbCrLf & _
                "Error: " & ex.Message
            Return Nothing
        End Try

        Return z
    End Function

#End Region

#Region "Corner Post Auto Sync"
    ''' <summary>
    ''' formType 1, 2 or 3 casts frmCaller to frmLogon, frmCPAlert or form_MainRibbon to set and
    ''' later reset the wait cursor; any other value leaves the cursor alone. Each list entry is
    ''' read as "email|document name|sPDAData", and entries whose third field is "resigned" in any
    ''' case are skipped.
    ''' </summary>
    Public Sub autosyncCP(ByVal frmCaller As Form, ByVal formType As Integer)
        Select Case formType
            Case 1
                CType(frmCaller, frmLogon).Cursor = Cursors.WaitCursor
            Case 2
                CType(frmCaller, frmCPAlert).Cursor = Cursors.WaitCursor
            Case 3
                CType(frmCaller, form_MainRibbon).Cursor = Cursors.WaitCursor
        End Select


        Dim ws As New SoilMateService.SoilMateService
        ws.Url = My.Settings.SoilMate_SoilMateService_SoilMateService
        ' ServicePointManager settings are process-wide, so this affects every later HTTP request
        ' made through it, not only this service.
        System.Net.ServicePointManager.Expect100Continue = True

        Dim dsList As New List(Of String)

        Try
            ' If this call throws, dsList stays the empty list created above. The loop then does
            ' nothing, but uploadToCP and the cursor reset still run.
            dsList = ws.getOtherUserListSYRARIX(g_currentUserLicenceDetail.licenceAdviser.email).ToList
            Try
                ' When debugCP is "1", the email and list are shown. Answering Yes leaves the Sub
                ' at once, skipping the sync, the upload and the cursor reset.
                If Not (ConfigurationManager.AppSettings("debugCP") Is Nothing) Then
                    If ConfigurationManager.AppSettings("debugCP") = "1" Then
                        MsgBox("Email : " & g_currentUserLicenceDetail.licenceAdviser.email)
                        Dim mystr As String = ""
                        For Each ds As String In dsList
                            mystr &= ds & vbCrLf
                        Next
                        If (MsgBox(mystr, MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes) Then
                            Exit Sub
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception
            MsgBox("02a Error calling web service : " & ex.Message)
        End Try


        Dim emailaddress As String = ""
        Dim documentName As String = ""
        Dim sPDAData As String = ""

        Dim objSynchroniser As New Synchroniser

        Dim [cstr] As String = ""
        ' The current connection string is saved here. It is copied back to g_connectionString for
        ' the user's own entry and again after the loop.
        [cstr] = g_connectionString

        'Corner Post Log
        Dim cornerPostLog = ""
        Dim writeToLogCorner As New Synchroniser
        cornerPostLog = writeToLogCorner.getCornerPostLog

        For Each ds As String In dsList
            Application.DoEvents()
            Try
                Dim ss As String() = ds.Split("|")
                emailaddress = ss(0)
                documentName = Replace(ss(1), " ", "")
                sPDAData = ss(2)
                If sPDAData.ToLower = "resigned" Then
                    Continue For
                End If
                ' For another user's entry, the local database for documentName is prepared,
                ' upgraded and given a primary key range from sPDAData, unless the Server setting
                ' matches the fixed host name. A failed PrepareOtherUserDB is logged, and that
                ' entry is skipped.
                If sPDAData <> g_currentUserLicenceDetail.licenceAdviser.email Then
                    If ConfigurationManager.AppSettings("Server").ToLower <> "sync-host.example" Then
                        If objSynchroniser.PrepareOtherUserDB(documentName) = False Then
                            Synchroniser.writeToLog(cornerPostLog, Format(Now(), "yyyy-MM-dd hh:mm:ss tt") & " ERROR : Failed to create database for " & documentName & vbCrLf)
                            Continue For
                        End If
                        Try
                            dbUpgradeUtil.ApplyDBChanges()
                        Catch ex As Exception
                            MsgBox("DB Changes failed : " & ex.Message)
                        End Try
                        DatabaseHelper.SetPrimaryKeyRange(sPDAData)
                    End If
                Else
                    g_connectionString = [cstr]
                End If

                Dim documentsFolder As String = ""
                Try
                    documentsFolder = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\"
                Catch ex As Exception
                    documentsFolder = g_appPath
                End Try
                Application.DoEvents()
                Select Case formType
                    Case 1
                        CType(frmCaller, frmLogon).UpdateTableProgressOnly(0, "Downloading data from CornerPost...")
                End Select
                ' When Server matches the fixed host name, other users' entries download nothing,
                ' so only the current user's own data is fetched.
                If (sPDAData <> g_currentUserLicenceDetail.licenceAdviser.email And ConfigurationManager.AppSettings("Server").ToLower = "sync-host.example") Then
                    Continue For
                Else
                    Dim byteValue As Byte() = ws.getSynchronisationDataBPSMUTC(sPDAData, Format(getLastDownload, "dd-MMM-yyyy"))

                    ' The same RestoreData.zip path is reused for every entry, so any leftover
                    ' file is deleted first and File.Create starts empty.
                    Dim pdata As String = documentsFolder & "RestoreData.zip"

                    If File.Exists(pdata) Then
                        File.Delete(pdata)
                    End If
                    Dim fs As FileStream = System.IO.File.Create(pdata)

                    ' A Nothing result writes no bytes; the file is closed and stays empty on disk
                    ' until the next entry or run deletes it.
                    If byteValue IsNot Nothing Then
                        Try
                            fs.Write(byteValue, 0, byteValue.Length)
                        Finally
                            fs.Close()
                        End Try
                        Try
                            ' setLastDownload runs after each restore that does not throw. Later
                            ' entries in the loop pass whatever getLastDownload returns after that
                            ' call.
                            restoreData(pdata, documentsFolder, frmCaller, documentName)
                            setLastDownload()
                        Catch ex As Exception
                            Synchroniser.writeToLog(cornerPostLog, Format(Now(), "yyyy-MM-dd hh:mm:ss tt") & " ERROR : Failed to restore data from CornerPost " & ex.Message & vbCrLf)
                        Finally
                            ' The file is removed whether or not the restore succeeded; the
                            ' last-download time is recorded only when it did not throw.
                            File.Delete(pdata)
                        End Try
                    Else
                        fs.Close()
                    End If
                End If

            Catch ex As Exception
                ' Any other failure for an entry is shown and the loop continues with the next
                ' entry.
                MsgBox("WARNING : Failed to prepare database : " & ex.Message)
            End Try
        Next

        ' The upload runs after every entry has been tried, whatever their outcome. Only then is
        ' the saved connection string restored.
        Call uploadToCP(frmCaller, formType)
        g_connectionString = [cstr]

        Select Case formType
            Case 1
                CType(frmCaller, frmLogon).Cursor = Cursors.Default
            Case 2
                CType(frmCaller, frmCPAlert).Cursor = Cursors.Default
            Case 3
                CType(frmCaller, form_MainRibbon).Cursor = Cursors.Default
        End Select

    End Sub

#End Region

End Class
End Namespace
