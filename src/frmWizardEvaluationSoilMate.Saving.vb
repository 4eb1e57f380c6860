' Builds and saves a SoilMate recommendation from the values on the wizard's screens.
' saveEvaluation assembles a localRecommendation with one evaluation entry for the main prelogged
' lab test and one for each prelogged child. It then fills the SoilMate settings from the first
' evaluation model it finds, checking grain N, cotton N, sugarcane and generic lookup in that
' order. Most values read from the form are also stored with SaveSetting under model-prefixed keys
' in a section named after the form. WAB Acre parameters are gathered next, Generate produces and
' saves the result, and any selected paddocks then trigger DuplicateRecommendation. A step_ marker
' tracks progress so a failure message names the last stage reached.
Imports SoilMate.Recommendation
Imports SoilMate.LabTest
Imports SoilMate.EvaluationModel
Imports C1.Win.C1FlexGrid
Imports SoilMate.Data.DataUtil
Imports SoilMate.Evaluation

Partial Public Class frmWizardEvaluationSoilMate
    Inherits Form

    ''' <summary>
    ''' Returns True only when GenerateAndSave reports success. It returns False after a warning
    ''' when an entry's analyte collection is Nothing, or after any exception, which is reported
    ''' together with the current step_ text. m_localRecommendation is cleared at the start and
    ''' assigned again only when generation succeeds.
    ''' </summary>
    Private Function saveEvaluation() As Boolean
        ' Set after each stage and appended to the error message in the final catch, so a new
        ' stage should set its own marker to keep failures traceable.
        Dim step_ As String = ""
        Try
            ' Used only to ask which evaluation models the selected evaluation contains; each
            ' EvalModelExists check below picks which settings are filled.
            Dim eval As New Recommendation.Evaluation(m_evaluation.ID)
            ' Cleared up front; it is assigned again only after GenerateAndSave returns True.
            m_localRecommendation = Nothing
            Dim locRecomm As New localRecommendation(RecommendationTypes.SoilMate)
            Dim locRecommEval As New localRecommendationEvaluation
            ' The main test's entry is added before its fields are filled, so it stays first in
            ' the collection, ahead of the child entries appended in the loop below.
            locRecomm.localRecommendationEvaluationCollection.Add(locRecommEval)

            With locRecommEval
                .LabTestID = m_labTestPreloggedUtil.LabTestPrelogged.LabTestID
                ' The check comes right after LabTestID is assigned; a Nothing collection stops
                ' the method before any settings are stored or anything is generated.
                If locRecommEval.LabTestAnalyteCollection Is Nothing Then
                    MessageBox.Show("Duplicate Analytes exist for Lab Test, unable to create Recommendation", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
                step_ = "[1] Lab test details checked."
                .EvaluationID = m_evaluation.ID
                step_ = "[2] ET selected."
                ' The item at index 1 of the entry holds the target yield and crop details for
                ' this test.
                With .Item(1)
                    Dim s As String = ""
                    ' TypicalYield is free text with a unit, so each listed unit word is stripped
                    ' until only the number should remain. Longer units go first: "kg/ha" before
                    ' "kg" and "T/DM/ha" before "DM", otherwise "12 kg/ha" would leave "12 /ha"
                    ' and fail IsNumeric. For example "2.5 t/ha" becomes "2.5 ", which IsNumeric
                    ' accepts and is assigned.
                    s = Replace(Replace(Replace(locRecommEval.Evaluation.TypicalYield, "t/ha", ""), "kg/ha", ""), "T/DM/ha", "")
                    s = Replace(Replace(s, "kg", ""), "BF/ha", "")
                    s = Replace(Replace(s, "bales/ha", ""), "DSE", "")
                    s = Replace(Replace(s, "grain", ""), "T/DM/ha", "")
                    s = Replace(Replace(s, "grain", ""), "DM", "")
                    s = Replace(Replace(s, "cows/ha", ""), "NIS", "")
                    ' When the leftover text is not numeric, targetYield is not assigned and keeps
                    ' whatever value the item already held.
                    If IsNumeric(s) Then .targetYield = s
                    .cropID = locRecommEval.LabTest.CropID
                    .cropOther = locRecommEval.LabTest.CropOther
                    .cropVariety = locRecommEval.LabTest.CropVariety
                End With
                step_ = "[3] Target yield checked."

                '' go thru labTestPreloggedCollection and add to locRecComm
                If m_labTestPreloggedUtil.LabTestPreloggedChildCollection.Count > 0 Then
                    ' Each prelogged child gets its own evaluation entry, appended after the main
                    ' one. Its EvaluationID first comes from the child record, or 0 when that is
                    ' Nothing. It is then replaced by the evaluation chosen for that child in an
                    ' associated-profile grid, or forced to 0 when neither grid has one.
                    For Each preloggedChild As LabTestPreloggedChild In m_labTestPreloggedUtil.LabTestPreloggedChildCollection
                        locRecommEval = New localRecommendationEvaluation
                        locRecomm.localRecommendationEvaluationCollection.Add(locRecommEval)
                        locRecommEval.LabTestID = preloggedChild.LabTestPrelogged.LabTestID
                        If Not preloggedChild.LabTestPrelogged.EvaluationID Is Nothing Then
                            locRecommEval.EvaluationID = preloggedChild.LabTestPrelogged.EvaluationID
                        Else
                            locRecommEval.EvaluationID = 0
                        End If
                        ' A failure on any child returns False. The entries built so far are
                        ' dropped, and nothing has yet been stored or generated.
                        If locRecommEval.LabTestAnalyteCollection Is Nothing Then
                            MessageBox.Show("Duplicate Analytes exist for Lab Test, unable to create Recommendation", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False
                        End If

                        '' look into 'available' grids (includes optional job and assoc profile)
                        Dim found As Boolean = False
                        ' The child's barcode is the only link between it and a row in the
                        ' associated-profile grids.
                        Dim bc As String = ""
                        bc = preloggedChild.LabTestPrelogged.Barcode
                        For Each row In grid_GrainAssociatedProfile.Rows
                            ' Only a row with a non-empty Evaluation cell counts as a match; a
                            ' matching row with a blank cell lets the search carry on through the
                            ' rest of the grid.
                            If row("Barcode") = bc Then
                                If row("Evaluation") <> "" Then
                                    ' The evaluation ID is derived from the cell's text by
                                    ' getEvalIDFromRow.
                                    locRecommEval.EvaluationID = getEvalIDFromRow(row("Evaluation"))
                                    With locRecommEval.Item(1)
                                        ' The child's own target yield is used when present,
                                        ' otherwise the main test's; both pass through convDouble
                                        ' with 0 as the fallback.
                                        If preloggedChild.LabTestPrelogged.TargetYield IsNot Nothing Then
                                            .targetYield = convDouble(preloggedChild.LabTestPrelogged.TargetYield, 0)
                                        Else
                                            .targetYield = convDouble(m_labTestPreloggedUtil.LabTestPrelogged.TargetYield, 0)
                                        End If
                                        .cropID = locRecommEval.LabTest.CropID
                                        .cropOther = locRecommEval.LabTest.CropOther
                                        .cropVariety = locRecommEval.LabTest.CropVariety
                                    End With
                                    found = True
                                    Exit For
                                End If
                            End If
                        Next
                        ' The cotton grid is searched even after a grain match. A cotton row with
                        ' the same barcode and an evaluation therefore replaces the grain result.
                        For Each row In grid_CottonAssociatedProfile.Rows
                            If row("Barcode") = bc Then
                                If row("Evaluation") <> "" Then
                                    locRecommEval.EvaluationID = getEvalIDFromRow(row("Evaluation"))
                                    With locRecommEval.Item(1)
                                        If preloggedChild.LabTestPrelogged.TargetYield IsNot Nothing Then
                                            .targetYield = convDouble(preloggedChild.LabTestPrelogged.TargetYield, 0)
                                        Else
                                            .targetYield = convDouble(m_labTestPreloggedUtil.LabTestPrelogged.TargetYield, 0)
                                        End If
                                        .cropID = locRecommEval.LabTest.CropID
                                        .cropOther = locRecommEval.LabTest.CropOther
                                        .cropVariety = locRecommEval.LabTest.CropVariety
                                    End With
                                    found = True
                                    Exit For
                                End If
                            End If
                        Next
                        ' Unmatched children lose any EvaluationID taken from their own record and
                        ' are saved with 0, but they still receive target yield and crop details.
                        If Not found Then
                            ' if not found then we haven't selected eval onto eval screen-> don't put any associated jobs/samples
                            locRecommEval.EvaluationID = 0
                            With locRecommEval.Item(1)
                                If preloggedChild.LabTestPrelogged.TargetYield IsNot Nothing Then
                                    .targetYield = convDouble(preloggedChild.LabTestPrelogged.TargetYield, 0)
                                Else
                                    .targetYield = convDouble(m_labTestPreloggedUtil.LabTestPrelogged.TargetYield, 0)
                                End If
                                .cropID = locRecommEval.LabTest.CropID
                                .cropOther = locRecommEval.LabTest.CropOther
                                .cropVariety = locRecommEval.LabTest.CropVariety
                            End With
                        End If
                    Next
                End If
                step_ = "[4] Associated tests checked."

                ' All model settings below are written into this object, which belongs to
                ' locRecomm and is what Generate later works on.
                Dim recSoilMate = locRecomm.localRecommendationSoilMate

                With recSoilMate
                    .LabTestPreloggedID = m_labTestPreloggedUtil.LabTestPrelogged.ID
                    ' Soil amendment settings are initialised or cleared on their own, separate
                    ' from the model branch chosen below, so they can be combined with any of
                    ' those models.
                    If eval.EvalModelExists(EvalModels.SoilMate_SoilAmendments) Then
                        .InitSoilAdjustments()
                    Else
                        .ClearSoilAdjustments()
                    End If
                    step_ = "[5] SoilAmendment model settings initialized."

                    Dim _doPN_Model As Boolean = False
                    ' Reset for every model; only the grain branch sets it again, from m_tmpNTE
                    ' further down.
                    .OverrideNTransferEfficiency = Nothing ' no longer override
                    ' Only the first model matched in this ElseIf chain is applied, in the order
                    ' grain N, cotton N, sugarcane, generic lookup, then the two WAB Acre models.
                    ' The WAB Acre models take nothing here and are handled after this block.
                    If eval.EvalModelExists(EvalModels.SoilMate_NPlanNGrain) Then
                        .RunNModel = m_runGrainCotNModel
                        ' _doPN_Model is set only by the grain and cotton branches; it later
                        ' decides whether paddock history is read from the form or cleared.
                        _doPN_Model = True
                        ' saveCotGrainLocation - location, bulk density, depth, sample date, prev crop, pasture manure visible (same for grain/cot)
                        saveDetaiLocation(recSoilMate)
                        step_ = "[6] Grain Model location saved."
                        .SampleDate = GetControlDate(date_GrainSampleDate)
                        .PlantingDate = GetControlDate(date_GrainPlantingDate)
                        .HarvestDate = GetControlDate(date_GrainHarvestDate)
                        ' SaveSetting stores each value as a user setting for this application.
                        ' The section is named after the form and each key is prefixed with
                        ' WGrain_.
                        SaveSetting(ApplicationTitle(), Me.Name, "WGrain_SampleDate", date_GrainSampleDate.Value)
                        SaveSetting(ApplicationTitle(), Me.Name, "WGrain_PlantingDate", date_GrainPlantingDate.Value)
                        SaveSetting(ApplicationTitle(), Me.Name, "WGrain_HarvestDate", date_GrainHarvestDate.Value)
                        step_ = "[7] Grain Model dates saved."

                        ' grain surface profile
                        Dim ptr As Integer = grid_grainSurface.Rows.Fixed 'row number of top surface
                        ' Rows.Fixed is the count of header rows, so it is also the index of the
                        ' first data row; with one header row the top surface row is row 1.
                        ' Depths, bulk density and, further down, depth weighting all come from
                        ' this single row.
                        Dim row As Row = grid_grainSurface.Rows(ptr)
                        .SampleDepthFrom = convToNullableDecimal(row("SampleDepthFrom"))
                        .SampleDepthTo = convToNullableDecimal(row("SampleDepthTo"))
                        .BulkDensity = convToNullableDecimal(row("BulkDensity"))
                        ' A failure while storing these settings is ignored, so a value
                        ' SaveSetting cannot store does not stop the recommendation from being
                        ' built.
                        Try
                            SaveSetting(ApplicationTitle(), Me.Name, "WGrain_SampleDepthFrom", convToNullableDecimal(row("SampleDepthFrom")))
                            SaveSetting(ApplicationTitle(), Me.Name, "WGrain_SampleDepthTo", convToNullableDecimal(row("SampleDepthTo")))
                            SaveSetting(ApplicationTitle(), Me.Name, "WGrain_BulkDensity", convToNullableDecimal(row("BulkDensity")))
                        Catch ex As Exception

                        End Try
                        step_ = "[8] Grain Model depths and density saved."

                        ' Text boxes are converted to nullable decimals, and the helper decides
                        ' what blank text becomes. These two settings are stored in their own
                        ' guarded block.
                        .TargetYield = convToNullableDecimal(text_GrainTargetYield.Text)
                        .TargetProtein = convToNullableDecimal(text_GrainTargetProtein.Text)
                        Try
                            SaveSetting(ApplicationTitle(), Me.Name, "WGrain_TargetYield", convToNullableDecimal(text_GrainTargetYield.Text))
                            SaveSetting(ApplicationTitle(), Me.Name, "WGrain_TargetProtein", convToNullableDecimal(text_GrainTargetProtein.Text))
                        Catch ex As Exception

                        End Try
                        step_ = "[9] Grain Model target yield and protein saved."

                        'high and low and inCrop
                        Try
                            ' An error in this group is shown to the user and skips the fields
                            ' after it in the group, but the save carries on.
                            .TargetYieldLow = convToNullableDecimal(text_GrainTargetYieldLow.Text)
                            .TargetProteinLow = convToNullableDecimal(text_GrainTargetProteinLow.Text)
                            .TargetYieldHigh = convToNullableDecimal(text_GrainTargetYieldHigh.Text)
                            .TargetProteinHigh = convToNullableDecimal(text_GrainTargetProteinHigh.Text)
                            .InCropN = convToNullableBoolean(chk_InCropN.Checked)
                            .HarvestIndexAvg = convToNullableDecimal(text_HarvestIndex.Text)
                            ' The nitrogen transfer efficiency overrides come from the form's
                            ' m_tmpNTE fields rather than from a control on this screen.
                            .OverrideNTransferEfficiency = convToNullableDecimal(m_tmpNTE)
                            .OverrideNTransferEfficiencyLow = convToNullableDecimal(m_tmpNTELow)
                            .OverrideNTransferEfficiencyHigh = convToNullableDecimal(m_tmpNTEHigh)
                            .targetOilLow = convToNullableDecimal(text_GrainTargetOilLow.Text)
                            .targetOil = convToNullableDecimal(text_GrainTargetOil.Text)
                            .targetOilHigh = convToNullableDecimal(text_GrainTargetOilHigh.Text)
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                        Try
                            ' Only the user settings are written here; the recommendation fields
                            ' were assigned in the block above. Failures are ignored as before.
                            SaveSetting(ApplicationTitle(), Me.Name, "WGrain_TargetYieldLow", convToNullableDecimal(text_GrainTargetYieldLow.Text))
                            SaveSetting(ApplicationTitle(), Me.Name, "WGrain_TargetProteinLow", convToNullableDecimal(text_GrainTargetProteinLow.Text))
                            SaveSetting(ApplicationTitle(), Me.Name, "WGrain_TargetYieldHigh", convToNullableDecimal(text_GrainTargetYieldHigh.Text))
                            SaveSetting(ApplicationTitle(), Me.Name, "WGrain_TargetProteinHigh", convToNullableDecimal(text_GrainTargetProteinHigh.Text))
                            SaveSetting(ApplicationTitle(), Me.Name, "WGrain_InCropN", convToNullableBoolean(chk_InCropN.Checked))
                            SaveSetting(ApplicationTitle(), Me.Name, "WGrain_HarvestIndexAvg", convToNullableDecimal(text_HarvestIndex.Text))
                            SaveSetting(ApplicationTitle(), Me.Name, "WGrain_UptakeEfficiency", convToNullableDecimal(text_UptakeEfficiency.Text))
                        Catch ex As Exception

                        End Try
                        step_ = "[10] Grain Model target yield and protein (high and low) saved."

                        ' ZaddocksDays is set only when the list has items and one is selected.
                        ' Otherwise the recommendation keeps its prior value and no setting is
                        ' written.
                        If combo_GrowthStage.Items.Count > 0 Then
                            If combo_GrowthStage.SelectedItem IsNot Nothing Then
                                .ZaddocksDays = convToNullableInteger(combo_GrowthStage.SelectedItem.value)
                                SaveSetting(ApplicationTitle(), Me.Name, "WGrain_ZaddocksDays", convToNullableInteger(combo_GrowthStage.SelectedItem.value))
                            End If
                        End If

                        ' Read from the same top surface row as the depths and bulk density above.
                        .DepthWeighting = convToNullableDecimal(row("depthWeighting"))
                        Try
                            SaveSetting(ApplicationTitle(), Me.Name, "WGrain_DepthWeighting", convToNullableDecimal(row("depthWeighting")))
                        Catch ex As Exception

                        End Try
                        step_ = "[11] Grain Model Depth Weighting and Growth Stage saved."

                        ' Hands the grain associated-profile grid to
                        ' saveEvaluationAssociatedProfile, which receives the recommendation being
                        ' filled.
                        saveEvaluationAssociatedProfile(grid_GrainAssociatedProfile, recSoilMate)

                    ElseIf eval.EvalModelExists(EvalModels.SoilMate_NPlanNCotton) Then
                        _doPN_Model = True
                        ' Cotton uses the same run flag as grain and also turns on the paddock
                        ' history step below.
                        .RunNModel = m_runGrainCotNModel

                        saveDetaiLocation(recSoilMate)   ' location, bulk density, depth, sample date, prev crop, pasture manure visible
                        step_ = "[12] Cotton Model location saved."

                        .SampleDate = GetControlDate(date_CottonSampleDate)
                        .PlantingDate = GetControlDate(date_CottonPlantingDate)
                        .HarvestDate = GetControlDate(date_CottonHarvestDate)
                        ' Same scheme as grain, with keys prefixed WCotton_.
                        SaveSetting(ApplicationTitle(), Me.Name, "WCotton_SampleDate", date_CottonSampleDate.Value)
                        SaveSetting(ApplicationTitle(), Me.Name, "WCotton_PlantingDate", date_CottonPlantingDate.Value)
                        SaveSetting(ApplicationTitle(), Me.Name, "WCotton_HarvestDate", date_CottonHarvestDate.Value)
                        step_ = "[13] Cotton Model dates saved."

                        Dim ptr As Integer = grid_CottonSurfaceProfile.Rows.Fixed  'row number of top surface
                        Dim row As Row = grid_CottonSurfaceProfile.Rows(ptr)
                        .SampleDepthFrom = convToNullableDecimal(row("SampleDepthFrom"))
                        .SampleDepthTo = convToNullableDecimal(row("SampleDepthTo"))
                        .BulkDensity = convToNullableDecimal(row("BulkDensity"))
                        ' Unlike grain, cotton reads depth weighting together with the depths.
                        .DepthWeighting = convToNullableDecimal(row("depthWeighting"))

                        ' These calls are not guarded, so a failure here goes to the final catch
                        ' and is reported with the [13] marker.
                        SaveSetting(ApplicationTitle(), Me.Name, "WCotton_SampleDepthFrom", convToNullableDecimal(row("SampleDepthFrom")))
                        SaveSetting(ApplicationTitle(), Me.Name, "WCotton_SampleDepthTo", convToNullableDecimal(row("SampleDepthTo")))
                        ' A missing bulk density cell is stored as an empty string instead of a
                        ' converted value.
                        If row("BulkDensity") Is Nothing Then
                            SaveSetting(ApplicationTitle(), Me.Name, "WCotton_BulkDensity", "")
                        Else
                            SaveSetting(ApplicationTitle(), Me.Name, "WCotton_BulkDensity", convToNullableDecimal(row("BulkDensity")))
                        End If
                        SaveSetting(ApplicationTitle(), Me.Name, "WCotton_DepthWeighting", convToNullableDecimal(row("depthWeighting")))
                        step_ = "[14] Cotton Model depths saved."

                        .CottonNAppliedPreplant = convToNullableDecimal(text_cottonNAppliedPreplant.Text)
                        ' If(x, "") substitutes an empty string when the converted value is
                        ' Nothing, so a blank box is stored as empty.
                        SaveSetting(ApplicationTitle(), Me.Name, "WCotton_CottonNAppliedPreplant", If(.CottonNAppliedPreplant, ""))
                        .TargetYield = convToNullableDecimal(text_CottonTargetYield.Text)
                        .TargetYieldLow = convToNullableDecimal(text_CottonTargetYieldLow.Text)
                        .TargetYieldHigh = convToNullableDecimal(text_CottonTargetYieldHigh.Text)
                        SaveSetting(ApplicationTitle(), Me.Name, "WCotton_TargetYield", convToNullableDecimal(text_CottonTargetYield.Text))
                        ' Low and high yields are stored only when their boxes hold text, so blank
                        ' boxes leave the earlier stored values in place.
                        If text_CottonTargetYieldLow.Text <> "" Then
                            SaveSetting(ApplicationTitle(), Me.Name, "WCotton_TargetYieldLow", convToNullableDecimal(text_CottonTargetYieldLow.Text))
                        End If
                        If text_CottonTargetYieldHigh.Text <> "" Then
                            SaveSetting(ApplicationTitle(), Me.Name, "WCotton_TargetYieldHigh", convToNullableDecimal(text_CottonTargetYieldHigh.Text))
                        End If
                        step_ = "[15] Cotton Model target yields saved."

                        ' Combo boxes supply IDs through SelectedValue. Text boxes supply the
                        ' build-up periods.
                        .ClimateID = convToNullableInteger(combo_RegionClimate.SelectedValue)
                        .Cotton_BuildUp_Period_P = convToNullableDecimal(text_BuildUpPeriod_P.Text)
                        .Cotton_BuildUp_Period_K = convToNullableDecimal(text_BuildUpPeriod_K.Text)
                        .Cotton_PreviousCrop_FactorID = convToNullableInteger(combo_PreviousCropFactor.SelectedValue)
                        .Cotton_ProductionTypeID = convToNullableInteger(combo_ProductionType.SelectedValue)
                        .Cotton_SoilStructure_FactorID = convToNullableInteger(combo_SoilStructureFactor.SelectedValue)
                        .Cotton_SoilType_FactorID = convToNullableInteger(combo_SoilTypeFactor.SelectedValue)

                        ' Each of these settings is written only when its value is present, so an
                        ' unselected combo or a blank box keeps the stored value.
                        If Not .ClimateID Is Nothing Then
                            SaveSetting(ApplicationTitle(), Me.Name, "WCotton_ClimateID", convToNullableInteger(.ClimateID))
                        End If
                        If Not .Cotton_BuildUp_Period_P Is Nothing Then
                            SaveSetting(ApplicationTitle(), Me.Name, "WCotton_BuildUp_Period_P", .Cotton_BuildUp_Period_P)
                        End If
                        If Not .Cotton_BuildUp_Period_K Is Nothing Then
                            SaveSetting(ApplicationTitle(), Me.Name, "WCotton_BuildUp_Period_K", .Cotton_BuildUp_Period_K)
                        End If
                        If Not .Cotton_PreviousCrop_FactorID Is Nothing Then
                            SaveSetting(ApplicationTitle(), Me.Name, "WCotton_PreviousCrop_FactorID", convToNullableInteger(.Cotton_PreviousCrop_FactorID))
                        End If
                        If Not .Cotton_ProductionTypeID Is Nothing Then
                            SaveSetting(ApplicationTitle(), Me.Name, "WCotton_ProductionTypeID", convToNullableInteger(.Cotton_ProductionTypeID))
                        End If
                        If Not .Cotton_SoilStructure_FactorID Is Nothing Then
                            SaveSetting(ApplicationTitle(), Me.Name, "WCotton_SoilStructure_FactorID", convToNullableInteger(.Cotton_SoilStructure_FactorID))
                        End If
                        If Not .Cotton_SoilType_FactorID Is Nothing Then
                            SaveSetting(ApplicationTitle(), Me.Name, "WCotton_SoilType_FactorID", convToNullableInteger(.Cotton_SoilType_FactorID))
                        End If
                        step_ = "[16] Cotton Model other parameters saved."

                        ' Hands the cotton associated-profile grid to
                        ' saveEvaluationAssociatedProfile with the recommendation.
                        saveEvaluationAssociatedProfile(grid_CottonAssociatedProfile, recSoilMate)

                        step_ = "[17] Cotton Model other associated details saved."

                    ElseIf eval.EvalModelExists(EvalModels.SoilMate_Sugarcane) Then

                        ' Each combo's selected item is indexed at 0 to get its first element.
                        ' With nothing selected that indexing throws, and the final catch reports
                        ' the [5] marker, because this branch sets no marker before [18].
                        .Sugar_DistrictID = convToNullableInteger(combo_District.SelectedItem(0))
                        .Sugar_DefaultYieldPotential = convNullableDouble(text_DYP.Text)
                        .Sugar_AverageBlockYield = convNullableDouble(text_ABY.Text)
                        .Sugar_AdjustedYieldPotential = convNullableDouble(Text_ADYP.Text)
                        .Sugar_CropClassID = convToNullableInteger(Combo_CropClass.SelectedItem(0))
                        .Sugar_DryMass_RateID = convToNullableInteger(Combo_DryMassRating.SelectedItem(0))
                        .Sugar_Harvested = convToNullableBoolean(Combo_Harvested.SelectedItem(0))
                        .Sugar_Irrigation = convToNullableBoolean(Combo_Irrigation.SelectedItem(0))
                        .Sugar_IrrigationVolume = convToNullableDecimal(text_IrrigationVolume.Text)
                        .Sugar_KConcentration = convToNullableDecimal(Text_KConcentration.Text)
                        .Sugar_KEstimate = convToNullableDecimal(text_KEstimate.Text)
                        .Sugar_LegumeCropID = convToNullableInteger(Combo_LegumeCrop.SelectedItem(0))
                        .Sugar_MillByProductID = convToNullableInteger(combo_MillByProduct.SelectedItem(0))
                        .Sugar_MillByProductRate = convToNullableDecimal(Combo_MillByProductRate.SelectedItem(0))
                        .Sugar_NConcentration = convToNullableDecimal(Text_NConcentration.Text)
                        .Sugar_NEstimate = convToNullableDecimal(text_NEstimate.Text)
                        .Sugar_PlantTypeID = convToNullableInteger(Combo_PlantType.SelectedItem(0))
                        .Sugar_SConcentration = convToNullableDecimal(Text_SConcentration.Text)
                        .Sugar_SEstimate = convToNullableDecimal(text_SEstimate.Text)

                        .NonTestedNitricK = convToNullableDecimal(text_NonTestedNitricK.Text)
                        step_ = "[18] Sugarcane Model parameters saved."
                        Try
                            ' Average block yield and adjusted yield potential are set on the
                            ' recommendation above but are not among the stored settings. Storage
                            ' failures are ignored.
                            SaveSetting(ApplicationTitle(), Me.Name, "WSugar_DistrictID", .Sugar_DistrictID)
                            SaveSetting(ApplicationTitle(), Me.Name, "WSugar_DefaultYieldPotential", .Sugar_DefaultYieldPotential)
                            SaveSetting(ApplicationTitle(), Me.Name, "WSugar_CropClassID", .Sugar_CropClassID)
                            SaveSetting(ApplicationTitle(), Me.Name, "WSugar_DryMass_RateID", .Sugar_DryMass_RateID)
                            SaveSetting(ApplicationTitle(), Me.Name, "WSugar_Harvested", .Sugar_Harvested)
                            SaveSetting(ApplicationTitle(), Me.Name, "WSugar_Irrigation", .Sugar_Irrigation)
                            SaveSetting(ApplicationTitle(), Me.Name, "WSugar_IrrigationVolume", .Sugar_IrrigationVolume)
                            SaveSetting(ApplicationTitle(), Me.Name, "WSugar_KConcentration", .Sugar_KConcentration)
                            SaveSetting(ApplicationTitle(), Me.Name, "WSugar_KEstimate", .Sugar_KEstimate)
                            SaveSetting(ApplicationTitle(), Me.Name, "WSugar_LegumeCropID", .Sugar_LegumeCropID)
                            SaveSetting(ApplicationTitle(), Me.Name, "WSugar_MillByProductID", .Sugar_MillByProductID)
                            SaveSetting(ApplicationTitle(), Me.Name, "WSugar_MillByProductRate", .Sugar_MillByProductRate)
                            SaveSetting(ApplicationTitle(), Me.Name, "WSugar_NConcentration", .Sugar_NConcentration)
                            SaveSetting(ApplicationTitle(), Me.Name, "WSugar_NEstimate", .Sugar_NEstimate)
                            SaveSetting(ApplicationTitle(), Me.Name, "WSugar_PlantTypeID", .Sugar_PlantTypeID)
                            SaveSetting(ApplicationTitle(), Me.Name, "WSugar_SConcentration", .Sugar_SConcentration)
                            SaveSetting(ApplicationTitle(), Me.Name, "WSugar_SEstimate", .Sugar_SEstimate)
                            SaveSetting(ApplicationTitle(), Me.Name, "WSugar_NonTestedNitricK", .NonTestedNitricK)
                        Catch ex As Exception

                        End Try

                        step_ = "[19] Sugarcane Model settings remembered."

                    ElseIf eval.EvalModelExists(EvalModels.SoilMate_SoilGenericLookup) Then

                        ' The generic lookup model takes only exchangeable hydrogen and sodium
                        ' base saturation from this screen.
                        .ExchHPct = convNullableDouble(text_ExchangeableHydrogen.Text)
                        .SodiumBaseSatPct = convToNullableDouble(text_SodiumBaseSaturation.Text)
                        step_ = "[20] Generic Model settings saved."

                    ElseIf eval.EvalModelExists(EvalModels.SoilMate_WABAcreGrain) Then

                    ElseIf eval.EvalModelExists(EvalModels.SoilMate_WABAcrePasture) Then

                    Else
                        ' For any other evaluation, location, dates, depths and bulk density are
                        ' cleared first. Then only the planting date, and possibly the sample
                        ' date, are set again.
                        .LocationID = Nothing
                        .LocationSoilID = Nothing
                        .SampleDate = Nothing
                        .PlantingDate = Nothing
                        .HarvestDate = Nothing
                        .SampleDepthFrom = Nothing
                        .SampleDepthTo = Nothing
                        .BulkDensity = Nothing

                        .PlantingDate = GetControlDate(date_SowingCotPlant)
                        ' The sample date is copied from the main prelogged test only when the
                        ' sowing date control holds a value.
                        If date_SowingCotPlant.ValueObject IsNot Nothing Then
                            .SampleDate = m_labTestPreloggedUtil.LabTestPrelogged.SampleDate
                        End If
                        step_ = "[21] Planting Date saved."


                        ' The default target yield comes from the evaluation's TypicalYield with
                        ' "t/ha" removed. For example "3.5 t/ha" gives 3.5, while "4 kg/ha" is not
                        ' numeric and leaves 0. Any conversion error also leaves 0.
                        Dim dDefault As Double = 0
                        Try
                            If m_evaluation.TypicalYield <> "" And m_evaluation.TypicalYield IsNot Nothing Then
                                If IsNumeric(Replace(m_evaluation.TypicalYield, "t/ha", "")) Then
                                    dDefault = Replace(m_evaluation.TypicalYield, "t/ha", "")
                                End If
                            End If
                        Catch ex As Exception
                            dDefault = 0
                        End Try
                        .TargetYield = dDefault
                        step_ = "[22] Default yield saved."

                        ' no target protein on this one
                        .TargetProtein = Nothing
                        ' Cotton-only fields are cleared so this model carries none of them.
                        .CottonNAppliedPreplant = Nothing
                        .CottonCropTypeID = Nothing
                        .CottonCompactionFactorID = Nothing
                    End If

                    If eval.EvalModelExists(EvalModels.SoilMate_SoilAmendments) Then
                    End If

                    If _doPN_Model Then
                        ' Paddock history covers three past paddock crops and four manure entries.
                        ' It is read only for grain or cotton; every other model clears all of
                        ' these fields.
                        .PUm1PastPaddockCropID = convToNullableInteger(combo_PUm1PastPaddockCropID.SelectedValue)
                        .PUm2PastPaddockCropID = convToNullableInteger(combo_PUm2PastPaddockCropID.SelectedValue)
                        .PUm3PastPaddockCropID = convToNullableInteger(combo_PUm3PastPaddockCropID.SelectedValue)
                        .PUm1ManureTypeID = convToNullableInteger(combo_PUm1ManureTypeID.SelectedValue)
                        .PUm1ManureApplicationID = convToNullableInteger(combo_PUm1ManureApplicationID.SelectedValue)
                        .PUm1ManureRate = convToNullableDecimal(text_PUm1ManureRate.Text)
                        .PUm2ManureTypeID = convToNullableInteger(combo_PUm2ManureTypeID.SelectedValue)
                        .PUm2ManureApplicationID = convToNullableInteger(combo_PUm2ManureApplicationID.SelectedValue)
                        .PUm2ManureRate = convToNullableDecimal(text_PUm2ManureRate.Text)
                        .PUm3ManureTypeID = convToNullableInteger(combo_PUm3ManureTypeID.SelectedValue)
                        .PUm3ManureApplicationID = convToNullableInteger(combo_PUm3ManureApplicationID.SelectedValue)
                        .PUm3ManureRate = convToNullableDecimal(text_PUm3ManureRate.Text)
                        .PUm4ManureTypeID = convToNullableInteger(combo_PUm4ManureTypeID.SelectedValue)
                        .PUm4ManureApplicationID = convToNullableInteger(combo_PUm4ManureApplicationID.SelectedValue)
                        .PUm4ManureRate = convToNullableDecimal(text_PUm4ManureRate.Text)

                    Else
                        .PUm1PastPaddockCropID = Nothing
                        .PUm2PastPaddockCropID = Nothing
                        .PUm3PastPaddockCropID = Nothing

                        .PUm1ManureTypeID = Nothing
                        .PUm1ManureApplicationID = Nothing
                        .PUm1ManureRate = Nothing
                        .PUm2ManureTypeID = Nothing
                        .PUm2ManureApplicationID = Nothing
                        .PUm2ManureRate = Nothing
                        .PUm3ManureTypeID = Nothing
                        .PUm3ManureApplicationID = Nothing
                        .PUm3ManureRate = Nothing
                        .PUm4ManureTypeID = Nothing
                        .PUm4ManureApplicationID = Nothing
                        .PUm4ManureRate = Nothing

                    End If
                    ' Cleared for every model, whichever branch ran.
                    .NonTestedOrganicC = Nothing
                    '' save only for the screen
                    .SoilTextureID = convToNullableInteger(combo_SoilTexture.SelectedValue)
                    ' Soil texture and its overwrite flag are taken for every model.
                    .OverwriteSoilTexture = check_OverwriteSoilTexture.Checked
                    step_ = "[23] Paddock history saved."
                End With

                With pbrGeneration
                    ' The progress bar is reset to 0 on a 0–100 scale before generation starts.
                    .Minimum = 0
                    .Maximum = 100
                    .Value = 0
                End With

                ''run WAB Acre models if required
                Try
                    ' Text and combo values are assigned straight to the params. Text that cannot
                    ' be converted throws, passes through the Finally below, and reaches the final
                    ' catch with the [23] marker.
                    If eval.EvalModelExists(EvalModels.SoilMate_WABAcrePasture) Then
                        m_WABAcrePasture = New EvaluationModel.EvaluationModelWABAcrePasture.WABAcrePastureParams
                        With m_WABAcrePasture
                            .BuildUpDevtPeriod = txtBuildUpPd.Text
                            .PastureCompositionID = cboPastureComposition.SelectedValue
                            .RainfallZoneID = cboRainfall.SelectedValue
                            .StockingRateTarget = txtStockingRateTarget.Text
                            .TargetSoilBuildUpDepth = txtSoilBuildUpDepth.Text
                            .SoilTextureID = cboSoilTexture.SelectedValue
                        End With
                    Else
                        ' Left as Nothing when the model is absent, so GenerateAndSave receives no
                        ' pasture params.
                        m_WABAcrePasture = Nothing
                    End If
                    If eval.EvalModelExists(EvalModels.SoilMate_WABAcreGrain) Then
                        ' For WAB Acre grain, each child test also becomes an associated entry
                        ' with its own depths and bulk density. An error while adding one is
                        ' ignored, and that child is left out.
                        For Each prlgd As LabTestPreloggedChild In m_labTestPreloggedUtil.LabTestPreloggedChildCollection
                            Dim rsmac As New localRecommendationSoilMateAssociated
                            rsmac.LabTestPreloggedID = prlgd.LabTestPrelogged.ID
                            rsmac.SampleDepthFrom = prlgd.LabTestPrelogged.SampleDepthFrom
                            rsmac.SampleDepthTo = prlgd.LabTestPrelogged.SampleDepthTo
                            rsmac.BulkDensity = prlgd.LabTestPrelogged.BulkDensity
                            Try
                                recSoilMate.localRecommendationSoilMateAssociatedCollection.Add(rsmac)
                            Catch ex As Exception

                            End Try
                        Next
                        ' Grain params are built only after the associated entries above have been
                        ' added to the recommendation.
                        m_WABAcreGrain = New EvaluationModel.EvaluationModelWABAcreGrain.WABAcreGrainParams
                        With m_WABAcreGrain
                            .CropTypeID = cboCropType.SelectedValue
                            .TargetYield = txtTargetYield.Text
                            .TargetYieldLow = txtTargetYieldLow.Text
                            .TargetYieldHigh = txtTargetYieldHigh.Text
                            .InterestRate = txtInterestRate.Text
                            .InterestPeriod = txtInterestPeriod.Text
                            .ExpectedKPrice = txtExpectedKPrice.Text
                            .ExpectedPPrice = txtExpectedPPrice.Text
                            .FutureValueK = txtFutureK.Text
                            .FutureValueP = txtFutureP.Text
                            .ExpectedGrainPrice = txtExpectedGrainPrice.Text
                        End With
                    Else
                        m_WABAcreGrain = Nothing
                    End If

                    ' Generate works on locRecomm as built above, and the Boolean from
                    ' GenerateAndSave becomes this method's return value.
                    m_generate = New Generate(locRecomm)
                    Dim b As Boolean = m_generate.GenerateAndSave(False, text_RecommendationName.Text, "", 1, Nothing, Nothing, _
                                         False, Nothing, Nothing, m_WABAcrePasture, m_WABAcreGrain)
                    If b Then
                        ' The recommendation is exposed through m_localRecommendation only after a
                        ' successful generation.
                        m_localRecommendation = locRecomm
                    Else
                        ' On failure only the progress bar is reset; m_localRecommendation stays
                        ' Nothing.
                        pbrGeneration.Value = 0
                    End If

                    ' Each selected paddock's value is appended to _myPaddocks. When that list is
                    ' non-empty, DuplicateRecommendation runs whether or not generation succeeded.
                    For Each x In lbxSelectedPaddocks.Items
                        _myPaddocks.Add(x.value)
                    Next
                    If _myPaddocks.Count > 0 Then
                        DuplicateRecommendation()
                    End If

                    Return b
                Finally
                    ' m_generate is released on every exit from the inner block, including
                    ' exceptions, before the outer catch runs.
                    m_generate = Nothing
                End Try
            End With
        Catch ex As Exception
            ' Any exception ends here, including those from the inner block. The message carries
            ' the last marker reached; for example, a failure while storing cotton dates shows
            ' "[12] Cotton Model location saved."
            MsgBox("Failed to save recommendation details : " & step_, MsgBoxStyle.Critical, "Recommendation Wizard")
            Return False
        End Try
    End Function

End Class
