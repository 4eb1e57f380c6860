' Shows a report in a preview viewer whose toolbar depends on three permission flags given to the
' constructor: tools are removed when printing is not allowed, and PDF export and email buttons
' are inserted in their place. SetReport must be called to run the report and load its document
' into the viewer. The export and email actions both write that document with PdfExport, either to
' a file the user picks or to a temporary file that is mailed and then deleted. The form's size
' and position are restored on construction and saved on closing.
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.Export.Pdf
Imports DataDynamics.ActiveReports.Toolbar
Imports DataDynamics.ActiveReports

Public Class frmPrintPreview

    ''' <summary>
    ''' These flags are captured in the constructor and read only when the viewer loads, to decide
    ''' which toolbar tools to keep or add.
    ''' </summary>
    Private m_allowPrintButton As Boolean
    Private m_allowExportButton As Boolean
    Private m_allowEmailButton As Boolean

    ''' <summary>
    ''' These ids are given to the added toolbar buttons, so viewer_ToolClick recognises each added
    ''' button by its Id alone.
    ''' </summary>
    Private Enum ToolIds As Integer
        [Export] = 5001
        [Email] = 5002
    End Enum

    ''' <summary>
    ''' This holds the report last passed to SetReport; export and email both read its Document.
    ''' </summary>
    Dim m_report As ActiveReport3

    Public Sub New(ByVal AllowPrintButton As Boolean, ByVal AllowExportButton As Boolean, ByVal AllowEmailButton As Boolean)
        Me.InitializeComponent()
        'preview as maximized window
        Me.Icon = My.Resources.SoilMate
        m_allowPrintButton = AllowPrintButton
        m_allowExportButton = AllowExportButton
        m_allowEmailButton = AllowEmailButton
        ' Runs after InitializeComponent so the saved size and position replace the designer's
        ' defaults.
        ' Mono measures its default font wider than the designer's and scales the form at Load, so
        ' a saved size restored here grew on every open; the scaling is done before the restore.
        ApplyAutoScaling()
        RestoreFormSettings(Me, "", True)
    End Sub

    Private Sub frmPrintPreview_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub frmPrintPreview_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'save form settings
        SaveFormSettings(Me, "")

        ' The viewer is disposed as the form closes, after the settings have been saved.
        viewer.Dispose()
    End Sub

    Private Sub viewer_Load(sender As Object, e As System.EventArgs) Handles viewer.Load
        'before adding The export and email toolbars
        'find the print toolbar and delete if not user rights
        Dim toolPosition As Integer = 3
        Dim buttonIndex As Integer
        ' toolPosition starts at 3 and drops by one for each removed tool, so the added buttons
        ' land where the removed tools were; e.g. with print denied and export allowed, one tool
        ' goes and Export is inserted at index 2.
        If m_allowPrintButton = False Then
            'no print button so remove
            If m_allowEmailButton Or m_allowExportButton Then
                viewer.Toolbar.Tools.RemoveAt(2)
                toolPosition -= 1
            Else
                'no export or email either so remove both
                viewer.Toolbar.Tools.RemoveAt(1)
                ' Removing at index 1 twice deletes the tools that were at indexes 1 and 2, since
                ' the first removal shifts the next tool down.
                viewer.Toolbar.Tools.RemoveAt(1)
                toolPosition -= 2
            End If
        End If
        ' New images are appended to the toolbar's image list, so the next image index is the
        ' current count, and buttonIndex is advanced after each add; e.g. with 10 images, Export
        ' uses image 10 and Email uses 11.
        buttonIndex = viewer.Toolbar.Images.Images.Count
        'now add export
        If m_allowExportButton Then
            Dim export As New DataDynamics.ActiveReports.Toolbar.Button

            viewer.Toolbar.Images.Images.Add(g_iconPDF)
            With export
                .ImageIndex = buttonIndex
                buttonIndex += 1
                .Id = ToolIds.Export
                .ButtonStyle = ButtonStyle.ImageAndText
                .Caption = "Export..."
                .ToolTip = "Export Report to PDF"
                .Enabled = True
            End With

            ' Inserting at toolPosition and then incrementing it places Email directly after
            ' Export when both are added.
            viewer.Toolbar.Tools.Insert(toolPosition, export)
            toolPosition += 1
        End If

        If m_allowEmailButton Then
            Dim export As New DataDynamics.ActiveReports.Toolbar.Button

            viewer.Toolbar.Images.Images.Add(g_iconEmail)
            With export
                .ImageIndex = buttonIndex
                buttonIndex += 1
                .Id = ToolIds.Email
                .ButtonStyle = ButtonStyle.ImageAndText
                .Caption = "Email..."
                .ToolTip = "Email Report PDF as Attachment"
                .Enabled = True
            End With

            viewer.Toolbar.Tools.Insert(toolPosition, export)
            toolPosition += 1
        End If
    End Sub

    Private Sub viewer_ToolClick(sender As Object, e As DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs) Handles viewer.ToolClick
        ' Only the two added buttons are handled here; clicks on other tools fall through the
        ' Select.
        Select Case e.Tool.Id
            Case ToolIds.Export
                exportReport()
            Case ToolIds.Email
                emailReport()

        End Select

    End Sub

    ''' <summary>
    ''' Runs the report synchronously and shows its document only when it produced at least one
    ''' page; with Nothing or an empty result the viewer is left as it was, though m_report is still
    ''' replaced.
    ''' </summary>
    Public Sub SetReport(report As ActiveReport3)
        Cursor.Current = Cursors.WaitCursor
        Try
            m_report = report
            If Not m_report Is Nothing Then
                m_report.Run()
                If m_report.Document().Pages.Count > 0 Then
                    viewer.Document = m_report.Document
                    viewer.ReportViewer.Zoom = -1
                    viewer.Refresh()

                End If
            End If
        Finally
            ' Finally restores the cursor even when Run throws, and the exception still reaches
            ' the caller.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub exportReport()
        ' Create a new dialog
        Dim dlg As New SaveFileDialog
        Dim rslt As DialogResult
        Dim Filename As String

        With dlg
            ' Set the properties for designer style and appearance
            .AddExtension = True
            .CheckFileExists = False
            .OverwritePrompt = True
            .CheckPathExists = True
            .DefaultExt = ".pdf"
            .Filter = "Portable Document Format|*.pdf"
            .FilterIndex = 1
            ' The dialog starts in the last folder exported to, which is stored under the
            ' application title and falls back to My Documents.
            .InitialDirectory = GetSetting(ApplicationTitle, "System", "ReportPath", Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
            .RestoreDirectory = True
            .ShowHelp = False
            .Title = "SoilMate Report Export file selection"

            ' Process the dialog
            rslt = .ShowDialog

            ' Get the chosen filename
            Filename = .FileName
            .Dispose()
        End With

        ' The folder is remembered and the file written only on OK; export errors are shown in a
        ' message box rather than thrown.
        If rslt = DialogResult.OK Then
            ' Call the SaveFile method
            SaveSetting(ApplicationTitle, "System", "ReportPath", System.IO.Path.GetDirectoryName(Filename))
            Try

                Dim export As New PdfExport()

                export.Version = PdfVersion.Version1_5

                export.Export(m_report.Document, Filename)
                export = Nothing

            Catch ex As Exception
                MsgBox("Error exporting PDF file - " & ex.Message)
            End Try

        End If
    End Sub

    Private Sub emailReport()
        Dim Filename As String
        ' GetTempFileName creates an empty file and returns its full path, so Combine keeps that
        ' path. The PDF is written beside it under a .pdf extension, and the empty placeholder
        ' file is deleted.
        Dim tempName As String = IO.Path.GetTempFileName
        Filename = System.IO.Path.ChangeExtension(System.IO.Path.Combine(System.IO.Path.GetTempPath(), tempName), ".pdf")
        IO.File.Delete(tempName)
        Try

            Dim export As New PdfExport()

            export.Version = PdfVersion.Version1_5

            export.Export(m_report.Document, Filename)
            export = Nothing

        Catch ex As Exception
            MsgBox("Error exporting PDF file - " & ex.Message)
            ' If the PDF could not be written, no email is attempted.
            Exit Sub
        End Try

        Try
            Email.SendEmail(Filename, "Report.pdf", "", "Report PDF")
        Catch ex As Exception
            MsgBox("Error Sending Email - " & ex.Message)
        End Try
        ' The temporary PDF is deleted whether or not sending succeeded, because any send error is
        ' caught above.
        IO.File.Delete(Filename)
    End Sub

    Private Sub biClose_Click(sender As System.Object, e As System.EventArgs) Handles biClose.Click
        ' Closing goes through Me.Close, so the Closing handler still saves the settings and
        ' disposes the viewer.
        If MsgBox("Close the preview window?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Preview") = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub
End Class
