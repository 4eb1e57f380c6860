' Handles the main ribbon's clicks: Excel-based trend reports, modal export and import dialogs,
' reference-data maintenance, help, synchronisation tools and form start-up. Most handlers open a
' modal dialog and dispose of it once it closes, or pass an Export or Import flag to a shared
' helper. A separate Action tab shows the commands for the explorer tree and list.
' showRibbonAction and hideRibbonAction show and hide that tab, and use m_rbtLastSelected, which
' each tab's Select handler keeps current, to return to the tab the user had open. Both of them do
' nothing until m_bInit is set.
Imports System.Drawing
Imports System.Windows.Forms.DataVisualization.Charting
Imports C1.C1Excel
Imports C1.Win.C1Command
Imports System.Data.SqlClient
Imports SoilMate.Data
Imports SoilMate.TrendAnalysis


Partial Public Class form_MainRibbon_old
    Inherits C1.Win.C1Ribbon.C1RibbonForm

#Region " Menu "


#Region " Data "

    ''' <summary>
    ''' Checks whether Excel is installed by asking COM for its ProgID. If it is missing, the user
    ''' can still build the spreadsheet without charts. Button2 (No) is the default, so pressing
    ''' Enter cancels.
    ''' </summary>
    Private Sub rbbDataExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If System.Type.GetTypeFromProgID("Excel.Application") Is Nothing Then 'excel is NOT installed

            If MessageBox.Show("Microsoft Excel is not detected on this computer. It is required to plot the trend analysis charts." & vbCrLf & vbCrLf & "Continue to generate the spreadsheet without the charts?", ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        TrendAnalysis.TrendAnalysisHelper.loadTrendAnalysis(Me)

    End Sub


    ''' <summary>
    ''' Makes the same Excel check as the trend export, then builds the cotton petiole report
    ''' through the same helper class.
    ''' </summary>
    Private Sub rbbCottonPetiole_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If System.Type.GetTypeFromProgID("Excel.Application") Is Nothing Then 'excel is NOT installed

            If MessageBox.Show("Microsoft Excel is not detected on this computer. It is required to plot the trend analysis charts." & vbCrLf & vbCrLf & "Continue to generate the spreadsheet without the charts?", ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        TrendAnalysis.TrendAnalysisHelper.loadCottonPetiole(Me)

    End Sub
   
    ''' <summary>
    ''' Opens the export dialog modally. Nothing after ShowDialog runs until the dialog closes, so
    ''' disposing it at once is fine.
    ''' </summary>
    Private Sub rbbDataExportToAdviser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim frm As New frmSoilMateExport
        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing

    End Sub


    ''' <summary>
    ''' Export and import of other products share one helper. The enum value alone sets the
    ''' direction, and the same pattern repeats for adviser comments and evaluation model
    ''' parameters.
    ''' </summary>
    Private Sub rbbDataExportOtherProducts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        OtherBlendExportImport(frmOtherBlendExportImport.ExportImportTypes.Export)

    End Sub

    Private Sub rbbDataImportOtherProducts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        OtherBlendExportImport(frmOtherBlendExportImport.ExportImportTypes.Import)

    End Sub

    Private Sub rbbDataExportAdviserComments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        AdviserCommentExportImport(frmAdviserCommentExportImport.ExportImportTypes.Export)

    End Sub

    Private Sub rbbDataImportAdviserComments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        AdviserCommentExportImport(frmAdviserCommentExportImport.ExportImportTypes.Import)

    End Sub

    Private Sub rbbDataExportEvalModelParameter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        EvalModelParameterExportImport(frmEvaluationModelParameterExportImport.ExportImportTypes.Export)

    End Sub

    Private Sub rbbDataImportEvalModelParameter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        EvalModelParameterExportImport(frmEvaluationModelParameterExportImport.ExportImportTypes.Import)

    End Sub

    ''' <summary>
    ''' Calls a shared helper method directly, with no form instance or direction flag.
    ''' </summary>
    Private Sub rbbDataImportNasExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        NASImport.NASImportHelper.loadNASExport()
    End Sub


    Private Sub rbbDataImportTradingName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        TradingnameImport()

    End Sub

#End Region

#Region " References "

    ''' <summary>
    ''' Both reference-data buttons hand off to maintenance routines in the other parts of this
    ''' partial class.
    ''' </summary>
    Private Sub rbbProducts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        MaintainFertiliserProducts()

    End Sub

    Private Sub rbbSuppliers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        MaintainFertiliserSuppliers()

    End Sub


#End Region

#End Region

#Region " Others ... "

    ''' <summary>
    ''' Tells showRibbonAction where the request came from. Only Tree makes it rebuild the menu.
    ''' </summary>
    Private Enum MenuSources
        Tree
        List
    End Enum

    Public Enum SortSequences
        ASC
        DESC
    End Enum

    Public Enum TVListTypes
        Management = 1
        TradingNames = 2
    End Enum

    ''' <summary>
    ''' Holds the ID, text and position of one tree entry. Exists starts as False for each new item.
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

#End Region


#Region "Ribbon Actions"
    ''' <summary>
    ''' Each action button carries its PopupMenuItem in Tag. A button without a Tag is ignored.
    ''' CType throws if the Tag holds some other type.
    ''' </summary>
    Private Sub ribbonAction_ItemClick(sender As Object, e As System.EventArgs)

        Dim rb As C1.Win.C1Ribbon.RibbonButton = CType(sender, C1.Win.C1Ribbon.RibbonButton)

        If rb.Tag Is Nothing Then Exit Sub
        Dim rbbAction As PopupMenuItem = CType(DirectCast(rb, C1.Win.C1Ribbon.RibbonItem).Tag, PopupMenuItem)

        If Not (rbbAction Is Nothing) Then

            ' The wait cursor stays on only while the action runs.
            Cursor.Current = Cursors.WaitCursor
            rbbAction.ClickMenuItem()
            Cursor.Current = Cursors.Default

            ' Clears the explorer filter cache before refreshing, so the refreshed views don't
            ' show stale cached results after the action has changed data.
            m_explorerFilter.clearCache()
            refreshCurrentViews()

        End If

    End Sub


#End Region

    ''' <summary>
    ''' Shows the Action tab. It does nothing until the form has finished initialising.
    ''' </summary>
    Private Sub showRibbonAction(ByVal source As MenuSources)
        If Not m_bInit Then Exit Sub

        If source = MenuSources.Tree Then
            ' populateMenu builds its menu from m_rightClickTreeNode. The selected node is put
            ' there for a moment so the menu matches the selection, then the earlier right-click
            ' node is put back.
            Dim rightClickNode As DevComponents.AdvTree.Node = m_rightClickTreeNode
            m_rightClickTreeNode = tree_explorer.SelectedNode
            populateMenu(MenuSources.Tree)
            m_rightClickTreeNode = rightClickNode
        End If

        ' Remembers the current tab only when it isn't already the Action tab. Otherwise
        ' m_rbtLastSelected would point at the Action tab and hiding could never leave it.
        If ribMain.SelectedTab IsNot Me.rbtAction Then
            m_rbtLastSelected = ribMain.SelectedTab
            ribMain.SelectedTab = Me.rbtAction
            Me.rbtAction.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Hides the tab only when neither the tree nor the list has focus, so moving focus from one to
    ''' the other keeps the Action tab open.
    ''' </summary>
    Private Sub hideRibbonAction()
        If Not m_bInit Then Exit Sub
        If Not tree_explorer.Focused AndAlso Not list_Explorer.Focused Then
            ribMain.SelectedTab = m_rbtLastSelected
            Me.rbtAction.Visible = False
        End If
    End Sub

    Private Sub list_Explorer_Leave(sender As Object, e As System.EventArgs)
        hideRibbonAction()
    End Sub

    Private Sub navigation_Tree_Leave(sender As Object, e As System.EventArgs)
        hideRibbonAction()
    End Sub


#Region "Ribbon Tabs"
    ''' <summary>
    ''' Each tab's Select handler records itself, so hideRibbonAction restores the last normal tab
    ''' the user chose.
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

#End Region


    Private Sub rbUpdateRefData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        doLiveUpdate()

    End Sub

    ''' <summary>
    ''' The three pre-log buttons differ only in the AddMode value (1, 2 or 3). The list object
    ''' passes itself to executeAdd.
    ''' </summary>
    Private Sub rbnPreLog1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim oList As New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged)

        oList.AddMode = 1
        oList.executeAdd(oList)


    End Sub

    Private Sub rbnPreLog2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim oList As New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged)

        oList.AddMode = 2
        oList.executeAdd(oList)

    End Sub

    Private Sub rbnPreLog3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim oList As New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged)

        oList.AddMode = 3
        oList.executeAdd(oList)

    End Sub


    ''' <summary>
    ''' Opens a fixed web address through the shared ProcessStart helper.
    ''' </summary>
    Private Sub rbbHelpUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ProcessStart("http://www.soilproducts.example/products/soilmate/")

    End Sub

    Private Sub rbbHelpHelpTopics_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The help paths are relative, so they resolve against the process's current directory
        ' unless loadHelpFile changes them.
        Cursor.Current = Cursors.WaitCursor
        loadHelpFile("Help\Soilmate Help\SoilMate.pdf")
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub rbbHelpInformationLibrary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Cursor.Current = Cursors.WaitCursor
        loadHelpFile("Help\Info Library\Info Library.pdf")
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' The About form is made inline with no variable and is disposed of once its modal dialog
    ''' closes.
    ''' </summary>
    Private Sub rbbHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        With New frmAbout

            .ShowDialog()
            .Dispose()

        End With

    End Sub

    ''' <summary>
    ''' The dialog's owner is this form's Owner, not this form itself. The SST wizard below does the
    ''' same.
    ''' </summary>
    Private Sub rbbDorviRen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim frm As New form_DorvirenExportWizard

        frm.ShowDialog(Me.Owner)
        frm.Dispose()
        frm = Nothing

    End Sub

    Private Sub rbbSST_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim frm As New form_SSTExportWizard

        frm.ShowDialog(Me.Owner)
        frm.Dispose()
        frm = Nothing

    End Sub

    ''' <summary>
    ''' Resets the synchronisation times after the user confirms. The upload key is per adviser: the
    ''' adviser ID is added to the prefix, so ID 42 gives a key ending in "LastUpload42". The
    ''' download key is one shared key.
    ''' </summary>
    Private Sub rbbToolsResetCPClock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbbToolsResetCPClock.Click

        Dim l_sSetting As String = ""

        If MsgBox("Ok to reset CornerPost synchronisation clock?", CType(MsgBoxStyle.Question + MsgBoxStyle.YesNo, MsgBoxStyle), "CornerPost") = MsgBoxResult.Yes Then

            l_sSetting = "CornerPost_LastUpload" & g_currentUserLicenceDetail.licenceAdviser.adviserID.ToString

            Try
                ' Both times are set to 1 January 1970. CStr formats the date in the current
                ' culture. A failed save is reported to the user and not rethrown, and if the
                ' first save throws, the second is skipped.
                SaveSetting(ApplicationTitle, "System", l_sSetting, CStr(CDate("01-Jan-1970")))
                SaveSetting(ApplicationTitle, "System", "CornerPost_LastDownload", CStr(CDate("01-Jan-1970")))

            Catch ex As Exception
                MessageBox.Show("The CornerPost synchronisation clock could not be reset." & vbCrLf & vbCrLf & ex.Message, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Opens the central-database download dialog modally and disposes of it afterwards.
    ''' </summary>
    Private Sub rbbToolsSync_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbbToolsSync.Click

        Dim frm As New frmDownloadFromCentralDB

        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing

    End Sub

    Private Sub form_MainRibbon_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Sets the wait cursor on the form itself, not Cursor.Current, so it holds across the
        ' DoEvents call below.
        Me.Cursor = Cursors.WaitCursor

        WriteLog("=====================================================================================================")
        WriteLog("SoilMate Starting")

        ' Icons are filled before they are initialised, and both happen before initUI.
        populateIcons()
        initIcons()

        list_Explorer.View = View.Details
        list_Explorer.FullRowSelect = True
        ' HideSelection = False keeps the selected row highlighted after the list loses focus, for
        ' example while the ribbon is in use.
        list_Explorer.HideSelection = False

        ' Lets pending window messages, such as painting, run before the longer initUI call.
        Application.DoEvents()

        initUI()


        ribMain.Visible = False


        Me.Cursor = Cursors.Default

    End Sub


    Private Sub rbbHomeModifyUploadOrders_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbbHomeModifyUploadOrders.Click


    End Sub
End Class
