' A form that shows the progress of a reference update through IReferenceUpdate, using a status
' label, progress bars for tables and rows, a wait picture and the cursor. The Old Code region
' picks a zip archive, opens it and checks that it contains a ReferenceUpdate.Manifest entry. It
' then passes the archive and that entry's date to ReferenceUpdateUtil.Update and closes the
' archive. Each interface method stores its argument in a field and then either updates the
' control directly or marshals the update through Invoke to the control's thread. The _ThreadSafe
' callbacks read those fields because MethodInvoker takes no arguments, and each ends with
' Application.DoEvents so the form repaints mid-update.
Imports C1.C1Zip
Imports ReferenceUpdate
Imports System.IO

Public Class frmLiveUpdate2
    Implements IReferenceUpdate

    Public Sub New()
        InitializeComponent()
        Me.Icon = My.Resources.SoilMate
    End Sub

    ''' <summary>
    ''' A new instance is created for each import run.
    ''' </summary>
    Private m_referenceUpdateUtil As ReferenceUpdateUtil
    ''' <summary>
    ''' Message set by getWebImportZip when it returns Nothing, for the caller to display.
    ''' </summary>
    Private m_lastError As String
    Private m_animationVisible As Boolean
    Private m_cursor As Cursor
    ''' <summary>
    ''' Status and percentage fields carry values into the parameterless MethodInvoker callbacks.
    ''' </summary>
    Private m_status As String
    Private m_percentageTables As Single
    Private m_percentageRows As Single

#Region " Old Code "
    Private Sub button_WebUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Resets the display before a file is chosen, so the previous run's status and bars
        ' disappear.
        label_Status.Text = ""
        progress_Tables.Value = 0
        progress_Rows.Value = 0

        Dim filename As String = getWebImportFilename()
        ' An empty name means the dialog was cancelled.
        If filename = "" Then
            Exit Sub
        End If

        Dim zipFile As C1ZipFile = getWebImportZip(filename)
        If zipFile Is Nothing Then
            MessageBox.Show(m_lastError)
        Else
            m_referenceUpdateUtil = New ReferenceUpdateUtil
            Try
                ' The reference date is the manifest entry's timestamp inside the archive. The
                ' Finally block closes the archive even if Update throws.
                m_referenceUpdateUtil.Update(Me, zipFile, zipFile.Entries("ReferenceUpdate.Manifest").Date)
            Finally
                zipFile.Close()
                zipFile = Nothing
            End Try
        End If

    End Sub

    Private Function getWebImportFilename() As String

        Dim filename As String
        Dim result As System.Windows.Forms.DialogResult

        Dim fileDialog As New OpenFileDialog
        With fileDialog
            .Multiselect = False
            .AddExtension = True
            .CheckFileExists = True
            .CheckPathExists = True
            .DefaultExt = ".xml"
            .Filter = "zip files (*.zip)|*.zip"
            .FilterIndex = 1
            ' Opens in the folder saved under WebImportPath, or in My Documents if none is saved;
            ' the chosen folder is saved back after OK.
            .InitialDirectory = GetSetting(ApplicationTitle, "System", "WebImportPath", Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
            .FileName = ""
            .RestoreDirectory = True
            .ShowReadOnly = False
            .ShowHelp = False
            .Title = "Web Import File Selection"
            result = .ShowDialog()
            filename = .FileName
            .Dispose()
        End With

        If result <> System.Windows.Forms.DialogResult.OK Then
            Return ""
        End If

        SaveSetting(ApplicationTitle, "System", "WebImportPath", Path.GetDirectoryName(filename))

        Return filename

    End Function

    Private Function getWebImportZip(ByVal Filename As String) As C1ZipFile

        m_lastError = ""

        ' Checks that the file exists first, so this case gets its own message rather than an open
        ' exception.
        If Not File.Exists(Filename) Then
            m_lastError = "Web Import file " & Filename & " is missing."
            Return Nothing
        End If

        Try
            ' Resets the file's attributes to Normal, clearing flags such as read-only, before the
            ' archive is opened.
            File.SetAttributes(Filename, FileAttributes.Normal)
        Finally
        End Try

        Dim zipFile As New C1ZipFile
        Try
            ' If the open fails, the method returns Nothing with the exception text in
            ' m_lastError.
            zipFile.Open(Filename)
        Catch ex As Exception
            zipFile = Nothing
            m_lastError = "Error opening Web Import file " & Filename & "." & vbNewLine & _
                          "Error: " & ex.Message
            Return Nothing
        End Try

        Try
            ' An archive without the manifest entry is closed and rejected. The click handler
            ' reads that entry's Date, so the entry must exist. Any exception while reading the
            ' entries also closes and rejects the archive.
            If zipFile.Entries("ReferenceUpdate.Manifest") Is Nothing Then
                zipFile.Close()
                zipFile = Nothing
                m_lastError = "Invalid Web Import file " & Filename & " - Manifest missing."
                Return Nothing
            End If
        Catch ex As Exception
            zipFile.Close()
            zipFile = Nothing
            m_lastError = "Invalid Web Import file " & Filename & "." & vbNewLine & _
                          "Error: " & ex.Message
            Return Nothing
        End Try

        ' The archive is returned still open, and the caller must close it.
        Return zipFile

    End Function

#End Region

#Region " IReferenceUpdate "

    Public Sub UpdateStart() Implements IReferenceUpdate.UpdateStart
        ' Invoke blocks until the form's thread has run the callback, so the display is updated
        ' before this returns.
        If Me.InvokeRequired Then
            Me.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf UpdateStart_ThreadSafe))
        Else
            UpdateStart_ThreadSafe()
        End If
    End Sub

    Private Sub UpdateStart_ThreadSafe()
        picture_Wait.Visible = True
        Me.Cursor = Cursors.WaitCursor
        ' DoEvents lets the wait picture and cursor appear straight away instead of after the
        ' update finishes.
        Application.DoEvents()
    End Sub

    Public Sub UpdateEnd() Implements IReferenceUpdate.UpdateEnd
        If Me.InvokeRequired Then
            Me.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf UpdateEnd_ThreadSafe))
        Else
            UpdateEnd_ThreadSafe()
        End If
    End Sub

    Private Sub UpdateEnd_ThreadSafe()
        picture_Wait.Visible = False
        Me.Cursor = Cursors.Default
        Application.DoEvents()
    End Sub

    Private Sub UpdateStatus(ByVal Status As String) Implements IReferenceUpdate.UpdateStatus
        ' The value is stored before any marshalling because the callback reads the field, not a
        ' parameter.
        m_status = Status
        If Me.label_Status.InvokeRequired Then
            Me.label_Status.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf UpdateStatus_Threadsafe))
        Else
            UpdateStatus_Threadsafe()
        End If
    End Sub

    Private Sub UpdateStatus_Threadsafe()
        Me.label_Status.Text = m_status
        Application.DoEvents()
    End Sub

    Private Sub UpdateProgressTables(ByVal Percentage As Single) Implements IReferenceUpdate.UpdateProgressTables
        m_percentageTables = Percentage
        If Me.progress_Tables.InvokeRequired Then
            Me.progress_Tables.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf UpdateProgressTables_Threadsafe))
        Else
            UpdateProgressTables_Threadsafe()
        End If
    End Sub

    Private Sub UpdateProgressTables_Threadsafe()
        ' Value takes an Integer, so the Single is rounded; for example, 36.5 becomes 36 under
        ' Visual Basic's round-half-to-even, while Text keeps "36.5%". The value must lie within
        ' the bar's Minimum to Maximum range, or the assignment throws.
        Me.progress_Tables.Value = m_percentageTables
        Me.progress_Tables.Text = m_percentageTables.ToString("0.0") & "%"
        Application.DoEvents()
    End Sub

    Private Sub UpdateProgressRows(ByVal Percentage As Single) Implements IReferenceUpdate.UpdateProgressRows
        m_percentageRows = Percentage
        If Me.progress_Rows.InvokeRequired Then
            Me.progress_Rows.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf UpdateProgressRows_Threadsafe))
        Else
            UpdateProgressRows_Threadsafe()
        End If
    End Sub
    Private Sub UpdateProgressRows_Threadsafe()
        ' Uses the same conversion and range rule as the tables bar. The handler in
        ' ReferenceUpdateUtil resets this bar to 0 at each table start.
        Me.progress_Rows.Value = m_percentageRows
        Me.progress_Rows.Text = m_percentageRows.ToString("0.0") & "%"
        Application.DoEvents()
    End Sub

#End Region

End Class
