' Fills every crop section of the evaluation wizard (grain, cotton, sugar, pasture) from the
' prelogged lab test held in m_labTestPreloggedUtil. For most inputs the value stored on the
' prelogged record wins, and when it is empty the last value saved in the application settings for
' this form (keys prefixed WGrain_, WCotton_, WSugar_) is used instead, either through
' returnSavedParameter or through explicit GetSetting checks. The lab test is read twice: through
' Data.LabTest for soil texture and analyte results, and through a LINQ data context for the
' sample date. Once the per-crop controls are filled, displayDetailEvaluation,
' displayDetailLocation and ResetListPaddocks run in that order. Organisation, Farm, Paddock and
' PaddockSection on m_labTestPreloggedUtil are dereferenced directly, so they need to be populated
' before this is called.
Imports C1.Win.C1FlexGrid
Imports SoilMate.Linq
Imports SoilMate.LabTest
Imports System.ComponentModel
Imports SoilMate.Data
Imports SoilMate.Data.DataUtil
Partial Public Class frmWizardEvaluationSoilMate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters here: chk_InCropN is set before forceHarvestIndex and the in-crop N branches
    ''' read it, growth stages are loaded before one is selected, and the sugar combos are loaded
    ''' before their SelectedValue is assigned.
    ''' </summary>
    Private Sub displayDetail()
        text_PreloggedDescription.Text = m_labTestPreloggedUtil.LabTestPrelogged.Description
        text_Barcode.Text = m_labTestPreloggedUtil.LabTestPrelogged.Barcode
        text_Organisation.Text = m_labTestPreloggedUtil.Organisation.OrganisationName
        text_Farm.Text = m_labTestPreloggedUtil.Farm.FarmName
        text_Paddock.Text = m_labTestPreloggedUtil.Paddock.PaddockName
        ' The season is shown as its numeric ID, not as a name.
        text_GrowingSeasonSeason.Text = m_labTestPreloggedUtil.SeasonID.ToString
        text_GrowingSeasonYear.Text = m_labTestPreloggedUtil.Year.ToString
        text_PaddockSection.Text = m_labTestPreloggedUtil.PaddockSection.PaddockSectionName
        '------------------------------------------------------------------------------------
        'Get Detail components
        '------------------------------------------------------------------------------------
        Dim labTestDetail As Data.LabTest = New Data.LabTest(Data.LabTest.ResultSources.SoilMate, Data.LabTest.KeyCols.LabTestID, m_labTestPreloggedUtil.LabTestPrelogged.LabTestID)
        ' Loads the lab test detail in edit mode; the soil texture lookup and the two analyte
        ' checks in the sugar section read from this object.
        labTestDetail.loadDetail(EditModes.Edit, m_labTestPreloggedUtil.LabTestPrelogged.LabTestID)

        'Soil texture
        Try
            ' The texture recorded on the lab test is preferred; the paddock section's texture is
            ' used when the lab test has none, and also when the lookup throws (see the Catch).
            If labTestDetail.getSMEASoilTextureID IsNot Nothing Then
                LoadCombo(Me.combo_SoilTexture, "Ref_SoilTexture", labTestDetail.getSMEASoilTextureID)
            Else
                LoadCombo(Me.combo_SoilTexture, "Ref_SoilTexture", m_labTestPreloggedUtil.PaddockSection.SoilTextureID)
            End If
        Catch ex As Exception
            LoadCombo(Me.combo_SoilTexture, "Ref_SoilTexture", m_labTestPreloggedUtil.PaddockSection.SoilTextureID)
        End Try

        Dim _labtest As SoilMate.Linq.LabTest
        ' FirstOrDefault runs the query before the Using block disposes the context, so _labtest
        ' is already in memory when its SampleDate is read below.
        Using _SoilMateDB As New SoilMate_LinqDataContext(g_connectionString)
            _labtest = (From x In _SoilMateDB.LabTests _
                                      Where x.LabTestID = m_labTestPreloggedUtil.LabTestPrelogged.LabTestID
                                      Select x).FirstOrDefault()
        End Using
        ' Today's date is passed as the third argument for the sample date, whereas the planting
        ' and harvest dates pass Nothing.
        SetControlDate(date_GrainSampleDate, _labtest.SampleDate, Now.Date)
        ' Planting date comes from the record; failing that, from the last saved
        ' WGrain_PlantingDate setting; if neither exists the control is not touched.
        If m_labTestPreloggedUtil.LabTestPrelogged.PlantingDate Is Nothing Then
            If GetSetting(ApplicationTitle(), Me.Name, "WGrain_PlantingDate", "") <> "" Then
                ' CDate parses the stored setting string using the current culture's date format.
                SetControlDate(date_GrainPlantingDate, CDate(GetSetting(ApplicationTitle(), Me.Name, "WGrain_PlantingDate", "")), Nothing)
            End If

        Else
            SetControlDate(date_GrainPlantingDate, m_labTestPreloggedUtil.LabTestPrelogged.PlantingDate, Nothing)

        End If
        ' Same record-then-setting fallback as the planting date, using the WGrain_HarvestDate
        ' key.
        If m_labTestPreloggedUtil.LabTestPrelogged.HarvestDate Is Nothing Then
            If GetSetting(ApplicationTitle(), Me.Name, "WGrain_HarvestDate", "") <> "" Then
                SetControlDate(date_GrainHarvestDate, CDate(GetSetting(ApplicationTitle(), Me.Name, "WGrain_HarvestDate", "")), Nothing)
            End If

        Else
            SetControlDate(date_GrainHarvestDate, m_labTestPreloggedUtil.LabTestPrelogged.HarvestDate, Nothing)
        End If
        '----------------------------------------------------------------
        'Grain
        '---------------------------------------------------------------
        'InCropN
        If m_labTestPreloggedUtil.LabTestPrelogged.InCropN IsNot Nothing Then
            ' A null record value would fall back to False, although the surrounding check already
            ' ensures a value is present.
            chk_InCropN.Checked = getNullableBoolean(m_labTestPreloggedUtil.LabTestPrelogged.InCropN, False)
        Else
            If GetSetting(ApplicationTitle(), Me.Name, "WGrain_InCropN", "") <> "" Then
                ' The saved setting is stored as text and converted with CBool before being
                ' applied.
                chk_InCropN.Checked = getNullableBoolean(CBool(GetSetting(ApplicationTitle(), Me.Name, "WGrain_InCropN", "")), False)
            End If
        End If
        ' Runs only after chk_InCropN has been set. Any exception is shown to the user in a
        ' message box and loading carries on with the rest of the form.
        Try
            forceHarvestIndex()
        Catch ex As Exception
            MsgBox("An expected error was encountered: " & ex.Message, MsgBoxStyle.Information Or MsgBoxStyle.OkCancel, "Harvest Index Check")
        End Try
        ' Uptake efficiency is only filled when in-crop N applies; otherwise the box keeps
        ' whatever it already held.
        If chk_InCropN.Checked Then
            text_UptakeEfficiency.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.OverrideNTransferEfficiency, GetSetting(ApplicationTitle(), Me.Name, "WGrain_UptakeEfficiency", ""), False)
        End If
        ' With an evaluation present, in-crop N uses a growth stage plus a single harvest index
        ' and efficiency; without in-crop N, the override efficiency is copied to its base, low
        ' and high boxes.
        If m_labTestPreloggedUtil.Evaluation IsNot Nothing Then
            If chk_InCropN.Checked Then

                ' Growth stages depend on the evaluation's crop, so the list must be reloaded
                ' before a stored stage can be selected from it.
                loadGrowthStages(m_labTestPreloggedUtil.Evaluation.CropID)

                Dim tmp As Nullable(Of Integer)
                ' The Zaddocks days value comes from the record, otherwise from the
                ' WGrain_ZaddocksDays setting, and is converted with CInt.
                tmp = CInt(returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.ZaddocksDays, GetSetting(ApplicationTitle(), Me.Name, "WGrain_ZaddocksDays", ""), True))
                If combo_GrowthStage.Items.Count > 0 Then
                    ' Selects the first stage whose value equals the stored days. If none matches,
                    ' the selection is left as it was.
                    For Each gStage In combo_GrowthStage.Items
                        If tmp IsNot Nothing Then
                            If gStage.value = tmp Then
                                combo_GrowthStage.SelectedItem = gStage
                                Exit For
                            End If
                        End If
                    Next
                End If

                ' Cached in form fields as strings. A null Nullable gives an empty string through
                ' ToString.
                m_tmpHI = m_labTestPreloggedUtil.LabTestPrelogged.HarvestIndexAvg.ToString
                m_tmpNTE = m_labTestPreloggedUtil.LabTestPrelogged.OverrideNTransferEfficiency.ToString
                ' Replaces the uptake efficiency filled above with the record value alone, so a
                ' saved setting is not used at this point.
                text_UptakeEfficiency.Text = m_tmpNTE
                text_HarvestIndex.Text = m_tmpHI
            Else
                ' When no override is stored, the three efficiency boxes and the cached fields are
                ' left unchanged.
                If m_labTestPreloggedUtil.LabTestPrelogged.OverrideNTransferEfficiency IsNot Nothing Then
                    m_tmpNTE = m_labTestPreloggedUtil.LabTestPrelogged.OverrideNTransferEfficiency
                    m_tmpNTEHigh = m_tmpNTE
                    m_tmpNTELow = m_tmpNTE
                    text_OverrideNTransferEfficiency.Text = m_tmpNTE
                    text_OverrideNTransferEfficiencyHigh.Text = m_tmpNTEHigh
                    text_OverrideNTransferEfficiencyLow.Text = m_tmpNTELow
                End If
            End If
        End If
        ' Target yield and its low and high bounds each fall back independently to their own saved
        ' setting.
        text_GrainTargetYield.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.TargetYield, GetSetting(ApplicationTitle(), Me.Name, "WGrain_TargetYield", ""), False)
        text_GrainTargetYieldLow.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldLow, GetSetting(ApplicationTitle(), Me.Name, "WGrain_TargetYieldLow", ""), False)
        text_GrainTargetYieldHigh.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldHigh, GetSetting(ApplicationTitle(), Me.Name, "WGrain_TargetYieldHigh", ""), False)
        If m_evaluation IsNot Nothing Then
            ' Only these two crop IDs show the oil fields; any other crop hides them. When
            ' m_evaluation is Nothing the oil display is left as it is.
            If m_evaluation.CropID = 6 Or m_evaluation.CropID = 252 Then
                toggleOilDisplay(True)
            Else
                toggleOilDisplay(False)
            End If
        End If


        ' Target protein and its bounds follow the same record-then-setting fallback as target
        ' yield.
        text_GrainTargetProtein.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.TargetProtein, GetSetting(ApplicationTitle(), Me.Name, "WGrain_TargetProtein", ""), False)
        text_GrainTargetProteinLow.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.TargetProteinLow, GetSetting(ApplicationTitle(), Me.Name, "WGrain_TargetProteinLow", ""), False)
        text_GrainTargetProteinHigh.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.TargetProteinHigh, GetSetting(ApplicationTitle(), Me.Name, "WGrain_TargetProteinHigh", ""), False)
        ' Called after both the yield and the protein boxes are filled.
        setVarianceSetting("grain")

        ' The grain tab has its own associated-profile and surface grids, filled by the same
        ' routines the cotton tab uses below.
        displayAssociatedProfile(grid_GrainAssociatedProfile)
        displaySurfaceProfile(grid_grainSurface)
        '----------------------------------------------------------------
        'Cotton
        '---------------------------------------------------------------
        SetControlDate(date_CottonSampleDate, _labtest.SampleDate, Now.Date)
        ' The cotton dates read the same record fields as grain, but fall back to separate
        ' WCotton_ settings.
        If m_labTestPreloggedUtil.LabTestPrelogged.PlantingDate Is Nothing Then
            If GetSetting(ApplicationTitle(), Me.Name, "WCotton_PlantingDate", "") <> "" Then
                SetControlDate(date_CottonPlantingDate, CDate(GetSetting(ApplicationTitle(), Me.Name, "WCotton_PlantingDate", "")), Nothing)
            End If

        Else
            SetControlDate(date_CottonPlantingDate, m_labTestPreloggedUtil.LabTestPrelogged.PlantingDate, Nothing)

        End If
        If m_labTestPreloggedUtil.LabTestPrelogged.HarvestDate Is Nothing Then
            If GetSetting(ApplicationTitle(), Me.Name, "WCotton_HarvestDate", "") <> "" Then
                SetControlDate(date_CottonHarvestDate, CDate(GetSetting(ApplicationTitle(), Me.Name, "WCotton_HarvestDate", "")), Nothing)
            End If
        Else

            SetControlDate(date_CottonHarvestDate, m_labTestPreloggedUtil.LabTestPrelogged.HarvestDate, Nothing)
        End If
        ' Sample depth from and to, and the bulk density below, use the record value or the cotton
        ' setting.
        text_CottonSampleDepthFrom.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.SampleDepthFrom, GetSetting(ApplicationTitle(), Me.Name, "WCotton_SampleDepthFrom", ""), False)
        text_CottonSampleDepthTo.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.SampleDepthTo, GetSetting(ApplicationTitle(), Me.Name, "WCotton_SampleDepthTo", ""), False)

        text_CottonBulkDensity.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.BulkDensity, GetSetting(ApplicationTitle(), Me.Name, "WCotton_BulkDensity", ""), False)
        text_CottonTargetYield.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.TargetYield, GetSetting(ApplicationTitle(), Me.Name, "WCotton_TargetYield", ""), False)
        text_CottonTargetYieldLow.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldLow, GetSetting(ApplicationTitle(), Me.Name, "WCotton_TargetYieldLow", ""), False)
        text_CottonTargetYieldHigh.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldHigh, GetSetting(ApplicationTitle(), Me.Name, "WCotton_TargetYieldHigh", ""), False)
        ' Called after the cotton yield boxes are filled.
        setVarianceSetting("cotton")

        ' Fills the cotton tab's associated-profile and surface grids.
        displayAssociatedProfile(grid_CottonAssociatedProfile)
        displaySurfaceProfile(grid_CottonSurfaceProfile)

        ' Preplant and postplant N are shown as shares that add to 100; postplant is always
        ' derived from preplant, never read.
        If isBlank(m_labTestPreloggedUtil.LabTestPrelogged.CottonNAppliedPreplant) Then
            If GetSetting(ApplicationTitle(), Me.Name, "WCotton_CottonNAppliedPreplant", "") <> "" Then
                text_cottonNAppliedPreplant.Text = GetSetting(ApplicationTitle(), Me.Name, "WCotton_CottonNAppliedPreplant", "")
                ' Postplant is 100 minus the saved preplant; for example, a saved "70" shows 30.
                text_cottonNAppliedPostplant.Text = 100 - CDbl(GetSetting(ApplicationTitle(), Me.Name, "WCotton_CottonNAppliedPreplant", ""))
            Else
                ' With neither a record value nor a setting, all N is treated as preplant.
                text_cottonNAppliedPreplant.Text = "100"
                text_cottonNAppliedPostplant.Text = "0"
            End If

        Else
            text_cottonNAppliedPreplant.Text = m_labTestPreloggedUtil.LabTestPrelogged.CottonNAppliedPreplant
            ' convInteger defaults to 0, so a non-numeric preplant value shows a postplant of 100.
            text_cottonNAppliedPostplant.Text = 100 - convInteger(text_cottonNAppliedPreplant.Text, 0)
        End If

        ' Climate takes an extra ID column argument; production type uses the plain form.
        LoadCombo(combo_RegionClimate, "Ref_Climate", returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.ClimateID, GetSetting(ApplicationTitle(), Me.Name, "WCotton_ClimateID", ""), False), "ClimateID")
        LoadCombo(combo_ProductionType, "Ref_Cotton_ProductionType", returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.Cotton_ProductionTypeID, GetSetting(ApplicationTitle(), Me.Name, "WCotton_ProductionTypeID", ""), False))

        Try
            ' The previous-crop factor list is filtered by production type. The saved factor is
            ' used only when both the factor setting and the production-type setting exist;
            ' otherwise the list is filtered on production type 1 with nothing selected.
            If m_labTestPreloggedUtil.LabTestPrelogged.Cotton_PreviousCrop_FactorID Is Nothing Then
                If GetSetting(ApplicationTitle(), Me.Name, "WCotton_PreviousCrop_FactorID", "") <> "" And (GetSetting(ApplicationTitle(), Me.Name, "WCotton_ProductionTypeID", "") <> "") Then

                    LoadComboPlus(combo_PreviousCropFactor, "Ref_Cotton_PreviousCrop_Factor", GetSetting(ApplicationTitle(), Me.Name, "WCotton_PreviousCrop_FactorID", ""), "Cotton_ProductionTypeID", CLng(GetSetting(ApplicationTitle(), Me.Name, "WCotton_ProductionTypeID", "")), "Cotton_PreviousCrop_FactorID", "Description")
                Else
                    LoadComboPlus(combo_PreviousCropFactor, "Ref_Cotton_PreviousCrop_Factor", Nothing, "Cotton_ProductionTypeID", 1, "Cotton_PreviousCrop_FactorID", "Description")

                End If
            Else
                ' A stored factor is shown within the list for the record's own production type.
                LoadComboPlus(combo_PreviousCropFactor, "Ref_Cotton_PreviousCrop_Factor", m_labTestPreloggedUtil.LabTestPrelogged.Cotton_PreviousCrop_FactorID, "Cotton_ProductionTypeID", m_labTestPreloggedUtil.LabTestPrelogged.Cotton_ProductionTypeID, "Cotton_PreviousCrop_FactorID", "Description")
            End If
        Catch ex As Exception

        End Try


        ' Soil structure and soil type factors fall back to their WCotton_ settings in the same
        ' way.
        LoadCombo(combo_SoilStructureFactor, "Ref_Cotton_SoilStructure_Factor", returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.Cotton_SoilStructure_FactorID, GetSetting(ApplicationTitle(), Me.Name, "WCotton_SoilStructure_FactorID", ""), False))
        LoadCombo(combo_SoilTypeFactor, "Ref_Cotton_SoilType_Factor", returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.Cotton_SoilType_FactorID, GetSetting(ApplicationTitle(), Me.Name, "WCotton_SoilType_FactorID", ""), False))

        ' The P and K build-up periods fall back to their own saved settings.
        text_BuildUpPeriod_P.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.Cotton_BuildUp_Period_P, GetSetting(ApplicationTitle(), Me.Name, "WCotton_BuildUp_Period_P", ""), False)
        text_BuildUpPeriod_K.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.Cotton_BuildUp_Period_K, GetSetting(ApplicationTitle(), Me.Name, "WCotton_BuildUp_Period_K", ""), False)
        '----------------------------------------------------------------
        'Sugar
        '---------------------------------------------------------------

        LoadSugarCombos()

        ' The non-tested nitric K box is editable only when this lab test has neither of these two
        ' analyte results. Both lookups always run, since And does not short-circuit.
        If labTestDetail.getAnalyteResult(m_labTestPreloggedUtil.LabTestPrelogged.LabTestID, 58) Is Nothing And
           labTestDetail.getAnalyteResult(m_labTestPreloggedUtil.LabTestPrelogged.LabTestID, 180) Is Nothing Then
            text_NonTestedNitricK.Enabled = True
        Else
            text_NonTestedNitricK.Enabled = False
        End If


        ' The whole sugar block shares one Try. If any step fails, for example CInt on a
        ' non-numeric saved value, the remaining sugar fields are skipped with no message.
        Try
            ' District yield potential falls back to the WSugar_DefaultYieldPotential setting.
            text_DYP.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.DistrictYieldPotential, GetSetting(ApplicationTitle(), Me.Name, "WSugar_DefaultYieldPotential", ""), False)
            ' These two boxes are cleared on every load and never filled from the record.
            text_ABY.Text = ""
            Text_ADYP.Text = ""
            ' Non-tested nitric K uses the record value or its WSugar_ setting; the N, S and K
            ' values filled next are then cleared or refilled by the irrigation branch below.
            text_NonTestedNitricK.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.NonTestedNitricK, GetSetting(ApplicationTitle(), Me.Name, "WSugar_NonTestedNitricK", ""), False)
            Text_NConcentration.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.N_Concentration, GetSetting(ApplicationTitle(), Me.Name, "WSugar_NConcentration", ""), False)
            text_NEstimate.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.N_Estimate, GetSetting(ApplicationTitle(), Me.Name, "WSugar_NEstimate", ""), False)
            Text_SConcentration.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.S_Concentration, GetSetting(ApplicationTitle(), Me.Name, "WSugar_SConcentration", ""), False)
            text_SEstimate.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.S_Estimate, GetSetting(ApplicationTitle(), Me.Name, "WSugar_SEstimate", ""), False)
            Text_KConcentration.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.K_Concentration, GetSetting(ApplicationTitle(), Me.Name, "WSugar_KConcentration", ""), False)
            text_KEstimate.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.K_Estimate, GetSetting(ApplicationTitle(), Me.Name, "WSugar_KEstimate", ""), False)

            ' The sugar combos were loaded by LoadSugarCombos, so assigning SelectedValue selects
            ' an existing item.
            combo_District.SelectedValue = CInt(returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.DistrictID, GetSetting(ApplicationTitle(), Me.Name, "WSugar_DistrictID", ""), True))
            Combo_CropClass.SelectedValue = CInt(returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.CropClassID, GetSetting(ApplicationTitle(), Me.Name, "WSugar_CropClassID", ""), True))
            Combo_PlantType.SelectedValue = CInt(returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.PlantTypeID, GetSetting(ApplicationTitle(), Me.Name, "WSugar_PlantTypeID", ""), True))
            Combo_LegumeCrop.SelectedValue = CInt(returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropID, GetSetting(ApplicationTitle(), Me.Name, "WSugar_LegumeCropID", ""), True))

            ' Only the exact text "False" selects 0. Any other result, including an empty one,
            ' selects 1.
            If returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropHarvested, GetSetting(ApplicationTitle(), Me.Name, "WSugar_Harvested", ""), True) = "False" Then
                Combo_Harvested.SelectedValue = 0
            Else
                Combo_Harvested.SelectedValue = 1
            End If

            ' When irrigation is off, the irrigation volume and the N, S and K boxes filled above
            ' are all cleared.
            If returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.Irrigation, GetSetting(ApplicationTitle(), Me.Name, "WSugar_Irrigation", ""), True) = "False" Then
                Combo_Irrigation.SelectedValue = 0
                text_IrrigationVolume.Text = ""
                Text_NConcentration.Text = ""
                text_NEstimate.Text = ""
                Text_SConcentration.Text = ""
                text_SEstimate.Text = ""
                Text_KConcentration.Text = ""
                text_KEstimate.Text = ""
            Else
                Combo_Irrigation.SelectedValue = 1
                ' When irrigation is on, the irrigation volume is filled and the N, S and K boxes
                ' are refilled from the same sources as above.
                text_IrrigationVolume.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.IrrigationVolume, GetSetting(ApplicationTitle(), Me.Name, "WSugar_IrrigationVolume", ""), False)
                Text_NConcentration.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.N_Concentration, GetSetting(ApplicationTitle(), Me.Name, "WSugar_NConcentration", ""), False)
                text_NEstimate.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.N_Estimate, GetSetting(ApplicationTitle(), Me.Name, "WSugar_NEstimate", ""), False)
                Text_SConcentration.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.S_Concentration, GetSetting(ApplicationTitle(), Me.Name, "WSugar_SConcentration", ""), False)
                text_SEstimate.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.S_Estimate, GetSetting(ApplicationTitle(), Me.Name, "WSugar_SEstimate", ""), False)
                Text_KConcentration.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.K_Concentration, GetSetting(ApplicationTitle(), Me.Name, "WSugar_KConcentration", ""), False)
                text_KEstimate.Text = returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.K_Estimate, GetSetting(ApplicationTitle(), Me.Name, "WSugar_KEstimate", ""), False)
            End If
            ' Dry mass rating and mill by-product fall back to their saved settings.
            Combo_DryMassRating.SelectedValue = CInt(returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.DryMassRateID, GetSetting(ApplicationTitle(), Me.Name, "WSugar_DryMass_RateID", ""), True))
            combo_MillByProduct.SelectedValue = CInt(returnSavedParameter(m_labTestPreloggedUtil.LabTestPrelogged.MillByProductID, GetSetting(ApplicationTitle(), Me.Name, "WSugar_MillByProductID", ""), True))
            ' The application rate is only selected when the record has one; otherwise the saved
            ' setting is not consulted.
            If m_labTestPreloggedUtil.LabTestPrelogged.MillByProductAppRate IsNot Nothing Then
                ' A fractional rate is rounded by Convert.ToInt32 to the nearest integer, with
                ' halves going to the even number; for example, 2.5 becomes 2.
                Combo_MillByProductRate.SelectedValue = CInt(returnSavedParameter(Convert.ToInt32(m_labTestPreloggedUtil.LabTestPrelogged.MillByProductAppRate.Value), GetSetting(ApplicationTitle(), Me.Name, "WSugar_MillByProductRate", ""), True))
            End If
        Catch ex As Exception

        End Try
        '----------------------------------------------------------------
        'Pasture
        '---------------------------------------------------------------
        LoadCombo(combo_PUm1PastPaddockCropID, "Ref_PastPaddockCrop", m_labTestPreloggedUtil.LabTestPrelogged.PUm1PastPaddockCropID)
        ' The pasture fields come from the record only, with no saved-setting fallback.
        LoadCombo(combo_PUm2PastPaddockCropID, "Ref_PastPaddockCrop", m_labTestPreloggedUtil.LabTestPrelogged.PUm2PastPaddockCropID)
        LoadCombo(combo_PUm3PastPaddockCropID, "Ref_PastPaddockCrop", m_labTestPreloggedUtil.LabTestPrelogged.PUm3PastPaddockCropID)

        LoadCombo(combo_PUm1ManureTypeID, "Ref_ManureType", m_labTestPreloggedUtil.LabTestPrelogged.PUm1ManureTypeID)
        LoadCombo(combo_PUm1ManureApplicationID, "Ref_ManureApplication", m_labTestPreloggedUtil.LabTestPrelogged.PUm1ManureApplicationID)
        ' A null manure rate shows as an empty box.
        text_PUm1ManureRate.Text = If(m_labTestPreloggedUtil.LabTestPrelogged.PUm1ManureRate, "")

        LoadCombo(combo_PUm2ManureTypeID, "Ref_ManureType", m_labTestPreloggedUtil.LabTestPrelogged.PUm2ManureTypeID)
        LoadCombo(combo_PUm2ManureApplicationID, "Ref_ManureApplication", m_labTestPreloggedUtil.LabTestPrelogged.PUm2ManureApplicationID)
        ' The same null-to-empty rule applies to each of the four manure slots.
        text_PUm2ManureRate.Text = If(m_labTestPreloggedUtil.LabTestPrelogged.PUm2ManureRate, "")

        LoadCombo(combo_PUm3ManureTypeID, "Ref_ManureType", m_labTestPreloggedUtil.LabTestPrelogged.PUm3ManureTypeID)
        LoadCombo(combo_PUm3ManureApplicationID, "Ref_ManureApplication", m_labTestPreloggedUtil.LabTestPrelogged.PUm3ManureApplicationID)
        ' The third manure slot is filled like the first.
        text_PUm3ManureRate.Text = If(m_labTestPreloggedUtil.LabTestPrelogged.PUm3ManureRate, "")

        LoadCombo(combo_PUm4ManureTypeID, "Ref_ManureType", m_labTestPreloggedUtil.LabTestPrelogged.PUm4ManureTypeID)
        LoadCombo(combo_PUm4ManureApplicationID, "Ref_ManureApplication", m_labTestPreloggedUtil.LabTestPrelogged.PUm4ManureApplicationID)
        ' The fourth manure slot is filled like the first.
        text_PUm4ManureRate.Text = If(m_labTestPreloggedUtil.LabTestPrelogged.PUm4ManureRate, "")

        ' These three calls run only after all the crop sections above are populated.
        displayDetailEvaluation()
        displayDetailLocation()
        ResetListPaddocks()

    End Sub


End Class
