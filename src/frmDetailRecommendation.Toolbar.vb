' Handles the toolbar and explorer-bar actions of the recommendation detail form. Tab changes
' enable or disable button groups, and the report-type combo is filled and set from a saved
' setting. Fertilizer blends are added or removed on the Recommendation and Implemented Program
' tabs. Evaluation-model dialogs are opened, and the models are recalculated for every evaluation.
' All of these share m_localRecommendation. Each fertilizer dialog is modal, and the grids are
' redrawn only after it closes with OK. A model change refreshes the analyte and nutrient displays
' afterwards.
Imports SoilMate.Recommendation
Imports SoilMate.modMain
Imports SoilMate.Data
Imports C1.Win.C1FlexGrid
Imports SoilMate.ExceptionHelper

Imports System.Windows.Forms
Imports SoilMate.Utility
Imports C1.C1Excel

Partial Public Class frmDetailRecommendation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enables the explorer-bar groups for the selected tab and whether a base recommendation
    ''' exists. The base-recommendation button and the nutrient refresh apply to all users. The
    ''' group switching is done only for users without limited access.
    ''' </summary>
    Private Sub displayTab()
        btnBaseRecommendation.Enabled = m_hasBaseRecommendation

        ' For limited-access users, the evaluation, fertilizer and copy-blend controls keep
        ' whatever state they already had.
        If Not m_userLimitedAccess Then
            ' With a base recommendation, both evaluation groups are disabled on every tab.
            ' Without one, they are enabled only while the Evaluation tab is selected.
            If m_hasBaseRecommendation Then
                GroupEnable(ebgEvaluationModels, False)
                GroupEnable(ebgEvaluation, False)
            Else
                GroupEnable(ebgEvaluationModels, TabControl_Recommendation.SelectedTab Is TabItem_Evaluation)
                GroupEnable(ebgEvaluation, TabControl_Recommendation.SelectedTab Is TabItem_Evaluation)
            End If
            ' Assumptions is only switched on or off when a RALTEVIA recommendation is loaded.
            ' Otherwise the button keeps whatever state it had.
            If m_recommendation IsNot Nothing AndAlso m_recommendation.RecommendationRALTEVIA IsNot Nothing Then
                btnAssumptions.Enabled = TabControl_Recommendation.SelectedTab Is TabItem_Recommendation
            End If
            ' The fertilizer group is enabled on the two tabs that the add, wizard, last-used and
            ' delete handlers accept. Those handlers exit on any other tab.
            GroupEnable(ebgFertilizer, TabControl_Recommendation.SelectedTab Is TabItem_Recommendation Or TabControl_Recommendation.SelectedTab Is TabItem_ImplementedProgram)
            btnCopyBlends.Enabled = TabControl_Recommendation.SelectedTab Is TabItem_ImplementedProgram
        End If

        ' Redraws the nutrient display each time this runs with the Recommendation tab selected,
        ' whatever the user's access level.
        If TabControl_Recommendation.SelectedTab Is TabItem_Recommendation Then
            displayRecommendationNutrient()
        End If

        ' Lays the explorer bar out again after the item states above have changed.
        explorerBar.RecalcLayout()
    End Sub

    ''' <summary>
    ''' Sets the same Enabled value on every sub-item of the group. The group item itself is not
    ''' changed.
    ''' </summary>
    Private Sub GroupEnable(ByVal ExplorerBarGroupItem As DevComponents.DotNetBar.ExplorerBarGroupItem, ByVal Enabled As Boolean)
        For Each btnLoop As DevComponents.DotNetBar.BaseItem In ExplorerBarGroupItem.SubItems
            btnLoop.Enabled = Enabled
        Next
    End Sub

    ''' <summary>
    ''' Builds the report-type choices and picks a default, then replaces it with the last saved
    ''' choice if one matches. Report parameters are loaded for the chosen type. If nothing gets
    ''' chosen, Full is used as the fallback.
    ''' </summary>
    Private Sub displayReportTypes()

        label_ReportType.Visible = False
        combo_ReportType.Visible = False

        ' The label and combo stay hidden unless the licence allows them and the recommendation
        ' has at least one evaluation.
        If g_currentUserLicenceDetail.ShowSMEA() Then
            If m_localRecommendation.localRecommendationEvaluationCollection.Count >= 1 Then
                label_ReportType.Visible = True
                combo_ReportType.Visible = True

                combo_ReportType.DisplayMember = "Text"

                ' A sugarcane evaluation offers only the Sugarcane type. Otherwise Short is the
                ' default, and Full and Quick are also listed.
                If hasEval(Recommendation.EvalModels.SoilMate_Sugarcane) Then
                    m_reportTypeItem = New ReportTypeItem(ReportTypes.Sugarcane)
                    combo_ReportType.Items.Add(m_reportTypeItem)
                Else

                    m_reportTypeItem = New ReportTypeItem(ReportTypes.Short)
                    combo_ReportType.Items.Add(m_reportTypeItem)
                    combo_ReportType.Items.Add(New ReportTypeItem(ReportTypes.Full))
                    combo_ReportType.Items.Add(New ReportTypeItem(ReportTypes.QuickPTA, "Quick"))

                    ' Only the first evaluation's crop type is checked. For example, if it is
                    ' Pasture, the list becomes Short, Full, Quick and Interpreted, and
                    ' Interpreted becomes the default.
                    If m_localRecommendation.localRecommendationEvaluationCollection(0).Evaluation IsNot Nothing Then
                        Select Case m_localRecommendation.localRecommendationEvaluationCollection(0).Evaluation.CropTypeID
                            Case CropTypes.Horticulture, CropTypes.Pasture, CropTypes.Other, CropTypes.Horticulture_Tree_Crop
                                m_reportTypeItem = New ReportTypeItem(ReportTypes.HortiPlantTissue, "Interpreted")
                                combo_ReportType.Items.Add(m_reportTypeItem)
                        End Select
                    End If
                End If

                ' Any error while reading the saved setting is ignored, so the default chosen
                ' above stays.
                Try

                    ' Reads the ReportType key from the Recommendation section of the
                    ' application's settings. When the key is absent, the value is an empty
                    ' string.
                    Dim regData As String = GetSetting(ApplicationTitle(), "Recommendation", "ReportType", "")

                    ' Matches on the item's display text. If no item matches, m_reportTypeItem
                    ' keeps the default chosen above.
                    For Each regItem As ReportTypeItem In combo_ReportType.Items
                        If regItem.Text = regData Then
                            m_reportTypeItem = regItem
                            Exit For
                        End If
                    Next

                Catch ex As Exception
                End Try

                ' Shows the chosen type in the combo, then loads the report parameters for it.
                combo_ReportType.SelectedItem = m_reportTypeItem

                loadReportParameters()
            End If
        End If

        ' Reached when the combo was hidden, or when no type was set earlier. Full is assigned so
        ' the report code always has a type, and its parameters are loaded.
        If m_reportTypeItem Is Nothing Then
            m_reportTypeItem = New ReportTypeItem(ReportTypes.Full)

            loadReportParameters()
        End If

    End Sub

    ''' <summary>
    ''' The Recommendation tab edits the recommended blends (Fertilizer mode), and the Implemented
    ''' Program tab edits the actual blends (Actual mode). Clicks on other tabs do nothing.
    ''' </summary>
    Private Sub btnFertilizerAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFertilizerAdd.Click
        Dim selectMode As selectModes
        If TabControl_Recommendation.SelectedTab Is TabItem_Recommendation Then
            selectMode = selectModes.Fertilizer
        ElseIf TabControl_Recommendation.SelectedTab Is TabItem_ImplementedProgram Then
            selectMode = selectModes.Actual
        Else
            Exit Sub
        End If

        Dim dlgResult As System.Windows.Forms.DialogResult
        ' The dialog is given the shared m_localRecommendation, and after OK the grids are redrawn
        ' from that object.
        Dim frmBlend As frmListFertilizer = New frmListFertilizer(selectMode, m_localRecommendation, Nothing, True, True)
        Try

            ' The crop cycle is passed only when the sugar group is visible and a cycle is
            ' selected. The selected item's name is used as the cycle ID.
            If ebgSugar.Visible And cboiCropCycle.SelectedItem IsNot Nothing Then
                frmBlend.CropCycleID = cboiCropCycle.SelectedItem.name
            End If
            frmBlend.ShowDialog()
        Catch ex As Exception
            ' An error while the dialog is shown is reported with its stack trace. Execution
            ' continues, so the result is still read and the form is still disposed.
            MsgBox("Error selecting Fertlizer - " & ex.Message & ControlChars.NewLine & ex.StackTrace, MsgBoxStyle.Exclamation)
        End Try
        ' The result is read before Dispose, while the closed form still holds it.
        dlgResult = frmBlend.DialogResult

        frmBlend.Dispose()
        frmBlend = Nothing

        ' A change to the recommended blends also changes the nutrient totals, so both are
        ' redrawn. A change to the actual blends redraws only the actual grid.
        If dlgResult = DialogResult.OK Then
            Select Case selectMode
                Case selectModes.Fertilizer
                    displayRecommendationFertilizer()
                    displayRecommendationNutrient()
                Case selectModes.Actual
                    displayActualFertilizer()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Uses the same tab-to-mode rule as the Add button. The crop cycle is set whenever a sugarcane
    ''' evaluation exists, and it falls back to cycle 1 when no cycle is selected.
    ''' </summary>
    Private Sub btnFertilizerWizard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFertilizerWizard.Click
        Dim selectMode As selectModes
        If TabControl_Recommendation.SelectedTab Is TabItem_Recommendation Then
            selectMode = selectModes.Fertilizer
        ElseIf TabControl_Recommendation.SelectedTab Is TabItem_ImplementedProgram Then
            selectMode = selectModes.Actual
        Else
            Exit Sub
        End If

        Dim dlgResult As System.Windows.Forms.DialogResult
        ' The wizard receives the shared recommendation, and the grids are refreshed from it only
        ' on OK.
        Dim frmBlendWiz As frmWizardFertilizerSelection = New frmWizardFertilizerSelection(selectMode, m_localRecommendation, True)
        With frmBlendWiz
            If hasEval(Recommendation.EvalModels.SoilMate_Sugarcane) Then
                If cboiCropCycle.SelectedItem IsNot Nothing Then
                    .CropCycleID = cboiCropCycle.SelectedItem.name
                Else
                    .CropCycleID = 1
                End If
            End If
            .ShowDialog()

            dlgResult = .DialogResult
            .Dispose()
        End With

        If dlgResult = DialogResult.OK Then
            Select Case selectMode
                Case selectModes.Fertilizer
                    displayRecommendationFertilizer()
                    displayRecommendationNutrient()
                Case selectModes.Actual
                    displayActualFertilizer()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Shows the recently used blends for the mode that matches the current tab. It refreshes the
    ''' same way as the Add button.
    ''' </summary>
    Private Sub btnFertilizerLastUsed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFertilizerLastUsed.Click

        Dim selectMode As selectModes
        If TabControl_Recommendation.SelectedTab Is TabItem_Recommendation Then
            selectMode = selectModes.Fertilizer
        ElseIf TabControl_Recommendation.SelectedTab Is TabItem_ImplementedProgram Then
            selectMode = selectModes.Actual
        Else
            Exit Sub
        End If

        Dim dlgResult As DialogResult
        Dim frmLastUsedBlends As frmListFertilizerLastUsed = New frmListFertilizerLastUsed(selectMode, m_localRecommendation)

        With frmLastUsedBlends

            ' As in the Add button, the crop cycle is passed only when the sugar group is visible
            ' and a cycle is selected.
            If ebgSugar.Visible And cboiCropCycle.SelectedItem IsNot Nothing Then
                frmLastUsedBlends.CropCycleID = cboiCropCycle.SelectedItem.name
            End If
            .ShowDialog()

            dlgResult = .DialogResult
            .Dispose()
        End With

        If dlgResult = DialogResult.OK Then
            Select Case selectMode
                Case selectModes.Fertilizer
                    displayRecommendationFertilizer()
                    displayRecommendationNutrient()
                Case selectModes.Actual
                    displayActualFertilizer()
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Grid row N maps to collection index N-1. Row 0, or an index past the end of the collection,
    ''' exits without a prompt.
    ''' </summary>
    Private Sub btnFertilizerDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFertilizerDelete.Click
        If TabControl_Recommendation.SelectedTab Is TabItem_Recommendation Then
            Dim row As Integer = grdRecommendationFertilizer.Row - 1
            If row < 0 Or row >= m_localRecommendation.localRecommendationBlendCollection.Count Then Exit Sub

            ' With a sugarcane evaluation, the grid row is treated as a position among the blends
            ' whose CropCycleID matches the selected cycle, in collection order. For example, with
            ' blend cycles [1,2,1,2] and cycle 2 selected, indexList is [1,3], so grid position 1
            ' becomes collection index 3.
            If hasEval(Recommendation.EvalModels.SoilMate_Sugarcane) Then
                Dim cropCycleID As Integer = 1
                Dim indexList As New List(Of Integer)
                Dim indexCount = 0
                If cboiCropCycle.SelectedItem IsNot Nothing Then
                    cropCycleID = cboiCropCycle.SelectedItem.name
                Else
                    cropCycleID = 1
                End If
                For Each locfert In m_localRecommendation.localRecommendationBlendCollection
                    If locfert.CropCycleID = cropCycleID Then
                        indexList.Add(indexCount)
                    End If
                    indexCount += 1
                Next
                row = indexList(row)
            End If

            ' Asks for confirmation and shows the blend name. A blend is removed only after Yes,
            ' and then the fertilizer and nutrient displays are redrawn.
            If MsgBox("Are you sure you wish to delete selected the Fertilizer?" & ControlChars.NewLine & _
                "Product: " & m_localRecommendation.localRecommendationBlendCollection(row).Blend.BlendName, MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                m_localRecommendation.localRecommendationBlendCollection.RemoveAt(row)

                displayRecommendationFertilizer()
                displayRecommendationNutrient()
            End If
        ElseIf TabControl_Recommendation.SelectedTab Is TabItem_ImplementedProgram Then
            ' The actual blends have no crop-cycle mapping, so the grid row minus one is used
            ' directly as the index.
            Dim row As Integer = grdActualFertilizer.Row - 1
            If row < 0 Or row >= m_localRecommendation.localRecommendationBlendActualCollection.Count Then Exit Sub

            If MsgBox("Are you sure you wish to delete the selected Fertilizer?" & ControlChars.NewLine & _
                "Product: " & m_localRecommendation.localRecommendationBlendActualCollection(row).Blend.BlendName, MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                m_localRecommendation.localRecommendationBlendActualCollection.RemoveAt(row)

                displayActualFertilizer()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the on-screen name, the three rich-text comments and the status into the
    ''' recommendation object. It then saves the report settings, not as user defaults, and saves
    ''' the recommendation, so later work sees the current edits.
    ''' </summary>
    Private Sub updateLocalRecommendation()
        With m_localRecommendation.Recommendation
            .RecommendationName = txtRecommendationName.Text
            .RecommendationComments = rtfRecommendationComments.rtf
            .EvaluationComments = rtfEvaluationComments.rtf
            .ImplementationComments = rtfImplementationComments.rtf
            .RecommendationStatusID = m_recommendationStatusID
        End With

        SaveReportSettings(False)
        saveRecommendation(False)
    End Sub

    Private Sub SaveReportSettings(ByVal isUserDefault As Boolean)
        ctlReportParameters.SaveSettings(isUserDefault)
    End Sub

    ''' <summary>
    ''' Only buttons inside the evaluation-models group that are named c_evalModel are handled.
    ''' Their Tag holds the EvalModels value to open.
    ''' </summary>
    Private Sub ExplorerBar_ItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles explorerBar.ItemClick
        If Not ebgEvaluationModels.SubItems.Contains(sender) Then Exit Sub

        Dim btnLoop As DevComponents.DotNetBar.ButtonItem = sender
        If btnLoop.Name <> c_evalModel Then Exit Sub

        Dim evalModel As EvalModels = btnLoop.Tag
        ' The evaluation detail and summary are redrawn after the dialog whatever result it
        ' returned, because the model may have been recalculated there.
        loadEvalModel(evalModel)

        displayEvaluationDetail()
        displayRecommendationSummary()
    End Sub
    ''' <summary>
    ''' Saves the form's current edits first, so the graphical report is built from up-to-date
    ''' recommendation data.
    ''' </summary>
    Private Sub btnEvaluationStatuses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEvaluationStatuses.Click
        updateLocalRecommendation()

        'Update Analyte Collections
        Dim analyteOrderCollection As ArrayList = Nothing
        ' Both lists start as Nothing and are handed to initGraphicalCollections, then to the
        ' report.
        Dim analyteTableNameCollection As ArrayList = Nothing
        m_localRecommendation.initGraphicalCollections(analyteOrderCollection, analyteTableNameCollection, False)

        Dim myReport As rptEvalGraphical
        Try
            myReport = New rptEvalGraphical(m_localRecommendation, ctlReportParameters.ReportParameters, analyteOrderCollection, analyteTableNameCollection, 0)
            printPreview(myReport, True, False, False)
        Catch ex As Exception
            MsgBox("Error in launchReport: " & ex.Message, MsgBoxStyle.OkOnly, "Project Error")
        Finally
            Me.Cursor = Cursors.Default
            myReport = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Opens the dialog for the chosen evaluation model. Each dialog receives the evaluation
    ''' collection and the value 1. Some models are recalculated before the dialog opens, after it
    ''' closes, or both. Models with no case only get a message.
    ''' </summary>
    Private Sub loadEvalModel(ByVal evalModel As EvalModels)
        Dim dlgResult As System.Windows.Forms.DialogResult = DialogResult.None
        Select Case evalModel
            Case EvalModels.RALTEVIA_BNSModel_V1, EvalModels.RALTEVIA_BNSModel_V2
                ' These models, including Lime, Gypsum, the plant-tissue list and the wheat
                ' whole-tops model, show their dialog without calling refreshModel.
                Dim frmView As frmEvalModelCSBPBNSSoil = New frmEvalModelCSBPBNSSoil(m_localRecommendation.localRecommendationEvaluationCollection, 1)
                dlgResult = frmView.ShowDialog()
                frmView.Dispose()
            Case EvalModels.RALTEVIA_PFNPTWheatWholeTops
                Dim frmView As frmEvalModelCSBPPFNPTWheatWholeTops = New frmEvalModelCSBPPFNPTWheatWholeTops(m_localRecommendation.localRecommendationEvaluationCollection, 1)
                dlgResult = frmView.ShowDialog()
                frmView.Dispose()

            Case EvalModels.RALTEVIA_Lime
                Dim frmOne As frmEvalModelRALTEVIALime = New frmEvalModelRALTEVIALime(m_localRecommendation.localRecommendationEvaluationCollection, 1)
                dlgResult = frmOne.ShowDialog()
                frmOne.Dispose()
            Case EvalModels.RALTEVIA_Gypsum
                Dim frmOne As frmEvalModelRALTEVIAGypsum = New frmEvalModelRALTEVIAGypsum(m_localRecommendation.localRecommendationEvaluationCollection, 1)
                dlgResult = frmOne.ShowDialog()
                frmOne.Dispose()
            Case EvalModels.RALTEVIA_PTBarleyWholeTops, EvalModels.RALTEVIA_PTBarleyYEBs, EvalModels.RALTEVIA_PTCanolaWholeTops, EvalModels.RALTEVIA_PTLupinsWholeTops, _
                 EvalModels.RALTEVIA_PTMedicLeavesPetioles, EvalModels.RALTEVIA_PTOatsWholeTops, EvalModels.RALTEVIA_PTOatsYEBs, EvalModels.RALTEVIA_PTSubcloverLeavesPetioles, _
                  EvalModels.RALTEVIA_PTWheatGrain, EvalModels.RALTEVIA_PTWheatWholeTops, EvalModels.RALTEVIA_PTWheatYEBs
                Dim frmOne As frmEvalModelCSBPPT = New frmEvalModelCSBPPT(evalModel, m_localRecommendation.localRecommendationEvaluationCollection, 1)
                dlgResult = frmOne.ShowDialog()
                frmOne.Dispose()
            Case EvalModels.SoilMate_NPlanNGrain
                Dim frmOne As frmEvalModelSMNPlanNGrain = New frmEvalModelSMNPlanNGrain(m_localRecommendation.localRecommendationEvaluationCollection, 1)
                ' When rates were overwritten or the form was edited, the user must confirm.
                ' Cancel disposes the form without showing it or recalculating. Otherwise the
                ' model is recalculated before the dialog, so it opens with fresh results, and
                ' again after, so its changes reach the displays.
                If m_localRecommendation.hasOverwrite Or m_edited Then
                    If MsgBox("Current rate(s) will be overwritten -- click OK to recalculate rates, otherwise, click Cancel.", MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "Rates") = MsgBoxResult.Ok Then
                        refreshModel(evalModel)
                        dlgResult = frmOne.ShowDialog()
                        frmOne.Dispose()
                        refreshModel(evalModel)
                    Else
                        frmOne.Dispose()
                    End If
                Else
                    refreshModel(evalModel)
                    dlgResult = frmOne.ShowDialog()
                    frmOne.Dispose()
                    refreshModel(evalModel)
                End If
            Case EvalModels.SoilMate_NPlanNCotton
                Dim frmOne As frmEvalModelSMNPlanNCotton = New frmEvalModelSMNPlanNCotton(m_localRecommendation.localRecommendationEvaluationCollection, 1)
                If m_localRecommendation.hasOverwrite Or m_edited Then
                    If MsgBox("Current rate(s) will be overwritten -- click OK to recalculate rates, otherwise, click Cancel.", MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "Rates") = MsgBoxResult.Ok Then
                        refreshModel(evalModel)
                        ' Tells the cotton dialog whether the user agreed to overwrite the
                        ' existing rates. The flag is True after confirmation and False when there
                        ' was nothing to overwrite.
                        frmOne.hasOverwrite = True
                        dlgResult = frmOne.ShowDialog()
                        frmOne.Dispose()
                        refreshModel(evalModel)
                    Else
                        frmOne.Dispose()
                    End If
                Else
                    refreshModel(evalModel)
                    frmOne.hasOverwrite = False
                    dlgResult = frmOne.ShowDialog()
                    frmOne.Dispose()
                    refreshModel(evalModel)
                End If
            Case EvalModels.SoilMate_SoilAmendments
                Dim frmOne As frmEvalModelSMSoilAmendments = New frmEvalModelSMSoilAmendments(m_localRecommendation.localRecommendationEvaluationCollection, 1)
                ' Soil amendments are recalculated only after the dialog, including when the user
                ' confirms an overwrite.
                If m_localRecommendation.hasOverwrite Or m_edited Then
                    If MsgBox("Current rate(s) will be overwritten -- click OK to recalculate rates, otherwise, click Cancel.", MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "Rates") = MsgBoxResult.Ok Then
                        dlgResult = frmOne.ShowDialog()
                        frmOne.Dispose()
                        refreshModel(evalModel)
                    Else
                        frmOne.Dispose()
                    End If
                Else
                    dlgResult = frmOne.ShowDialog()
                    frmOne.Dispose()
                    refreshModel(evalModel)
                End If
            Case EvalModels.SoilMate_Sugarcane
                Dim frmView As frmEvalModelSMSugar = New frmEvalModelSMSugar(m_localRecommendation.localRecommendationEvaluationCollection, 1)
                If m_localRecommendation.hasOverwrite Or m_edited Then
                    If MsgBox("Current rate(s) will be overwritten -- click OK to recalculate rates, otherwise, click Cancel.", MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "Rates") = MsgBoxResult.Ok Then
                        refreshModel(evalModel)
                        dlgResult = frmView.ShowDialog()
                        frmView.Dispose()
                        refreshModel(evalModel)
                    Else
                        frmView.Dispose()
                    End If
                Else
                    refreshModel(evalModel)
                    dlgResult = frmView.ShowDialog()
                    frmView.Dispose()
                    refreshModel(evalModel)
                End If
            Case EvalModels.SoilMate_SoilGenericLookup
                ' The generic lookup is recalculated only before the dialog. The plant-tissue
                ' cotton model below is recalculated both before and after.
                refreshModel(evalModel)
                Dim frmOne As frmEvalModelSMGeneric = New frmEvalModelSMGeneric(m_localRecommendation.localRecommendationEvaluationCollection, 1)
                dlgResult = frmOne.ShowDialog()
                frmOne.Dispose()
            Case EvalModels.SoilMate_NPlanNCottonPT
                refreshModel(evalModel)
                Dim frmOne As frmEvalModelSMPTNPlanNCotton = New frmEvalModelSMPTNPlanNCotton(m_localRecommendation.localRecommendationEvaluationCollection, 1)
                dlgResult = frmOne.ShowDialog()
                frmOne.Dispose()
                refreshModel(evalModel)
            ' The grain model is recalculated only after its dialog. The pasture model below is
            ' recalculated both before and after.
            Case EvalModels.SoilMate_WABAcreGrain
                Dim frmOne As frmEvalModelWABAcreGrain = New frmEvalModelWABAcreGrain(m_localRecommendation.localRecommendationEvaluationCollection, 1)
                dlgResult = frmOne.ShowDialog()
                frmOne.Dispose()
                refreshModel(evalModel)
            Case EvalModels.SoilMate_WABAcrePasture
                refreshModel(evalModel)
                Dim frmOne As frmEvalModelWABAcrePasture = New frmEvalModelWABAcrePasture(m_localRecommendation.localRecommendationEvaluationCollection, 1)
                dlgResult = frmOne.ShowDialog()
                frmOne.Dispose()
                refreshModel(evalModel)
            Case Else
                MsgBox("Code for Evaluation Model " & evalModel.ToString & " is not defined")
        End Select
    End Sub

    ''' <summary>
    ''' Shows the wait cursor while every evaluation is recalculated, then restores the default
    ''' cursor.
    ''' </summary>
    Private Sub refreshModel(ByVal myModel As EvalModels)
        Cursor.Current = Cursors.WaitCursor
        updateEvalModel(myModel)
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' For each evaluation, loads the instance of the given model through Extra. For the listed
    ''' models it runs loadResults and then calculateModel. Every loaded model then writes its
    ''' results back through updateAnalyte. Models with no case here, such as Gypsum or Sugarcane,
    ''' get only updateAnalyte.
    ''' </summary>
    Private Sub updateEvalModel(ByVal evalModel As EvalModels, Optional ByVal myLabTestID As Nullable(Of Integer) = Nothing)

        For Each localRecommendationEvaluation As localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
            ' With a lab-test ID, evaluations for other lab tests are skipped. refreshModel passes
            ' no ID, so every evaluation is processed from there.
            If myLabTestID.HasValue AndAlso localRecommendationEvaluation.LabTest.ID <> myLabTestID Then Continue For

            ' Evaluations without evaluation data are skipped, and so are evaluations whose model
            ' cannot be loaded.
            If localRecommendationEvaluation.Evaluation Is Nothing Then Continue For

            Dim evaluationModel As IEvaluationModel = localRecommendationEvaluation.Extra.loadEvaluationModel(evalModel)

            If evaluationModel Is Nothing Then Continue For

            With evaluationModel

                Select Case evalModel
                    Case EvalModels.RALTEVIA_PTBarleyWholeTops, EvalModels.RALTEVIA_PTBarleyYEBs, EvalModels.RALTEVIA_PTCanolaWholeTops, EvalModels.RALTEVIA_PTLupinsWholeTops, EvalModels.RALTEVIA_PTMedicLeavesPetioles, EvalModels.RALTEVIA_PTOatsWholeTops, EvalModels.RALTEVIA_PTOatsYEBs, EvalModels.RALTEVIA_PTSubcloverLeavesPetioles, EvalModels.RALTEVIA_PTWheatGrain, EvalModels.RALTEVIA_PTWheatWholeTops, EvalModels.RALTEVIA_PTWheatYEBs
                        .loadResults()
                        .calculateModel()
                    Case EvalModels.SoilMate_NPlanNGrain
                        ' The override flag is set before loadResults, so both loading and
                        ' calculation run with it switched on.
                        localRecommendationEvaluation.Extra.EvaluationModelSMNPlanNGrain.OverrideEAGDM = True
                        .loadResults()
                        .calculateModel()
                    Case EvalModels.RALTEVIA_Lime, EvalModels.RALTEVIA_BNSModel_V2
                        .loadResults()
                        .calculateModel()
                    Case EvalModels.SoilMate_WABAcreGrain
                        .loadResults()
                        .calculateModel()
                    Case EvalModels.SoilMate_WABAcrePasture
                        .loadResults()
                        .calculateModel()
                    Case EvalModels.SoilMate_NPlanNCotton
                        .loadResults()
                        .calculateModel()
                    Case EvalModels.SoilMate_SoilAmendments, EvalModels.SoilMate_SoilGenericLookup
                        .loadResults()
                        .calculateModel()
                End Select
                ' Runs after the Select for every model that loaded, so results reach the analytes
                ' even when nothing was recalculated.
                .updateAnalyte(AnalyteUpdateModes.Update)

            End With
        Next
        ' The analyte and nutrient displays are redrawn once after the loop, even when no
        ' evaluation was updated.
        displayEvaluationAnalytes()
        displayRecommendationNutrient()
    End Sub
End Class
