' Runs the main window's startup and shutdown and answers its menu and toolbar commands. On load
' it registers the form globally, applies the saved toolbar style, sets up the explorer list and
' calls initUI, which builds the status bar, menus, toolbars and explorer trees from the current
' licence detail. Most handlers open a modal dialog and dispose it, or pass the work to an import
' or export helper, then refresh the explorers where data changed. Backup/restore and database
' upload/download follow one shared sequence: confirm, close child windows, check that only this
' form is still open, clear the SQL connection pools, run the dialog, end the process on Abort,
' and otherwise rebuild the UI with initUI. Theme choices are kept in globals and in the stored
' "System" settings, which are read at load and written at close.
Imports System

Imports SoilMate.Mapping

Imports DevComponents
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Printing
Imports System.IO
Imports System.Web.HttpUtility
Imports System.Xml
Imports System.ServiceProcess
Imports System.Configuration

Imports ActiveReports
Imports C1.C1Excel

Partial Public Class form_Main
    Inherits System.Windows.Forms.Form

    Private WithEvents tree_explorer As DevComponents.AdvTree.AdvTree

#Region "menuFile"


    ''' <summary>
    ''' Startup order: the global form reference is set first, then icons and theme, then the
    ''' explorer list layout, then initUI builds the licence-dependent UI.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        WriteLog("=====================================================================================================")
        WriteLog("SoilMate Starting")

        g_frmMain = Me
        populateIcons()

        'init theme
        setTheme()

        list_Explorer.View = View.Details
        list_Explorer.FullRowSelect = True
        list_Explorer.HideSelection = False

        ' Processes queued window messages so the form can paint before the slower initUI work
        ' starts.
        Application.DoEvents()
        initUI()

        'read from registry if show main menu
        If g_currentUserLicenceDetail.ShowSMEA() Then
            ' The stored value defaults to "True", so a ShowSMEA user who never saved a choice
            ' gets the main menu. A stored value that does not parse as a Boolean leaves it
            ' hidden.
            Dim ShowMainmenuStr As String = GetSetting(ApplicationTitle(), "System", "MainMenu", "True")
            Dim ShowMainmenu As Boolean = False
            If Boolean.TryParse(ShowMainmenuStr, ShowMainmenu) Then
                If ShowMainmenu Then
                    If Not (My.Application.SplashScreen Is Nothing) Then

                        ' The splash screen is hidden before showMainMenu runs, so it is gone when
                        ' the main menu appears.
                        CType(My.Application.SplashScreen, frmSplash).HideForm()
                    End If
                    Me.showMainMenu()
                End If
            End If
        End If

    End Sub


    Private Sub form_Main_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' Activated fires each time this form regains focus, for example after a dialog closes, so
        ' the open views are refreshed on every return.
        refreshCurrentViews()
        WriteLog("SoilMate Activated")

    End Sub

    Private Sub frmMain_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        'save theme
        SaveSetting(ApplicationTitle(), "System", "ThemeAware", CStr(g_ThemeAware))
        ' Both values are saved as text, and setTheme reads them back as an integer and a Boolean
        ' on the next start. This only runs on a normal close; the End statement in the database
        ' handlers skips it.
        SaveSetting(ApplicationTitle(), "System", "Style", CStr(g_DotNetBarStyle))

    End Sub

    Private Sub menuToolsLiveUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuToolsLiveUpdate.Click

        Dim dlg As New frmLiveUpdate
        dlg.ShowDialog()
        dlg.Dispose()
        dlg = Nothing

    End Sub

    Private Sub menuToolsWebImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuToolsWebImport.Click

        Dim lab As New WebUpdate.WebUpdateUtil
        lab.webImport()
        lab = Nothing

    End Sub

    Private Sub menuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuFileExit.Click, buttonExit.Click

        ' Shared by the menu item and the toolbar button. Close raises Closing, which saves the
        ' theme.
        Me.Close()

    End Sub

    Private Sub menuFileLabTestImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuFileLabTestImport.Click, buttonLabTestImport.Click

        'import
        Dim lab As New LabTest.LabTestImport
        ' The import works against this form as owner; refreshExplorers then shows any lab tests
        ' it added.
        lab.ImportLabTest(Me)

        'update fe
        refreshExplorers()

    End Sub

    Private Sub menuFileLabTestReload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuFileLabTestReload.Click

        'import
        Dim lab As New LabTest.LabTestImportSoilMateUtil
        ' Same flow as the import above, using the reload utility instead.
        lab.ReloadLabTest(Me)

        'update fe
        refreshExplorers()

    End Sub

#End Region

#Region "menuWindow"

    ''' <summary>
    ''' These four layout handlers have no Handles clause, so they act only when attached with
    ''' AddHandler.
    ''' </summary>
    Private Sub menuWindowArrangeIcons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.LayoutMdi(MdiLayout.ArrangeIcons)

    End Sub

    Private Sub menuWindowCascade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.LayoutMdi(MdiLayout.Cascade)

    End Sub

    Private Sub menuWindowTileHorz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.LayoutMdi(MdiLayout.TileHorizontal)

    End Sub

    Private Sub menuWindowTileVertical_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.LayoutMdi(MdiLayout.TileVertical)

    End Sub
    Private Sub menuWindowMinimizedAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuWindowMinimizedAll.Click

        ' Applies the state to every open form except this one (see ChangeChildWindowState).
        ChangeChildWindowState(FormWindowState.Minimized)

    End Sub

    Private Sub menuWindowMaximizedAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuWindowMaximizedAll.Click

        ChangeChildWindowState(FormWindowState.Maximized)

    End Sub

    Private Sub menuWindowCloseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuWindowCloseAll.Click

        CloseChildWindows()

    End Sub
#End Region

#Region "menuHelp"

    Private Sub menuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuHelpAbout.Click

        Dim frmAbout As New frmAbout
        With frmAbout
            .ShowDialog()
            .Dispose()
        End With

    End Sub


    Private Sub menuFileUpdateLicence_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuFileUpdateLicence.Click

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        'Note: this is to update the licence (eg licence valid to)
        Dim licencUtil As New Licence.LicenceUtil()
        ' Fetches the adviser's licence in Edit mode. On failure the previous cached detail is
        ' kept and lastError is shown. showLicence runs in both cases, so the status bar always
        ' shows whatever g_currentUserLicenceDetail holds.
        Dim obj_Cached As SoilMateWeb.LicenceDetail = licencUtil.getLicence(Licence.getLicenceModes.Edit, g_currentUserAdviserID)
        If (obj_Cached Is Nothing) Then
            MsgBox("Error updating licence details." + vbNewLine + "Error: " + licencUtil.lastError)
        Else
            g_currentUserLicenceDetail = obj_Cached
        End If

        showLicence()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub menuFileChangePassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuFileChangePassword.Click

        Dim adviser As New Data.Adviser
        If Not adviser.loadDetail(Data.EditModes.Edit, g_currentUserAdviserID) Then
            'prompt for error
            MsgBox("Error loading adviser details." + vbNewLine + "Error: " + adviser.LastError)
        Else
            ' The dialog is given the current login name and password. The returned password is
            ' copied back before the result is checked, but it is written to the database only on
            ' OK. On Cancel the loaded adviser object is simply dropped.
            Dim frmNew As New frmNewLogon(frmNewLogon.loadModes.ChangePassword, adviser.LoginName, adviser.Password)
            Dim dr As DialogResult = frmNew.ShowDialog()
            adviser.Password = frmNew.Password
            frmNew.Dispose()
            If dr = DialogResult.OK Then
                If Not adviser.updateDetail(Nothing) Then
                    'prompt for error
                    MsgBox("Unable to update the adviser licence details" + vbNewLine + "Error: " + adviser.LastError)
                End If
            End If
            frmNew = Nothing
        End If

    End Sub

    Private Sub menuToolsGetApplicationComments_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles menuToolsGetApplicationComments.Click

        Dim m_parameters(0) As SqlClient.SqlParameter
        m_parameters(0) = New SqlClient.SqlParameter("@AdviserID", g_currentUserAdviserID)
        ' Runs the stored procedure for the current adviser. No result or failure is shown to the
        ' user here.
        m_dataUtil.executeSP("sp_ApplicationComment_DefaultComments", m_parameters, Nothing)

    End Sub


    Private Sub menuToolsGetTimingComments_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles menuToolsGetTimingComments.Click

        Dim m_parameters(0) As SqlClient.SqlParameter
        m_parameters(0) = New SqlClient.SqlParameter("@AdviserID", g_currentUserAdviserID)
        m_dataUtil.executeSP("sp_TimingComment_DefaultComments", m_parameters, Nothing)

    End Sub


    Private Sub menuToolsAdviserBitmap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuToolsAdviserBitmap.Click

        ' Opens the options dialog on its AdviserGraphics page.
        showOptions(frmOptions.Options.AdviserGraphics)

    End Sub


    Private Sub menuHelpSoilMate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuHelpSoilMate.Click

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' The path is relative; loadHelpFile resolves and opens it. The wait cursor covers the
        ' time the file takes to load.
        loadHelpFile("Help\Soilmate Help\SoilMate.pdf")
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub


    Private Sub menuHelpInformationLibrary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuHelpInformationLibrary.Click

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        loadHelpFile("Help\Info Library\Info Library.htm")
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

#End Region

#Region "menuReports"

    Private Sub menu_Reports_BatchRecommendation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_Reports_BatchRecommendation.Click, buttonBatchRecommendationPrint.Click

        'display batchrecommendation form
        Dim frmBRP As New frmBatchRecommendationPrint
        ' Modal dialog, disposed as soon as it closes.
        frmBRP.ShowDialog()
        frmBRP.Dispose()
        frmBRP = Nothing

    End Sub

    Private Sub menu_Reports_FertilizerSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_Reports_FertilizerSummary.Click

        ReportFertilizerSummary(-1, -1)

    End Sub

    Private Sub menu_Reports_PaddockPlan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_Reports_PaddockPlan.Click

        ReportPaddockPlan(-1)

    End Sub

#End Region

#Region "menuTools"

    Private Sub menu_Reports_RecommendationLabtestCount_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles menu_Reports_RecommendationLabtestCount.Click

        Dim frm As New form_RecommendationLabTestCount
        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing

    End Sub

    Private Sub menuToolsBackupRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuToolsBackupRestore.Click

        'windows may be open therefore close child windows
        If MessageBox.Show("Backup and Restore will close all open pages, do you wish to continue?", ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
            Return
        End If
        ' The check below relies on this call: once child windows are closed, OpenForms should
        ' hold only this main form.
        CloseChildWindows()

        'now handle all open windows
        If My.Application.OpenForms.Count <> 1 Then
            'abort
            MessageBox.Show("No all open pages were closed, please close open pages and try again." + Chr(13) + Chr(10) + "Unable to invoke Backup and Restore!", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        'ensure connections are closed
        System.Data.SqlClient.SqlConnection.ClearAllPools()
        Application.DoEvents()

        'determine if single user
        Dim CanRestore As Boolean = True
        ' Restore is disabled when either setting is "1". A missing key yields Nothing, which is
        ' not "1", so restore stays allowed.
        If ConfigurationManager.AppSettings("MultiUser") = "1" Or ConfigurationManager.AppSettings("DisableRestore") = "1" Then
            CanRestore = False
        End If

        Dim form As New form_BackupRestore(True, CanRestore, True)
        Dim ret As DialogResult = form.ShowDialog
        ' Abort ends the process at once with End. No Closing handler runs, so the theme is not
        ' saved on this path.
        If ret = Windows.Forms.DialogResult.Abort Then
            'for restore, the whole app needs to terminate
            End
        End If
        form.Dispose()

        'reload application
        initUI()

    End Sub


#End Region

    Private Sub menuHelpSoilMateUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuHelpSoilMateUpdate.Click
        ' Opens the product web page through ProcessStart.
        ProcessStart("http://www.soilvendor.example/products/soilmate/")
    End Sub

    Private Sub menuFileOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuToolsOptions.Click

        ' Opens the options dialog on its GraphColours page.
        showOptions(frmOptions.Options.GraphColours)

    End Sub


    Private Sub menu_ExportMergeExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_ExportMergeExport.Click

        'selected to display merge export screen
        Dim frmMSME As New frmSoilMateMergeExport
        frmMSME.ShowDialog()
        frmMSME.Dispose()
        frmMSME = Nothing

    End Sub

    Private Sub menu_ExportMergeImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_ExportMergeImport.Click

        'selected to display merge import screen
        Dim Merge As New Merge.MergeUtil
        ' The merge import runs with this form as owner.
        Merge.loadMergeImport(Me)

    End Sub

    Private Sub menu_ExportSoilMate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_ExportSoilMate.Click

        Dim frm As New frmSoilMateExport
        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing

    End Sub

    Private Sub menu_ExportOtherProducts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_ExportOtherProducts.Click

        ' Each import/export pair shares one helper, and the ExportImportTypes value chooses the
        ' direction.
        OtherBlendExportImport(frmOtherBlendExportImport.ExportImportTypes.Export)

    End Sub

    Private Sub menu_ImportOtherProducts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_ImportOtherProducts.Click

        OtherBlendExportImport(frmOtherBlendExportImport.ExportImportTypes.Import)

    End Sub

    Private Sub menu_ImportAdviserComments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_ImportAdviserComments.Click

        AdviserCommentExportImport(frmAdviserCommentExportImport.ExportImportTypes.Import)

    End Sub

    Private Sub menu_ExportAdviserComments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_ExportAdviserComments.Click

        AdviserCommentExportImport(frmAdviserCommentExportImport.ExportImportTypes.Export)

    End Sub

    Private Sub menu_ImportEvalModelParameter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_ImportEvalModelParameter.Click

        EvalModelParameterExportImport(frmEvaluationModelParameterExportImport.ExportImportTypes.Import)

    End Sub

    Private Sub menu_ExportEvalModelParameter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_ExportEvalModelParameter.Click

        EvalModelParameterExportImport(frmEvaluationModelParameterExportImport.ExportImportTypes.Export)

    End Sub

    Private Sub menu_ImportNASExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_ImportNASExport.Click

        NASImport.NASImportHelper.loadNASExport()

    End Sub

    Private Sub menu_ImportTradename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_ImportTradename.Click

        TradingnameImport()

    End Sub

    Private Sub menu_ExportTrendAnalysis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_ExportTrendAnalysis.Click

        TrendAnalysis.TrendAnalysisHelper.loadTrendAnalysis(Me)

    End Sub

    Private Sub menuToolsMainMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuToolsMainMenu.Click

        showMainMenu()

    End Sub

    Private Sub menuToolsDownloadBarcodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuToolsDownloadBarcodes.Click, buttonToolsDownloadBarcodes.Click

        Dim form As New frmDownloadBarcodes
        ' Shown modeless and not disposed here, so it stays in OpenForms while open. That makes
        ' the backup/restore and upload/download checks refuse to run.
        form.Show()

    End Sub

    Private Sub menuSOF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSOF.Click

        Dim form As New frmPreLogPO
        ' Also modeless, with the same effect on the open-window checks.
        form.Show()

    End Sub

    Private Sub menuSampleForms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The Tag holds the bare PDF file name, set by UpdateMenuSampleForms. The file is opened
        ' with its associated application, and any exception shows the message instead.
        Dim filename As String = CType(sender, DotNetBar.ButtonItem).Tag
        Try
            Process.Start(ApplicationPath() + filename)
        Catch ex As Exception
            MessageBox.Show("Unable to display Sample file " + filename + Chr(13) + Chr(10) + "Ensure Adobe Acrobat has been installed on your system.", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    Private Sub menuToolsUploadDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuToolsUploadDatabase.Click

        'windows may be open therefore close child windows
        If MessageBox.Show("Upload Database will close all open pages, do you wish to continue?", ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
            Return
        End If
        CloseChildWindows()

        'now handle all open windows
        If My.Application.OpenForms.Count <> 1 Then
            'abort
            MessageBox.Show("No all open pages were closed, please close open pages and try again." + Chr(13) + Chr(10) + "Unable to invoke Upload and Download!", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        'ensure connections are closed
        System.Data.SqlClient.SqlConnection.ClearAllPools()
        Application.DoEvents()

        ' The upload handler passes True and the download handler passes False; apart from that
        ' and the prompt text, the two handlers run the same sequence as backup/restore.
        Dim form As New form_UploadDownload(True)
        Dim ret As DialogResult = form.ShowDialog
        If ret = Windows.Forms.DialogResult.Abort Then
            'for restore, the whole app needs to terminate
            End
        End If
        form.Dispose()

        'reload application
        initUI()

    End Sub

    Private Sub menuToolsDownloadDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuToolsDownloadDatabase.Click

        'windows may be open therefore close child windows
        If MessageBox.Show("Download Database will close all open pages, do you wish to continue?", ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
            Return
        End If
        CloseChildWindows()

        'now handle all open windows
        If My.Application.OpenForms.Count <> 1 Then
            'abort
            MessageBox.Show("No all open pages were closed, please close open pages and try again." + Chr(13) + Chr(10) + "Unable to invoke Upload and Download!", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        'ensure connections are closed
        System.Data.SqlClient.SqlConnection.ClearAllPools()
        Application.DoEvents()

        Dim form As New form_UploadDownload(False)
        Dim ret As DialogResult = form.ShowDialog
        If ret = Windows.Forms.DialogResult.Abort Then
            'for restore, the whole app needs to terminate
            End
        End If
        form.Dispose()

        'reload application
        initUI()

    End Sub

#Region "utility"

    ''' <summary>
    ''' Called at load and after backup/restore, upload or download. It rebuilds everything that
    ''' depends on the licence and database. The tree filter and trees load inside
    ''' SuspendLayout/ResumeLayout, so the layout is recalculated once at the end instead of during
    ''' each change.
    ''' </summary>
    Private Sub initUI()

        ''show licence details in statusbar and check if licence has expired
        showLicence()
        Application.DoEvents()

        'update menu
        updateMenu()

        'update toolbar (group)
        createMenuToolbars()

        'update merge export facility
        AddMergeItems()

        Me.SuspendLayout()

        'must be above treeview load
        populateTreeFilter()

        'load explorer trees
        loadTreeViews()

        Me.ResumeLayout(True)

    End Sub

    Private Sub showLicence()

        ' The text uses DotNetBar markup (<b>, <font>), which the status bar label renders.
        Dim sLicence As String = "<b>Licensed to:</b> " + g_currentUserLicenceDetail.licenceAdviser.lastName + ", " + g_currentUserLicenceDetail.licenceAdviser.firstName + " <b>Expires:</b> "
        ' The difference is counted in whole days from today to the expiry date. For example,
        ' expiry 10 days ahead gives 10 and red text; expiry today gives 0, also red; expiry
        ' yesterday gives -1 and bold red; 30 or more days gives plain text.
        Dim lngDiff As Long = DateDiff(DateInterval.Day, Now.Date, g_currentUserLicenceDetail.licenceAdviser.dateValidTo)
        If lngDiff < 0 Then
            sLicence = sLicence + "<b><font color=""Red"">" + g_currentUserLicenceDetail.licenceAdviser.dateValidTo.ToShortDateString + "</font></b>"
        ElseIf lngDiff < 30 Then
            sLicence = sLicence + "<font color=""Red"">" + g_currentUserLicenceDetail.licenceAdviser.dateValidTo.ToShortDateString + "</font>"
        Else
            sLicence = sLicence + g_currentUserLicenceDetail.licenceAdviser.dateValidTo.ToShortDateString
        End If

        label_Licence.Text = sLicence
        label_User.Text = g_currentUserAdviserName
        ' The status bar lays out its items again to fit the new label widths.
        Me.mainStatusBar.RecalcLayout()

    End Sub

    Private Sub setTheme()

        ' With nothing stored, the defaults are Office2003 style and not theme-aware.
        setStyleThemeAware(GetSettingInteger(ApplicationTitle(), "System", "Style", DotNetBar.eDotNetBarStyle.Office2003), GetSettingBoolean(ApplicationTitle(), "System", "ThemeAware", False))

    End Sub


    ''' <summary>
    ''' Public so other forms can change the theme. The globals set here are what Closing saves, and
    ''' each bar is recalculated so it redraws in the new style.
    ''' </summary>
    Public Sub setStyleThemeAware(ByVal DotNetBarStyle As DotNetBar.eDotNetBarStyle, ByVal ThemeAware As Boolean)

        'set theme setting
        g_DotNetBarStyle = DotNetBarStyle
        g_ThemeAware = ThemeAware

        DotNetBarManagerMain.Style = DotNetBarStyle
        DotNetBarManagerMain.ThemeAware = ThemeAware

        For Each bar As DotNetBar.Bar In DotNetBarManagerMain.Bars
            bar.ThemeAware = ThemeAware
            bar.RecalcLayout()
        Next

    End Sub

    'Print function for lab labels
    Private Sub printLabLabel(ByVal sender As Object, ByVal e As System.EventArgs)

        ' sender.tag is late-bound. It holds the LabID that updateMenu put on the clicked lab
        ' button, and the report is built for that lab.
        Dim report As New rptLabLabel(sender.tag)
        report.Show()

    End Sub

    ''' <summary>
    ''' Runs on each initUI call. Visibility comes from g_ShowReferenceDataUpdate and the current
    ''' licence flags. The lab-label submenu is rebuilt from the database each time.
    ''' </summary>
    Private Sub updateMenu()

#Region "Tools"

        'Headquarter functionality
        menuToolsLiveUpdate.Visible = g_ShowReferenceDataUpdate
        menuToolsWebImport.Visible = g_ShowReferenceDataUpdate

        'RALTEVIA import
        menu_ImportEvalModelParameter.Visible = g_currentUserLicenceDetail.ShowRALTEVIA
        menu_ExportEvalModelParameter.Visible = g_currentUserLicenceDetail.ShowRALTEVIA
        menu_Reports_RecommendationLabtestCount.Visible = g_currentUserLicenceDetail.ShowRALTEVIA

#End Region

#Region "View"

        'list of lab labels
        menuToolsDownloadBarcodes.Visible = g_currentUserLicenceDetail.ShowSMEA
        buttonToolsDownloadBarcodes.Visible = g_currentUserLicenceDetail.ShowSMEA
        menuToolsSOF.Visible = g_currentUserLicenceDetail.ShowSMEA
        menuToolsSIF.Visible = g_currentUserLicenceDetail.ShowSMEA
        menu_LabLabel.Visible = g_currentUserLicenceDetail.ShowSMEA

        'need to create the lab label menu
        Dim linqContext As New Linq.SoilMate_LinqDataContext(g_connectionString)
        ' Only active labs are listed, sorted by name. Each becomes a button whose Tag is its
        ' LabID.
        Dim lstLabs = (From o As Linq.Ref_Lab In linqContext.Ref_Labs _
                       Where o.Active = True _
                       Order By o.LabName _
                       Select o.LabID, o.LabName).ToList()
        ' Cleared before refilling, so repeated initUI calls do not duplicate lab entries.
        menu_LabLabel.SubItems.Clear()
        For Each item In lstLabs
            Dim button As New DevComponents.DotNetBar.ButtonItem
            button.Text = item.LabName
            button.Tag = item.LabID
            AddHandler button.Click, AddressOf printLabLabel
            menu_LabLabel.SubItems.Add(button)
        Next

        menuSOF.Visible = g_currentUserLicenceDetail.ShowSMEA
#End Region

#Region "File"

        ' Without ShowSMEA the SOF and SIF menus were already hidden above, so their submenus are
        ' not built.
        If g_currentUserLicenceDetail.ShowSMEA Then
            UpdateMenuSampleForms(menuToolsSOF, "SOF")
            UpdateMenuSampleForms(menuToolsSIF, "SIF")
        End If

        'lab test import
        menuFileLabTestReload.Visible = g_currentUserLicenceDetail.ShowSMEA

        'trend analysis Export
        menu_ExportTrendAnalysis.Visible = g_currentUserLicenceDetail.ShowSMEA

        'NAS Export contains gps information
        menu_ImportNASExport.Visible = g_currentUserLicenceDetail.ShowSMEA

        ' Hidden in every case, whatever the licence.
        menu_ExportSoilMate.Visible = False


        'RALTEVIA Upload Database
        menuToolsUploadDatabase.Visible = g_currentUserLicenceDetail.ShowRALTEVIA
        ' Download is always hidden. Only upload depends on the RALTEVIA licence.
        menuToolsDownloadDatabase.Visible = False

#End Region

#Region "Help"

        'licence
        menuFileUpdateLicence.Enabled = Not g_currentUserLimitedAccess

        'main menu
        menuToolsMainMenu.Visible = g_currentUserLicenceDetail.ShowSMEA

#End Region

    End Sub

    ''' <summary>
    ''' Fills a submenu with the PDFs in the application folder whose names start with the prefix
    ''' and an underscore. For example, with Prefix "SOF", the file "SOF_Paddock.pdf" (15
    ''' characters) gives Substring(4, 15 - 3 - 5 = 7), which is "Paddock".
    ''' </summary>
    Private Sub UpdateMenuSampleForms(ByVal Menu As DotNetBar.ButtonItem, ByVal Prefix As String)

        Dim sampleFiles() As String = Directory.GetFiles(ApplicationPath(), Prefix + "_*.PDF")
        ' GetFiles returns an empty array when nothing matches. Length is then 0 and reads as
        ' False, so the menu is hidden.
        If sampleFiles IsNot Nothing AndAlso sampleFiles.Length Then
            ' All paths share one folder, so sorting the full paths orders the items by file name.
            Array.Sort(sampleFiles)
            Menu.SubItems.Clear()
            For Each file As String In sampleFiles
                ' A wildcard with a three-letter extension can also match longer extensions that
                ' start with it, such as ".pdfx". This case-insensitive check keeps only real .pdf
                ' files.
                If file.ToLower.EndsWith(".pdf") Then
                    Dim filename As String = Path.GetFileName(file)
                    Dim item = New DotNetBar.ButtonItem
                    Menu.SubItems.Add(item)
                    'ignore file name prefix
                    item.Text = filename.Substring(Prefix.Length + 1, filename.Length - Prefix.Length - 5)
                    item.Tag = filename
                    item.Icon = g_iconPDF
                    AddHandler item.Click, AddressOf menuSampleForms_Click
                End If
            Next

            ' The menu is only hidden here and never shown again, so its visibility otherwise
            ' comes from the ShowSMEA setting in updateMenu.
            If Menu.SubItems.Count = 0 Then
                Menu.Visible = False
            Else
                'ensure that at least one sample form is available
            End If
        Else
            Menu.Visible = False
        End If

    End Sub


#End Region

    Private Sub ChangeChildWindowState(ByVal state As System.Windows.Forms.FormWindowState)

        ' OpenForms includes this main form, which is skipped, and any modeless windows, which
        ' change state along with the MDI children.
        For Each form As System.Windows.Forms.Form In My.Application.OpenForms
            If form IsNot Me Then form.WindowState = state
        Next

    End Sub

End Class
