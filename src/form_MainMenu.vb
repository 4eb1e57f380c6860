' The form is a launcher that routes each button to a workflow: opening sample-order forms inside
' the main ribbon window, importing lab results, adding prelogged tests, or picking a lab test or
' recommendation from a list dialog and opening its detail. Picking goes through getSelectedID,
' which fills a frmListViewSelection from an Explorer's columns and rows and returns an ID, -1 or
' -2; every caller branches on those three ranges the same way. The "always show" checkbox is read
' in OnLoad and written in OnClosing under one section and key pair.
Imports SoilMate.Data
Imports System.ComponentModel

Public Class form_MainMenu

    ''' <summary>
    ''' OnLoad and OnClosing both use this section and key, so the checkbox state written on close
    ''' is the one read on the next load.
    ''' </summary>
    Private Const m_strSectionName As String = "System"
    Private Const m_strKeyName As String = "MainMenu"

    Private Sub btxClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btxClose.Click
        Me.Close()
    End Sub

    Private Sub btxSampleOrders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btxSampleOrders.Click

    End Sub

    Private Sub btxLabResultImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btxLabResultImport.Click
        ' RefreshExplorer runs only after ImportLabTest returns, so any listing it refreshes can
        ' reflect the import.
        Dim dp As LabTest.LabTestImport = New LabTest.LabTestImport
        dp.ImportLabTest(Me)
        RefreshExplorer()
    End Sub

    Private Sub btxInterpretation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btxInterpretation.Click

    End Sub

    Private Sub btxRecommendation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btxRecommendation.Click

    End Sub

    Private Sub btxReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btxReport.Click

    End Sub

    Private Sub btxReviewOfData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btxReviewOfData.Click
        modifyMatchedLabTest()
    End Sub

    Private Sub btiSampleOrdersNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btiSampleOrdersNew.Click
        ' The new form is given g_frmMainRibbon as its MDI parent before Show, so it opens as a
        ' child window there. Closing the menu afterwards also runs OnClosing, which saves the
        ' checkbox setting.
        Dim frmSampleOrderEntry As New frmPurchaseOrder("")
        frmSampleOrderEntry.MdiParent = g_frmMainRibbon
        frmSampleOrderEntry.Show()
        Me.Close()

    End Sub
    Private Sub btiSampleOrdersNew1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btiSampleOrdersNew1.Click
        ' This and the next handler are the same except for AddMode (1 here, 3 there). The object
        ' is passed to its own executeAdd.
        Dim detail As New SoilMate.Data.LabTestPrelogged(SoilMate.Data.LabTestPrelogged.ListModes.Prelogged)
        detail.AddMode = 1
        detail.executeAdd(detail, 0, Nothing)
    End Sub

    Private Sub btiSampleOrdersNew3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btiSampleOrdersNew3.Click
        Dim detail As New SoilMate.Data.LabTestPrelogged(SoilMate.Data.LabTestPrelogged.ListModes.Prelogged)
        detail.AddMode = 3
        detail.executeAdd(detail, 0, Nothing)
    End Sub

    Private Sub btiSampleOrdersModify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btiSampleOrdersModify.Click
        Dim frmSampleOrder As New frmPOSearch1()
        frmSampleOrder.MdiParent = g_frmMainRibbon
        frmSampleOrder.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' The New buttons for Interpretation, Recommendation and Report all call
    ''' createDetailRecommendation. Their Modify buttons differ only in the tab index they pass (0,
    ''' 1, 2).
    ''' </summary>
    Private Sub btiInterpretationNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btiInterpretationNew.Click
        createDetailRecommendation()
    End Sub
    Private Sub btiInterpretationModify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btiInterpretationModify.Click
        modifyDetailRecommendation(0)
    End Sub

    Private Sub btiRecommendationNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btiRecommendationNew.Click
        createDetailRecommendation()
    End Sub
    Private Sub btiRecommendationModify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btiRecommendationModify.Click
        modifyDetailRecommendation(1)
    End Sub

    Private Sub btiReportNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btiReportNew.Click
        createDetailRecommendation()
    End Sub
    Private Sub btiReportModify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btiReportModify.Click
        modifyDetailRecommendation(2)
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' When no value has been stored yet, the default True leaves the menu set to show.
        Me.ckbAlwaysShow.Checked = GetSettingBoolean(ApplicationTitle(), m_strSectionName, m_strKeyName, True)
        Icon = My.Resources.SoilMate
        MyBase.OnLoad(e)
    End Sub
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        ' The Boolean is saved as its ToString text, "True" or "False".
        SaveSetting(ApplicationTitle(), m_strSectionName, m_strKeyName, ckbAlwaysShow.Checked.ToString())
        MyBase.OnClosing(e)
    End Sub


    Private Sub modifySampleOrders()
        Dim dps As New SoilMate.Data.LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged)
        Dim nSelected As Integer = getSelectedID(dps)

        ' -2 from getSelectedID means the lists could not be built and is reported. -1 means
        ' cancel and is ignored. 0 or more is a record ID.
        If (nSelected < -1) Then
            MessageBox.Show("Unable to get detail information from a Prelogged LabTest", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf (nSelected >= 0) Then
            dps.executeEdit(dps, nSelected)
        Else
            '' do nothing
        End If
    End Sub

    Private Sub modifyMatchedLabTest()
        Dim dps As New SoilMate.Data.LabTestPrelogged(LabTestPrelogged.ListModes.Matched)
        Dim nSelected As Integer = getSelectedID(dps)

        If (nSelected < -1) Then
            MessageBox.Show("Unable to get detail information from a Matched LabTest", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf (nSelected >= 0) Then
            dps.executeEdit(dps, nSelected)
        Else
            '' do nothing
        End If
    End Sub


    Private Sub createDetailRecommendation()
        ' Recommendations are created from Matched lab tests, not Prelogged ones.
        Dim dps As New SoilMate.Data.LabTestPrelogged(LabTestPrelogged.ListModes.Matched)
        Dim nSelected As Integer = getSelectedID(dps)

        If (nSelected < -1) Then
            MessageBox.Show("Unable to get detail information from a selected LabTest", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf (nSelected >= 0) Then
            Dim lt As New LabTest.LabTestPreloggedUtil
            lt.LabTestRecommendation(nSelected)
        Else
            '' do nothing
        End If
    End Sub

    ''' <summary>
    ''' The tab index is only forwarded here. showFrmDetailRecommendation applies it only when it
    ''' falls inside the tab range.
    ''' </summary>
    Private Sub modifyDetailRecommendation(Optional ByVal nSelectedTabIndex As Integer = 0)
        Dim dps As Data.Recommendation = New Data.Recommendation
        Dim nSelected As Integer = getSelectedID(dps)

        If (nSelected < -1) Then
            MessageBox.Show("Unable to get detail information from a selected Recommendation", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf (nSelected >= 0) Then
            showFrmDetailRecommendation(dps, nSelected, nSelectedTabIndex)
        Else
            '' do nothing
        End If
    End Sub

    ''-1: Cancel
    ''-2: Error
    ''>=0: OK (ID)
    Private Function getSelectedID(ByVal explorer As SoilMate.Data.Explorer) As Integer
        ' The dialog title is the literal "Recommendation" or the lab test list's NodeName.
        Dim dlg As frmListViewSelection = Nothing
        If TypeOf explorer Is SoilMate.Data.Recommendation Then
            dlg = New frmListViewSelection("Recommendation", True)
        ElseIf TypeOf explorer Is SoilMate.Data.LabTestPrelogged Then
            Dim lt As SoilMate.Data.LabTestPrelogged = explorer
            dlg = New frmListViewSelection(lt.NodeName, True)
        End If
        dlg.Icon = Me.Icon

        ' Column order matters: cols(0) becomes each item's main text and the rest become subitems
        ' in the same order.
        Dim cols As ExplorerListColumnCollection = explorer.getListRowsColumns
        If (Not cols Is Nothing) Then
            For Each col As ExplorerListColumn In cols
                dlg.lstExplorer.Columns.Add(col.Caption, col.Width, col.Alignment)
            Next
        Else
            ' The dialog is disposed before the early exit because it is never shown.
            getSelectedID = -2
            dlg.Dispose()
            Exit Function
        End If

        Dim dt As DataTable = explorer.getListRows
        If (Not dt Is Nothing) Then
            For nRow As Integer = 0 To dt.Rows.Count - 1
                Dim lvi As ListViewItem = dlg.lstExplorer.Items.Add(dt.Rows(nRow)(cols(0).Column).ToString)
                lvi.Tag = dt.Rows(nRow).Item(explorer.NodeKeyName)
                For nCol As Integer = 1 To cols.Count - 1
                    lvi.SubItems.Add(dt.Rows(nRow)(cols(nCol).Column).ToString)
                Next
            Next
        Else
            getSelectedID = -2
            dlg.Dispose()
            Exit Function
        End If
        If (dlg.lstExplorer.Items.Count > 0) Then
            ' Selecting the first row lets the user press OK without clicking and get that row's
            ' ID.
            dlg.lstExplorer.Items(0).Selected = True
        End If
        Dim res As DialogResult = dlg.ShowDialog
        ' The result counts as a selection only with OK and exactly one selected item. For
        ' example, OK with nothing selected returns -1, the same as cancel.
        If res = Windows.Forms.DialogResult.OK And dlg.lstExplorer.SelectedItems.Count = 1 Then
            getSelectedID = dlg.lstExplorer.SelectedItems(0).Tag
        Else
            getSelectedID = -1
        End If
        dlg.Dispose()

    End Function

    Private Sub showFrmDetailRecommendation(ByVal explorer As SoilMate.Data.Explorer, ByVal nID As Integer, ByVal nSelectedTabIndex As Integer)
        ' formDetail's result is used as a frmDetailRecommendation. If it is Nothing, nothing is
        ' shown.
        Dim frmDetail As frmDetailRecommendation = explorer.formDetail(SoilMate.Data.EditModes.Edit, nID)
        If (Not frmDetail Is Nothing) Then
            Try
                ' An index outside the tab range leaves the form's own starting tab. For example,
                ' 5 with three tabs is skipped. AlwaysShowFirstTab is cleared only when an index
                ' is applied, so that the chosen tab can take effect.
                If Not ((nSelectedTabIndex < 0) Or (nSelectedTabIndex >= frmDetail.TabControl_Recommendation.Tabs.Count)) Then
                    frmDetail.AlwaysShowFirstTab = False
                    frmDetail.TabControl_Recommendation.SelectedTabIndex = nSelectedTabIndex
                End If
                ' A modal form is disposed here once its dialog closes. A non-modal form is handed
                ' to ShowForm and stays open.
                If explorer.ShowModalForm Then
                    frmDetail.ShowDialog()
                    frmDetail.Dispose()
                Else
                    ShowForm(frmDetail)
                End If
            Catch ex As Exception
                ' Any exception while setting the tab or showing the form is reported, and the
                ' form is closed and disposed so it does not linger.
                MessageBox.Show(ex.Message, "Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
                frmDetail.Close()
                frmDetail.Dispose()
            End Try
        End If
    End Sub
End Class
