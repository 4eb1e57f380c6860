Imports System.IO
Imports C1.Win.C1Ribbon
Imports SoilMate.Data

Partial Public Class form_MainRibbon
    Inherits C1.Win.C1Ribbon.C1RibbonForm

#Region "Variables"

    ''' <summary>
    ''' Plain holder for a tree entry's ID, display text and position. Exists starts False on every
    ''' new instance, so a caller must set it explicitly to mark a match.
    ''' </summary>
    Private Class TreeItem
        Public ID As Long
        Public Text As String
        Public Index As Integer
        Public Exists As Boolean = False

        Public Sub New(ByVal ID As Long, ByVal Text As String, ByVal Index As Integer)
            Me.ID = ID
            Me.Text = Text
            Me.Index = Index
        End Sub
    End Class

    ''' <summary>
    ''' The explicit values 0 and 1 let the order be stored or compared as an integer.
    ''' m_sortSequence starts at ASC.
    ''' </summary>
    Public Enum SortSequences
        ASC = 0
        DESC = 1
    End Enum

#End Region

#Region "Tools Menu"

#Region "Maps"

#Region "Select Bitmap"
    ''' <summary>
    ''' Resets a bitmap ribbon item by copying the images and tooltip from
    ''' m_rbbReportsDealerBitmapNone. That button is created with no images, so the item is left
    ''' blank rather than holding a stale picture.
    ''' </summary>
    Private Sub clearAdviserBitmap(ByVal rbbDealerBitmap As C1.Win.C1Ribbon.RibbonItem)
        With rbbDealerBitmap
            .LargeImage = m_rbbReportsDealerBitmapNone.LargeImage
            .SmallImage = m_rbbReportsDealerBitmapNone.SmallImage
            .ToolTip = m_rbbReportsDealerBitmapNone.ToolTip
        End With
    End Sub

    ''' <summary>
    ''' The Clear button sits inside the bitmap button it clears, so its Parent is the item to
    ''' reset. The stored file for slot 1 is then deleted, so the blank image persists after a
    ''' reload.
    ''' </summary>
    Private Sub rbbReportsDealerBitmap1Clear_Click(sender As System.Object, e As System.EventArgs) Handles rbbReportsDealerBitmap1Clear.Click
        clearAdviserBitmap(CType(sender, C1.Win.C1Ribbon.RibbonButton).Parent)
        Dim sOldFilename As String = getAdviserBitmapFilename(1)
        DataUtil.DeleteFile(sOldFilename)
    End Sub

    Private Sub rbbReportsDealerBitmap2Clear_Click(sender As System.Object, e As System.EventArgs) Handles rbbReportsDealerBitmap2Clear.Click
        clearAdviserBitmap(CType(sender, C1.Win.C1Ribbon.RibbonButton).Parent)
        Dim sOldFilename As String = getAdviserBitmapFilename(2)
        DataUtil.DeleteFile(sOldFilename)
    End Sub

    Private Sub rbbReportsDealerBitmap3Clear_Click(sender As System.Object, e As System.EventArgs) Handles rbbReportsDealerBitmap3Clear.Click
        clearAdviserBitmap(CType(sender, C1.Win.C1Ribbon.RibbonButton).Parent)
        Dim sOldFilename As String = getAdviserBitmapFilename(3)
        DataUtil.DeleteFile(sOldFilename)
    End Sub

    ''' <summary>
    ''' Asks for a .bmp, checks that it decodes, and remembers its folder. It then replaces the
    ''' stored bitmap for slot nIndex (1 to 3) and reloads that slot.
    ''' </summary>
    Private Sub selectAdviserBitmap(ByVal nIndex As Integer)
        Dim pFileDialog As New OpenFileDialog
        Dim dlgResult As System.Windows.Forms.DialogResult
        Dim sFile As String

        With pFileDialog
            .Multiselect = False
            .AddExtension = True
            .CheckFileExists = True
            .CheckPathExists = True
            .DefaultExt = ".bmp"
            .Filter = "Bitmap files (*.bmp)|*.bmp"
            .FilterIndex = 1
            ' The last folder used is remembered per primary enterprise, e.g. enterprise 7 reads
            ' the setting "AdviserBitmapPath7". The user's Documents folder is the fallback.
            .InitialDirectory = GetSetting(ApplicationTitle, "System", "AdviserBitmapPath" & g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID, System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal))
            .FileName = ""
            .RestoreDirectory = True
            .ShowReadOnly = False
            .ShowHelp = False
            .Title = "Adviser Bitmap File Selection"

            dlgResult = .ShowDialog()
            sFile = .FileName
            ' The dialog is disposed inside the With block, so FileName is copied to sFile first.
            .Dispose()
        End With

        If dlgResult = System.Windows.Forms.DialogResult.OK Then
            Dim sOldFile As String

            Try
                ' The bitmap is opened only to prove the file decodes as an image. It is disposed
                ' at once so the source file is not held open during the copy below.
                Dim v As New System.Drawing.Bitmap(sFile)
                v.Dispose()
            Catch ex As Exception
                MsgBox("Invalid bitmap file - " & ex.Message, MsgBoxStyle.Exclamation)
                Exit Sub
            End Try

            ' Only the folder is saved, not the file, so the next dialog opens in the same place.
            SaveSetting(ApplicationTitle, "System", "AdviserBitmapPath" & g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID, System.IO.Path.GetDirectoryName(sFile))

            ' The destination is the slot's existing bitmap path. The new file is copied to the
            ' same name after the old one is deleted.
            sOldFile = getAdviserBitmapFilename(nIndex)

            ' Slots are numbered from 1 but the group's Items are zero-based, so slot 3 clears
            ' Items(2).
            Call clearAdviserBitmap(CType(rbgAdviserGraphics.Items(nIndex - 1), C1.Win.C1Ribbon.RibbonItem))

            ' The collection runs between releasing the item's images and deleting the file. Keep
            ' this order if the steps are moved.
            GC.Collect()
            DataUtil.DeleteFile(sOldFile)

            Try
                ' File.Copy is called without overwrite, so it throws if the old file still
                ' exists. The catch then reports the failure, and the slot is still reloaded.
                System.IO.File.Copy(sFile, sOldFile)
            Catch ex As Exception
                MsgBox("Unable to copy adviser bitmap file." & vbCrLf & "Error: " & ex.Message, MsgBoxStyle.Exclamation)
            End Try

            loadAdviserBitmaps(nIndex)
        End If
    End Sub

    Private Sub rbbReportsDealerBitmap1_Click(sender As System.Object, e As System.EventArgs) Handles rbbReportsDealerBitmap1.Click
        selectAdviserBitmap(1)
    End Sub

    Private Sub rbbReportsDealerBitmap2_Click(sender As System.Object, e As System.EventArgs) Handles rbbReportsDealerBitmap2.Click
        selectAdviserBitmap(2)
    End Sub

    Private Sub rbbReportsDealerBitmap3_Click(sender As System.Object, e As System.EventArgs) Handles rbbReportsDealerBitmap3.Click
        selectAdviserBitmap(3)
    End Sub

#End Region

#End Region

#Region "Reports"
    ''' <summary>
    ''' A form shown with ShowDialog is not disposed when it closes, so each modal form here is
    ''' disposed explicitly after it returns.
    ''' </summary>
    Private Sub rbbReportsPrintBatchRecommendation_Click(sender As System.Object, e As System.EventArgs) Handles rbbReportsPrintBatchRecommendation.Click
        With New frmBatchRecommendationPrint
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub rbbReportsFertilizerSummary_Click(sender As System.Object, e As System.EventArgs) Handles rbbReportsFertilizerSummary.Click
        modReportUtils.ReportFertilizerSummary(-1, -1)
    End Sub

    Private Sub rbbReportsPaddockPlan_Click(sender As System.Object, e As System.EventArgs) Handles rbbReportsPaddockPlan.Click
        modReportUtils.ReportPaddockPlan(-1)
    End Sub

    Private Sub rbbReportsRecommendationLabTestCount_Click(sender As System.Object, e As System.EventArgs) Handles rbbReportsRecommendationLabTestCount.Click
        With New form_RecommendationLabTestCount
            .ShowDialog()
            .Dispose()
        End With
    End Sub
#End Region

#Region "Data Tab"

    Private Sub rbbDataMergeExport_Click(sender As System.Object, e As System.EventArgs)
        With New frmSoilMateMergeExport
            .ShowDialog()
            .Dispose()
        End With

    End Sub

    Private Sub rbbDataMergeImport_Click(sender As System.Object, e As System.EventArgs)
        With New SoilMate.Merge.MergeUtil
            .loadMergeImport(Me)

        End With
    End Sub

    Private Sub rbbDataExportToExcel_Click(sender As System.Object, e As System.EventArgs) Handles rbbDataExportToExcel.Click
        ' When no Excel type can be found, the user chooses whether to go on without charts. The
        ' default button is No, so pressing Enter cancels the export.
        If GetTypeFromProgID("Excel.Application") Is Nothing Then
            If MessageBox.Show("Microsoft Excel is not detected on this computer. It is required to plot the trend analysis charts." & vbCrLf & vbCrLf & _
                               "Continue to generate the spreadsheet without the charts?", _
                               ApplicationTitle, _
                               MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Exclamation, _
                               MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If
        TrendAnalysis.TrendAnalysisHelper.loadTrendAnalysis(Me)
    End Sub

    ''' <summary>
    ''' Same Excel check as the trend export, but it continues to the cotton petiole load instead.
    ''' </summary>
    Private Sub rbbCottonPetiole_Click(sender As System.Object, e As System.EventArgs) Handles rbbCottonPetiole.Click
        If GetTypeFromProgID("Excel.Application") Is Nothing Then
            If MessageBox.Show("Microsoft Excel is not detected on this computer. It is required to plot the trend analysis charts." & vbCrLf & vbCrLf & _
                               "Continue to generate the spreadsheet without the charts?", _
                               ApplicationTitle, _
                               MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Exclamation, _
                               MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If
        TrendAnalysis.TrendAnalysisHelper.loadCottonPetiole(Me)
    End Sub

    Private Sub rbbDataExportToAdviser_Click(sender As System.Object, e As System.EventArgs)
        With New frmSoilMateExport
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub rbbDataExportOtherProducts_Click(sender As System.Object, e As System.EventArgs)
        OtherBlendExportImport(frmOtherBlendExportImport.ExportImportTypes.Export)
    End Sub

    Private Sub rbbDataImportOtherProducts_Click(sender As System.Object, e As System.EventArgs)
        OtherBlendExportImport(frmOtherBlendExportImport.ExportImportTypes.Import)
    End Sub

    Private Sub rbbDataExportAdviserComments_Click(sender As System.Object, e As System.EventArgs)
        AdviserCommentExportImport(frmAdviserCommentExportImport.ExportImportTypes.Export)
    End Sub

    Private Sub rbbDataImportAdviserComments_Click(sender As System.Object, e As System.EventArgs)
        AdviserCommentExportImport(frmAdviserCommentExportImport.ExportImportTypes.Import)
    End Sub

    Private Sub rbbDataExportEvalModelParameter_Click(sender As System.Object, e As System.EventArgs)
        EvalModelParameterExportImport(frmEvaluationModelParameterExportImport.ExportImportTypes.Export)
    End Sub

    Private Sub rbbDataImportEvalModelParameter_Click(sender As Object, e As EventArgs)
        EvalModelParameterExportImport(frmEvaluationModelParameterExportImport.ExportImportTypes.Import)
    End Sub

    Private Sub rbbDataImportNasExport_Click(sender As System.Object, e As System.EventArgs)
        NASImport.NASImportHelper.loadNASExport()
    End Sub

    Private Sub rbbDataImportTradingName_Click(sender As System.Object, e As System.EventArgs)
        TradingnameImport()
    End Sub

#End Region

#Region "Format Tab"

    Private Sub rbbProducts_Click(sender As System.Object, e As System.EventArgs)
        MaintainFertiliserProducts()
    End Sub

    Private Sub rbbSuppliers_Click(sender As System.Object, e As System.EventArgs)
        MaintainFertiliserSuppliers()
    End Sub

#End Region

#Region "Action"

    ''' <summary>
    ''' Each action-tab button carries a PopupMenuItem in its Tag. A button with no Tag does
    ''' nothing, and a Tag of another type makes CType throw.
    ''' </summary>
    Private Sub ribbonAction_ItemClick(sender As Object, e As EventArgs)
        Dim ribButton As RibbonButton = CType(sender, RibbonButton)

        If ribButton.Tag Is Nothing Then
            Exit Sub
        End If

        Dim menuItem As PopupMenuItem = CType(ribButton.Tag, PopupMenuItem)
        If menuItem IsNot Nothing Then
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            menuItem.ClickMenuItem()
            System.Windows.Forms.Cursor.Current = Cursors.Default

            ' After the action runs, the filter cache is dropped before the refresh. Otherwise the
            ' views would be rebuilt from cached data that predates the action.
            m_explorerFilter.clearCache()
            refreshCurrentViews()
        End If
    End Sub
#End Region

#Region "Action Ribbon Tabs"

    Private Enum MenuSources
        Tree = 0
        List = 1
    End Enum

    ''' <summary>
    ''' Switches the ribbon to the Action tab for the tree or list. Calls before initUI finishes are
    ''' ignored because m_bInit is still False then.
    ''' </summary>
    Private Sub showRibbonAction(ByVal source As MenuSources)
        If m_bInit = False Then
            Exit Sub
        End If

        If source = MenuSources.Tree Then
            ' m_rightClickTreeNode is set to the selected node only while populateMenu builds the
            ' tree menu, then restored. A later right-click menu still sees its own node.
            Dim selectedNode As DevComponents.AdvTree.Node = m_rightClickTreeNode
            m_rightClickTreeNode = tree_explorer.SelectedNode
            populateMenu(MenuSources.Tree)
            m_rightClickTreeNode = selectedNode
        End If

        ' The previous tab is saved only when switching in. Repeated calls therefore never record
        ' the Action tab as the tab to return to.
        If Not ribMain.SelectedTab Is rbtAction Then
            m_rbtLastSelected = ribMain.SelectedTab
            ribMain.SelectedTab = rbtAction
            rbtAction.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Leaves the Action tab only when neither the tree nor the list has focus, so moving focus
    ''' between them keeps it open.
    ''' </summary>
    Private Sub hideRibbonAction()
        If m_bInit = False Then
            Exit Sub
        End If

        If tree_explorer.Focused = False AndAlso list_Explorer.Focused = False Then
            ' Returns to the tab recorded by showRibbonAction or by the tab Select handlers below.
            ribMain.SelectedTab = m_rbtLastSelected
            rbtAction.Visible = False
        End If
    End Sub
#End Region

    Private Sub list_Explorer_Leave(sender As Object, e As System.EventArgs)
        hideRibbonAction()
    End Sub

    Private Sub navigation_Tree_Leave(sender As Object, e As System.EventArgs)
        hideRibbonAction()
    End Sub

    ''' <summary>
    ''' Each tab's Select handler records itself, so hideRibbonAction returns to the tab the user
    ''' last picked.
    ''' </summary>
    Private Sub rbtHome_Select(sender As Object, e As System.EventArgs)
        m_rbtLastSelected = rbtHome
    End Sub

    Private Sub rbtView_Select(sender As Object, e As System.EventArgs)
        m_rbtLastSelected = rbtView
    End Sub

    Private Sub rbtFormat_Select(sender As Object, e As System.EventArgs)
        m_rbtLastSelected = rbtFormat
    End Sub

    Private Sub rbtTools_Select(sender As Object, e As System.EventArgs)
        m_rbtLastSelected = rbtTools
    End Sub

    Private Sub rbtReport_Select(sender As Object, e As System.EventArgs)
        m_rbtLastSelected = rbtReport
    End Sub

    Private Sub rbtData_Select(sender As Object, e As System.EventArgs)
        m_rbtLastSelected = rbtData
    End Sub

    Private Sub rbUpdateRefData_Click(sender As System.Object, e As System.EventArgs)
        doLiveUpdate()
    End Sub

    ''' <summary>
    ''' The three pre-log buttons differ only in AddMode: single depth over many paddocks, many
    ''' depths in one paddock, or single depth over many farms.
    ''' </summary>
    Private Sub rbnPreLog1_Click(sender As System.Object, e As System.EventArgs)
        Dim labPreLogged As New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged)
        labPreLogged.AddMode = LabTestPrelogged.PreLogAddMode.SingleDepthMultiPaddock
        labPreLogged.executeAdd(labPreLogged, 0, Nothing)
    End Sub

    Private Sub rbnPreLog2_Click(sender As System.Object, e As System.EventArgs)
        Dim labPreLogged As New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged)
        labPreLogged.AddMode = LabTestPrelogged.PreLogAddMode.MultiDepthSinglePaddock
        labPreLogged.executeAdd(labPreLogged, 0, Nothing)
    End Sub

    Private Sub rbnPreLog3_Click(sender As System.Object, e As System.EventArgs)
        Dim labPreLogged As New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged)
        labPreLogged.AddMode = LabTestPrelogged.PreLogAddMode.SingleDepthMultiFarm
        labPreLogged.executeAdd(labPreLogged, 0, Nothing)
    End Sub

#End Region

#Region "Help"

    Private Sub rbbHelpUpdate_Click(sender As System.Object, e As System.EventArgs) Handles rbbHelpUpdate.Click
        ProcessStart("http://www.vendor.example/products/soilmate/")

    End Sub

    Private Sub rbbHelpHelpTopics_Click(sender As System.Object, e As System.EventArgs) Handles rbbHelpHelpTopics.Click
        ' The wait cursor covers loading the help file from a path relative to the application.
        Cursor.Current = Cursors.WaitCursor

        Call loadHelpFile("Help\Soilmate Help\SoilMate.pdf")

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub rbbHelpInformationLibrary_Click(sender As System.Object, e As System.EventArgs) Handles rbbHelpInformationLibrary.Click
        ProcessStart("http://vendor.example/help-desk/soilmate/information-library/")
    End Sub

    Private Sub rbbHelpAbout_Click(sender As System.Object, e As System.EventArgs) Handles rbbHelpAbout.Click
        With New frmAbout
            .ShowDialog()
            .Dispose()
        End With
    End Sub

#End Region
#Region "DorviRen"
    ''' <summary>
    ''' Passes this form's Owner, not this form, as the owner of the wizard dialog.
    ''' </summary>
    Private Sub rbbDorviRen_Click(sender As Object, e As EventArgs) Handles rbbDorviRen.Click

        With New form_DorvirenExportWizard
            .ShowDialog(Me.Owner)
            .Dispose()
        End With


    End Sub
#End Region
#Region "SST"
    Private Sub rbbSST_Click(sender As System.Object, e As System.EventArgs)

        With New form_SSTExportWizard
            .ShowDialog(Me.Owner)
            .Dispose()
        End With


    End Sub
#End Region

#Region "Tools - CornerPost"
    ''' <summary>
    ''' Only after the user confirms are both stored sync times set back to 1 Jan 1970. The upload
    ''' key is per adviser, e.g. adviser 12 gives "CornerPost_LastUpload12", while the download key
    ''' is shared.
    ''' </summary>
    Private Sub rbbToolsResetCPClock_Click(sender As System.Object, e As System.EventArgs) Handles rbbToolsResetCPClock.Click
        If MsgBox("Ok to reset CornerPost synchronisation clock?", _
                  vbQuestion + vbYesNo, _
                  "CornerPost") = vbYes Then
            Dim sKey As String = ""

            sKey = "CornerPost_LastUpload" & g_currentUserLicenceDetail.licenceAdviser.adviserID.ToString

            Try
                SaveSetting(ApplicationTitle, "System", sKey, CDate("01-Jan-1970"))
                SaveSetting(ApplicationTitle, "System", "CornerPost_LastDownload", CDate("01-Jan-1970"))

            Catch ex As Exception
                MsgBox("The CornerPost synchronisation clock could not be reset." & vbCrLf & vbCrLf & ex.Message, vbExclamation, "CornerPost")
            End Try
        End If
    End Sub

    Private Sub rbbToolsSync_Click(sender As System.Object, e As System.EventArgs) Handles rbbToolsSync.Click
        With New frmDownloadFromCentralDB
            .ShowDialog()
            .Dispose()
        End With
    End Sub
#End Region

#Region "form"

    ''' <summary>
    ''' Sets g_frmMainRibbon and loads the icons before initUI, then creates the workflow form as an
    ''' MDI child.
    ''' </summary>
    Private Sub form_MainRibbon_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        WriteLog("=====================================================================================================")
        WriteLog("SoilMate Starting")

        g_frmMainRibbon = Me

        loadSplash()


        populateIcons()
        initIcons()


        With list_Explorer
            .View = View.Details
            .FullRowSelect = True
            ' HideSelection False keeps the list's selected row highlighted after focus leaves it,
            ' for example while the Action tab is used.
            .HideSelection = False
        End With

        Application.DoEvents()
        initUI()

        ' The form must be an MDI container before any child's MdiParent is set to it; WinForms
        ' throws otherwise.
        Me.IsMdiContainer = True

        ' The workflow form is kept in g_frmWorkFlow, which CloseChildWindows leaves open.
        g_frmWorkFlow = New frmWorkflow()
        g_frmWorkFlow.MdiParent = Me
        g_frmWorkFlow.Show()

        ' The last assignment leaves the window maximized.
        Me.WindowState = FormWindowState.Maximized
        Me.WindowState = FormWindowState.Normal
        Me.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub form_MainRibbon_MdiChildActivate(sender As Object, e As EventArgs) Handles Me.MdiChildActivate
        Try
            Dim childForm As Form

            ' ActiveMdiChild is Nothing when no child remains active, e.g. after the last one
            ' closes, so the Activate call is guarded.
            childForm = Me.ActiveMdiChild

            If childForm IsNot Nothing Then
                Call childForm.Activate()
            End If

            refreshMDIList()
        Catch ex As Exception
            MsgBox("Error " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Brings every MDI child except the workflow form to the front, matching its Name without
    ''' regard to case.
    ''' </summary>
    Public Sub closeMDIChild(ByVal pText As String)

        For Each frm As Form In MdiChildren
            If frm.Name.ToLower <> "frmworkflow" Then
                frm.BringToFront()
            End If
        Next

    End Sub

    Private Sub clickTSItem(sender As Object, e As EventArgs)
        Dim frmc As Form
        ' sender.tag is read late-bound. Only the first child whose Name equals the tag is
        ' maximized and shown, and no match does nothing.
        frmc = (From frm In Me.MdiChildren Where frm.Name = sender.tag).FirstOrDefault
        If frmc IsNot Nothing Then
            frmc.WindowState = FormWindowState.Maximized
            frmc.Show()

        End If

    End Sub

    Private Sub refreshMDIList()
    End Sub

#End Region
#Region "Support"
    Private Sub rbbSupport_Click(sender As System.Object, e As System.EventArgs) Handles rbbSupport.Click

        Dim result As MsgBoxResult = MsgBox("This will launch the HelpDesk Support Application.  Do wish to proceed?",
                                            MsgBoxStyle.Question + MsgBoxStyle.YesNo,
                                            "HelpDesk Support Application")

        If result = MsgBoxResult.Yes Then
            ' CodeBase is a file URI, so Uri.LocalPath turns it into a normal folder path before
            ' the file name is added.
            Dim appPath As String = System.IO.Path.GetDirectoryName(New Uri(System.Reflection.Assembly.GetExecutingAssembly().CodeBase).LocalPath)

            ' The support program is downloaded and written only when it is not already in the
            ' application folder.
            If File.Exists(appPath + "\daltarexqs.exe") Then
            Else
                Using webClient As New System.Net.WebClient()
                    Dim fileinbytes As Byte()
                    fileinbytes = webClient.DownloadData("http://downloads.vendor.example/daltarexqs.exe")
                    File.WriteAllBytes(appPath + "\daltarexqs.exe", fileinbytes)
                End Using
            End If

            Dim supportProcess As Process = New Process()

            Try
                Dim info As ProcessStartInfo = New ProcessStartInfo()
                info.WorkingDirectory = appPath
                info.FileName = "daltarexqs.exe"
                info.WindowStyle = ProcessWindowStyle.Normal
                ' The "runas" verb asks Windows to start the program elevated. It takes effect
                ' only through the shell, hence UseShellExecute = True.
                info.Verb = "runas"
                info.UseShellExecute = True
                supportProcess.StartInfo = info
                supportProcess.Start()

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Error")
            Finally
                ' Disposing the Process object releases its handle but does not stop the program
                ' it started.
                If Not supportProcess Is Nothing Then
                    supportProcess.Dispose()
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Starts the support program from a fixed temp path if the file is there, otherwise tells the
    ''' user it is missing.
    ''' </summary>
    Private Sub Downloaded()

        If File.Exists("C:\Temp\daltarexqs.exe") Then
            Dim cmdsi As ProcessStartInfo = New ProcessStartInfo()
            cmdsi.FileName = "C:\Temp\daltarexqs.exe"
            Dim cmd As Process = New Process()
            cmd.StartInfo = cmdsi
            cmd.Start()
        Else
            MsgBox("Support application does not exist.", MsgBoxStyle.Information, "Open")

        End If

    End Sub

    ''' <summary>
    ''' Walks the open shell windows and returns the first one whose locationurl equals the chat
    ''' client address, or Nothing when none matches.
    ''' </summary>
    Public Function IEWindowFromTitle(ByVal sTitle As String) As SHDocVw.InternetExplorer
        Dim _shellWindows As New SHDocVw.ShellWindows
        Dim window As Object
        Dim result As SHDocVw.InternetExplorer = Nothing
        For Each window In _shellWindows

            If CStr(window.locationurl) = "http://www.vendor.example/webim/client.php" Then
                result = window
                Exit For
            End If
        Next
        Return result

    End Function
#End Region
#Region "Online Help"
    ''' <summary>
    ''' Reuses an open chat window if one is found, otherwise opens a new 570 by 470 browser window
    ''' without an address bar on the chat client page.
    ''' </summary>
    Private Sub rbbOnline_Click(sender As System.Object, e As System.EventArgs) Handles rbbOnline.Click
        Dim ie As SHDocVw.InternetExplorer = New SHDocVw.InternetExplorer()
        ie = IEWindowFromTitle("onlinehelp_sm")
        If ie Is Nothing Then
            ' Navigate2 takes its arguments by reference as Object, so the URL and the empty
            ' options are held in Object variables.
            Dim zero As Object = 0
            Dim newurl As Object = "http://www.vendor.example/webim/client.php"
            ie = New SHDocVw.InternetExplorer()
            ie.Visible = True
            ie.Width = 570
            ie.Height = 470
            ie.AddressBar = False
            ie.Navigate2(newurl, zero, zero, zero, zero)
        Else
            ie.Visible = True
        End If

        ' Blocks the calling thread for five seconds before the window reference is released.
        Threading.Thread.Sleep(5000)
        ie = Nothing
    End Sub
#End Region
End Class
