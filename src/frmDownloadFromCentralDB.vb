Imports System.IO
Imports System.Configuration
Imports C1.C1Zip
Imports SoilMate.WebUpdate

''' <summary>
''' Form that downloads each related user's synchronisation data from the central web service,
''' restores it into the local database, optionally refreshes reference tables from a downloaded
''' archive, and then uploads local changes. btnRestore_Click starts a thread, but ExecuteTaskAsync
''' immediately re-invokes itself on the UI thread. The sequence therefore stays responsive only
''' through Application.DoEvents calls, and it stops through the bCancelled flag, which is checked
''' between steps. Every temporary file is built as _tmpPath plus a file name.
''' </summary>
Public Class frmDownloadFromCentralDB
    ''' <summary>
    ''' Worker thread created on each restore click. It is aborted and joined before a new one
    ''' starts and when the user confirms cancel.
    ''' </summary>
    Private thExecuteTaskAsync As System.Threading.Thread = Nothing
    ''' <summary>
    ''' Set by the cancel button, or by restoreData when the conflict dialog is not accepted.
    ''' ExecuteTaskAsync and restoreData read it after DoEvents to leave their loops early.
    ''' </summary>
    Private bCancelled As Boolean = False
    ''' <summary>
    ''' True only after the reference archive has downloaded without an exception in this run. It is
    ''' False when the option is unchecked.
    ''' </summary>
    Private runRefData As Boolean = False
    ''' <summary>
    ''' Folder prefix set in Load. When taken from My Documents it ends in a backslash, because file
    ''' names are appended to it directly.
    ''' </summary>
    Private _tmpPath As String = ""

    ''' <summary>
    ''' Reads the last download time from per-user application settings. It falls back to 1 January
    ''' 1970 when nothing is stored or the stored text will not convert to a Date. Load uses the
    ''' result as the end date of the range.
    ''' </summary>
    Private Function getLastDownload() As Date?

        Dim _lastProcessDate As Date? = "01-Jan-1970"

        Try
            ' The string returned by GetSetting is converted implicitly to Date. Text that is not
            ' a valid date throws here and lands in the Catch.
            _lastProcessDate = GetSetting(ApplicationTitle(), "System", "CornerPost_LastDownload", "01-Jan-1970")
        Catch ex As Exception
            _lastProcessDate = "01-Jan-1970"
        End Try

        Return _lastProcessDate
    End Function

    ''' <summary>
    ''' Stores the current UTC time as text. Any failure is ignored, so a later read simply falls
    ''' back to 1970.
    ''' </summary>
    Private Sub setLastDownload()
        Try
            ' CStr formats the date with the current culture. That is the same form the implicit
            ' string-to-Date conversion in getLastDownload parses.
            SaveSetting(ApplicationTitle(), "System", "CornerPost_LastDownload", CStr(System.DateTime.UtcNow))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Full synchronisation sequence. It fetches the list of other users, optionally downloads the
    ''' reference archive, then prepares a database for each user and downloads and restores that
    ''' user's data. Finally it uploads local data, reports the outcome, saves the download time and
    ''' closes the form.
    ''' </summary>
    Private Sub ExecuteTaskAsync()

        '----------------------------------------------------------------------------------
        'Reference : MSDN http://msdn.microsoft.com/en-us/library/system.threading.thread.aspx
        '----------------------------------------------------------------------------------


        If InvokeRequired Then
            Invoke(New MethodInvoker(AddressOf ExecuteTaskAsync))
        Else
            ' Blocks a second start while the sequence is running.
            btnRestore.Enabled = False
            Label1.Text = "CornerPost download in progress, this might take a few minutes, depending on the database size, please wait..."
            btnCancel.Show()
            Application.DoEvents()
            ' Checked right after DoEvents, so a cancel click handled during that pump is seen
            ' before any network call.
            If bCancelled = True Then
                Me.Close()
            End If
            Label3.Text = "Contacting CornerPost..."
            ' The end date (last download) must not be earlier than the start date. Otherwise the
            ' Else branch asks the user to re-enter the dates.
            If DateTimePicker2.Value >= DateTimePicker1.Value Then

                Label3.Visible = True

                Dim mySvc As New SoilMateService.SoilMateService
                mySvc.Url = My.MySettings.Default.SoilMate_SoilMateService_SoilMateService
                ' This is a process-wide ServicePointManager setting, so it affects every later
                ' HTTP request in the application, not only this service.
                System.Net.ServicePointManager.Expect100Continue = True

                ' Stays empty if the service call below throws. In that case the per-user loop
                ' does nothing and only the upload runs.
                Dim myOtherUserList As New List(Of String)

                Try
                    ' Each returned entry is a pipe-delimited "id|name|email" string, which the
                    ' loop below splits apart.
                    myOtherUserList = mySvc.getOtherUserListSYRARIX(g_currentUserLicenceDetail.licenceAdviser.email).ToList
                    Try
                        ' Debug aid. When the appSetting debugCP is "1", the email and the raw
                        ' list are shown. Answering Yes to the list leaves the sub without syncing
                        ' or closing the form.
                        If ConfigurationManager.AppSettings("debugCP") IsNot Nothing Then
                            If ConfigurationManager.AppSettings("debugCP") = "1" Then
                                MsgBox("Email : " & g_currentUserLicenceDetail.licenceAdviser.email)

                                Dim myReply As New Text.StringBuilder
                                For Each myR As String In myOtherUserList
                                    myReply.Append(myR & vbCrLf)
                                Next

                                If MsgBox(myReply.ToString, MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                    Exit Sub
                                End If
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                Catch ex As Exception
                    MsgBox("02a Error calling web service : " & ex.Message)
                End Try

                Dim _userID As String = ""
                Dim _userName As String = ""
                Dim _userEmail As String = ""

                Dim _synchroniser As New SoilMate.Synchroniser

                Dim currentConnectionString As String = ""

                ' The loop may point the global connection at another user's database. This copy
                ' restores the signed-in user's connection for their own entry, before the upload,
                ' and at the end.
                currentConnectionString = g_connectionString

                If chkRefData.Checked Then
                    Try
                        Application.DoEvents()
                        If bCancelled = True Then
                            Me.Close()
                        End If
                        Label3.Text = "Getting latest reference data..."

                        ' An old archive is removed so that a failed download leaves no file.
                        ' doLiveUpdateFull only imports when the archive exists.
                        If File.Exists(_tmpPath & "SoilMateExport.zip") Then File.Delete(_tmpPath & "SoilMateExport.zip")

                        Dim MyWeb As New System.Net.WebClient
                        ' Download errors are swallowed, so runRefData stays False and no archive
                        ' is present for the reference refresh.
                        MyWeb.DownloadFile("http://downloads.example/DownloadData/V03_Export.zip", _tmpPath & "SoilMateExport.zip")
                        runRefData = True

                    Catch ex As Exception
                    End Try
                    
                Else
                    runRefData = False
                End If

                Dim myCPLog As String = ""
                Dim otherSync As New Synchroniser
                ' Path of the log file that writeToLog appends to for this run.
                myCPLog = otherSync.getCornerPostLog

                For Each myOtherUser As String In myOtherUserList
                    Application.DoEvents()
                    If bCancelled = True Then
                        Exit For
                    End If

                    Label3.Text = "Preparing database..."
                    Dim _myOUserID As String = ""
                    Dim _myOName As String = ""
                    Dim _myOUserEmail As String = ""

                    Try
                        ' For example, "12|A B|a@b" gives ID "12", name "AB" (spaces removed) and
                        ' email "a@b". An entry with fewer than three parts throws, shows the
                        ' warning in the outer Catch, and the loop moves to the next user.
                        Dim tmp() As String = CStr(myOtherUser).Split("|")
                        _myOUserID = CStr(tmp(0))
                        _myOName = Replace(CStr(tmp(1)), " ", "")
                        _myOUserEmail = CStr(tmp(2))

                        ' Users whose email field reads "resigned", in any letter case, are
                        ' skipped entirely.
                        If _myOUserEmail.ToLower = "resigned" Then
                            Continue For
                        End If

                        ' The signed-in user's own data restores into the database already in use.
                        If _myOUserEmail = g_currentUserLicenceDetail.licenceAdviser.email Then
                            g_connectionString = currentConnectionString
                        Else
                            ' The configured Server value decides whether other users get a
                            ' database of their own. For the one named server nothing is prepared
                            ' here, and the download is skipped below. A missing Server setting
                            ' throws and reaches the outer Catch.
                            Select Case ConfigurationManager.AppSettings("Server").ToLower
                                Case "belrelio-cl1-ws"
                                
                                Case Else
                                    ' If preparation fails, the failure is logged and the user is
                                    ' skipped without any download.
                                    If _synchroniser.PrepareOtherUserDB(_myOName) = False Then
                                        otherSync.writeToLog(myCPLog, Format(Now, "yyyy-MM-dd hh:mm:ss tt") & " ERROR : Failed to create database for " & _myOName & vbCrLf)
                                        Continue For
                                    End If
                                    Try
                                        ' Schema changes are applied to the freshly prepared
                                        ' database before its key range is set. A failure is only
                                        ' reported, and the restore still continues.
                                        dbUpgradeUtil.ApplyDBChanges()
                                    Catch ex As Exception
                                        MsgBox("DB Changes failed : " & ex.Message)
                                    End Try
                                    DatabaseHelper.SetPrimaryKeyRange(_myOUserEmail)
                            End Select
                        End If

                        Label3.Text = "Downloading restore data..."

                        ' Same server test as above. Another user's data is only downloaded when a
                        ' database was prepared for them.
                        If _myOUserEmail <> g_currentUserLicenceDetail.licenceAdviser.email And ConfigurationManager.AppSettings("Server").ToLower = "belrelio-cl1-ws" Then
                            'skip this -- we are not doing a download!
                        Else
                            Dim mySyncData As Byte()

                            ' The format-and-parse round trip drops the time of day. For example,
                            ' 14:30 on a given day is sent as midnight of that day.
                            mySyncData = mySvc.getSynchronisationDataBPSMUTC(_myOUserEmail, CDate(Format(DateTimePicker2.Value, "dd-MMM-yyyy")))

                            Dim ZipPath As String = _tmpPath & "RestoreData.zip"

                            If File.Exists(ZipPath) Then
                                File.Delete(ZipPath)
                            End If
                            ' The file is created even when no data comes back. The Else branch
                            ' closes it so the handle is released.
                            Dim fs As FileStream = File.Create(ZipPath)

                            If Not mySyncData Is Nothing Then
                                fs.Write(mySyncData, 0, mySyncData.Length)
                                fs.Close()

                                Try
                                    Try
                                        ' Imports every aggregation table from the zip. It may set
                                        ' bCancelled when the conflict dialog is declined, which
                                        ' stops the user loop below.
                                        restoreData(ZipPath, _myOName)

                                        If bCancelled = True Then
                                            Exit For
                                        End If
                                    Catch ex As Exception
                                        ' An exception from restoreData, such as a missing entry
                                        ' in the zip, is logged. The remaining tables for that
                                        ' user are skipped.
                                        otherSync.writeToLog(myCPLog, Format(Now, "yyyy-MM-dd hh:mm:ss tt") & " ERROR : Failed to restore data from CornerPost " & ex.Message & vbCrLf)
                                    End Try
                                Finally
                                    ' The zip is deleted whether the restore succeeded or threw.
                                    File.Delete(ZipPath)
                                End Try
                            Else
                                fs.Close()
                            End If
                        End If

                    Catch ex As Exception
                        MsgBox("WARNING : Failed to prepare database : " & ex.Message)
                    End Try

                Next

                ' The upload runs only when the loop was not cancelled. The connection is restored
                ' first so the upload reads the signed-in user's database.
                If bCancelled = False Then
                    g_connectionString = currentConnectionString

                    Label3.Text = "Uploading latest data to CornerPost..."
                    uploadToCP()
                End If


                If bCancelled = False Then
                    ' More than one entry means other users' data was fetched too, so the message
                    ' points to where it can be opened.
                    If myOtherUserList.Count > 1 Then
                        MsgBox("CornerPost data synchronisation completed successfully. To open other user`s data, please go to Tools > Database > Open CornerPost Data", vbInformation, "CornerPost")
                    Else
                        MsgBox("CornerPost data synchronisation completed successfully.", vbInformation, "CornerPost")
                    End If
                Else
                    MsgBox("CornerPost data synchronisation was cancelled by the user.", vbInformation, "CornerPost")
                End If

                g_connectionString = currentConnectionString

                'we save the current datetime in UTC
                setLastDownload()

                Me.Close()

            Else
                MsgBox("Invalid date range, please re-enter dates.", vbOKOnly + vbExclamation, "Date Range")
                DateTimePicker1.Focus()
            End If

        End If


    End Sub

    ''' <summary>
    ''' Same as getLastDownload, but the key includes the adviser ID so each adviser keeps their own
    ''' upload time. It falls back to 1970 when nothing is stored or the text will not convert.
    ''' </summary>
    Private Function getLastUpload() As Date?
        Dim a_setting As String = ""

        a_setting = "CornerPost_LastUpload" & g_currentUserLicenceDetail.licenceAdviser.adviserID.ToString

        Dim _lastProcessDate As Date? = "01-Jan-1970"

        Try
            _lastProcessDate = GetSetting(ApplicationTitle(), "System", a_setting, "01-Jan-1970")
        Catch ex As Exception
            _lastProcessDate = "01-Jan-1970"
        End Try

        Return _lastProcessDate
    End Function

    ''' <summary>
    ''' Saves the current UTC time under the adviser-specific key read by getLastUpload. Failures
    ''' are ignored.
    ''' </summary>
    Private Sub setLastUpload()
        Dim a_setting As String = ""

        a_setting = "CornerPost_LastUpload" & g_currentUserLicenceDetail.licenceAdviser.adviserID.ToString

        Try
            SaveSetting(ApplicationTitle(), "System", a_setting, CStr(System.DateTime.UtcNow))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sends every file queued in the DeletedData folder under _tmpPath to the web service. Each
    ''' file is deleted only after its push succeeds, so files that failed stay queued for the next
    ''' run. When the folder does not exist yet, it is created and nothing is sent.
    ''' </summary>
    Private Sub pushDeletedData()

        Dim dir_root As String = ""
        Dim myStr As String = ""

        dir_root = _tmpPath & "DeletedData"

        Dim myFileName As String = ""

        If Directory.Exists(dir_root) = False Then
            Directory.CreateDirectory(dir_root)
        Else
            myStr = ""
            Dim dirInfo As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(dir_root)

            Dim mySvc As New SoilMateService.SoilMateService
            mySvc.Url = My.MySettings.Default.SoilMate_SoilMateService_SoilMateService

            If dirInfo.GetFileSystemInfos.Length > 0 Then
                Dim myFileNameNew As String = ""

                Dim fileInfo As FileSystemInfo
                For Each fileInfo In dirInfo.GetFileSystemInfos
                    Try
                        myFileName = fileInfo.Name
                        myFileNameNew = dir_root & "\" & myFileName

                        Dim myReportSchema As String = ""
                        ' Reads the file's text content. The schema argument is not used
                        ' afterwards.
                        myStr = SoilMate.Data.DataUtil.GetFileContents(myFileNameNew, myReportSchema)

                        mySvc.pushSoilMateSamplerData(myStr, g_currentUserLicenceDetail.licenceAdviser.email)

                        File.Delete(dir_root & "\" & myFileName)
                    Catch ex As Exception
                        ' A failure is reported for that file only, and the loop carries on with
                        ' the rest.
                        MsgBox("Failed to synchronise deleted data to CornerPost (" & myFileName & ") : " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "CornerPost")
                    End Try
                Next
            End If

        End If


    End Sub
    ''' <summary>
    ''' Builds a data package from the current connection covering changes since the last upload. It
    ''' pushes queued deleted-record files, then sends the package named after the adviser's email,
    ''' and finally records the upload time.
    ''' </summary>
    Private Sub uploadToCP()
        Me.Cursor = Cursors.WaitCursor

        Dim cp_svc As New SoilMateService.SoilMateService
        cp_svc.Url = My.MySettings.Default.SoilMate_SoilMateService_SoilMateService

        ' The 2000 fallback applies only if the value is Nothing. getLastUpload itself substitutes
        ' 1970 when the setting is missing or invalid.
        Dim _myLastUploadToCP As Date? = getLastUpload()
        If _myLastUploadToCP Is Nothing Then
            _myLastUploadToCP = "01-Jan-2000 12:00 AM"
        End If

        Dim myRU As New ReferenceUpdate.ReferenceUpdate

        ' The package is built before the deleted records are pushed. A Nothing result means there
        ' is nothing to send, and the push below is skipped.
        Dim data As Byte() = myRU.GenerateDataForCentralDB(g_connectionString, _myLastUploadToCP)

        Try
            ' Errors while pushing deletions are ignored, so the data push still runs.
            Me.pushDeletedData()
        Catch ex As Exception

        End Try

        Dim sResult As String = ""

        If Not data Is Nothing Then
            ' The service's reply string is kept but not inspected.
            sResult = cp_svc.PushSMDesktopData(data, g_currentUserLicenceDetail.licenceAdviser.email & ".zip")
        End If

        Me.Cursor = Cursors.Default

        '\V3.1
        Try
            ' The time is saved even when no package was sent, so the next upload window starts
            ' from now.
            setLastUpload()
        Catch ex As Exception

        End Try
        '\V3.1

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Any earlier worker is aborted and joined before a fresh thread runs the sequence.
    ''' </summary>
    Private Sub btnRestore_Click(sender As System.Object, e As System.EventArgs) Handles btnRestore.Click
        If Not thExecuteTaskAsync Is Nothing Then
            thExecuteTaskAsync.Abort()
            thExecuteTaskAsync.Join()
            thExecuteTaskAsync = Nothing
        End If
        thExecuteTaskAsync = New System.Threading.Thread(AddressOf ExecuteTaskAsync)
        thExecuteTaskAsync.Start()
    End Sub

    ''' <summary>
    ''' Appends the reference table names in the order doLiveUpdateFull imports them. Each name must
    ''' have matching V3_&lt;name&gt;_Schema.xml and V3_&lt;name&gt;_Data.xml entries in the
    ''' reference archive.
    ''' </summary>
    Private Sub populateRefTableList(ByVal _refTableCollection As List(Of String))

        _refTableCollection.Add("Ref_ApplicationComment")
        _refTableCollection.Add("Ref_TimingComment")
        _refTableCollection.Add("Ref_AnalyteType")
        _refTableCollection.Add("Ref_Nutrient")
        _refTableCollection.Add("Ref_Analyte")
        _refTableCollection.Add("Ref_AnalyteRating")
        _refTableCollection.Add("Ref_AnalyteStatus")
        _refTableCollection.Add("Ref_CropType")
        _refTableCollection.Add("Ref_Component")
        _refTableCollection.Add("Ref_Crop")
        _refTableCollection.Add("Ref_EvalModel")
        _refTableCollection.Add("Ref_EvalModelIOMode")
        _refTableCollection.Add("Ref_EvalModelParameter")
        _refTableCollection.Add("Ref_EvalModelAnalyte")
        _refTableCollection.Add("Ref_GrowthStage")
        _refTableCollection.Add("Ref_Lab")
        _refTableCollection.Add("Ref_RecommendationStatus")
        _refTableCollection.Add("Ref_Region")
        _refTableCollection.Add("Ref_SampleType")
        _refTableCollection.Add("Ref_Season")
        _refTableCollection.Add("Ref_SoilType")
        _refTableCollection.Add("Ref_TestTypeType")

        _refTableCollection.Add("Ref_GraphType")
        _refTableCollection.Add("Ref_GraphRange")

        _refTableCollection.Add("Ref_RALTEVIABacreCrop")
        _refTableCollection.Add("Ref_RALTEVIABacreHortiType")
        _refTableCollection.Add("Ref_RALTEVIABacrePlantPart")
        _refTableCollection.Add("Ref_RALTEVIAHortiCrop")
        _refTableCollection.Add("Ref_RALTEVIAHortiPlantPart")
        _refTableCollection.Add("Ref_RALTEVIAPlantGrowthComparative")
        _refTableCollection.Add("Ref_RALTEVIAPlantGrowthStage")
        _refTableCollection.Add("Ref_RALTEVIAPlantSoilType")
        _refTableCollection.Add("Ref_RALTEVIASampleType")
        _refTableCollection.Add("Ref_RALTEVIASoilGrazing")
        _refTableCollection.Add("Ref_RALTEVIASoilLupinHI")
        _refTableCollection.Add("Ref_RALTEVIASoilTexture")
        _refTableCollection.Add("Ref_RALTEVIATestType")
        _refTableCollection.Add("Ref_RALTEVIAZone")

        _refTableCollection.Add("Ref_AnalyteGroup")
        _refTableCollection.Add("AnalyteGroupAnalyte")

        'V2.5
        _refTableCollection.Add("Ref_ManureType")
        _refTableCollection.Add("Ref_ManureApplication")

        '1.7.00
        _refTableCollection.Add("Ref_PastPaddockCrop")

        '1.8.1 new classifcation
        _refTableCollection.Add("Ref_TemperatureMineralisation")

        '1.8.3
        '###### REFERENCE LOCATION ######
        _refTableCollection.Add("Location")
        _refTableCollection.Add("LocationClimate")
        _refTableCollection.Add("LocationSoil")
        _refTableCollection.Add("LocationPastPaddockCrop")

        _refTableCollection.Add("CropLocation")
        _refTableCollection.Add("CropLocationNEfficency")

        _refTableCollection.Add("Ref_SoilColour")
        _refTableCollection.Add("Ref_SoilTexture")

        _refTableCollection.Add("AnalyteSoilColourImport")
        _refTableCollection.Add("AnalyteSoilTextureImport")

        '2013
        _refTableCollection.Add("Ref_CottonCompactionFactor")
        _refTableCollection.Add("Ref_CottonCropType")
        '### Include lab calcs
        _refTableCollection.Add("Ref_LabCalc")
        _refTableCollection.Add("Ref_LabCalcAnalyte")

        '###### GRAIN SCORES ######
        _refTableCollection.Add("RALTEVIA_GrainGrade")
        _refTableCollection.Add("RALTEVIA_GrainGradeIncrement")

        '###### NAS ANALYTE SOURCE ######
        _refTableCollection.Add("NAS_Analyte")
        _refTableCollection.Add("NAS_TestType")

        '###### REFERENCE ENTERPRISE ######
        _refTableCollection.Add("Enterprise")
        _refTableCollection.Add("EnterpriseRegion")
        _refTableCollection.Add("EnterpriseAnalyte")

        '1.6.00 New Fertiliser Planner

        _refTableCollection.Add("FPD_DisplayType")
        _refTableCollection.Add("FPD_Status")
        _refTableCollection.Add("FPD_ApplicationType")
        _refTableCollection.Add("FPD_Blend")
        _refTableCollection.Add("FPD_BlendApplicationType")
        _refTableCollection.Add("FPD_Ingredient")
        _refTableCollection.Add("FPD_BlendIngredient")
        _refTableCollection.Add("FPD_BlendRegion")

        _refTableCollection.Add("FPD_CompatibilityState")

        _refTableCollection.Add("FPD_Component")
        _refTableCollection.Add("FPD_ComponentAccuracy")
        _refTableCollection.Add("FPD_ComponentRounding")
        _refTableCollection.Add("FPD_Source")
        _refTableCollection.Add("FPD_ComponentSource")

        _refTableCollection.Add("FPD_IngredientApplicationType")
        _refTableCollection.Add("FPD_IngredientCompatibility")
        _refTableCollection.Add("FPD_IngredientComponent")

        _refTableCollection.Add("FPD_WorkSite")

        _refTableCollection.Add("FPD_WorkSiteIngredient")

        _refTableCollection.Add("AnalyteLabImport")


        '###### REFERENCE EVALUATION ######
        _refTableCollection.Add("Evaluation")
        _refTableCollection.Add("EvaluationAnalyteEvalModel")
        _refTableCollection.Add("EvaluationAnalyteNonTested")
        _refTableCollection.Add("EvaluationAnalyteRange")
        _refTableCollection.Add("EvaluationEnterprise")
        _refTableCollection.Add("EvaluationEvalModel")
        _refTableCollection.Add("EvaluationRegion")

        _refTableCollection.Add("TestType")
        _refTableCollection.Add("TestTypeEnterprise")

        '****** 2013
        _refTableCollection.Add("Link_NutrientBalance")
        _refTableCollection.Add("Link_NutrientBalanceStraw")

        '****** 2013 Sugar
        _refTableCollection.Add("Ref_Sugar_AdjustedNRate")
        _refTableCollection.Add("Ref_Sugar_CropClass")
        _refTableCollection.Add("Ref_Sugar_DryMass_Rate")
        _refTableCollection.Add("Ref_Sugar_LegumeCrop")
        _refTableCollection.Add("Ref_Sugar_LegumeCrop_Credit")
        _refTableCollection.Add("Ref_Sugar_MillByProduct")
        _refTableCollection.Add("Ref_Sugar_MillByProduct_Credit")
        _refTableCollection.Add("Ref_Sugar_NMineralisationIndex")
        _refTableCollection.Add("Ref_Sugar_Phosphorus_AppRate")
        _refTableCollection.Add("Ref_Sugar_PlantType")
        _refTableCollection.Add("Ref_Sugar_Potassium_AppRate")
        _refTableCollection.Add("Ref_Sugar_Sulphur_AppRate")
        _refTableCollection.Add("Ref_SugarDistrict")
        'V3
        _refTableCollection.Add("Ref_Climate")

        _refTableCollection.Add("Ref_Cotton_GreenManure_Factor")
        _refTableCollection.Add("Ref_Cotton_Month_Factor")
        _refTableCollection.Add("Ref_Cotton_PreviousCrop_Factor")
        _refTableCollection.Add("Ref_Cotton_ProductionType")
        _refTableCollection.Add("Ref_Cotton_SoilStructure_Factor")
        _refTableCollection.Add("Ref_Cotton_SoilType_Factor")

        _refTableCollection.Add("Ref_Generic_Lookup")
        'V3.3.8
        _refTableCollection.Add("FPD_Supplier")

    End Sub

    ''' <summary>
    ''' Refreshes reference data. It processes deleted data, then imports each listed table from the
    ''' downloaded archive, and stamps the version record with the current time.
    ''' </summary>
    Private Sub doLiveUpdateFull()
        Dim tmpDailyUpdate As String = _tmpPath & "SoilMateExport.zip"

        Dim smCentral As New SoilMate.WebUpdate.WebUpdateUtil
        Dim myTableList As New List(Of String)

        populateRefTableList(myTableList)

        Application.DoEvents()

        ' Runs even when no archive was downloaded.
        smCentral.ProcessDeletedData()

        ' The archive exists only if the download in ExecuteTaskAsync succeeded during this run.
        If File.Exists(tmpDailyUpdate) = True Then
            'check tabledata

            Dim _myMasterDataTable As String = ""
            Dim _myMasterDataSchema As String = ""
            Dim _updateDataSet As New DataSet


            Dim c1zRef As New C1ZipFile(tmpDailyUpdate)
            Dim currentCount As Integer = 0

            For Each myItem As String In myTableList
                currentCount = currentCount + 1
                _myMasterDataSchema = "V3_" & myItem & "_Schema.xml"
                _myMasterDataTable = "V3_" & myItem & "_Data.xml"

                Application.DoEvents()

                ' Removes leftovers from earlier runs. File.Delete does not throw when the file is
                ' missing.
                File.Delete(_tmpPath & _myMasterDataSchema)
                File.Delete(_tmpPath & _myMasterDataTable)

                _updateDataSet = New DataSet

                ' Extract throws if the entry is absent. That is not caught here, so restoreData's
                ' Catch swallows it and the remaining reference tables and the version stamp are
                ' skipped.
                c1zRef.Entries.Extract(_myMasterDataSchema, _tmpPath & _myMasterDataSchema)
                c1zRef.Entries.Extract(_myMasterDataTable, _tmpPath & _myMasterDataTable)

                _updateDataSet.ReadXmlSchema(_tmpPath & _myMasterDataSchema)
                _updateDataSet.ReadXml(_tmpPath & _myMasterDataTable)

                Try
                    ' Import errors for one table are ignored, and the next table is still
                    ' processed.
                    smCentral.importTableData(_updateDataSet, True)
                Catch ex As Exception
                End Try

                File.Delete(_tmpPath & _myMasterDataSchema)
                File.Delete(_tmpPath & _myMasterDataTable)

            Next

        End If
        '#########################
        Dim objUser As New SoilMate.Data.DBVersion
        ' Loads version record 1 for editing, so its reference-update time can be set and saved.
        objUser.loadDetail(SoilMate.Data.EditModes.Edit, 1)
        objUser.LastUpdateReferenceData = Now
        Try
            objUser.updateDetail()
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Called once per user with that user's downloaded zip. It refreshes reference data (each
    ''' call, when the checkbox is ticked) and checks for conflicts. It then imports each
    ''' aggregation table with progress updates and log lines. The adviser name only labels status
    ''' text and log entries.
    ''' </summary>
    Private Sub restoreData(ByVal dataFileName As String, Optional ByVal myAdviserName As String = "")
        Try
            If chkRefData.Checked Then
                updateStatus(1, "Updating reference data...")
                Call doLiveUpdateFull()
            End If
        Catch ex As Exception

        End Try

        Dim _updateUtil As New WebUpdateUtil()

        Dim myCPLog As String = ""
        Dim _synchroniser As New SoilMate.Synchroniser
        myCPLog = _synchroniser.getCornerPostLog

        Dim myConflictList As New List(Of WebUpdateUtil.SyncIssue)
        Dim myFrm As frmDownloadFromCentralDBConflicts

        ' Compares the incoming zip with local data. The barcode issues are read from the util
        ' afterwards.
        myConflictList = _updateUtil.checkConflicts(dataFileName)

        ' The dialog appears when there is any conflict or any barcode issue text. Any result
        ' other than OK cancels the whole run through bCancelled.
        If myConflictList.Count > 0 Or _updateUtil.SynchIssuesBarcode <> "" Then
            myFrm = New frmDownloadFromCentralDBConflicts(myConflictList, _updateUtil.SynchIssuesBarcode)
            If myFrm.ShowDialog = Windows.Forms.DialogResult.OK Then
                'continue
            Else
                'stop
                bCancelled = True
                Exit Sub
            End If

            'append barcode to CP log.
            If _updateUtil.SynchIssuesBarcode <> "" Then
                _synchroniser.writeToLog(myCPLog, Format(Now, "yyyy-MM-dd hh:mm:ss tt") & " Conflicts found [" & myAdviserName & "] as follows: " & vbCrLf)
                _synchroniser.writeToLog(myCPLog, _updateUtil.SynchIssuesBarcode & vbCrLf)
            End If
        End If

        Dim c1zSample As New C1ZipFile(dataFileName)
        Dim currentCount As Integer = 0

        Dim _wa As New ReferenceUpdate.ReferenceUpdate
        Dim _updateDataSet As New DataSet

        Dim _myMasterDataTable As String = ""
        Dim _myMasterDataSchema As String = ""

        Dim myTableList As List(Of String) = _wa.getTableCollectionForAggregation

        ' The bar represents a percentage. Values passed to updateStatus must stay within 1 to
        ' 100.
        ProgressBar1.Minimum = 1
        ProgressBar1.Maximum = 100

        ProgressBar1.Visible = True

        'V2.5.2
        _synchroniser.writeToLog(myCPLog, "-------------------------------" & vbCrLf)
        _synchroniser.writeToLog(myCPLog, Format(Now, "yyyy-MM-dd hh:mm:ss tt") & " Synchronisation started [" & myAdviserName & "]" & vbCrLf)

        For Each tableItem As String In myTableList
            currentCount = currentCount + 1

            _myMasterDataSchema = "V3_" & tableItem & "_Schema.xml"
            _myMasterDataTable = "V3_" & tableItem & "_Data.xml"

            ' Status only updates for the first 100 tables. For example, table 3 of 40 gives 3 /
            ' 40 * 100 = 7.5, which CInt rounds to 8.
            If currentCount <= ProgressBar1.Maximum Then
                Dim myStatus As String = ""
                If myAdviserName <> "" Then
                    myStatus = "Updating " & tableItem & " for user " & myAdviserName & "..."
                Else
                    myStatus = "Updating " & tableItem & "..."
                End If

                updateStatus(CInt(currentCount / myTableList.Count * 100), myStatus)
            End If


            Application.DoEvents()
            ' A cancel here leaves without writing the completion line to the log.
            If bCancelled = True Then
                Exit Sub
            End If

            File.Delete(_tmpPath & _myMasterDataSchema)
            File.Delete(_tmpPath & _myMasterDataTable)

            _updateDataSet = New DataSet

            ' Extract throws if the entry is missing. The exception propagates to
            ' ExecuteTaskAsync, which logs it and skips the rest of this user's tables.
            c1zSample.Entries.Extract(_myMasterDataSchema, _tmpPath & _myMasterDataSchema)
            c1zSample.Entries.Extract(_myMasterDataTable, _tmpPath & _myMasterDataTable)

            _updateDataSet.ReadXmlSchema(_tmpPath & _myMasterDataSchema)
            _updateDataSet.ReadXml(_tmpPath & _myMasterDataTable)

            Try
                ' One table's failure is logged, and the loop moves on to the next table.
                _updateUtil.importTableData(_updateDataSet, True, True, Me)

                _synchroniser.writeToLog(myCPLog, Format(Now, "yyyy-MM-dd hh:mm:ss tt") & " Processing " & tableItem & " completed." & vbCrLf)
            Catch ex As Exception
                _synchroniser.writeToLog(myCPLog, Format(Now, "yyyy-MM-dd hh:mm:ss tt") & " Error occured processing " & tableItem & " - " & ex.Message & vbCrLf)
            End Try

            File.Delete(_tmpPath & _myMasterDataSchema)
            File.Delete(_tmpPath & _myMasterDataTable)

        Next

        'V2.5.2
        _synchroniser.writeToLog(myCPLog, Format(Now, "yyyy-MM-dd hh:mm:ss tt") & " Synchronisation completed. " & vbCrLf & vbCrLf)

    End Sub

    ''' <summary>
    ''' Sets the bar and status label together. myStatus must lie within the bar's Minimum and
    ''' Maximum, or setting Value throws.
    ''' </summary>
    Public Sub updateStatus(ByVal myStatus As Integer, ByVal myMessage As String)
        Me.ProgressBar1.Value = myStatus
        Me.Label3.Text = myMessage

    End Sub

    ''' <summary>
    ''' Sets the date range from 1970 up to the last download time, and picks the temporary folder.
    ''' </summary>
    Private Sub frmDownloadFromCentralDB_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.DateTimePicker1.Value = #1/1/1970#
        Me.DateTimePicker2.Value = getLastDownload()

        Me.Label1.Text = "Proceed to synchronise CornerPost Data? A Reference Data Update is recommended."

        Try
            _tmpPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\"
        Catch ex As Exception
            ' Used when My Documents cannot be resolved. Temp file names are appended to this
            ' value directly.
            _tmpPath = g_appPath
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, the worker is aborted and the flag set. Because the work runs on the UI
    ''' thread, this handler only runs during a DoEvents pump, and the flag is seen at the next
    ''' check.
    ''' </summary>
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        If MsgBox("Are you sure you want to cancel the CornerPost download?", vbYesNo + vbQuestion, "CornerPost") = MsgBoxResult.Yes Then
            Label1.Text = "Cancelled by the user, please wait..."
            Label1.ForeColor = Color.Maroon
            If Not thExecuteTaskAsync Is Nothing Then
                thExecuteTaskAsync.Abort()
                thExecuteTaskAsync.Join()
                thExecuteTaskAsync = Nothing
            End If
            bCancelled = True
        End If
    End Sub

    ''' <summary>
    ''' Choices for resolving a sync conflict, numbered from 1.
    ''' </summary>
    Private Enum SyncFixOption
        KeepLocal = 1
        KeepServer = 2
        Skip = 3
    End Enum

End Class
