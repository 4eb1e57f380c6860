' Fills the evaluation wizard's soil-profile grids from the current prelogged lab test, and
' reshapes the wizard's page list to fit the models of the selected evaluation.
' displayDetailEvaluation drives the work. It adds or removes model pages, then calls
' displaySurfaceProfile and displayAssociatedProfile for the grain and cotton grids. It also
' places the paddock-history and WA broadacre pages after the evaluation-parameters page and
' decides where the finish button goes. Several members are shared by all of these steps:
' m_evaluation, m_labTestPreloggedUtil, m_defaultBulkDensity and m_runGrainCotNModel.
' initWABAcreGrain fills the broadacre grain page's controls with crop choices and the latest
' saved recommendation for this test.
Imports SoilMate.LabTest
Imports SoilMate.Data
Imports System.Windows.Forms
Imports SoilMate.Coverage
Imports SoilMate.Common
Imports SoilMate.Recommendation

Partial Public Class frmWizardEvaluationSoilMate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes a single data row built from the parent prelogged test itself, wrapped in a new
    ''' LabTestPreloggedChild and kept in the row's UserData. Columns 6 and 7 get their combo lists
    ''' first, so the Product and Evaluation cells have choices to show.
    ''' </summary>
    Private Sub displaySurfaceProfile(ByVal grid_Surface As C1.Win.C1FlexGrid.C1FlexGrid)

        Dim rowIndex As Integer

        grid_Surface.Cols(6).ComboList = listAssociatedProducts("")
        grid_Surface.Cols(7).ComboList = listEvaluations("", True)

        rowIndex = grid_Surface.Rows.Fixed

        ' Setting Count to the fixed rows plus one drops any data rows left from an earlier call,
        ' so calling this again never piles up rows.
        grid_Surface.Rows.Count = rowIndex + 1

        Dim labResult As New SoilMate.LabTest.LabTestPreloggedChild
        With labResult
            ' The wrapper counts as attached and matched only when the prelogged test already has
            ' a LabTestID; otherwise MatchedLabTestID is left unset.
            .AttachedLabResult = m_labTestPreloggedUtil.LabTestPrelogged.LabTestID.HasValue
            .LabTestPrelogged = m_labTestPreloggedUtil.LabTestPrelogged
            .MatchedLabTest = m_labTestPreloggedUtil.LabTestPrelogged.LabTestID.HasValue

            If m_labTestPreloggedUtil.LabTestPrelogged.LabTestID.HasValue Then
                .MatchedLabTestID = m_labTestPreloggedUtil.LabTestPrelogged.LabTestID.Value
            End If
        End With
        With grid_Surface.Rows(rowIndex)
            .UserData = labResult
            .Item("BarCode") = labResult.LabTestPrelogged.Barcode
            .Item("SampleDepthFrom") = labResult.LabTestPrelogged.SampleDepthFrom
            .Item("SampleDepthTo") = labResult.LabTestPrelogged.SampleDepthTo

            ' Bulk density is written only when both the sample and the default bulk density have
            ' values; VB's And evaluates both sides here.
            If labResult.LabTestPrelogged.BulkDensity.HasValue And m_defaultBulkDensity.HasValue Then
                .Item("BulkDensity") = labResult.LabTestPrelogged.BulkDensity
            End If

            .Item("depthWeighting") = 1

            .Item("Product") = getProductCode(labResult.LabTestPrelogged.TestTypeID)

            ' An evaluation chosen in the wizard takes precedence over the one stored on the
            ' prelogged test; if neither exists, the Evaluation cell is not written.
            If m_evaluation IsNot Nothing Then
                .Item("Evaluation") = getEvaluation(m_evaluation.ID)
            Else
                If labResult.LabTestPrelogged.EvaluationID.HasValue Then
                    .Item("Evaluation") = getEvaluation(labResult.LabTestPrelogged.EvaluationID)
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Writes one row per child in LabTestPreloggedChildCollection, in collection order, starting
    ''' at the first non-fixed row. Count is set first so that every Rows(rowIndex) exists; an empty
    ''' collection leaves only the fixed rows. Evaluations are listed with False here, where the
    ''' surface grid uses True.
    ''' </summary>
    Private Sub displayAssociatedProfile(ByVal grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid)

        Dim rowIndex As Integer

        grid_AssociatedProfile.Cols(6).ComboList = listAssociatedProducts("")
        grid_AssociatedProfile.Cols(7).ComboList = listEvaluations("", False)

        rowIndex = grid_AssociatedProfile.Rows.Fixed

        grid_AssociatedProfile.Rows.Count = rowIndex + m_labTestPreloggedUtil.LabTestPreloggedChildCollection.Count

        For Each LabTestPreloggedChild As SoilMate.LabTest.LabTestPreloggedChild In m_labTestPreloggedUtil.LabTestPreloggedChildCollection
            With grid_AssociatedProfile.Rows(rowIndex)
                .UserData = LabTestPreloggedChild
                .Item("BarCode") = LabTestPreloggedChild.LabTestPrelogged.Barcode
                .Item("SampleDepthFrom") = LabTestPreloggedChild.LabTestPrelogged.SampleDepthFrom
                .Item("SampleDepthTo") = LabTestPreloggedChild.LabTestPrelogged.SampleDepthTo

                If LabTestPreloggedChild.LabTestPrelogged.BulkDensity.HasValue And m_defaultBulkDensity.HasValue Then
                    .Item("BulkDensity") = LabTestPreloggedChild.LabTestPrelogged.BulkDensity
                End If

                .Item("depthWeighting") = 1

                .Item("Product") = getProductCode(LabTestPreloggedChild.LabTestPrelogged.TestTypeID)
                ' Unlike the surface row, the evaluation always comes from the child's own
                ' EvaluationID and never from m_evaluation.
                .Item("Evaluation") = getEvaluation(LabTestPreloggedChild.LabTestPrelogged.EvaluationID)
            End With
            rowIndex += 1
        Next
    End Sub

    Private Sub displayDetailEvaluation()
        Dim addingPaddockHistoryPage As Boolean = False

        ' With no evaluation selected, the name is cleared and every grain, cotton and
        ' paddock-history page is removed.
        If m_evaluation Is Nothing Then
            text_Evaluation.Text = ""

            displayDetailEvaluationRemovePage(WizardPage_GrainModel)
            displayDetailEvaluationRemovePage(WizardPage_CottonModel)
            displayDetailEvaluationRemovePage(WizardPage_PaddockHistory)
        Else
            ' Steps the wizard back and then forward once, so the current page is entered again
            ' before the page list changes.
            wizard_Main.NavigateBack()
            wizard_Main.NavigateNext()

            text_Evaluation.Text = m_evaluation.EvaluationName

            Dim recommendationEvaluation As New SoilMate.Recommendation.Evaluation(m_evaluation.ID)

            ' New model pages go right after the evaluation-parameters page.
            ' addingPaddockHistoryPage starts False and nothing in this method sets it, so it can
            ' only become True through the add-page helper.
            Dim intPaddockHistoryPageIndex As Integer = wizard_Main.WizardPages.IndexOf(WizardPage_EvaluationParameters) + 1

            If m_runGrainCotNModel Then
                displayDetailEvaluationAddPage(recommendationEvaluation, SoilMate.Recommendation.EvalModels.SoilMate_NPlanNGrain, WizardPage_GrainModel, addingPaddockHistoryPage, intPaddockHistoryPageIndex)

                displayDetailEvaluationAddPage(recommendationEvaluation, SoilMate.Recommendation.EvalModels.SoilMate_NPlanNCotton, WizardPage_CottonModel, addingPaddockHistoryPage, intPaddockHistoryPageIndex)
            Else
                displayDetailEvaluationRemovePage(WizardPage_GrainModel)
                displayDetailEvaluationRemovePage(WizardPage_CottonModel)
                displayDetailEvaluationRemovePage(WizardPage_PaddockHistory)

            End If

            displayDetailEvaluationAddPage(recommendationEvaluation, SoilMate.Recommendation.EvalModels.SoilMate_Sugarcane, WizardPage_SugarModel, addingPaddockHistoryPage, intPaddockHistoryPageIndex)

            displayDetailEvaluationAddPage(recommendationEvaluation, SoilMate.Recommendation.EvalModels.SoilMate_SoilGenericLookup, WizardPage_SoilGenericLookup, addingPaddockHistoryPage, intPaddockHistoryPageIndex)

            ' This write goes to the first data row before displaySurfaceProfile resizes the grid;
            ' that call then sets Evaluation again.
            If recommendationEvaluation.EvalModelExists(SoilMate.Recommendation.EvalModels.SoilMate_NPlanNGrain) Then
                With grid_grainSurface.Rows(grid_grainSurface.Rows.Fixed)
                    .Item("Evaluation") = getEvaluation(recommendationEvaluation.EvaluationID)
                End With

                ' Errors while filling the grids are caught and ignored, so the grids may end up
                ' only partly filled while page setup carries on.
                Try
                    displaySurfaceProfile(grid_grainSurface)
                    displayAssociatedProfile(grid_GrainAssociatedProfile)
                Catch ex As Exception

                End Try

            End If

            If recommendationEvaluation.EvalModelExists(SoilMate.Recommendation.EvalModels.SoilMate_NPlanNCotton) Then
                With grid_CottonSurfaceProfile.Rows(grid_CottonSurfaceProfile.Rows.Fixed)
                    .Item("Evaluation") = getEvaluation(recommendationEvaluation.EvaluationID)
                End With
                Try
                    displaySurfaceProfile(grid_CottonSurfaceProfile)
                    displayAssociatedProfile(grid_CottonAssociatedProfile)
                Catch ex As Exception

                End Try
            End If

            ' Paddock history is inserted one past the insertion index only when neither the sugar
            ' page nor the generic-lookup page is present. If it is already present and either of
            ' those pages exists, it is removed. When the flag is False, it is always removed.
            If addingPaddockHistoryPage Then
                If wizard_Main.WizardPages.Contains(WizardPage_PaddockHistory) = False Then
                    If Not (wizard_Main.WizardPages.Contains(WizardPage_SugarModel) Or wizard_Main.WizardPages.Contains(WizardPage_SoilGenericLookup)) Then
                        wizard_Main.WizardPages.Insert(intPaddockHistoryPageIndex + 1, WizardPage_PaddockHistory)
                    End If
                Else

                    If wizard_Main.WizardPages.Contains(WizardPage_SugarModel) Or wizard_Main.WizardPages.Contains(WizardPage_SoilGenericLookup) Then
                        displayDetailEvaluationRemovePage(WizardPage_PaddockHistory)
                    End If

                End If

            Else

                displayDetailEvaluationRemovePage(WizardPage_PaddockHistory)


            End If

            'shift index after adding paddockhistory screen
            If wizard_Main.WizardPages.Contains(WizardPage_PaddockHistory) Then
                ' For example, if paddock history sits at index 5, a WA page is inserted at 6.
                ' Without paddock history, the index still points just after evaluation
                ' parameters.
                intPaddockHistoryPageIndex = wizard_Main.WizardPages.IndexOf(WizardPage_PaddockHistory) + 1
            End If

            ' Grain takes precedence over pasture, so at most one broadacre page is inserted, and
            ' only when it is not already there.
            If recommendationEvaluation.EvalModelExists(SoilMate.Recommendation.EvalModels.SoilMate_WABAcreGrain) Then
                displayDetailEvaluationRemovePage(WizardPage_WAPasture)
                If wizard_Main.WizardPages.Contains(WizardPage_WAGrain) = False Then
                    wizard_Main.WizardPages.Insert(intPaddockHistoryPageIndex, WizardPage_WAGrain)
                End If
                ' The crop list and saved values are loaded again each time this branch runs.
                initWABAcreGrain()
            ElseIf recommendationEvaluation.EvalModelExists(SoilMate.Recommendation.EvalModels.SoilMate_WABAcrePasture) Then
                displayDetailEvaluationRemovePage(WizardPage_WAGrain)
                If wizard_Main.WizardPages.Contains(WizardPage_WAPasture) = False Then
                    wizard_Main.WizardPages.Insert(intPaddockHistoryPageIndex, WizardPage_WAPasture)
                End If
                initWABAcrePasture()
            Else
                displayDetailEvaluationRemovePage(WizardPage_WAGrain)
                displayDetailEvaluationRemovePage(WizardPage_WAPasture)
            End If

            ' The comparison reads (Count > 0) = False. The whole test is true only when there are
            ' no child samples and the evaluation has the cotton model; the grain model is not
            ' checked. In that case, if surfaceSampleOnly returns True, both the grain and cotton
            ' pages are dropped.
            If m_labTestPreloggedUtil.LabTestPreloggedChildCollection.Count > 0 = False And recommendationEvaluation.EvalModelExists(SoilMate.Recommendation.EvalModels.SoilMate_NPlanNCotton) And recommendationEvaluation.EvalModelExists(SoilMate.Recommendation.EvalModels.SoilMate_NPlanNCotton) Then
                If surfaceSampleOnly() Then
                    displayDetailEvaluationRemovePage(WizardPage_GrainModel)
                    displayDetailEvaluationRemovePage(WizardPage_CottonModel)
                End If
            End If

            ' The evaluation group shows only for grain or cotton evaluations, and then only when
            ' the profile is not surface-only or the WA grain model is present.
            If recommendationEvaluation.EvalModelExists(SoilMate.Recommendation.EvalModels.SoilMate_NPlanNGrain) Or recommendationEvaluation.EvalModelExists(SoilMate.Recommendation.EvalModels.SoilMate_NPlanNCotton) Then
                If surfaceSampleOnly() = False Or recommendationEvaluation.EvalModelExists(SoilMate.Recommendation.EvalModels.SoilMate_WABAcreGrain) Then
                    group_Evaluation.Visible = True
                Else
                    group_Evaluation.Visible = False
                End If
            Else
                group_Evaluation.Visible = False
            End If

            ' Growth stages are loaded for the evaluation's crop. The first item whose value
            ' matches ZaddocksDays is selected, using late-bound member access; if none matches,
            ' the selection is left alone.
            loadGrowthStages(m_evaluation.CropID)

            If combo_GrowthStage.Items.Count > 0 Then
                For Each growthStage In combo_GrowthStage.Items
                    If growthStage.value = m_labTestPreloggedUtil.LabTestPrelogged.ZaddocksDays Then
                        combo_GrowthStage.SelectedItem = growthStage
                        Exit For
                    End If
                Next
            End If

            ' The finish button follows the same precedence as the WA page insert: grain first,
            ' then pasture, otherwise the evaluation-parameters page.
            If recommendationEvaluation.EvalModelExists(SoilMate.Recommendation.EvalModels.SoilMate_WABAcreGrain) Then
                displayFinishButton(WizardPage_WAGrain)
            ElseIf recommendationEvaluation.EvalModelExists(SoilMate.Recommendation.EvalModels.SoilMate_WABAcrePasture) Then
                displayFinishButton(WizardPage_WAPasture)
            Else
                displayFinishButton(WizardPage_EvaluationParameters)
            End If
        End If

        ' Runs in both branches, re-entering the current page after the page list has changed.
        If chkRunModel.Visible Then
            wizard_Main.NavigateBack()
            wizard_Main.NavigateNext()
        End If

    End Sub


    ''' <summary>
    ''' The crop combo is limited to reference crops whose CropID is in this fixed list, sorted by
    ''' description.
    ''' </summary>
    Private Sub initWABAcreGrain()
        Dim ralteviaCropIDs = New List(Of Integer)

        ralteviaCropIDs.Add(2)
        ralteviaCropIDs.Add(3)
        ralteviaCropIDs.Add(4)
        ralteviaCropIDs.Add(5)
        ralteviaCropIDs.Add(6)
        ralteviaCropIDs.Add(14)
        ralteviaCropIDs.Add(15)
        ralteviaCropIDs.Add(16)

        Dim AGR As New WABroadacre.linq.WABroadacre_linqDataContext(g_connectionString)

        ' ToList runs the query once; LINQ to SQL turns the Contains filter into a SQL membership
        ' test.
        Dim ralteviaBACres = (From A In AGR.Ref_RALTEVIABacreCrops Where ralteviaCropIDs.Contains(A.CropID) Order By A.Description Select New With {.RALTEVIABacreCropID = A.RALTEVIABacreCropID, .Description = A.Description}).ToList

        ' The results are copied into a DataTable so a placeholder row can be put first before
        ' binding.
        Dim dtRALTEVIABacreCrop As New System.Data.DataTable
        dtRALTEVIABacreCrop.Columns.Add("ID", GetType(Integer))
        dtRALTEVIABacreCrop.Columns.Add("Description", GetType(String))
        Dim drNew As System.Data.DataRow
        For Each RALTEVIABacre In ralteviaBACres
            drNew = dtRALTEVIABacreCrop.NewRow
            drNew("ID") = RALTEVIABacre.RALTEVIABacreCropID
            drNew("Description") = RALTEVIABacre.Description
            dtRALTEVIABacreCrop.Rows.Add(drNew)
            dtRALTEVIABacreCrop.AcceptChanges()
        Next

        drNew = dtRALTEVIABacreCrop.NewRow
        drNew("ID") = 0
        drNew("Description") = "[Select Crop Type]"
        ' The placeholder goes at index 0, so the combo opens on it; its ID of 0 is what the check
        ' below treats as no crop saved.
        dtRALTEVIABacreCrop.Rows.InsertAt(drNew, 0)
        dtRALTEVIABacreCrop.AcceptChanges()
        cboCropType.DataSource = dtRALTEVIABacreCrop
        cboCropType.DisplayMember = "Description"
        cboCropType.ValueMember = "ID"

        ' Picks the saved grain recommendation with the highest RecoBAcreGrainID for this
        ' prelogged test that is not yet linked to a SoilMate recommendation; for example, with
        ' IDs 7 and 12 it picks 12. It returns Nothing when there is no such row.
        Dim recoBacreGrainQuery = (From A In AGR.RecommendationWBAcreGrains _
                                  Order By A.RecoBAcreGrainID Descending _
                                  Where A.LabTestPreloggedID = m_labTestPreloggedUtil.LabTestPrelogged.ID And Not A.RecommendationSoilMateID.HasValue _
                                  Select A).FirstOrDefault

        If recoBacreGrainQuery IsNot Nothing Then
            With recoBacreGrainQuery
                Try
                    cboCropType.SelectedValue = .RALTEVIABacreCropID
                    ' Once a real crop has been saved, the crop type can no longer be changed; a
                    ' saved 0 leaves the combo editable.
                    If .RALTEVIABacreCropID <> 0 Then
                        cboCropType.Enabled = False
                    End If
                    txtTargetYield.Text = .TargetYield
                    ' Value throws on an empty nullable, and the catch then ends the fill, so the
                    ' later text boxes keep their previous contents.
                    txtTargetYieldLow.Text = .TargetYieldLow.Value
                    txtTargetYieldHigh.Text = .TargetYieldHigh.Value
                    txtInterestPeriod.Text = .InterestPeriod
                    txtInterestRate.Text = .InterestRate
                    txtExpectedKPrice.Text = .ExpKPrice
                    txtExpectedPPrice.Text = .ExpPPrice
                    txtFutureK.Text = .FutureValueK.Value
                    txtFutureP.Text = .FutureValueP.Value
                    txtExpectedGrainPrice.Text = .ExpectedGrainPrice

                Catch ex As Exception

                End Try
            End With
        End If

        ' Releases this method's reference to the data context.
        AGR = Nothing

    End Sub
End Class
