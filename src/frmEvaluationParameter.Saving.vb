' Copies the evaluation-parameter inputs into the prelogged lab test record held by
' m_labTestPreloggedUtil when the user clicks Save, then closes the form. The work happens only if
' entriesValidated accepts the current model, and the model ID picks one of three branches: grain
' N, cotton N or sugarcane. Each branch fills the shared LabTestPrelogged object first. It then
' writes control values to the VB per-user settings store, using ApplicationTitle as the
' application and the form's Name as the section, so the form can restore them next time. The
' grain and cotton branches also call savePaddockDetails between those two steps.
Imports SoilMate.Data

Partial Public Class frmEvaluationParameter
    Inherits System.Windows.Forms.Form
    ' Partial part of frmEvaluationParameter
    ' This file contains the Save button and handling

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' Reading .Value requires m_evalModelID to hold a value, otherwise it throws before
        ' validation runs. When validation fails nothing is written and the form stays open for
        ' correction.
        If entriesValidated(m_evalModelID.Value) = True Then

            ' Only three models are handled. Any other validated model ID skips every branch and
            ' still reaches Me.Close, so nothing is saved for it.
            If m_evalModelID = Recommendation.EvalModels.SoilMate_NPlanNGrain Then

                ' save grain predictor input parameters to LabTestPrelogged table, which eventualy transfer to LabTest
                m_labTestPreloggedUtil.LabTestPrelogged.SampleDate = date_GrainSampleDate.Value
                ' The sample date above is written to the record but, unlike the planting and
                ' harvest dates, is never stored in the settings below.
                m_labTestPreloggedUtil.LabTestPrelogged.PlantingDate = date_GrainPlantingDate.Value
                m_labTestPreloggedUtil.LabTestPrelogged.HarvestDate = date_GrainHarvestDate.Value
                ' CDec parses with the current culture and throws on empty or non-numeric text, so
                ' the required target yield and protein fields depend on the validation gate
                ' above.
                m_labTestPreloggedUtil.LabTestPrelogged.TargetYield = CDec(text_GrainTargetYield.Text)
                m_labTestPreloggedUtil.LabTestPrelogged.TargetProtein = CDec(text_GrainTargetProtein.Text)

                ' October 2013 - Added the target yield and target protein high and low threshold values
                If text_GrainTargetYieldLow.Text <> "" Then
                    ' Each optional threshold follows the same pattern: empty text stores Nothing,
                    ' otherwise the parsed decimal. For example "" gives Nothing and "3.5" gives
                    ' 3.5D.
                    m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldLow = CDec(text_GrainTargetYieldLow.Text)
                Else
                    m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldLow = Nothing
                End If
                If text_GrainTargetYieldHigh.Text <> "" Then
                    m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldHigh = CDec(text_GrainTargetYieldHigh.Text)
                Else
                    m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldHigh = Nothing
                End If
                If text_GrainTargetProteinLow.Text <> "" Then
                    m_labTestPreloggedUtil.LabTestPrelogged.TargetProteinLow = CDec(text_GrainTargetProteinLow.Text)
                Else
                    m_labTestPreloggedUtil.LabTestPrelogged.TargetProteinLow = Nothing
                End If
                If text_GrainTargetProteinHigh.Text <> "" Then
                    m_labTestPreloggedUtil.LabTestPrelogged.TargetProteinHigh = CDec(text_GrainTargetProteinHigh.Text)
                Else
                    m_labTestPreloggedUtil.LabTestPrelogged.TargetProteinHigh = Nothing
                End If

                ' The location comes from the form-level m_location rather than a control, so it
                ' must already be set before Save is pressed.
                m_labTestPreloggedUtil.LabTestPrelogged.LocationID = m_location.ID
                m_labTestPreloggedUtil.LabTestPrelogged.LocationSoilID = combo_LocationSoil.SelectedValue

                ' If in-crop N is checked add the Harvest Index value (starts as blank string ""), otherwise set to null
                If text_HarvestIndex.Text <> "" And chk_InCropN.Checked = True Then
                    ' Both conditions must hold. With text "0.45" and in-crop N unchecked, Nothing
                    ' is stored, even though the text itself is still saved to settings further
                    ' down.
                    m_labTestPreloggedUtil.LabTestPrelogged.HarvestIndexAvg = CDec(text_HarvestIndex.Text)
                Else
                    m_labTestPreloggedUtil.LabTestPrelogged.HarvestIndexAvg = Nothing
                End If

                m_labTestPreloggedUtil.LabTestPrelogged.InCropN = CBool(chk_InCropN.Checked)
                If chk_InCropN.Checked = True Then
                    ' No empty-text check comes before this CDec, unlike the harvest index, so the
                    ' uptake efficiency box must hold a number whenever in-crop N is checked.
                    m_labTestPreloggedUtil.LabTestPrelogged.OverrideNTransferEfficiency = CDec(text_UptakeEfficiency.Text)

                    If Not combo_growthStage.SelectedItem Is Nothing Then
                        ' The selected item is read late-bound through its value member and
                        ' converted to Integer. With no selection, Nothing is stored instead.
                        m_labTestPreloggedUtil.LabTestPrelogged.ZaddocksDays = CType(combo_growthStage.SelectedItem.value, Integer)
                    Else
                        m_labTestPreloggedUtil.LabTestPrelogged.ZaddocksDays = Nothing
                    End If
                Else
                    ' Clearing both in-crop fields when the box is unchecked keeps values from an
                    ' earlier save from staying on a reused record.
                    m_labTestPreloggedUtil.LabTestPrelogged.OverrideNTransferEfficiency = Nothing
                    m_labTestPreloggedUtil.LabTestPrelogged.ZaddocksDays = Nothing
                End If

                ' Called only after every grain field of the record has been assigned, and before
                ' the settings are written.
                savePaddockDetails()

                ' Save the current values of UI controls for when form loads next time
                SaveSetting(ApplicationTitle, Me.Name, "Grain_PlantingDate", date_GrainPlantingDate.Value)
                ' Dates are passed where SaveSetting expects a string, so they are stored as their
                ' culture-formatted text.
                SaveSetting(ApplicationTitle, Me.Name, "Grain_HarvestDate", date_GrainHarvestDate.Value)
                SaveSetting(ApplicationTitle, Me.Name, "Grain_TargetYieldLow", text_GrainTargetYieldLow.Text)
                SaveSetting(ApplicationTitle, Me.Name, "Grain_TargetYield", text_GrainTargetYield.Text)
                SaveSetting(ApplicationTitle, Me.Name, "Grain_TargetYieldHigh", text_GrainTargetYieldHigh.Text)
                SaveSetting(ApplicationTitle, Me.Name, "Grain_TargetProteinLow", text_GrainTargetProteinLow.Text)
                SaveSetting(ApplicationTitle, Me.Name, "Grain_TargetProtein", text_GrainTargetProtein.Text)
                SaveSetting(ApplicationTitle, Me.Name, "Grain_TargetProteinHigh", text_GrainTargetProteinHigh.Text)

                ' The yield variance text and its checkbox are kept only in settings. This method
                ' never copies them onto the record.
                SaveSetting(ApplicationTitle, Me.Name, "Grain_YieldVariance", text_YieldVariance.Text)
                SaveSetting(ApplicationTitle, Me.Name, "Grain_ChkYieldVariance", chkVariance.Checked.ToString)

                SaveSetting(ApplicationTitle, Me.Name, "Grain_ChkInCropN", chk_InCropN.Checked.ToString)
                SaveSetting(ApplicationTitle, Me.Name, "Grain_HarvestIndex", text_HarvestIndex.Text)
                SaveSetting(ApplicationTitle, Me.Name, "Grain_UptakeEfficiency", text_UptakeEfficiency.Text)
                ' the growth stage is only saved if the combo is enabled and has a selected item
                If combo_growthStage.Enabled = True Then
                    ' The item must be neither DBNull nor Nothing. If either check fails, or the
                    ' combo is disabled, no call is made and any previously saved growth stage
                    ' stays in the settings unchanged.
                    If (Not combo_growthStage.SelectedItem Is DBNull.Value) And (combo_growthStage.SelectedItem Is Nothing = False) Then
                        SaveSetting(ApplicationTitle, Me.Name, "Grain_GrowthStage", combo_growthStage.SelectedItem.value)
                    End If
                End If
                ' Combo boxes are stored through DataUtil.comboValue, while text boxes store their
                ' raw Text.
                SaveSetting(ApplicationTitle, Me.Name, "Grain_LocationSoil", DataUtil.comboValue(combo_LocationSoil))

            ElseIf m_evalModelID = Recommendation.EvalModels.SoilMate_NPlanNCotton Then

                ' save cotton predictor input parameters to LabTestPrelogged table, which eventualy transfer to LabTest
                m_labTestPreloggedUtil.LabTestPrelogged.SampleDate = date_CottonSampleDate.Value
                ' The cotton branch mirrors the grain one but reads its own set of controls, for
                ' example combo_LocationSoil1 rather than combo_LocationSoil, and has no protein
                ' or in-crop N fields.
                m_labTestPreloggedUtil.LabTestPrelogged.PlantingDate = date_CottonPlantingDate.Value
                m_labTestPreloggedUtil.LabTestPrelogged.HarvestDate = date_CottonHarvestDate.Value
                m_labTestPreloggedUtil.LabTestPrelogged.TargetYield = CDec(text_CottonTargetYield.Text)
                m_labTestPreloggedUtil.LabTestPrelogged.LocationID = m_location.ID
                m_labTestPreloggedUtil.LabTestPrelogged.LocationSoilID = combo_LocationSoil1.SelectedValue
                ' CInt rounds halves to even, so "12.5" stores 12 and "13.5" stores 14. It throws
                ' on empty text.
                m_labTestPreloggedUtil.LabTestPrelogged.CottonNAppliedPreplant = CInt(text_cottonNAppliedPreplant.Text)

                ' October 2013 - Add new Target Yield threshold fields. 
                If text_CottonTargetYieldLow.Text <> "" Then
                    ' Same empty-to-Nothing rule as the grain thresholds, applied to the cotton
                    ' target yield bounds only.
                    m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldLow = CDec(text_CottonTargetYieldLow.Text)
                Else
                    m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldLow = Nothing
                End If
                If text_CottonTargetYieldHigh.Text <> "" Then
                    m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldHigh = CDec(text_CottonTargetYieldHigh.Text)
                Else
                    m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldHigh = Nothing
                End If

                ' The P and K build-up periods are parsed with CDec without an empty check, so
                ' both boxes must hold numbers.
                m_labTestPreloggedUtil.LabTestPrelogged.Cotton_BuildUp_Period_P = CDec(text_BuildUpPeriod_P.Text)
                m_labTestPreloggedUtil.LabTestPrelogged.Cotton_BuildUp_Period_K = CDec(text_BuildUpPeriod_K.Text)
                m_labTestPreloggedUtil.LabTestPrelogged.ClimateID = combo_RegionClimate.SelectedValue
                ' This factor takes the first field of the selected item by index, while the
                ' neighbouring factors use SelectedValue. It therefore depends on the item
                ' exposing an indexer whose column 0 is the ID.
                m_labTestPreloggedUtil.LabTestPrelogged.Cotton_PreviousCrop_FactorID = combo_PreviousCropFactor.SelectedItem(0)
                m_labTestPreloggedUtil.LabTestPrelogged.Cotton_ProductionTypeID = combo_ProductionType.SelectedValue
                m_labTestPreloggedUtil.LabTestPrelogged.Cotton_SoilStructure_FactorID = combo_SoilStructureFactor.SelectedValue
                m_labTestPreloggedUtil.LabTestPrelogged.Cotton_SoilType_FactorID = combo_SoilTypeFactor.SelectedValue

                ' As in the grain branch, this runs only after the cotton fields are assigned. The
                ' sugarcane branch below never calls it.
                savePaddockDetails()

                ' Save the current values of UI controls for when form loads next time
                SaveSetting(ApplicationTitle, Me.Name, "Cotton_PlantingDate", date_CottonPlantingDate.Value)
                ' These keys are prefixed "Cotton_", so they sit beside the "Grain_" keys in the
                ' same section without overwriting them.
                SaveSetting(ApplicationTitle, Me.Name, "Cotton_HarvestDate", date_CottonHarvestDate.Value)
                SaveSetting(ApplicationTitle, Me.Name, "Cotton_TargetYieldLow", text_CottonTargetYieldLow.Text)
                SaveSetting(ApplicationTitle, Me.Name, "Cotton_TargetYield", text_CottonTargetYield.Text)
                SaveSetting(ApplicationTitle, Me.Name, "Cotton_TargetYieldHigh", text_CottonTargetYieldHigh.Text)
                SaveSetting(ApplicationTitle, Me.Name, "Cotton_LocationSoil", DataUtil.comboValue(combo_LocationSoil1))
                SaveSetting(ApplicationTitle, Me.Name, "Cotton_YieldVariance", text_VarianceCotton.Text)
                SaveSetting(ApplicationTitle, Me.Name, "Cotton_ChkYieldVariance", chkVarianceCotton.Checked.ToString)
                SaveSetting(ApplicationTitle, Me.Name, "Cotton_NAppliedPrePlant", text_cottonNAppliedPreplant.Text)
                SaveSetting(ApplicationTitle, Me.Name, "Cotton_ProductionType", DataUtil.comboValue(combo_ProductionType))
                SaveSetting(ApplicationTitle, Me.Name, "Cotton_PreviousCropFactor", DataUtil.comboValue(combo_PreviousCropFactor))
                SaveSetting(ApplicationTitle, Me.Name, "Cotton_SoilTypeFactor", DataUtil.comboValue(combo_SoilTypeFactor))
                SaveSetting(ApplicationTitle, Me.Name, "Cotton_SoilStructureFactor", DataUtil.comboValue(combo_SoilStructureFactor))
                SaveSetting(ApplicationTitle, Me.Name, "Cotton_RegionClimate", DataUtil.comboValue(combo_RegionClimate))
                SaveSetting(ApplicationTitle, Me.Name, "Cotton_BuildUpPeriodP", text_BuildUpPeriod_P.Text)
                SaveSetting(ApplicationTitle, Me.Name, "Cotton_BuildUpPeriodK", text_BuildUpPeriod_K.Text)

            ElseIf (m_evalModelID = Recommendation.EvalModels.SoilMate_Sugarcane) Then
                ' The paddock IDs are gathered from the selected-paddocks list box in display
                ' order, reading each item's value member late-bound. An empty list box stores an
                ' empty list, not Nothing.
                Dim paddocks As New List(Of Integer)

                For Each row In lbxSelectedPaddocks.Items

                    paddocks.Add(row.value)

                Next
                m_labTestPreloggedUtil.LabTestPrelogged.AssociatedPaddocks = paddocks
                m_labTestPreloggedUtil.LabTestPrelogged.DistrictID = combo_District.SelectedValue
                ' Sugarcane numeric inputs go through DataUtil.convToNullableDouble rather than
                ' CDec, unlike the grain and cotton branches.
                m_labTestPreloggedUtil.LabTestPrelogged.DistrictYieldPotential = DataUtil.convToNullableDouble(text_DYP.Text)
                m_labTestPreloggedUtil.LabTestPrelogged.AdjustedYieldPotential = DataUtil.convToNullableDouble(Text_ADYP.Text)
                m_labTestPreloggedUtil.LabTestPrelogged.AvgBlockYield = DataUtil.convToNullableDouble(text_ABY.Text)
                m_labTestPreloggedUtil.LabTestPrelogged.PlantTypeID = Combo_PlantType.SelectedValue
                m_labTestPreloggedUtil.LabTestPrelogged.CropClassID = Combo_CropClass.SelectedValue
                m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropID = Combo_LegumeCrop.SelectedValue
                m_labTestPreloggedUtil.LabTestPrelogged.DryMassRateID = Combo_DryMassRating.SelectedValue
                ' Convert.ToBoolean maps a numeric SelectedValue of 0 to False and any non-zero
                ' number to True. A Nothing value gives False.
                m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropHarvested = Convert.ToBoolean(Combo_Harvested.SelectedValue)
                m_labTestPreloggedUtil.LabTestPrelogged.Irrigation = Convert.ToBoolean(Combo_Irrigation.SelectedValue)
                m_labTestPreloggedUtil.LabTestPrelogged.IrrigationVolume = DataUtil.convToNullableDouble(text_IrrigationVolume.Text)
                m_labTestPreloggedUtil.LabTestPrelogged.N_Concentration = DataUtil.convToNullableDouble(Text_NConcentration.Text)
                m_labTestPreloggedUtil.LabTestPrelogged.N_Estimate = DataUtil.convToNullableDouble(text_NEstimate.Text)
                m_labTestPreloggedUtil.LabTestPrelogged.K_Concentration = DataUtil.convToNullableDouble(Text_KConcentration.Text)
                m_labTestPreloggedUtil.LabTestPrelogged.K_Estimate = DataUtil.convToNullableDouble(text_KEstimate.Text)
                m_labTestPreloggedUtil.LabTestPrelogged.S_Concentration = DataUtil.convToNullableDouble(Text_SConcentration.Text)
                m_labTestPreloggedUtil.LabTestPrelogged.S_Estimate = DataUtil.convToNullableDouble(text_SEstimate.Text)
                m_labTestPreloggedUtil.LabTestPrelogged.NonTestedNitricK = DataUtil.convToNullableDouble(text_NonTestedNitricK.Text)
                m_labTestPreloggedUtil.LabTestPrelogged.MillByProductID = combo_millbyproduct.SelectedValue
                ' When the rate combo is disabled the property is not assigned, so it keeps
                ' whatever value the record already held.
                If Combo_MillByProductRate.Enabled Then
                    m_labTestPreloggedUtil.LabTestPrelogged.MillByProductAppRate = CDec(Combo_MillByProductRate.SelectedValue)
                End If
                ' The sugarcane settings keys have no model prefix. The ID saved here is the first
                ' field of the selected item, converted through DataUtil.convNullableInteger.
                SaveSetting(ApplicationTitle, Me.Name, "District", DataUtil.convNullableInteger(combo_District.SelectedItem(0)))
                SaveSetting(ApplicationTitle, Me.Name, "DYP", text_DYP.Text)
                SaveSetting(ApplicationTitle, Me.Name, "ABY", text_ABY.Text)
                SaveSetting(ApplicationTitle, Me.Name, "ADYP", Text_ADYP.Text)
                SaveSetting(ApplicationTitle, Me.Name, "NonTestedNitricK", text_NonTestedNitricK.Text)
                ' Each combo's stored setting is the first field of its selected item, turned into
                ' a string with CStr. The record above, by contrast, received SelectedValue.
                SaveSetting(ApplicationTitle, Me.Name, "CropClass", CStr(DataUtil.convNullableInteger(Combo_CropClass.SelectedItem(0))))
                SaveSetting(ApplicationTitle, Me.Name, "PlantType", CStr(DataUtil.convNullableInteger(Combo_PlantType.SelectedItem(0))))
                SaveSetting(ApplicationTitle, Me.Name, "Harvested", CStr(DataUtil.convNullableInteger(Combo_Harvested.SelectedItem(0))))
                SaveSetting(ApplicationTitle, Me.Name, "DryMassRating", CStr(DataUtil.convNullableInteger(Combo_DryMassRating.SelectedItem(0))))
                SaveSetting(ApplicationTitle, Me.Name, "LegumeCrop", CStr(DataUtil.convNullableInteger(Combo_LegumeCrop.SelectedItem(0))))
                SaveSetting(ApplicationTitle, Me.Name, "Irrigation", CStr(DataUtil.convNullableInteger(Combo_Irrigation.SelectedItem(0))))
                SaveSetting(ApplicationTitle, Me.Name, "IrrigationVolume", text_IrrigationVolume.Text)
                SaveSetting(ApplicationTitle, Me.Name, "NConcentration", Text_NConcentration.Text)
                SaveSetting(ApplicationTitle, Me.Name, "SConcentration", Text_SConcentration.Text)
                SaveSetting(ApplicationTitle, Me.Name, "KConcentration", Text_KConcentration.Text)
                SaveSetting(ApplicationTitle, Me.Name, "NEstimate", text_NEstimate.Text)
                SaveSetting(ApplicationTitle, Me.Name, "SEstimate", text_SEstimate.Text)
                SaveSetting(ApplicationTitle, Me.Name, "KEstimate", text_KEstimate.Text)
                SaveSetting(ApplicationTitle, Me.Name, "MillByProduct", CStr(DataUtil.convNullableInteger(combo_millbyproduct.SelectedItem(0))))
                ' The rate setting is written whether or not the rate combo is enabled, unlike the
                ' record assignment above, which runs only when it is enabled.
                SaveSetting(ApplicationTitle, Me.Name, "MillByProductRate", CStr(DataUtil.convNullableInteger(Combo_MillByProductRate.SelectedItem(0))))
            End If
            ' Closing happens only on the validated path, after whichever branch ran has finished
            ' assigning the record and writing settings.
            Me.Close()
        End If
    End Sub

End Class
