' Sets up the main ribbon form: it shows the licence in the status bar, shows or hides ribbon
' items from licence flags and app settings, and builds the sample-form menus from PDF files. It
' also uploads recent purchase orders and minimises or closes child windows. initUI drives the
' startup order: licence text, then menus and merge items, then the tree views inside a suspended
' layout. These steps share g_currentUserLicenceDetail, g_currentUserLimitedAccess and
' modMain.g_connectionString, and m_bInit is True only after every step has run.
Imports System.Data.OleDb
Imports ActiveReports3
Imports DevComponents.DotNetBar
Imports SoilMate.Data
Imports C1.Zip
Imports C1.C1Excel
Imports C1.Win.C1InputPanel
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports C1.Win.C1Command
Imports Microsoft.Office.Interop
Imports SoilMate.Util
Imports System.IO
Imports System.Configuration

Partial Public Class form_MainRibbon
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    ''' <summary>
    ''' Any exception stops the whole loop, so later POs are not tried, and the status shows the
    ''' error instead of "Done.".
    ''' </summary>
    Private Sub uploadPOs()
        'App to upload POs to custom method on adviser web
        Try
            label_Status.Text = "Checking POs to upload to CornerPost...."
            Dim oSMS As New SoilMate.SoilMateService.SoilMateService

            Dim lstExistingPOsOnWeb As New List(Of String)
            Dim lstPOs As New List(Of String)
            ' The PO numbers the web already holds for this adviser's email decide which local POs
            ' are skipped below.
            lstExistingPOsOnWeb = oSMS.getExistingPOs(g_currentUserLicenceDetail.licenceAdviser.email).ToList

            Dim oSM As New SoilMate.Linq.SoilMate_LinqDataContext(modMain.g_connectionString)
            If Not lstExistingPOsOnWeb Is Nothing Then
                If lstExistingPOsOnWeb.Count > 0 Then
                    ' Keeps distinct PO numbers from prelogged tests created in the last 90 days
                    ' that the web does not hold; for example, if the web has A1 and local recent
                    ' rows have A1, A1 and B2, only B2 is uploaded.
                    lstPOs = (From x In oSM.LabTestPreloggeds _
                    Where _
                    Not lstExistingPOsOnWeb.Contains(x.PurchaseOrderNo) _
                    And _
                    x.DateCreated >= DateAdd(DateInterval.Day, -90, Now)
                    Select x.PurchaseOrderNo).Distinct.ToList
                Else
                    ' With no existing web POs, every distinct PO from the last 90 days is
                    ' uploaded.
                    lstPOs = (From x In oSM.LabTestPreloggeds _
                    Where _
                    x.DateCreated >= DateAdd(DateInterval.Day, -90, Now)
                    Select x.PurchaseOrderNo).Distinct.ToList
                End If
            Else
                lstPOs = (From x In oSM.LabTestPreloggeds _
                Where _
                x.DateCreated >= DateAdd(DateInterval.Day, -90, Now)
                Select x.PurchaseOrderNo).Distinct.ToList
            End If


            Dim oltp As New LabTest.LabTestPreloggedUtil
            For Each PO As String In lstPOs
                'upload preloggdd for each PO
                label_Status.Text = "Attempting to upload PO " & PO & " to CornerPost...."
                ' Several prelogged rows can share one PO number, and only the ID of the first row
                ' returned is loaded and uploaded for it.
                Dim lngID As Integer = (From x In oSM.LabTestPreloggeds
                Where
                x.PurchaseOrderNo = PO _
                Select x.LabTestPreloggedID).FirstOrDefault


                ' The web PO is created only when the record loads in edit mode; a failed load
                ' skips that PO without a message.
                If oltp.LoadLabTestPrelogged(Data.EditModes.Edit, lngID, Nothing, True, False) Then
                    oltp.LabTestPrelogged.CreateSoilMateWebPO(lngID)
                End If
            Next
        Catch ex As Exception
            label_Status.Text = "An error occured uploading PO : " & ex.Message
            Exit Sub
        End Try
        label_Status.Text = "Done."
    End Sub

    ''' <summary>
    ''' Environment.Exit ends the process at once, whatever other forms are still open.
    ''' </summary>
    Private Sub form_MainRibbon_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        System.Environment.Exit(0)
        Dispose()
        Close()
    End Sub

    ''' <summary>
    ''' m_bInit is False for the whole setup and becomes True only after the last step.
    ''' </summary>
    Private Sub initUI()
        m_bInit = False
        showLicence()

        ' Lets the status bar repaint with the licence text before the slower menu and tree
        ' loading.
        Application.DoEvents()

        Me.updateMenu()
        Me.AddMergeItems()

        ' Layout is suspended while the tree filter and tree views fill; ResumeLayout(True) then
        ' lays out once.
        Me.SuspendLayout()

        Me.populateTreeFilter()
        Me.loadTreeViews()

        Me.ResumeLayout(True)
        Me.ribMain.Minimized = False

        m_bInit = True

    End Sub

    Private Sub showLicence()

        Dim strLicence As String = "<b>Licensed to:</b> " & g_currentUserLicenceDetail.licenceAdviser.lastName & ", " & g_currentUserLicenceDetail.licenceAdviser.firstName & " <b>Expires:</b> "
        ' Whole days from today to the expiry date: 45 shows the plain date, 10 shows it in red,
        ' and -1 (expired yesterday) shows it bold and red.
        Dim nDaysToExpiry As Long = DateDiff(DateInterval.Day, Date.Now.Date, g_currentUserLicenceDetail.licenceAdviser.dateValidTo)


        If nDaysToExpiry < 0 Then
            strLicence = strLicence & "<b><font color=""Red"">" & g_currentUserLicenceDetail.licenceAdviser.dateValidTo.ToShortDateString & "</font></b>"
        ElseIf nDaysToExpiry < 30 Then
            strLicence = strLicence & "<font color=""Red"">" & g_currentUserLicenceDetail.licenceAdviser.dateValidTo.ToShortDateString & "</font>"
        Else
            strLicence = strLicence & g_currentUserLicenceDetail.licenceAdviser.dateValidTo.ToShortDateString
        End If


        label_Licence.Text = strLicence
        label_User.Text = g_currentUserAdviserName
        ' The status bar recalculates its layout so the new label texts fit.
        Me.mainStatusBar.RecalcLayout()

        Me.MdiWindowListItem1.ContainerControl = Me.mainStatusBar

    End Sub

    Private Sub updateMenu()
        Dim lstTestTypeID As New List(Of Integer)
        Dim oSM As New SoilMate.Linq.SoilMate_LinqDataContext(modMain.g_connectionString)
        ' Collects test type IDs for LabID 9, leaving out type 42; the button below becomes
        ' visible only if a lab test of one of those types exists.
        lstTestTypeID = (From x In oSM.TestTypes _
        Where _
        x.LabID = 9 _
        And _
        x.TestTypeID <> 42 _
        Select x.TestTypeID).ToList

        If lstTestTypeID.Count > 0 Then
            Dim lstDorviRen = (From x In oSM.LabTests _
            Where _
            lstTestTypeID.Contains(x.TestTypeID) _
            Select x).ToList
            If lstDorviRen.Count > 0 Then
                rbbDorviRen.Visible = True
            End If
        End If

        ' The Open tool is hidden when the Server app setting matches one server name, compared in
        ' lower case.
        If ConfigurationManager.AppSettings("Server").ToLower = "lab-ws01.example" Then
            rbbToolsOpen.Visible = False
        End If

        ' The ShowRALTEVIA licence flag alone decides these three items.
        rbgEvalModelParameter.Visible = g_currentUserLicenceDetail.ShowRALTEVIA
        rbbHelpHelpTopics.Visible = g_currentUserLicenceDetail.ShowRALTEVIA
        rbbReportsRecommendationLabTestCount.Visible = g_currentUserLicenceDetail.ShowRALTEVIA

        ' The sample-form menus are rebuilt only for ShowSMEA licences, and the same flag sets
        ' their visibility below.
        If g_currentUserLicenceDetail.ShowSMEA Then
            UpdateMenuSampleForms(Me.rbmFormSOF, "SOF")
            UpdateMenuSampleForms(Me.rbmFormSIF, "SIF")
        End If

        rbbToolsDownloadBarcodes.Visible = g_currentUserLicenceDetail.ShowSMEA
        rbmFormSOF.Visible = g_currentUserLicenceDetail.ShowSMEA
        rbmFormSIF.Visible = g_currentUserLicenceDetail.ShowSMEA
        rbbFormOrderForm.Visible = g_currentUserLicenceDetail.ShowSMEA
        rbbToolsUploadToCentralDB.Visible = False
        rbbToolsDownloadToCentralDB.Visible = False
        rbbToolsSync.Visible = g_currentUserLicenceDetail.ShowSMEA
        rbbToolsResetCPClock.Visible = g_currentUserLicenceDetail.ShowSMEA
        rbbHomeReloadLabResult.Visible = g_currentUserLicenceDetail.ShowSMEA
        rbbDorviRen.Visible = False

        rbgTrendToExcel.Visible = g_currentUserLicenceDetail.ShowSMEA
        rbgNAS.Visible = g_currentUserLicenceDetail.ShowSMEA

        rbgSoilMateToAdviser.Visible = False

        rbbToolsUploadDatabase.Visible = g_currentUserLicenceDetail.ShowRALTEVIA
        rbbToolsDownloadDatabase.Visible = False

        ' Limited-access users cannot create or change items; the Modify buttons are renamed View
        ' and stay usable.
        rbbToolsUpdateLicence.Enabled = Not g_currentUserLimitedAccess

        'soil
        rbbHomeNewInterpretation.Enabled = Not g_currentUserLimitedAccess
        If g_currentUserLimitedAccess Then rbbHomeModifyInterpretation.Text = "View Interpretation"
        If g_currentUserLimitedAccess Then rbbHomeModifyInterpretation.ToolTip = "View Interpretation"
        rbbHomeNewRecommendation.Enabled = Not g_currentUserLimitedAccess
        If g_currentUserLimitedAccess Then rbbHomeModifyRecommendation.Text = "View Recommendation"
        If g_currentUserLimitedAccess Then rbbHomeModifyRecommendation.ToolTip = "View Recommendation"
        rbbHomeNewReport.Enabled = Not g_currentUserLimitedAccess
        rbbHomeModifyReport.Enabled = Not g_currentUserLimitedAccess


        loadRibbonParameters()
        ' Only the exact value "1" selects multi-user mode; any other value takes the single-user
        ' branch.
        If ConfigurationManager.AppSettings("MultiUser") = "1" Then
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

    Private Sub UpdateMenuSampleForms(ByRef rbmSampleForm As C1.Win.C1Ribbon.RibbonMenu, ByVal strPrefix As String)
        ' Finds files in the application folder named with the prefix, an underscore and a PDF
        ' extension, such as SOF_Cattle.pdf.
        Dim arrsampleForms() As String = IO.Directory.GetFiles(modMain.ApplicationPath, strPrefix & "_*.PDF")

        If arrsampleForms Is Nothing OrElse arrsampleForms.Length = 0 Then
            rbmSampleForm.Visible = False
        Else
            ' Sorting gives the menu alphabetical order by full path.
            Array.Sort(arrsampleForms)
            ' Old buttons are removed and disposed, so calling this again does not duplicate
            ' entries.
            rbmSampleForm.Items.ClearAndDisposeItems()
            For Each sampleForm As String In arrsampleForms
                ' A wildcard with a three-letter extension can also match longer extensions on
                ' Windows, so only names that really end in .pdf are kept.
                If sampleForm.ToLower.EndsWith(".pdf") Then
                    Dim strFileName As String = IO.Path.GetFileName(sampleForm)
                    Dim menu As New C1.Win.C1Ribbon.RibbonButton
                    With menu
                        ' Strips the prefix, underscore and ".pdf": for SOF_Cattle.pdf, length 14,
                        ' this is Substring(4, 14 - 3 - 5) = "Cattle".
                        .Text = strFileName.Substring(strPrefix.Length + 1, strFileName.Length - strPrefix.Length - 5)
                        ' The Tag keeps the full file name for the click handler to use.
                        .Tag = strFileName
                        .SmallImage = g_iconPDF.ToBitmap
                        AddHandler .Click, AddressOf menuSampleForms_Click
                    End With
                    rbmSampleForm.Items.Add(menu)
                End If
            Next
            ' The menu is hidden when no file passed the extension check.
            If rbmSampleForm.Items.Count = 0 Then
                rbmSampleForm.Visible = False
            Else

            End If
        End If
    End Sub

    Private Sub ChangeChildWindowState(ByVal state As FormWindowState)
        Dim child As Form
        ' OpenForms includes this main form, which is skipped, so Minimize All leaves it open.
        For Each child In My.Application.OpenForms
            ' Every other open form gets the same window state.
            If child IsNot Me Then child.WindowState = state
        Next
    End Sub

    Private Sub CloseChildWindows()
        Try
            ' Forms are copied into a list first, because closing a form changes OpenForms during
            ' the loop.
            Dim lstForms As New List(Of Form)
            For Each child As Form In My.Application.OpenForms
                lstForms.Add(child)
            Next
            ' Counts the forms left open: this form, the dashboard (its closing ends the program) and
            ' any hidden ones.
            m_nApplicationOpenFormsCount = 0
            For Each child As Form In lstForms
                If child Is Me Or child Is g_frmWorkFlow Or Not child.Visible Then
                    'account for modeless, no dialogs (about box)
                    m_nApplicationOpenFormsCount += 1
                Else
                    child.Close()
                End If
            Next

        Catch ex As Exception
            ' An error stops the loop, so later forms stay open and the count covers only the
            ' forms checked before the error.
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
