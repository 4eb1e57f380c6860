' Opens an export file chosen by the user, checks its version table, and shows the import form for
' it. The file path goes into a shared Jet OLE DB connection string, and the record classes read
' it through ConnectionString. loadNASExport therefore has to run before any of their queries. An
' invalid file brings the dialog back, and cancelling returns False.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop

Namespace NASImport
    Public Class NASImportHelper
        ''' <summary>
        ''' Empty until loadNASExport accepts a file; shared by every import query.
        ''' </summary>
        Private Shared m_connectionString As String
        Public Shared Function ConnectionString() As String
            Return m_connectionString
        End Function

        Public Shared Function loadNASExport() As Boolean
            Dim dlg As New OpenFileDialog()

            With dlg
                .Multiselect = False
                .AddExtension = True
                .CheckFileExists = True
                .CheckPathExists = True
                .DefaultExt = ".exp"
                .Filter = "NAS Export|*.exp|Microsoft Access Database|*.mdb"
                .FilterIndex = 1
                ' The start folder is read from the stored application setting, and My Documents
                ' is used when no setting exists yet.
                .InitialDirectory = GetSetting(ApplicationTitle(), "System", "NASExport", Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
                .RestoreDirectory = True
                .ShowReadOnly = False
                .ShowHelp = False
                .Title = "Select NAS Export file"
            End With

            Try
                ' The loop only ends on cancel, which returns False, or after the import form
                ' closes, which returns True. A format error, a version error or an exception
                ' shows a message and opens the dialog again.
                Do
                    If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Dim FileName As String = dlg.FileName
                        ' The folder is saved before validation, so it is remembered even when the
                        ' file turns out to be invalid.
                        SaveSetting(ApplicationTitle, "System", "NASExport", System.IO.Path.GetDirectoryName(FileName))
                        ' Both .exp and .mdb files are opened with the Jet provider; the version
                        ' query on the next lines is the first use of this string.
                        m_connectionString = "Provider=Microsoft.Jet.OLEDB.4.0;User ID=Admin;Data Source=" & FileName & ";Persist Security Info=False"
                        Try
                            Dim version As List(Of DB_VERSION_IMPORT) = DB_VERSION_IMPORT.GetAll()
                            ' Exactly one version row is required, and its Revision must equal 18
                            ' for the file to be accepted.
                            If version.Count <> 1 Then
                                MessageBox.Show("Invalid NAS Export File format", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Continue Do
                            End If
                            If version(0).Revision <> 18 Then
                                MessageBox.Show("Invalid NAS Export File version", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Continue Do
                            End If
                            Using form As New form_NASImport()
                                form.ShowDialog()
                            End Using
                            Return True
                        Catch ex As Exception
                            MessageBox.Show("Invalid NAS Export File" & vbCrLf & "Error: " & ex.ToString, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Else
                        Exit Do
                    End If
                Loop
            Finally
                ' Runs on every exit path, including the Return True inside the loop.
                dlg.Dispose()
            End Try
            Return False
        End Function


    End Class
End Namespace
