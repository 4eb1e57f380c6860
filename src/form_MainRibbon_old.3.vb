' Adapts the main ribbon and status bar to the current user's licence, the application settings
' and the database contents. It also runs modal dialogs for import, export and maintenance, closes
' or resizes open forms, finds and launches help files, applies a splash bitmap as branding, and
' fills a list of reference table names. Most methods read shared globals such as
' g_currentUserLicenceDetail, g_currentUserLimitedAccess and g_connectionString, so these must be
' set before the methods run. The dialog helpers all follow one order: construct, optionally load,
' show modally, dispose, then refresh the explorer views so that data changed in the dialog is
' shown.
Imports System.IO
Imports C1.Win.C1Ribbon
Imports SoilMate.Linq
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports C1.Win.C1TrueDBGrid
Imports System.Management
Imports Microsoft.SqlServer.Management.WMI
Imports System.Windows.Forms.FormWindowState
Imports System.Windows.Forms.FormStartPosition
Imports System.Configuration

Partial Public Class form_MainRibbon_old
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    ''' <summary>
    ''' Builds the licence text with inline bold and font tags, colouring the expiry date by days
    ''' left. For example, expiry 10 days ahead gives daysUntilExpire = 10, so the date is red.
    ''' Expiry yesterday gives -1, so the date is bold red. Expiry 30 or more days ahead gives a
    ''' plain date.
    ''' </summary>
    Private Sub showLicence()
        Dim strText As String = "<b>Licensed to:</b> " & g_currentUserLicenceDetail.licenceAdviser.lastName & ", " & _
        g_currentUserLicenceDetail.licenceAdviser.firstName & " <b>Expires:</b> "
        ' Now.Date drops the time of day, so the count is taken from midnight today; a negative
        ' value means the licence has already expired.
        Dim daysUntilExpire As Long = DateDiff(DateInterval.Day, Now.Date, g_currentUserLicenceDetail.licenceAdviser.dateValidTo)
        If daysUntilExpire < 0 Then
            strText = strText + "<b><font color=""Red"">" + g_currentUserLicenceDetail.licenceAdviser.dateValidTo.ToShortDateString & _
            "</font></b>"
        ElseIf daysUntilExpire < 30 Then
            strText = strText + "<font color=""Red"">" + g_currentUserLicenceDetail.licenceAdviser.dateValidTo.ToShortDateString & "</font>"
        Else
            strText = strText + g_currentUserLicenceDetail.licenceAdviser.dateValidTo.ToShortDateString
        End If
        label_Licence.Text = strText

        label_User.Text = g_currentUserAdviserName
        ' The label texts change length, so the status bar is asked to lay out its items again to
        ' fit them.
        mainStatusBar.RecalcLayout()

    End Sub

    ''' <summary>
    ''' Sets the visibility and enabled state of ribbon items from licence flags, the limited-access
    ''' flag, two appSettings keys and the presence of matching lab tests. It is called again after
    ''' the options dialog closes, so each run must set every item it touches rather than rely on
    ''' earlier state.
    ''' </summary>
    Private Sub updateMenu()
        rbgEvalModelParameter.Visible = g_currentUserLicenceDetail.ShowRALTEVIA
        rbbHelpHelpTopics.Visible = g_currentUserLicenceDetail.ShowRALTEVIA
        rbbReportsRecommendationLabTestCount.Visible = g_currentUserLicenceDetail.ShowRALTEVIA
        rbbToolsDownloadBarcodes.Visible = g_currentUserLicenceDetail.ShowSMEA
        rbmFormSOF.Visible = g_currentUserLicenceDetail.ShowSMEA
        rbmFormSIF.Visible = g_currentUserLicenceDetail.ShowSMEA
        rbbFormOrderForm.Visible = g_currentUserLicenceDetail.ShowSMEA
        rbbToolsUploadToCentralDB.Visible = False
        rbbToolsDownloadToCentralDB.Visible = False
        rbbToolsSync.Visible = g_currentUserLicenceDetail.ShowSMEA
        rbbToolsResetCPClock.Visible = g_currentUserLicenceDetail.ShowSMEA
        rbbSST.Visible = True
        rbbDorviRen.Visible = False
        ' A new data context is opened on g_connectionString each time the menu is updated, so the
        ' lab-test check always reflects the current database.
        Dim dc As New SoilMate_LinqDataContext(g_connectionString)

        ' Collects the IDs of test types whose LabID is 9. The button set hidden just above
        ' becomes visible only if at least one lab test uses one of these IDs.
        Dim testTypeID = (From x In dc.TestTypes Where x.LabID = 9 _
                         Select TypeID = x.TestTypeID).ToList

        If testTypeID.Count > 0 Then
            Dim samples = (From x In dc.LabTests Where testTypeID.Contains(x.TestTypeID) _
                    Select x).ToList
            If samples.Count > 0 Then
                rbbDorviRen.Visible = True
            End If

        End If
        ' The Server key must exist in appSettings, because ToLower on a missing value throws
        ' before the comparison is made.
        If ConfigurationManager.AppSettings("Server").ToLower() = "appserver.example" Then
            rbbToolsOpen.Visible = False
        End If

        ' The sample form menus were made visible from ShowSMEA above; UpdateMenuSampleForms may
        ' hide them again when no matching PDFs are found.
        If g_currentUserLicenceDetail.ShowSMEA() Then
            UpdateMenuSampleForms(rbmFormSOF, "SOF")
            UpdateMenuSampleForms(rbmFormSIF, "SIF")
        End If

        rbbHomeReloadLabResult.Visible = g_currentUserLicenceDetail.ShowSMEA()

        rbgTrendToExcel.Visible = g_currentUserLicenceDetail.ShowSMEA
        rbgNAS.Visible = g_currentUserLicenceDetail.ShowSMEA()
        rbgSoilMateToAdviser.Visible = False
        rbbToolsUploadDatabase.Visible = g_currentUserLicenceDetail.ShowRALTEVIA
        rbbToolsDownloadDatabase.Visible = False
        rbbToolsUpdateLicence.Enabled = Not g_currentUserLimitedAccess
        rbbHomeNewInterpretation.Enabled = Not g_currentUserLimitedAccess
        ' For limited-access users the modify buttons stay enabled but are relabelled as view
        ' actions, while the new, report and licence actions are disabled.
        If g_currentUserLimitedAccess Then
            With rbbHomeModifyInterpretation
                .Text = "View Interpretation"
                .ToolTip = "View Interpretation"
            End With
        End If
        rbbHomeNewRecommendation.Enabled = Not g_currentUserLimitedAccess
        If g_currentUserLimitedAccess Then
            With rbbHomeModifyRecommendation
                .Text = "View Recommendation"
                .ToolTip = "View Recommendation"
            End With
        End If
        rbbHomeNewReport.Enabled = Not g_currentUserLimitedAccess
        rbbHomeModifyReport.Enabled = Not g_currentUserLimitedAccess

        rbbViewShowMainMenu.Visible = g_currentUserLicenceDetail.ShowSMEA

        ' loadRibbonParameters runs before the MultiUser block, so the visibility settings below
        ' take effect after anything it sets.
        loadRibbonParameters()
        ' Only the exact string "1" selects multi-user mode. A missing key compares as an empty
        ' string and takes the single-user branch.
        If System.Configuration.ConfigurationManager.AppSettings("MultiUser") = "1" Then
            rbcViewLiveUpdate.Visible = False
            rbbToolsLiveUpdate.Visible = False
            rbbToolsWebImport.Visible = False
            rbsAbout.Visible = True
            rbbDatabaseUpdater.Visible = True
        Else
            rbcViewLiveUpdate.Visible = True
            rbbToolsLiveUpdate.Visible = True
            rbbToolsWebImport.Visible = True
            rbsAbout.Visible = False
            rbbDatabaseUpdater.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds a ribbon menu with one button per PDF named prefix_name.pdf in the application
    ''' folder, sorted by path. The button text strips the prefix, the underscore and the extension.
    ''' For example, with prefix "SOF", "SOF_Cattle.pdf" (14 characters) gives Substring(4, 14 - 3 -
    ''' 5 = 6), which is "Cattle". The menu is hidden when nothing matches; it is never made visible
    ''' here.
    ''' </summary>
    Private Sub UpdateMenuSampleForms(ByRef rbmSampleForm As C1.Win.C1Ribbon.RibbonMenu, ByVal strPrefix As String)
        ' A search pattern with a three-letter extension also matches longer extensions that begin
        ' with those letters, which is why each name is checked again for a .pdf ending below.
        Dim aryFiles As String() = Directory.GetFiles(ApplicationPath, strPrefix + "_*.PDF")
        If aryFiles Is Nothing OrElse aryFiles.Length = 0 Then
            rbmSampleForm.Visible = False
            Return
        End If
        Array.Sort(aryFiles)
        ' Clearing and disposing the old buttons keeps repeated calls from duplicating entries.
        rbmSampleForm.Items.ClearAndDisposeItems()
        For Each strFile As String In aryFiles
            If strFile.ToLower.EndsWith(".pdf") Then
                Dim strFileName = Path.GetFileName(strFile)
                Dim innerControl As New RibbonButton
                With innerControl
                    .Text = strFileName.Substring(strPrefix.Length + 1, strFileName.Length - strPrefix.Length - 5)
                    ' Tag keeps the bare file name so that the shared click handler can tell which
                    ' form was chosen.
                    .Tag = strFileName
                    .SmallImage = g_iconPDF.ToBitmap
                    AddHandler .Click, AddressOf Me.menuSampleForms_Click
                End With
                rbmSampleForm.Items.Add(innerControl)
            End If
        Next
        ' Covers the case where files matched the pattern but none ended in .pdf.
        If rbmSampleForm.Items.Count = 0 Then
            rbmSampleForm.Visible = False
            Return
        End If

    End Sub

    ''' <summary>
    ''' Applies the state to every open form in the application, including this ribbon form itself.
    ''' </summary>
    Private Sub ChangeChildWindowState(ByVal state As FormWindowState)
        For Each childForm As Form In My.Application.OpenForms
            childForm.WindowState = state
        Next
    End Sub

    ''' <summary>
    ''' Closes every visible form except this one and counts the forms left open in
    ''' m_nApplicationOpenFormsCount. For example, with this form, two visible children and one
    ''' hidden form, two forms are closed and the count is 2.
    ''' </summary>
    Private Sub CloseChildWindows()
        Dim listOfForms As New Generic.List(Of Form)

        Try
            Dim childForm As Form

            ' The open forms are copied into a separate list first, because closing a form removes
            ' it from OpenForms during the loop.
            For Each childForm In My.Application.OpenForms
                listOfForms.Add(childForm)
            Next

            m_nApplicationOpenFormsCount = 0
            For Each frmToClose As Form In listOfForms
                If frmToClose Is Me Or Not frmToClose.Visible Then
                    m_nApplicationOpenFormsCount += 1
                Else
                    frmToClose.Close()
                End If
            Next
        Catch ex As Exception
            ' An exception stops the remaining closes; it is reported, and the count reflects only
            ' the forms handled so far.
            MessageBox.Show(ex.Message, Lang.tableToolsError, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the help file through its shell file association. A failed launch is treated the same
    ''' as a file that could not be found, and both show the same message.
    ''' </summary>
    Private Sub loadHelpFile(ByVal helpFile As String)
        Dim strLoc As String = findHelpFile(helpFile)
        If strLoc <> "" Then
            Try
                Dim myprocess As Process = System.Diagnostics.Process.Start(strLoc)
            Catch
                strLoc = ""
            End Try
        End If

        If strLoc = "" Then
            MsgBox("Unable to locate the help file '" & helpFile & "' on a CD-ROM or network drive." _
             & vbCrLf & "Please insert SoilMate CD into drive and retry.", MsgBoxStyle.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' Looks for the help file first in the application folder, then in the root of each CD-ROM and
    ''' network drive. It returns the full path, or an empty string if no file is found or a lookup
    ''' fails.
    ''' </summary>
    Private Function findHelpFile(ByVal helpFile As String) As String
        Dim fiHelp As FileInfo
        Try
            fiHelp = New FileInfo(ApplicationPath() + helpFile)
            If fiHelp.Exists Then
                Return fiHelp.FullName
            End If
        Catch
        End Try

        Try
            ' Win32_LogicalDisk is queried through WMI so that each drive's type can be checked
            ' before probing it for the file.
            Dim q As New SelectQuery("SELECT DeviceID, DriveType FROM win32_logicaldisk")
            Dim s As New ManagementObjectSearcher(q)
            Dim drive As ManagementObject
            ' look on CD-ROM and network drives
            For Each drive In s.Get
                Dim driveType As Integer = Convert.ToInt32(drive.Properties("DriveType").Value)
                Select Case driveType
                    ' The System.IO.DriveType values for CD-ROM and network drives match the
                    ' DriveType codes that Win32_LogicalDisk reports for them.
                    Case System.IO.DriveType.CDRom, System.IO.DriveType.Network
                        ' DeviceID is a drive letter with a colon, such as D:, so a backslash is
                        ' added to reach the root folder.
                        fiHelp = New FileInfo(drive.Properties("DeviceID").Value & "\" & helpFile)
                        If fiHelp.Exists Then
                            Return fiHelp.FullName
                        End If
                    Case Else
                End Select
            Next
        Catch
        End Try

        Return ""

    End Function

    ''' <summary>
    ''' Public entry point that the dialog helpers call after their dialogs close, so that changed
    ''' data shows in the current views.
    ''' </summary>
    Public Sub refreshExplorers()

        refreshCurrentViews()

    End Sub

    Private Sub showOptions(ByVal Options As frmOptions.Options)

        Dim options_form As New frmOptions(Options)
        options_form.ShowDialog()
        options_form.Dispose()
        options_form = Nothing
        ' the options form can change the options, so need to update the menu
        updateMenu()

    End Sub

    ''' <summary>
    ''' The dialog is shown only if LoadExportImport succeeds. It is disposed and the views are
    ''' refreshed either way.
    ''' </summary>
    Private Sub AdviserCommentExportImport(ByVal ExportImportType As frmAdviserCommentExportImport.ExportImportTypes)
        Dim import_form As New frmAdviserCommentExportImport(ExportImportType)
        If import_form.LoadExportImport Then
            import_form.ShowDialog()
        End If
        import_form.Dispose()
        refreshExplorers()
    End Sub
    ''' <summary>
    ''' Follows the same load, show, dispose and refresh order as the adviser comment helper, for
    ''' other blends.
    ''' </summary>
    Private Sub OtherBlendExportImport(ByVal ExportImportType As frmOtherBlendExportImport.ExportImportTypes)
        Dim import_form As New frmOtherBlendExportImport(ExportImportType)
        If import_form.LoadExportImport Then
            import_form.ShowDialog()
        End If
        import_form.Dispose()
        refreshExplorers()
    End Sub

    ''' <summary>
    ''' Follows the same load, show, dispose and refresh order, for evaluation model parameters.
    ''' </summary>
    Private Sub EvalModelParameterExportImport(ByVal ExportImportType As frmEvaluationModelParameterExportImport.ExportImportTypes)
        Dim import_form As New frmEvaluationModelParameterExportImport(ExportImportType)
        If import_form.LoadExportImport Then
            import_form.ShowDialog()
        End If
        import_form.Dispose()
        refreshExplorers()
    End Sub
    ''' <summary>
    ''' The dialog is shown only when loadImport succeeds; the views are refreshed even if it was
    ''' not shown.
    ''' </summary>
    Private Sub TradingnameImport()
        Dim child_form As New frmTradingNameImport
        If child_form.loadImport Then
            child_form.ShowDialog()
        End If
        child_form.Dispose()
        refreshExplorers()
    End Sub

    ''' <summary>
    ''' This dialog and the supplier dialog below have no load step and are always shown before the
    ''' refresh.
    ''' </summary>
    Private Sub MaintainFertiliserProducts()
        Dim child_form As New frmProductMaintenance
        child_form.ShowDialog()
        child_form.Dispose()
        refreshExplorers()
    End Sub
    Private Sub MaintainFertiliserSuppliers()
        Dim child_form As New frmProductSupplier
        child_form.ShowDialog()
        child_form.Dispose()
        refreshExplorers()
    End Sub

    Private Sub WriteLog(ByVal Text As String)
    End Sub

    ''' <summary>
    ''' The checkbox state is copied back to the ribbon before Dispose, while the closed form's
    ''' controls can still be read.
    ''' </summary>
    Private Sub showMainMenu()
        Dim MainMenuForm As New form_MainMenu()
        MainMenuForm.ShowDialog()
        rbcViewMainMenu.Checked = MainMenuForm.ckbAlwaysShow.Checked
        MainMenuForm.Dispose()
    End Sub

    ''' <summary>
    ''' Releases the unmanaged icon handle that Bitmap.GetHicon creates in loadSplash.
    ''' </summary>
    Private Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Boolean

    ''' <summary>
    ''' When the last login flag is set and splash.bmp exists, the splash is scaled to 25x15 for the
    ''' application menu, 16x16 for the About button and 32x32 for the window icon. The help buttons
    ''' are renamed after the licensed application, with the LabMatePlus flag checked before the
    ''' LabMate flag.
    ''' </summary>
    Private Sub loadSplash()
        Dim splashImage As String = Application.StartupPath + "\splash.bmp"

        If g_lastLoginLabMate And File.Exists(splashImage) Then

            m_bmpSplash = Bitmap.FromFile(splashImage)
        Else
            m_bmpSplash = Nothing
        End If
        If Not m_bmpSplash Is Nothing Then
            Dim bmp As New Bitmap(25, 15)
            Dim gr As Graphics = Graphics.FromImage(bmp)
            gr.DrawImage(m_bmpSplash, 0, 0, 25, 15)
            gr.Dispose()

            With ramMain
                .LargeImage = bmp
                .SmallImage = bmp
            End With
            Dim strAppName As String = ""
            If g_currentUserLicenceDetail.ShowLabMatePlus Then
                strAppName = "LabMatePlus"
            ElseIf g_currentUserLicenceDetail.ShowLabMate Then
                strAppName = "LabMate"
            Else
                strAppName = "SoilMate"
            End If

            With rbbHelpUpdate
                ' The leading ampersand makes the first letter of the name the access key.
                .Text = "&" & strAppName & " Update"
                .ToolTip = "Open " + strAppName + " Update webpage in the browser"
            End With

            With rbbHelpAbout
                bmp = New Bitmap(16, 16)
                gr = Graphics.FromImage(bmp)
                gr.DrawImage(m_bmpSplash, 0, 0, 16, 16)
                gr.Dispose()
                .SmallImage = bmp
                .Text = "About " & strAppName
                .ToolTip = "About " & strAppName
            End With
            rbbHelpInformationLibrary.Visible = False
            rbsHelpInformationLibrary.Visible = False

            bmp = New Bitmap(32, 32)
            gr = Graphics.FromImage(bmp)
            gr.DrawImage(m_bmpSplash, 0, 0, 32, 32)
            gr.Dispose()
            ' GetHicon creates an unmanaged handle that Icon.FromHandle does not take ownership
            ' of. The form gets a clone, then the temporary icon is disposed and the handle
            ' destroyed to free it.
            Dim hIcon As IntPtr = bmp.GetHicon
            Dim tmpIcon As System.Drawing.Icon = System.Drawing.Icon.FromHandle(hIcon)
            Me.Icon = DirectCast(tmpIcon.Clone(), System.Drawing.Icon)
            tmpIcon.Dispose()
            DestroyIcon(hIcon)

        End If
    End Sub

    ''' <summary>
    ''' Appends the table names to the caller's list in a fixed order. The list is not cleared
    ''' first, so existing entries are kept, and a second call on the same list adds every name
    ''' again.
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
        _refTableCollection.Add("Ref_ManureType")
        _refTableCollection.Add("Ref_ManureApplication")

        _refTableCollection.Add("Ref_PastPaddockCrop")
        _refTableCollection.Add("Ref_TemperatureMineralisation")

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
        _refTableCollection.Add("Ref_CottonCompactionFactor")
        _refTableCollection.Add("Ref_CottonCropType")
        _refTableCollection.Add("Ref_LabCalc")
        _refTableCollection.Add("Ref_LabCalcAnalyte")
        _refTableCollection.Add("RALTEVIA_GrainGrade")
        _refTableCollection.Add("RALTEVIA_GrainGradeIncrement")

        _refTableCollection.Add("NAS_Analyte")
        _refTableCollection.Add("NAS_TestType")

        _refTableCollection.Add("Enterprise")
        _refTableCollection.Add("EnterpriseRegion")
        _refTableCollection.Add("EnterpriseAnalyte")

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
        _refTableCollection.Add("Evaluation")
        _refTableCollection.Add("EvaluationAnalyteEvalModel")
        _refTableCollection.Add("EvaluationAnalyteNonTested")
        _refTableCollection.Add("EvaluationAnalyteRange")
        _refTableCollection.Add("EvaluationEnterprise")
        _refTableCollection.Add("EvaluationEvalModel")
        _refTableCollection.Add("EvaluationRegion")
        _refTableCollection.Add("TestType")
        _refTableCollection.Add("TestTypeEnterprise")

        _refTableCollection.Add("Link_NutrientBalance")
        _refTableCollection.Add("Link_NutrientBalanceStraw")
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
    End Sub

End Class
