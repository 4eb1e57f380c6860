Imports System.Threading
Imports System.Xml.Linq

Namespace My
    Partial Friend Class MyApplication

#Region "Variables"
        ''' <summary>
        ''' Holds the version string read from the update feed by AutoUpdate. It stays empty unless
        ''' a newer version was found, and Startup passes it to the splash screen's CanUpdate
        ''' prompt.
        ''' </summary>
        Private _newVersion As String = ""
        Private m_Thread As System.Threading.Thread = System.Threading.Thread.CurrentThread()
        ''' <summary>
        ''' Set to True by CoreDownload1 when it begins a download.
        ''' </summary>
        Private _bisDownloading As Boolean = False
        ''' <summary>
        ''' Splash form created with the application object; DownloadProgressCallback replaces it
        ''' with the first open form before reporting progress.
        ''' </summary>
        Private _mySplash As frmSplash = New frmSplash
        Private _updateStarted As Boolean = False
        ''' <summary>
        ''' Name used in status and error messages. Startup changes it only after the logon, so
        ''' messages raised earlier in startup use this initial value.
        ''' </summary>
        Private _myAppLabel As String = "SoilMate"
        ''' <summary>
        ''' Download address from the url element of the update feed. It is filled only when
        ''' AutoUpdate returns True, and CoreDownload1 builds its Uri from it.
        ''' </summary>
        Private _myUpdateURL As String = ""
        ''' <summary>
        ''' One wait form instance shared by loadWait and unloadWait, so showing and hiding act on
        ''' this same object.
        ''' </summary>
        Private _myWaitForm As System.Windows.Forms.Form = New frmWait()
#End Region

#Region "Startup / Shutdown"
        ''' <summary>
        ''' Runs the startup stages in a fixed order: globals and resources, then the database
        ''' connection, version check and reference data, then an optional update offer, then the
        ''' logon dialog, and finally GPS licence setup. Any stage that fails sets e.Cancel and
        ''' calls End, which ends the process at once rather than letting the framework open the
        ''' main form.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup

            ' Block 1 : Initialise Vars
            If Not (doInitVars()) Then
                ' doInitVars has already shown its own error box, so no further message is given
                ' here.
                e.Cancel = True
                End
            End If

            ' Block 2 : Load all the core helpers and get a valid database connection
            If Not doInitSystem() Then
                e.Cancel = True
                End
            End If

            ' The update check runs only when the MultiUser setting is "0" or the Instance08
            ' setting contains "sqlexpress". For example, MultiUser "1" with Instance08 naming
            ' another server skips it. Contains compares case-sensitively.
            If (System.Configuration.ConfigurationManager.AppSettings("MultiUser") = "0") Or (System.Configuration.ConfigurationManager.AppSettings("Instance08").Contains("sqlexpress")) Then
                If AutoUpdate() Then
                    ' CanUpdate receives the newer version string. Any answer other than Yes
                    ' carries on to the logon.
                    If CType(My.Application.SplashScreen(), frmSplash).CanUpdate(_newVersion) = MsgBoxResult.Yes Then
                        e.Cancel = True
                        ' Starts the separate updater executable, then ends this process.
                        CoreDownload()
                        End
                    End If
                End If
            End If

            ' Block 3 : Show the logon form and get the current user's access
            Try
                ' The splash is hidden so the modal logon dialog is not covered. The Finally block
                ' shows it again whether the dialog returns or throws.
                CType(My.Application.SplashScreen(), frmSplash).HideForm()
                Dim fl As frmLogon = New frmLogon
                ' The result is kept before the form is disposed on the next line.
                Dim dr As DialogResult = fl.ShowDialog()
                fl.Dispose()
                fl = Nothing
                ' Only OK continues; any other result ends the application.
                If Not dr = Windows.Forms.DialogResult.OK Then
                    e.Cancel = True
                    End
                End If
            Finally
                CType(My.Application.SplashScreen(), frmSplash).ShowForm()
            End Try

            ' GPS licence setup runs only after a successful logon.
            GPSHelper.InitGPSLicence()
            ' If splash.bmp is in the startup folder, the application label changes. Only messages
            ' raised after this point see the new label.
            Dim strLogo As String = System.Windows.Forms.Application.StartupPath & "\splash.bmp"
            If System.IO.File.Exists(strLogo) Then
                _myAppLabel = "LabMate/LabMatePlus"
            End If

        End Sub

        ''' <summary>
        ''' Shows the full exception text through the splash-aware message box helper.
        ''' </summary>
        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            modMain.SplashScreenMessageBox("Application Error: " & e.Exception.ToString, modMain.ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Sub

#End Region

#Region "Init System"
        ''' <summary>
        ''' Loads every embedded icon and image into globals, works out the application folder, and
        ''' reads printer margins and user preferences from settings. If any step throws, it shows
        ''' an error and returns False, so Startup aborts. For example, a wrong resource name makes
        ''' GetManifestResourceStream return Nothing and the Icon constructor throw.
        ''' </summary>
        Private Function doInitVars() As Boolean

            ' Vars 
            Try
                ' Setup for global variables
                Dim myAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
                ' Manifest resource names are the root namespace followed by the file name, so
                ' renaming an embedded file breaks its lookup here.
                g_imageMain = New Bitmap(myAssembly.GetManifestResourceStream("SoilMate.SoilMate May 2007.gif"))
                g_iconSoilMateExplorer = New Icon(myAssembly.GetManifestResourceStream("SoilMate.SoilMateExplorer.ico"))
                g_iconOrganisation = New Icon(myAssembly.GetManifestResourceStream("SoilMate.Organisation.ico"))
                g_iconFarm = New Icon(myAssembly.GetManifestResourceStream("SoilMate.Farm.ico"))
                g_iconPaddock = New Icon(myAssembly.GetManifestResourceStream("SoilMate.Paddock.ico"))
                g_iconGrowingSeason = New Icon(myAssembly.GetManifestResourceStream("SoilMate.GrowingSeason.ico"))
                g_iconManagementZone = New Icon(myAssembly.GetManifestResourceStream("SoilMate.ManagementZone.ico"))
                g_iconPaddockSection = New Icon(myAssembly.GetManifestResourceStream("SoilMate.PaddockSection.ico"))
                g_iconLabTestGroup = New Icon(myAssembly.GetManifestResourceStream("SoilMate.LabTestGroup.ico"))
                g_iconGrowingSeasonCrop = New Icon(myAssembly.GetManifestResourceStream("SoilMate.Contact.ico"))
                g_iconContact = New Icon(myAssembly.GetManifestResourceStream("SoilMate.Contact.ico"))
                g_iconEvaluationModelParameter = New Icon(myAssembly.GetManifestResourceStream("SoilMate.EvaluationModelParameter.ico"))

                ' Global icons
                g_iconOK = New Icon(myAssembly.GetManifestResourceStream("SoilMate.OK.ico"))
                g_iconFont = New Icon(myAssembly.GetManifestResourceStream("SoilMate.Font.ico"))
                g_iconFavourite = New Icon(myAssembly.GetManifestResourceStream("SoilMate.Favourite.ico"))
                g_iconAdd = New Icon(myAssembly.GetManifestResourceStream("SoilMate.NewRecord.ico"))
                g_iconEdit = New Icon(myAssembly.GetManifestResourceStream("SoilMate.EditDocument.ico"))
                g_iconDelete = New Icon(myAssembly.GetManifestResourceStream("SoilMate.Delete.ico"))
                g_iconRefresh = New Icon(myAssembly.GetManifestResourceStream("SoilMate.Refresh.ico"))
                g_iconExplorer = New Icon(myAssembly.GetManifestResourceStream("SoilMate.Explorer.ico"))
                g_iconPreview = New Icon(myAssembly.GetManifestResourceStream("SoilMate.Preview.ico"))
                g_iconPrint = New Icon(myAssembly.GetManifestResourceStream("SoilMate.Printer.ico"))
                g_iconReport = New Icon(myAssembly.GetManifestResourceStream("SoilMate.NewDocument.ico"))

                ' For mobile
                g_iconManagementFolder = New Icon(myAssembly.GetManifestResourceStream("SoilMate.WebServer.ico"))
                g_iconEmail = New Icon(myAssembly.GetManifestResourceStream("SoilMate.MailNew.ico"))
                g_iconEvaluationModel = New Icon(myAssembly.GetManifestResourceStream("SoilMate.ComponentPiece.ico"))
                g_iconExport = New Icon(myAssembly.GetManifestResourceStream("SoilMate.Export.ico"))
                g_iconPDF = New Icon(myAssembly.GetManifestResourceStream("SoilMate.PDF.ico"))
                g_iconExcel = New Icon(myAssembly.GetManifestResourceStream("SoilMate.Excel.ico"))

                ' For R&M
                g_iconCombine = New Icon(myAssembly.GetManifestResourceStream("SoilMate.Combine16.ico"))
                g_iconLabTestModify = New Icon(myAssembly.GetManifestResourceStream("SoilMate.LabTestModify16.ico"))
                g_iconLabTestNew = New Icon(myAssembly.GetManifestResourceStream("SoilMate.LabTestNew16.ico"))
                g_iconLink = New Icon(myAssembly.GetManifestResourceStream("SoilMate.Link16.ico"))
                g_iconLinkbreak = New Icon(myAssembly.GetManifestResourceStream("SoilMate.Link-Broken16.ico"))
                g_iconMove = New Icon(myAssembly.GetManifestResourceStream("SoilMate.Move16.ico"))
                g_iconOrder = New Icon(myAssembly.GetManifestResourceStream("SoilMate.Order16.ico"))
                g_iconRecommendation = New Icon(myAssembly.GetManifestResourceStream("SoilMate.Recommendation16.ico"))
                g_iconUser = New Icon(myAssembly.GetManifestResourceStream("SoilMate.User16.ico"))
                g_iconUserBlock = New Icon(myAssembly.GetManifestResourceStream("SoilMate.User-Block16.ico"))
                g_iconUserInfo = New Icon(myAssembly.GetManifestResourceStream("SoilMate.User-Info16.ico"))
                g_iconUserOk = New Icon(myAssembly.GetManifestResourceStream("SoilMate.User-Ok16.ico"))
                g_iconXml = New Icon(myAssembly.GetManifestResourceStream("SoilMate.Xml16.ico"))

                ' g_appPath always ends with a backslash, so callers can append file names
                ' directly; e.g. "C:\App" becomes "C:\App\".
                g_appPath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
                If Not g_appPath.EndsWith("\") Then
                    g_appPath = g_appPath & "\"
                End If

                myAssembly = Nothing

                ' Global system flags
                g_ShowReferenceDataUpdate = GetSettingBoolean(ApplicationTitle(), "System", "ShowReferenceDataUpdate", False)
                g_SuppressPageNumbers = GetSettingBoolean(ApplicationTitle(), "System", "SuppressPageNumbers", False)

                ' Get the system default printer or from the registry
                Dim defaultLeftMargin As Double
                Dim defaultRightMargin As Double
                Dim defaultTopMargin As Double
                Dim defaultBottomMargin As Double
                ' GetPrinterMargins fills the four ByRef values, which serve both as reset values
                ' and as fallbacks below.
                GetPrinterMargins(defaultLeftMargin, defaultRightMargin, defaultTopMargin, defaultBottomMargin)

                ' Get reportTopMargin, reportBottomMargin, reportLeftMargin, reportRightMargin
                Dim reset As Boolean = GetSettingBoolean(ApplicationTitle(), "System", "ResetMargins", True)
                If reset Then
                    ' CInt rounds to even at .5, e.g. 12.5 becomes 12 and 13.5 becomes 14, while
                    ' the strings saved below keep the full Double.
                    g_TopMargin = CInt(defaultTopMargin)
                    g_BottomMargin = CInt(defaultBottomMargin)
                    g_LeftMargin = CInt(defaultLeftMargin)
                    g_RightMargin = CInt(defaultRightMargin)
                    SaveSetting(ApplicationTitle(), "System", "TopMargin", CStr(defaultTopMargin))
                    SaveSetting(ApplicationTitle(), "System", "BottomMargin", CStr(defaultBottomMargin))
                    SaveSetting(ApplicationTitle(), "System", "LeftMargin", CStr(defaultLeftMargin))
                    SaveSetting(ApplicationTitle(), "System", "RightMargin", CStr(defaultRightMargin))
                    SaveSetting(ApplicationTitle(), "System", "ResetMargins", CStr(False))
                Else
                    ' Each stored margin falls back to the printer default when its setting is
                    ' missing.
                    g_TopMargin = GetSettingInteger(ApplicationTitle(), "System", "TopMargin", CInt(defaultTopMargin))
                    g_BottomMargin = GetSettingInteger(ApplicationTitle(), "System", "BottomMargin", CInt(defaultBottomMargin))
                    g_LeftMargin = GetSettingInteger(ApplicationTitle(), "System", "LeftMargin", CInt(defaultLeftMargin))
                    g_RightMargin = GetSettingInteger(ApplicationTitle(), "System", "RightMargin", CInt(defaultRightMargin))
                End If

                g_UseWebService = GetSettingBoolean(ApplicationTitle(), "System", "UseWebService", True)

                ' Window state is stored as the integer FormWindowState value, Normal when none is
                ' saved.
                g_maxRecommendationForm = GetSettingInteger(ApplicationTitle(), "frmDetailRecommendation", "WindowState", FormWindowState.Normal)
                ' Read as Long, then narrowed by CInt. A value beyond the Integer range throws
                ' OverflowException, which the Catch below turns into a startup failure.
                g_currentUserAdviserID = CInt(GetSettingLong(ApplicationTitle(), "System", "LastAdviserID", 0))
                ' Family, size and style fall back separately: Arial, 10 and Regular.
                g_defaultAdviserCommentFont = New Font(GetSetting(ApplicationTitle(), "System", "defaultAdviserCommentFont", "Arial"), _
                                                       GetSettingSingle(ApplicationTitle(), "System", "defaultAdviserCommentFontSize", 10), _
                                                       CType(GetSettingInteger(ApplicationTitle(), "System", "defaultAdviserCommentFontStyle", FontStyle.Regular), FontStyle))

                Return True
            Catch ex As Exception
                MsgBox("Error initialising " & _myAppLabel & " variables - Application aborting" & vbCrLf & ex.ToString, MsgBoxStyle.Critical)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Runs after doInitVars and updates the splash status before each stage: resolve the
        ''' connection string, check the database version, then import reference data. Returns False
        ''' if either check fails or anything throws, so the import runs only after both checks
        ''' pass.
        ''' </summary>
        Private Function doInitSystem() As Boolean
            Try
                ' Get SoilMate database
                CType(My.Application.SplashScreen(), frmSplash).UpdateStatus("Starting " & _myAppLabel & " database")
                If Not DatabaseHelper.determineConectionString() Then
                    Return False
                End If

                If Not checkVersion() Then
                    Return False
                End If

                ' Update the reference data
                CType(My.Application.SplashScreen(), frmSplash).UpdateStatus("Updating reference data")
                Dim wu As SoilMate.WebUpdate.WebUpdateUtil = New SoilMate.WebUpdate.WebUpdateUtil
                wu.webImportAuto()
                wu = Nothing

                ' Bring up the login form
                CType(My.Application.SplashScreen(), frmSplash).UpdateStatus("Loading login...")
                Return True

            Catch ex As Exception
                MsgBox("Error initialising " & _myAppLabel & " system - Application aborting" & vbCrLf & ex.ToString, MsgBoxStyle.Critical)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Asks the upgrade helper to check the database's current version, passing True, and
        ''' returns its result unchanged.
        ''' </summary>
        Private Function checkVersion() As Boolean
            Dim dbChecker As SoilMate.dbUpgradeUtil = New SoilMate.dbUpgradeUtil
            Return dbChecker.checkCurrentVersion(True)
        End Function

#End Region

#Region "Downloading / Installing"
        ''' <summary>
        ''' Reads the feed named by the UpdateURL setting and compares its corever with this build's
        ''' ProductVersion. Returns True and stores the version and url only when the feed version
        ''' is higher; e.g. "2.1.0" against "2.0.5" gives CompareTo &gt; 0, while equal versions
        ''' give False. Any exception returns False, so startup continues without an update: a
        ''' missing setting, a network error, an empty feed, or text that Version cannot parse.
        ''' </summary>
        Private Function AutoUpdate() As Boolean
            Try
                Dim currentVersion As String = ""
                currentVersion = System.Windows.Forms.Application.ProductVersion

                ' Ensures a patch folder exists under the application directory.
                If Not System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\patch") Then
                    System.IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\patch")
                End If
                Dim cli = New System.Net.WebClient

                Dim uri = New Uri(System.Configuration.ConfigurationManager.AppSettings("UpdateURL"))
                Dim xml As String = My.Application.Info.DirectoryPath & "\patch\Updater.xml"

                ' Every descendant element is projected, reading version/corever, version/soundver
                ' and version/url beneath it. If an element lacks one of those children, Element
                ' returns Nothing and .Value throws into the Catch.
                Dim newVersion = From updater In XDocument.Load(uri.AbsoluteUri).Descendants
                        Select corever = updater.Element("version").Element("corever").Value, _
                                soundver = updater.Element("version").Element("soundver").Value, _
                                url = updater.Element("version").Element("url").Value
                ' Only the first projected result is used; an empty sequence throws and is caught.
                Dim ver = newVersion(0)

                ' Trim lets the feed carry whitespace around the version text.
                If New Version(ver.corever.Trim()).CompareTo(New Version(currentVersion.Trim())) > 0 Then 'Update
                    _newVersion = ver.corever
                    _myUpdateURL = ver.url
                    Return True
                End If
                Return False

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Starts smupdate.exe from the application folder and returns without waiting for it.
        ''' </summary>
        Private Sub CoreDownload()
            Process.Start(My.Application.Info.DirectoryPath & "\smupdate.exe")
        End Sub

        ''' <summary>
        ''' Downloads from _myUpdateURL to patch\Setup.exe, pumping window messages until the
        ''' WebClient finishes, then starts that file and exits. AutoUpdate must have set the URL
        ''' first.
        ''' </summary>
        Private Sub CoreDownload1()
            ' I'm busy downloading
            _bisDownloading = True
            Dim client As New System.Net.WebClient()

            AddHandler client.DownloadProgressChanged, AddressOf DownloadProgressCallback
            AddHandler client.DownloadFileCompleted, AddressOf DownloadFileUnzip
            Dim uri = New Uri(_myUpdateURL)
            Dim strDownload As String = My.Application.Info.DirectoryPath & "\patch\Setup.exe"
            ' Any earlier Setup.exe is deleted before the new download is written.
            If System.IO.File.Exists(strDownload) Then
                System.IO.File.Delete(strDownload)
            End If

            ' Resizes the splash around its update group box. For example, group box Top 200 and
            ' Height 80, picture height 150 and progress height 20 give 200 + 80 + (200 - 150) -
            ' 20 = 310.
            CType(My.Application.SplashScreen(), frmSplash).SetHeight(CType(My.Application.SplashScreen(), frmSplash).groupbox_ReferenceUpdate.Top + CType(My.Application.SplashScreen(), frmSplash).groupbox_ReferenceUpdate.Height + _
                                                   (CType(My.Application.SplashScreen(), frmSplash).groupbox_ReferenceUpdate.Top - CType(My.Application.SplashScreen(), frmSplash).picSplash.Height) - _
                                                   CType(My.Application.SplashScreen(), frmSplash).progress_Rows.Height)
            CType(My.Application.SplashScreen(), frmSplash).UpdateStatus("Please wait, downloading " & _myAppLabel & " update...")

            Try
                client.DownloadFileAsync(uri, strDownload)
                ' Polling IsBusy with DoEvents keeps the splash repainting and lets progress
                ' events reach DownloadProgressCallback.
                While client.IsBusy
                    ' Wait
                    My.Application.DoEvents()
                End While
                Dim form1Process As New Process()
                form1Process.StartInfo.FileName = My.Application.Info.DirectoryPath & "\patch\Setup.exe"
                form1Process.Start()
                System.Windows.Forms.Application.Exit()
            Catch exp As Exception
                MsgBox("Could not download the installer : " & exp.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Update")
            End Try
            End
        End Sub

        Private Sub DownloadProgressCallback(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs)
            ' Takes the first open form as the splash and passes the 0 to 100 percentage to its
            ' progress display.
            _mySplash = CType(My.Application.OpenForms(0), frmSplash)
            _mySplash.UpdateTableProgressOnly(e.ProgressPercentage)

        End Sub

        Private Sub DownloadFileUnzip()
        End Sub

        ''' <summary>
        ''' Shows the shared wait form and pumps messages once so it paints before the caller starts
        ''' a long task.
        ''' </summary>
        Public Sub loadWait()
            _myWaitForm.Show()
            My.Application.DoEvents()
        End Sub

        ''' <summary>
        ''' Hides the wait form only if a form named "frmWait" is open and has a window handle.
        ''' Calling this when that form was never shown does nothing.
        ''' </summary>
        Public Sub unloadWait()
            Dim forms As System.Windows.Forms.FormCollection = New FormCollection
            ' The new empty collection is replaced by the live open-forms list.
            forms = My.Application.OpenForms
            Dim waitForm As System.Windows.Forms.Form = forms.Item("frmWait")
            Dim found As Boolean = waitForm IsNot Nothing AndAlso waitForm.IsHandleCreated
            If found = True Then
                _myWaitForm.Hide()
            End If
        End Sub


#End Region

#Region "Test Case Debugging"


        ''' <summary>
        ''' On shutdown, shows an alert window, runs the upload with it, then closes it.
        ''' </summary>
        Private Sub MyApplication_Shutdown(sender As Object, e As EventArgs) Handles Me.Shutdown
            Dim frmCPAlert As New frmCPAlert
            ' After Application.Exit .NET ends a modal loop at once; Mono runs it, and this window has
            ' no button to close it. Shown while the upload below runs, then closed.
            frmCPAlert.Show()
            Dim wu As SoilMate.WebUpdate.WebUpdateUtil = New SoilMate.WebUpdate.WebUpdateUtil
            ' Passes the alert form and the value 2 to uploadToCP. The alert closes only after
            ' this call returns.
            wu.uploadToCP(frmCPAlert, 2)
            wu = Nothing
            frmCPAlert.Close()

        End Sub

#End Region

    End Class
End Namespace
