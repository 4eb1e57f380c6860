Imports System.IO

''' <summary>
''' Jobs that reach the other servers (stubs/WebServer/start.sh, data folder data/webserver): barcodes from
''' the lab's web service, database upload to the support FTP site, e-mail of a report, the update
''' offer at the start.
''' </summary>
<Collection("Session")>
Public Class ServerJobTests

    Private ReadOnly S As SessionFixture

    Public Sub New(ByVal session As SessionFixture)
        S = session
        SetWindowGlobals()
    End Sub

    ''' <summary>The web server stand-in's data folder: data/webserver of the repository.</summary>
    Private Shared Function ServerData() As String
        Dim folder As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until Directory.Exists(Path.Combine(folder.FullName, "stubs", "WebServer"))
            folder = folder.Parent
        Loop
        Return Path.Combine(folder.FullName, "data", "webserver")
    End Function

    ' Each download through the web service brings a page of barcodes never handed out before.
    <Fact>
    Public Sub BarcodeDownloadsBringNewBarcodesEachTime()
        Dim batches As New List(Of String())
        Using form As New frmDownloadBarcodes
            CType(form.Controls.Find("UpDown_PageCount", True)(0), NumericUpDown).Value = 1
            For i As Integer = 1 To 2
                CallMember(form, "CallWebService")
                Dim barcodes As BarcodesProxy.BarcodeDataset = CType(form.GetType().GetField("m_barcode", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(form), BarcodesProxy.BarcodeDataset)
                Assert.NotNull(barcodes)
                batches.Add(barcodes.Barcode.Rows.Cast(Of BarcodesProxy.BarcodeDataset.BarcodeRow)().Select(Function(r) r.Barcode).ToArray())
            Next
        End Using
        AssertNoUiErrors()
        Assert.Equal(21, batches(0).Distinct().Count())
        Assert.Equal(21, batches(1).Distinct().Count())
        Assert.Empty(batches(0).Intersect(batches(1)))
    End Sub

    ' Tools > Upload Database, answered Yes, closes the open pages but keeps the dashboard, and the
    ' upload form sends the chosen backup to the support site under the adviser's name.
    <Fact>
    Public Sub UploadDatabasePutsTheBackupOnTheSupportSite()
        Dim backup As String = Path.Combine(S.AppFolder, "upload.smb")
        Dim content As Byte() = Text.Encoding.ASCII.GetBytes("backup " & Guid.NewGuid().ToString())
        File.WriteAllBytes(backup, content)
        Dim site As New form_UploadDownload.FtpHelper
        Dim before As List(Of String) = site.listBackups("Test Tester")
        Dim main As New form_MainRibbon
        main.Show()
        Application.DoEvents()
        Dim dashboard As frmWorkflow = CType(GetGlobal("g_frmWorkFlow"), frmWorkflow)
        CallMember(dashboard, "ButtonX2_Click", dashboard, EventArgs.Empty)
        Application.DoEvents()
        Dim explorer As Form = main.ActiveMdiChild
        ' Yes to "will close all open pages", Upload on the form once (the form stays enabled under the "uploaded"
        ' box), the backup in its file dialog, OK to "uploaded".
        Dim transferred As Boolean = False
        Dim answer As EventHandler = Sub()
                                         For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                             Dim upload As form_UploadDownload = TryCast(f, form_UploadDownload)
                                             If upload IsNot Nothing AndAlso Not transferred AndAlso upload.Visible AndAlso upload.Enabled Then
                                                 transferred = True
                                                 FileDialogs.AnswerNext(backup)
                                                 CType(upload.Controls.Find("button_Transfer", True)(0), Button).PerformClick()
                                             ElseIf f.GetType().Name.Contains("MessageBox") Then
                                                 f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes" OrElse b.Text = "OK")?.PerformClick()
                                             End If
                                         Next
                                     End Sub
        AddHandler Application.Idle, answer
        Try
            CallMember(main, "rbbToolsUploadDatabase_Click", main, EventArgs.Empty)
        Finally
            RemoveHandler Application.Idle, answer
        End Try
        AssertNoUiErrors()
        Assert.True(explorer.IsDisposed)
        Assert.True(dashboard.Visible AndAlso Not dashboard.IsDisposed)
        Dim uploaded As String = site.listBackups("Test Tester").Except(before).Single()
        Dim fetched As String = Path.Combine(S.AppFolder, "fetched.smb")
        site.downloadFile(uploaded, fetched)
        Assert.Equal(content, File.ReadAllBytes(fetched))
        ' Closing the dashboard ends the application, so the window is only hidden here.
        main.Hide()
    End Sub

    ' E-mailing a report sends the report file, attached, to the address typed in the e-mail dialog.
    <Fact>
    Public Sub EmailedReportArrivesWithThePdfAttached()
        Dim pdf As String = Path.Combine(S.AppFolder, "report.pdf")
        File.WriteAllText(pdf, "%PDF-1.4 report")
        Dim subject As String = "Report PDF " & Guid.NewGuid().ToString("N")
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   Dim dialog As Form = Application.OpenForms.OfType(Of frmEmail)().FirstOrDefault()
                                   If dialog Is Nothing OrElse Not dialog.Visible Then Return
                                   timer.Stop()
                                   dialog.Controls.Find("text_To", True)(0).Text = "grower@farm.example"
                                   dialog.Controls.Find("text_Subject", True)(0).Text = subject
                                   CType(dialog.Controls.Find("button_Send", True)(0), Button).PerformClick()
                               End Sub
        timer.Start()
        Email.SendEmail(pdf, "Report.pdf", "", "Report PDF")
        timer.Dispose()
        AssertNoUiErrors()
        Dim message As String = Directory.GetFiles(Path.Combine(ServerData(), "mail", "new")).Select(Function(f) File.ReadAllText(f)).Single(Function(m) m.Contains(subject))
        Assert.Contains("To: grower@farm.example", message)
        Assert.Contains("attachment; filename=report.pdf", message)
        Assert.Contains(Convert.ToBase64String(Text.Encoding.ASCII.GetBytes("%PDF-1.4 report")), message)
    End Sub

    ' A mistyped second address in the e-mail dialog ("adviser@@farm.example") keeps the dialog open, and once
    ' corrected the report goes to both addresses (it went to the first one only, without a word).
    <Fact>
    Public Sub MistypedSecondAddressKeepsEmailDialogOpen()
        Dim pdf As String = Path.Combine(S.AppFolder, "report2.pdf")
        File.WriteAllText(pdf, "%PDF-1.4 report")
        Dim subject As String = "Report PDF " & Guid.NewGuid().ToString("N")
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   Dim dialog As Form = Application.OpenForms.OfType(Of frmEmail)().FirstOrDefault()
                                   If dialog Is Nothing OrElse Not dialog.Visible Then Return
                                   timer.Stop()
                                   dialog.Controls.Find("text_To", True)(0).Text = "grower@farm.example;adviser@@farm.example"
                                   dialog.Controls.Find("text_Subject", True)(0).Text = subject
                                   CType(dialog.Controls.Find("button_Send", True)(0), Button).PerformClick()
                                   If dialog.DialogResult <> DialogResult.None Then Return
                                   dialog.Controls.Find("text_To", True)(0).Text = "grower@farm.example;adviser@farm.example"
                                   CType(dialog.Controls.Find("button_Send", True)(0), Button).PerformClick()
                               End Sub
        timer.Start()
        Email.SendEmail(pdf, "Report.pdf", "", "Report PDF")
        timer.Dispose()
        AssertNoUiErrors()
        Dim message As String = Directory.GetFiles(Path.Combine(ServerData(), "mail", "new")).Select(Function(f) File.ReadAllText(f)).Single(Function(m) m.Contains(subject))
        Assert.Contains("adviser@farm.example", message)
    End Sub

    ' An Updater.xml on the update server that names a newer version makes the start offer it.
    <Fact>
    Public Sub UpdaterXmlOfANewerVersionIsOffered()
        Dim updater As String = Path.Combine(ServerData(), "www", "SoilMate", "Updater.xml")
        File.WriteAllText(updater, "<updater><version><corever>9.9.9.9</corever><soundver>1</soundver><url>http://127.0.0.1/SoilMate/Setup.exe</url></version></updater>")
        Try
            Dim app As Object = Activator.CreateInstance(Friendly("SoilMate.My.MyApplication"), True)
            Assert.True(CBool(CallMember(app, "AutoUpdate")))
            Assert.Equal("9.9.9.9", app.GetType().GetField("_newVersion", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(app))
        Finally
            File.Delete(updater)
        End Try
    End Sub

End Class
