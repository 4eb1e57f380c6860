' Runs a reference-data update from an already opened zip archive into the database and relays its
' progress to an IReferenceUpdate sink. Update stores the sink, archive and date in fields and
' clears the sink's display. It then attaches private handlers to the ReferenceUpdate engine's
' table, data and row events and runs UpdateTable against GetConnection. The handlers turn those
' events into status text and two progress values, one for tables and one for rows. Afterwards any
' errors are offered for saving to a text file, the handlers are detached, and the version
' record's last reference data date is set to the supplied date.
Imports C1.C1Zip
Imports ReferenceUpdate
Imports SoilMate.Data
Imports System.Data.SqlClient

Public Class ReferenceUpdateUtil

    ''' <summary>
    ''' Progress sink assigned by Update and read by every event handler, so the handlers assume
    ''' Update has already run.
    ''' </summary>
    Private m_IReferenceUpdate As IReferenceUpdate
    Private m_c1ZipFile As C1ZipFile
    ''' <summary>
    ''' Date written to the version record once the update has finished.
    ''' </summary>
    Private m_referenceDatadate As Date
    Private m_lastError As String

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The archive must already be open; frmLiveUpdate2 closes it after this returns.
    ''' </summary>
    Public Sub Update(ByVal IReferenceUpdate As IReferenceUpdate, ByVal C1ZipFile As C1ZipFile, ByVal ReferenceDatadate As Date)

        m_IReferenceUpdate = IReferenceUpdate
        m_c1ZipFile = C1ZipFile
        m_referenceDatadate = ReferenceDatadate

        ' Clears the sink first so status and progress left over from an earlier run are not shown
        ' during this one.
        m_IReferenceUpdate.UpdateStatus("")
        m_IReferenceUpdate.UpdateProgressTables(0.0)
        m_IReferenceUpdate.UpdateProgressRows(0.0)
        m_IReferenceUpdate.UpdateStart()

        Dim updateProcess As New ReferenceUpdate.ReferenceUpdate

        ' Handlers are attached before UpdateTable because the engine raises these events while
        ' that call runs, and they are what move the progress bars.
        AddHandler updateProcess.TableStart, AddressOf Me._referenceUpdate_TableStart
        AddHandler updateProcess.TableEnd, AddressOf Me._referenceUpdate_TableEnd
        AddHandler updateProcess.DataStart, AddressOf Me._referenceUpdate_DataStart
        AddHandler updateProcess.DataEnd, AddressOf Me._referenceUpdate_DataEnd
        AddHandler updateProcess.RowStart, AddressOf Me._referenceUpdate_RowStart
        AddHandler updateProcess.RowEnd, AddressOf Me._referenceUpdate_RowEnd

        Dim updateErrorCollection As ArrayList
        ' The returned list holds ReferenceUpdateError items, and an empty list is treated as
        ' success.
        updateErrorCollection = updateProcess.UpdateTable(m_c1ZipFile, GetConnection())

        If updateErrorCollection.Count = 0 Then
            SplashScreenMessageBox("Reference Update Succeeded", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else
            SplashScreenMessageBox("Reference Update Failed" & vbCrLf & _
                               "You will be prompted to save the error list after this message.  " & _
                               "Please save this list to a file and contact Fieldnote Software support for further assistance.", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            ' Shows the save dialog again until saveErrorList returns True. A cancel returns True
            ' and ends the loop, while a failed write returns False and prompts again.
            Do Until saveErrorList(updateErrorCollection)
            Loop
        End If

        ' Detaches the same handlers so the engine instance no longer holds delegates to this
        ' object.
        RemoveHandler updateProcess.TableStart, AddressOf Me._referenceUpdate_TableStart
        RemoveHandler updateProcess.TableEnd, AddressOf Me._referenceUpdate_TableEnd
        RemoveHandler updateProcess.DataStart, AddressOf Me._referenceUpdate_DataStart
        RemoveHandler updateProcess.DataEnd, AddressOf Me._referenceUpdate_DataEnd
        RemoveHandler updateProcess.RowStart, AddressOf Me._referenceUpdate_RowStart
        RemoveHandler updateProcess.RowEnd, AddressOf Me._referenceUpdate_RowEnd

        'update database last Reference Data Date
        m_IReferenceUpdate.UpdateProgressTables(0.0)
        m_IReferenceUpdate.UpdateProgressRows(0.0)

        Dim versionRecord As New DBVersion
        ' Loads version record 1 for editing. This runs whatever the error count, so the date is
        ' recorded even after a failed update.
        versionRecord.loadDetail(EditModes.Edit, 1L)
        versionRecord.LastUpdateReferenceData = m_referenceDatadate
        If Not versionRecord.updateDetail(Nothing) Then
            ' The error is shown only while frmSplash reports IsAccessible; otherwise the failure
            ' is not reported.
            If My.Forms.frmSplash.IsAccessible Then
                SplashScreenMessageBox("Error updating the last reference data date." & vbNewLine & "Error: " & versionRecord.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If
        End If


        m_IReferenceUpdate.UpdateStatus("Reference Data Updated")
        m_IReferenceUpdate.UpdateEnd()

    End Sub

    ''' <summary>
    ''' Returns True when the list was written or the dialog was cancelled, and False only when
    ''' writing failed.
    ''' </summary>
    Private Function saveErrorList(ByVal ErrorCollection As ArrayList) As Boolean

        Dim fileDialog As New SaveFileDialog
        Dim result As System.Windows.Forms.DialogResult
        Dim filename As String
        With fileDialog
            .AddExtension = True
            .CheckFileExists = False
            .OverwritePrompt = True
            .CheckPathExists = True
            .DefaultExt = ".txt"
            .Filter = "Text File|*.txt"
            .FilterIndex = 1
            ' Starts in the folder saved under the TextFile setting, or in My Documents if none is
            ' saved; the chosen folder is saved back below.
            .InitialDirectory = GetSetting(ApplicationTitle, "System", "TextFile", Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
            .RestoreDirectory = True
            .ShowHelp = False
            .Title = "SoilMate Error Text file selection"
            result = .ShowDialog()
            filename = .FileName
            .Dispose()
        End With
        ' A cancel counts as finished, so the loop in Update stops without writing a file.
        If result <> System.Windows.Forms.DialogResult.OK Then
            Return True
        End If

        SaveSetting(ApplicationTitle, "System", "TextFile", System.IO.Path.GetDirectoryName(filename))

        Dim outputStream As IO.FileStream = Nothing
        Dim writer As IO.StreamWriter = Nothing
        Try
            ' FileMode.Create truncates an existing file; OverwritePrompt has already asked the
            ' user before overwriting.
            outputStream = New System.IO.FileStream(filename, IO.FileMode.Create)
            writer = New System.IO.StreamWriter(outputStream)

            ' Writes one line per error using its ToString. An item that is not a
            ' ReferenceUpdateError throws, which is caught below and returns False.
            For Each updateError As ReferenceUpdateError In ErrorCollection
                writer.WriteLine(updateError.ToString)
            Next

        Catch ex As Exception
            MessageBox.Show("Error saving Error Text to file " & filename & vbNewLine & _
                            "Error: " & ex.Message, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' The writer is closed first so its buffered text is flushed before the stream closes.
            If writer IsNot Nothing Then
                writer.Close()
            End If
            If outputStream IsNot Nothing Then
                outputStream.Close()
            End If
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Each new table sets the table percentage and resets the row bar to 0, so the row bar tracks
    ''' only the current table.
    ''' </summary>
    Private Sub _referenceUpdate_TableStart(ByVal TableName As String, ByVal Percentage As Single)
        m_IReferenceUpdate.UpdateStatus("Initialising " & TableName)
        m_IReferenceUpdate.UpdateProgressTables(Percentage)
        m_IReferenceUpdate.UpdateProgressRows(0.0)
    End Sub

    Private Sub _referenceUpdate_TableEnd(ByVal TableName As String, ByVal Percentage As Single)
        m_IReferenceUpdate.UpdateProgressTables(Percentage)
    End Sub

    Private Sub _referenceUpdate_DataStart(ByVal TableName As String)
        m_IReferenceUpdate.UpdateStatus("Loading " & TableName)
    End Sub

    Private Sub _referenceUpdate_DataEnd(ByVal TableName As String)
        m_IReferenceUpdate.UpdateStatus("Updating " & TableName)
    End Sub

    ''' <summary>
    ''' Row progress is reported only on RowEnd, so this event changes nothing.
    ''' </summary>
    Private Sub _referenceUpdate_RowStart(ByVal Percentage As Single)
    End Sub

    Private Sub _referenceUpdate_RowEnd(ByVal Percentage As Single)
        m_IReferenceUpdate.UpdateProgressRows(Percentage)
    End Sub

End Class
