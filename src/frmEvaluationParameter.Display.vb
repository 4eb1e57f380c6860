' Fills the evaluation-parameter form's controls for the current lab test, choosing the grain,
' cotton or sugarcane branch from m_evalModelID. In the grain and cotton branches, a record in Add
' mode takes each value from the record when it has one and otherwise from the last values saved
' with GetSetting under this form's name. A record in other modes takes its values only from the
' record. The grain and cotton branches resolve a location through _smDB and fill the soil combo
' with displayDetailLocation, then call displayPastPaddockDetails. The sugarcane branch fills its
' own combos first and then lists the record's associated paddocks.
Imports System.Data.SqlClient
Imports SoilMate.Data
Imports SoilMate.linq


Partial Public Class frmEvaluationParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads m_labTestPreloggedUtil.LabTestPrelogged and writes to the form's controls and to
    ''' m_locationID, m_location and m_locationSoilID. A model ID other than the three tested below
    ''' leaves the form untouched.
    ''' </summary>
    Private Sub displayDetails()

        Dim evalModuleOfModuleID = m_evalModelID
        ' Only one model branch runs per call, and each fills only its own set of controls.
        If (evalModuleOfModuleID = Recommendation.EvalModels.SoilMate_NPlanNGrain) Then

            ' In Add mode each field falls back to the form's saved settings, so a new entry
            ' starts with the values used last time.
            If (m_labTestPreloggedUtil.LabTestPrelogged.EditMode = EditModes.Add) Then

                If (m_labTestPreloggedUtil.LabTestPrelogged.PlantingDate.HasValue) Then
                    ' The record's nullable date is assigned directly, so the picker shows the
                    ' stored planting date.
                    date_GrainPlantingDate.Value = _
                    m_labTestPreloggedUtil.LabTestPrelogged.PlantingDate

                Else
                    ' GetSetting reads the Visual Basic registry area keyed by ApplicationTitle
                    ' and the form name. The Catch keeps a missing or unparseable stored value
                    ' from stopping the rest of the form load.
                    Try
                        ' A blank setting is skipped because an empty string cannot be turned into
                        ' a date. This leaves the picker at whatever value it already had.
                        If (Not GetSetting(ApplicationTitle, Me.Name, "Grain_PlantingDate", "") = "") Then
                            date_GrainPlantingDate.Value = GetSetting(ApplicationTitle, Me.Name, "Grain_PlantingDate", "")
                        End If

                    Catch ex As Exception

                    End Try

                End If

                ' Follows the same pattern as the planting date: record first, then the saved
                ' setting, then the picker's current value.
                If (m_labTestPreloggedUtil.LabTestPrelogged.HarvestDate.HasValue) Then
                    date_GrainHarvestDate.Value = _
                    m_labTestPreloggedUtil.LabTestPrelogged.HarvestDate
                Else
                    Try
                        If (Not GetSetting(ApplicationTitle, Me.Name, "Grain_HarvestDate", "") = "") Then
                            date_GrainHarvestDate.Value = GetSetting(ApplicationTitle, Me.Name, "Grain_HarvestDate", "")
                        End If
                    Catch ex As Exception

                    End Try
                End If


                ' The text boxes take the record's number as a string. Without one they take the
                ' saved text, which may be blank.
                If (m_labTestPreloggedUtil.LabTestPrelogged.TargetProtein.HasValue) Then
                    text_GrainTargetProtein.Text = _
                    CType(m_labTestPreloggedUtil.LabTestPrelogged.TargetProtein, String)
                Else
                    Try
                        ' No blank check is needed here, because an empty setting simply gives an
                        ' empty text box.
                        text_GrainTargetProtein.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_TargetProtein", "")
                    Catch ex As Exception

                    End Try
                End If


                ' The high and low bounds are loaded independently of the target, so any of the
                ' three can come from the record while the others come from settings.
                If (m_labTestPreloggedUtil.LabTestPrelogged.TargetProteinHigh.HasValue) Then
                    text_GrainTargetProteinHigh.Text = _
                    CType(m_labTestPreloggedUtil.LabTestPrelogged.TargetProteinHigh, String)
                Else
                    Try
                        text_GrainTargetProteinHigh.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_TargetProteinHigh", "")
                    Catch ex As Exception

                    End Try
                End If

                If (m_labTestPreloggedUtil.LabTestPrelogged.TargetProteinLow.HasValue) Then
                    text_GrainTargetProteinLow.Text = _
                    CType(m_labTestPreloggedUtil.LabTestPrelogged.TargetProteinLow, String)
                Else
                    Try
                        text_GrainTargetProteinLow.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_TargetProteinLow", "")
                    Catch ex As Exception

                    End Try
                End If


                ' The target yield and its bounds follow the same record-or-setting rule as the
                ' protein fields above.
                If (m_labTestPreloggedUtil.LabTestPrelogged.TargetYield.HasValue) Then
                    text_GrainTargetYield.Text = _
                    CType(m_labTestPreloggedUtil.LabTestPrelogged.TargetYield, String)
                Else
                    Try
                        text_GrainTargetYield.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_TargetYield", "")
                    Catch ex As Exception

                    End Try
                End If

                If (m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldHigh.HasValue) Then
                    text_GrainTargetYieldHigh.Text = _
                    CType(m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldHigh, String)
                Else
                    Try
                        text_GrainTargetYieldHigh.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_TargetYieldHigh", "")
                    Catch ex As Exception

                    End Try
                End If

                ' A missing TargetYieldLow falls through to the saved Grain_TargetYieldLow
                ' setting.
                If (m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldLow.HasValue) Then
                    text_GrainTargetYieldLow.Text = _
                    CType(m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldLow, String)
                Else
                    Try
                        text_GrainTargetYieldLow.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_TargetYieldLow", "")
                    Catch ex As Exception

                    End Try
                End If

                ' m_locationID must be settled before the LocationSoils query below, because that
                ' query filters on it.
                If (m_labTestPreloggedUtil.LabTestPrelogged.LocationID.HasValue) Then
                    m_locationID = m_labTestPreloggedUtil.LabTestPrelogged.LocationID.Value
                Else
                    Try
                        ' The default location comes from the shared "System" section, not from
                        ' this form's section. If reading or converting it throws, m_locationID
                        ' keeps its prior value.
                        m_locationID = GetSetting(ApplicationTitle, "System", "DefaultLocationID", "")


                    Catch ex As Exception

                    End Try

                End If


                ' The location is found through its soil rows. A location with no LocationSoils
                ' row therefore leaves text_Location and m_location unchanged.
                Dim soilInStratas = _
                From x In _smDB.LocationSoils _
                Where x.LocationID = m_locationID _
                Select x

                ' FirstOrDefault runs the query and gives Nothing when no soil row matches.
                Dim firstStrata = soilInStratas.FirstOrDefault()
                If (Not firstStrata Is Nothing) Then
                    ' The soil row's parent Location supplies the display name. A fresh
                    ' Data.Location is then loaded in Edit mode so later code works with the full
                    ' location record.
                    text_Location.Text = firstStrata.Location.LocationName
                    m_location = New Data.Location
                    m_location.loadDetail(EditModes.Edit, firstStrata.Location.LocationID)
                End If

                ' The soil ID comes from the record, or else from the grain-specific saved
                ' setting. It is applied to combo_LocationSoil after this If block.
                If (m_labTestPreloggedUtil.LabTestPrelogged.LocationSoilID.HasValue) Then
                    m_locationSoilID = m_labTestPreloggedUtil.LabTestPrelogged.LocationSoilID.Value
                Else
                    Try
                        ' A blank setting is skipped, so m_locationSoilID keeps its earlier value
                        ' rather than being set from an empty string.
                        If Not GetSetting(ApplicationTitle, Me.Name, "Grain_LocationSoil", "") = "" Then
                            m_locationSoilID = GetSetting(ApplicationTitle, Me.Name, "Grain_LocationSoil", "")
                        End If
                    Catch ex As Exception

                    End Try
                End If
            Else
                ' In edit mode only values the record actually holds overwrite the pickers; unset
                ' dates leave the pickers unchanged.
                If (m_labTestPreloggedUtil.LabTestPrelogged.HarvestDate.HasValue) Then
                    date_GrainHarvestDate.Value = _
                    m_labTestPreloggedUtil.LabTestPrelogged.HarvestDate
                End If

                If (m_labTestPreloggedUtil.LabTestPrelogged.PlantingDate.HasValue) Then
                    date_GrainPlantingDate.Value = _
                    m_labTestPreloggedUtil.LabTestPrelogged.PlantingDate
                End If
                ' The sample date is shown only in the non-Add path; Add mode never sets
                ' date_GrainSampleDate here.
                If (m_labTestPreloggedUtil.LabTestPrelogged.SampleDate.HasValue) Then
                    date_GrainSampleDate.Value = _
                    m_labTestPreloggedUtil.LabTestPrelogged.SampleDate
                End If

                ' convString with a default of "" shows an unset value as an empty box rather than
                ' "0".
                text_GrainTargetProtein.Text = _
                Data.DataUtil.convString(m_labTestPreloggedUtil.LabTestPrelogged.TargetProtein, "")

                text_GrainTargetProteinHigh.Text = _
                Data.DataUtil.convString(m_labTestPreloggedUtil.LabTestPrelogged.TargetProteinHigh, "")

                text_GrainTargetProteinLow.Text = _
                Data.DataUtil.convString(m_labTestPreloggedUtil.LabTestPrelogged.TargetProteinLow, "")

                text_GrainTargetYield.Text = _
                Data.DataUtil.convString(m_labTestPreloggedUtil.LabTestPrelogged.TargetYield, "")

                text_GrainTargetYieldHigh.Text = _
                Data.DataUtil.convString(m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldHigh, "")

                text_GrainTargetYieldLow.Text = _
                Data.DataUtil.convString(m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldLow, "")

                ' Relies on m_location already being set before this method runs. If no Locations
                ' row has that ID, FirstOrDefault yields Nothing for the text.
                text_Location.Text = _
                    (From x In _smDB.Locations _
                    Where x.LocationID = m_location.ID _
                    Select x.LocationName).FirstOrDefault()
            End If

            ' Runs for both modes. A record value wins and is also copied into m_locationSoilID;
            ' otherwise the combo gets whatever m_locationSoilID holds.
            If (m_labTestPreloggedUtil.LabTestPrelogged.LocationSoilID.HasValue) Then
                combo_LocationSoil.SelectedValue = _
                m_labTestPreloggedUtil.LabTestPrelogged.LocationSoilID
                m_locationSoilID = m_labTestPreloggedUtil.LabTestPrelogged.LocationSoilID
            Else
                combo_LocationSoil.SelectedValue = _
                            m_locationSoilID
            End If
            ' Here the soil combo's SelectedValue is set before displayDetailLocation is called;
            ' the cotton branch calls it first and selects afterwards.
            displayDetailLocation(text_Location, combo_LocationSoil)
            ' The growth-stage combo's items must exist before the search loop below walks them.
            loadGrowthStages()

            ' Starts at 0, so when neither the record nor a setting gives a stage, the loop looks
            ' for an item whose value is 0.
            Dim growthStageID = 0

            If (m_labTestPreloggedUtil.LabTestPrelogged.EditMode = EditModes.Add) Then
                ' ZaddocksDays is the field used as the growth-stage ID for matching against the
                ' combo items' values.
                If (m_labTestPreloggedUtil.LabTestPrelogged.ZaddocksDays.HasValue) Then
                    growthStageID = _
                    m_labTestPreloggedUtil.LabTestPrelogged.ZaddocksDays.Value
                Else
                    Try
                        If Not GetSetting(ApplicationTitle, Me.Name, "Grain_GrowthStage", "") = "" Then
                            ' The string setting is converted to a number on assignment. A
                            ' non-numeric value throws and is swallowed, leaving growthStageID at
                            ' 0.
                            growthStageID = GetSetting(ApplicationTitle, Me.Name, "Grain_GrowthStage", "")
                        End If
                    Catch ex As Exception

                    End Try
                End If
            Else
                If (m_labTestPreloggedUtil.LabTestPrelogged.ZaddocksDays.HasValue) Then
                    growthStageID = _
                    m_labTestPreloggedUtil.LabTestPrelogged.ZaddocksDays.Value
                End If
            End If

            ' Walks the items in order and selects the first whose value equals growthStageID. For
            ' example, growthStageID 3 selects the first item with value 3. With no match, the
            ' current selection is left as it is.
            For Each growthStage In combo_growthStage.Items
                ' growthStage is typed as Object here, so .value is resolved at run time on each
                ' item.
                If (growthStage.value = growthStageID) Then
                    combo_growthStage.SelectedItem = growthStage
                    Exit For
                End If
            Next

            ' Runs for both edit modes, after the location and growth stage are set.
            displayPastPaddockDetails()

            ' A second Add-mode check covers the harvest index, uptake efficiency and the two
            ' check boxes, which come after the growth stage.
            If (m_labTestPreloggedUtil.LabTestPrelogged.EditMode = EditModes.Add) Then
                If (m_labTestPreloggedUtil.LabTestPrelogged.HarvestIndexAvg.HasValue) Then
                    text_HarvestIndex.Text = _
                    CType(m_labTestPreloggedUtil.LabTestPrelogged.HarvestIndexAvg, String)
                Else
                    Try
                        text_HarvestIndex.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_HarvestIndex", "")
                    Catch ex As Exception

                    End Try
                End If


                ' OverrideNTransferEfficiency is shown in text_UptakeEfficiency, from the record
                ' or the saved Grain_UptakeEfficiency value.
                If (m_labTestPreloggedUtil.LabTestPrelogged.OverrideNTransferEfficiency.HasValue) Then
                    text_UptakeEfficiency.Text = _
                    CType(m_labTestPreloggedUtil.LabTestPrelogged.OverrideNTransferEfficiency, String)
                Else
                    Try
                        text_UptakeEfficiency.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_UptakeEfficiency", "")
                    Catch ex As Exception

                    End Try
                End If
                If (m_labTestPreloggedUtil.LabTestPrelogged.InCropN.HasValue) Then
                    chk_InCropN.Checked = _
                    m_labTestPreloggedUtil.LabTestPrelogged.InCropN
                Else
                    Try
                        ' The comparison ignores case, so "True" or "true" checks the box. A blank
                        ' or any other stored text unchecks it.
                        If GetSetting(ApplicationTitle, Me.Name, "Grain_ChkInCropN", "").ToUpper = "TRUE" Then
                            chk_InCropN.Checked = True
                        Else
                            chk_InCropN.Checked = False
                        End If
                    Catch ex As Exception

                    End Try

                End If

                Try
                    ' Yield variance and its check box come only from settings; no record field is
                    ' consulted for them in this method.
                    text_YieldVariance.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_YieldVariance", "")
                Catch ex As Exception
                End Try


                Try
                    ' Follows the same case-insensitive "TRUE" test as the in-crop N check box.
                    If GetSetting(ApplicationTitle, Me.Name, "Grain_ChkYieldVariance", "").ToUpper = "TRUE" Then
                        chkVariance.Checked = True
                    Else
                        chkVariance.Checked = False
                    End If
                Catch ex As Exception

                End Try
            Else
                ' Outside Add mode the check box changes only when the record holds a value;
                ' otherwise it keeps its current state.
                If (m_labTestPreloggedUtil.LabTestPrelogged.InCropN.HasValue) Then
                    chk_InCropN.Checked = DataUtil.convToNullableBoolean(m_labTestPreloggedUtil.LabTestPrelogged.InCropN)
                End If

                ' Blank record values show as empty text rather than as zero.
                text_HarvestIndex.Text = _
                DataUtil.convString(m_labTestPreloggedUtil.LabTestPrelogged.HarvestIndexAvg, "")

                text_UptakeEfficiency.Text = _
                DataUtil.convString(m_labTestPreloggedUtil.LabTestPrelogged.OverrideNTransferEfficiency, "")

            End If


        ElseIf (evalModuleOfModuleID = Recommendation.EvalModels.SoilMate_NPlanNCotton) Then

            ' Each cotton section below has its own Try, so a failure in one section still lets
            ' the later sections run. Within a section, the first failure skips the rest of that
            ' section.
            If (m_labTestPreloggedUtil.LabTestPrelogged.EditMode = EditModes.Add) Then
                Try
                    If Not GetSetting(ApplicationTitle, Me.Name, "Cotton_PlantingDate", "") = "" Then
                        ' The string setting is converted to a date on assignment; a blank string
                        ' is filtered out first.
                        date_CottonPlantingDate.Value = GetSetting(ApplicationTitle, Me.Name, "Cotton_PlantingDate", "")
                    End If
                    If (Not GetSetting(ApplicationTitle, Me.Name, "Cotton_HarvestDate", "") = "") Then
                        date_CottonHarvestDate.Value = GetSetting(ApplicationTitle, Me.Name, "Cotton_HarvestDate", "")
                    End If
                    text_CottonTargetYield.Text = GetSetting(ApplicationTitle, Me.Name, "Cotton_TargetYield", "")
                    text_CottonTargetYieldHigh.Text = GetSetting(ApplicationTitle, Me.Name, "Cotton_TargetYieldHigh", "")
                    text_CottonTargetYieldLow.Text = GetSetting(ApplicationTitle, Me.Name, "Cotton_TargetYieldLow", "")
                Catch ex As Exception
                    ' The bracketed number identifies which of the four cotton sections failed,
                    ' from [0] to [3].
                    MsgBox("Error loading last Cotton Model parameters [0]:" & ex.Message, MsgBoxStyle.OkOnly, "Cotton")
                End Try
            Else
                ' getNullableDate is given Nothing as its fallback for an unset record date.
                date_CottonHarvestDate.Value = DataUtil.getNullableDate(m_labTestPreloggedUtil.LabTestPrelogged.HarvestDate, Nothing)

                date_CottonPlantingDate.Value = DataUtil.getNullableDate(m_labTestPreloggedUtil.LabTestPrelogged.PlantingDate, Nothing)

                date_CottonSampleDate.Value = DataUtil.getNullableDate(m_labTestPreloggedUtil.LabTestPrelogged.SampleDate, Nothing)

                ' Unlike the grain branch, an unset cotton yield shows as 0 because convDecimal is
                ' given 0 as its default.
                text_CottonTargetYield.Text = _
                DataUtil.convDecimal(m_labTestPreloggedUtil.LabTestPrelogged.TargetYield, 0)

                text_CottonTargetYieldHigh.Text = _
                DataUtil.convDecimal(m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldHigh, 0)

                text_CottonTargetYieldLow.Text = _
                DataUtil.convDecimal(m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldLow, 0)

            End If

            If (m_labTestPreloggedUtil.LabTestPrelogged.EditMode = EditModes.Add) Then

                Try
                    ' Starts at 0, so with no saved value the split shows 0 pre-plant and 100
                    ' post-plant.
                    Dim nAppliedPrePlant As Decimal = 0
                    If Not GetSetting(ApplicationTitle, Me.Name, "Cotton_NAppliedPrePlant", "") = "" Then
                        nAppliedPrePlant = GetSetting(ApplicationTitle, Me.Name, "Cotton_NAppliedPrePlant", "")
                    End If

                    text_cottonNAppliedPreplant.Text = nAppliedPrePlant
                    ' The post-plant box is always the remainder from 100. For example, a saved 60
                    ' gives 60 pre-plant and 40 post-plant.
                    text_cottonNAppliedPostplant.Text = (100 - nAppliedPrePlant)
                Catch ex As Exception
                    MsgBox("Error loading last Cotton Model parameters [1]:" & ex.Message, MsgBoxStyle.OkOnly, "Cotton")
                End Try
            Else
                ' A blank record value defaults the split to 100 before planting and 0 after.
                If DataUtil.isBlank(m_labTestPreloggedUtil.LabTestPrelogged.CottonNAppliedPreplant) Then
                    text_cottonNAppliedPreplant.Text = "100"
                    text_cottonNAppliedPostplant.Text = "0"
                Else
                    text_cottonNAppliedPreplant.Text = m_labTestPreloggedUtil.LabTestPrelogged.CottonNAppliedPreplant
                    ' The remainder is taken from the text just set. For example, 75 gives 25. If
                    ' the text does not convert, convInteger falls back to 0 and the post-plant
                    ' box shows 100.
                    text_cottonNAppliedPostplant.Text = 100 - DataUtil.convInteger(text_cottonNAppliedPreplant.Text, 0)
                End If
            End If


            ' In Add mode each reference combo is loaded with the saved selection, or with Nothing
            ' when no selection was saved.
            If (m_labTestPreloggedUtil.LabTestPrelogged.EditMode = EditModes.Add) Then
                Try
                    If Not GetSetting(ApplicationTitle, Me.Name, "Cotton_RegionClimate", "") = "" Then
                        ' The extra "ClimateID" argument is passed only for the climate combo,
                        ' alongside its table name.
                        LoadCombo(combo_RegionClimate, "Ref_Climate", GetSetting(ApplicationTitle, Me.Name, "Cotton_RegionClimate", ""), "ClimateID")
                    Else
                        LoadCombo(combo_RegionClimate, "Ref_Climate", Nothing, "ClimateID")
                    End If
                    If Not GetSetting(ApplicationTitle, Me.Name, "Cotton_ProductionType", "") = "" Then
                        LoadCombo(combo_ProductionType, "Ref_Cotton_ProductionType", GetSetting(ApplicationTitle, Me.Name, "Cotton_ProductionType", ""))
                    Else
                        LoadCombo(combo_ProductionType, "Ref_Cotton_ProductionType", Nothing)
                    End If
                    If Not GetSetting(ApplicationTitle, Me.Name, "Cotton_PreviousCropFactor", "") = "" Then
                        ' The previous-crop list is filtered by the saved production type, so the
                        ' two saved settings are read together to keep the filter and the
                        ' selection consistent.
                        LoadComboPlus(combo_PreviousCropFactor, "Ref_Cotton_PreviousCrop_Factor", GetSetting(ApplicationTitle, Me.Name, "Cotton_PreviousCropFactor", ""), "Cotton_ProductionTypeID", GetSetting(ApplicationTitle, Me.Name, "Cotton_ProductionType", ""), "Cotton_PreviousCrop_FactorID", "Description")
                    Else
                        ' With no saved factor, the list is filtered by production type ID 1 and
                        ' nothing is preselected.
                        LoadComboPlus(combo_PreviousCropFactor, "Ref_Cotton_PreviousCrop_Factor", Nothing, "Cotton_ProductionTypeID", 1, "Cotton_PreviousCrop_FactorID", "Description")
                    End If
                Catch ex As Exception
                    MsgBox("Error loading last Cotton Model parameters [2]:" & ex.Message, MsgBoxStyle.OkOnly, "Cotton")
                End Try
            Else
                ' In edit mode the combos are loaded with the record's stored IDs as their
                ' selections.
                LoadCombo(combo_RegionClimate, "Ref_Climate", m_labTestPreloggedUtil.LabTestPrelogged.ClimateID, "ClimateID")

                LoadCombo(combo_ProductionType, "Ref_Cotton_ProductionType", m_labTestPreloggedUtil.LabTestPrelogged.Cotton_ProductionTypeID)

                ' When the record has no previous-crop factor, the list falls back to the
                ' production type ID 1 filter; otherwise it is filtered by the record's own
                ' production type.
                If (m_labTestPreloggedUtil.LabTestPrelogged.Cotton_PreviousCrop_FactorID Is Nothing) Then

                    LoadComboPlus(combo_PreviousCropFactor, "Ref_Cotton_PreviousCrop_Factor", _
                            Nothing, _
                            "Cotton_ProductionTypeID", 1, _
                            "Cotton_PreviousCrop_FactorID", _
                            "Description")
                Else
                    LoadComboPlus(combo_PreviousCropFactor, _
                            "Ref_Cotton_PreviousCrop_Factor", _
                                    m_labTestPreloggedUtil.LabTestPrelogged.Cotton_PreviousCrop_FactorID, _
                                    "Cotton_ProductionTypeID", m_labTestPreloggedUtil.LabTestPrelogged.Cotton_ProductionTypeID, _
                                    "Cotton_PreviousCrop_FactorID", _
                                    "Description")
                End If
            End If


            ' Build-up periods change only when a non-blank value was saved, so blank settings
            ' leave the boxes as they are.
            If (m_labTestPreloggedUtil.LabTestPrelogged.EditMode = EditModes.Add) Then
                Try
                    If Not GetSetting(ApplicationTitle, Me.Name, "Cotton_BuildUpPeriodK", "") = "" Then
                        text_BuildUpPeriod_K.Text = GetSetting(ApplicationTitle, Me.Name, "Cotton_BuildUpPeriodK", "")
                    End If
                    If Not GetSetting(ApplicationTitle, Me.Name, "Cotton_BuildUpPeriodP", "") = "" Then
                        text_BuildUpPeriod_P.Text = GetSetting(ApplicationTitle, Me.Name, "Cotton_BuildUpPeriodP", "")
                    End If
                    If Not GetSetting(ApplicationTitle, Me.Name, "Cotton_SoilStructureFactor", "") = "" Then
                        LoadCombo(combo_SoilStructureFactor, "Ref_Cotton_SoilStructure_Factor", GetSetting(ApplicationTitle, Me.Name, "Cotton_SoilStructureFactor", ""))
                    Else
                        LoadCombo(combo_SoilStructureFactor, "Ref_Cotton_SoilStructure_Factor", Nothing)
                    End If
                    If Not GetSetting(ApplicationTitle, Me.Name, "Cotton_SoilTypeFactor", "") = "" Then
                        LoadCombo(combo_SoilTypeFactor, "Ref_Cotton_SoilType_Factor", GetSetting(ApplicationTitle, Me.Name, "Cotton_SoilTypeFactor", ""))
                    Else
                        LoadCombo(combo_SoilTypeFactor, "Ref_Cotton_SoilType_Factor", Nothing)
                    End If

                    ' The cotton location is restored only in Add mode, and only when a default
                    ' location is saved and that location has at least one soil row.
                    If Not GetSetting(ApplicationTitle, "System", "DefaultLocationID", "") = "" Then
                        ' This overwrites m_locationID for the cotton branch. A value that cannot
                        ' be used in the query throws and is reported as error [3].
                        m_locationID = (GetSetting(ApplicationTitle, "System", "DefaultLocationID", ""))

                        Dim soilInStrata = _
                        From x In _smDB.LocationSoils _
                        Where x.LocationID = m_locationID _
                        Select x

                        Dim firstStrata = soilInStrata.FirstOrDefault()

                        If (Not firstStrata Is Nothing) Then
                            text_Location1.Text = firstStrata.Location.LocationName
                            m_location = New Data.Location
                            m_location.loadDetail(EditModes.Edit, firstStrata.Location.LocationID)

                            If Not GetSetting(ApplicationTitle, Me.Name, "Cotton_LocationSoil", "") = "" Then
                                ' m_locationSoilID is set before displayDetailLocation fills
                                ' combo_LocationSoil1. The saved soil is then selected after the
                                ' combo has been filled.
                                m_locationSoilID = GetSetting(ApplicationTitle, Me.Name, "Cotton_LocationSoil", "")
                                displayDetailLocation(text_Location1, combo_LocationSoil1)
                                combo_LocationSoil1.SelectedValue = GetSetting(ApplicationTitle, Me.Name, "Cotton_LocationSoil", "")
                            End If
                        End If
                    End If

                Catch ex As Exception
                    MsgBox("Error loading last Cotton Model parameters [3]:" & ex.Message, MsgBoxStyle.OkOnly, "Cotton")
                End Try
            Else

                ' Outside Add mode the P and K build-up boxes are cleared when the record has no
                ' value, so no earlier text remains.
                If (Not m_labTestPreloggedUtil.LabTestPrelogged.Cotton_BuildUp_Period_P Is Nothing) Then
                    text_BuildUpPeriod_P.Text = m_labTestPreloggedUtil.LabTestPrelogged.Cotton_BuildUp_Period_P
                Else
                    text_BuildUpPeriod_P.Text = ""
                End If


                If (Not m_labTestPreloggedUtil.LabTestPrelogged.Cotton_BuildUp_Period_K Is Nothing) Then
                    text_BuildUpPeriod_K.Text = m_labTestPreloggedUtil.LabTestPrelogged.Cotton_BuildUp_Period_K
                Else
                    text_BuildUpPeriod_K.Text = ""
                End If

                LoadCombo(combo_SoilStructureFactor, "Ref_Cotton_SoilStructure_Factor", m_labTestPreloggedUtil.LabTestPrelogged.Cotton_SoilStructure_FactorID)

                LoadCombo(combo_SoilTypeFactor, "Ref_Cotton_SoilType_Factor", m_labTestPreloggedUtil.LabTestPrelogged.Cotton_SoilType_FactorID)

                ' The crop type and compaction combos are loaded only in this edit path. An unset
                ' crop type becomes selection 0 through convInteger.
                LoadCombo(combo_CottonCropType, "Ref_CottonCropType", _
                           DataUtil.convInteger(m_labTestPreloggedUtil.LabTestPrelogged.CottonCropTypeID, 0))

                LoadCombo(combo_CottonCompactionFactor, "Ref_CottonCompactionFactor", _
                    m_labTestPreloggedUtil.LabTestPrelogged.CottonCompactionFactorID)

                ' As in the grain branch, this uses m_location set before this method runs, and
                ' shows Nothing when no row matches.
                text_Location1.Text = _
                    (From x In _smDB.Locations _
                    Where x.LocationID = m_location.ID _
                    Select x.LocationName).FirstOrDefault()

                ' In edit mode the soil combo is filled first and then given m_locationSoilID, the
                ' reverse of the grain branch's order.
                displayDetailLocation(text_Location1, combo_LocationSoil1)

                combo_LocationSoil1.SelectedValue = m_locationSoilID

            End If

            ' Past paddock details are shown for cotton as well as grain, but not for sugarcane.
            displayPastPaddockDetails()

        ElseIf (evalModuleOfModuleID = Recommendation.EvalModels.SoilMate_Sugarcane) Then

            ' The combos must be filled before the SelectedValue assignments below, or those
            ' assignments would have no items to match.
            loadSugarcaneCombos()

            ' The sugarcane branch ignores EditMode. Each control changes only when its record
            ' field is not Nothing, so Add and edit behave the same here.
            If (Not m_labTestPreloggedUtil.LabTestPrelogged.DistrictID Is Nothing) Then
                combo_District.SelectedValue = m_labTestPreloggedUtil.LabTestPrelogged.DistrictID
            End If

            ' Numeric yield fields are assigned to Text by implicit conversion to string.
            If (Not m_labTestPreloggedUtil.LabTestPrelogged.DistrictYieldPotential Is Nothing) Then
                text_DYP.Text = m_labTestPreloggedUtil.LabTestPrelogged.DistrictYieldPotential
            End If

            If (Not m_labTestPreloggedUtil.LabTestPrelogged.AdjustedYieldPotential Is Nothing) Then
                Text_ADYP.Text = m_labTestPreloggedUtil.LabTestPrelogged.AdjustedYieldPotential
            End If

            If Not m_labTestPreloggedUtil.LabTestPrelogged.AvgBlockYield Is Nothing Then
                text_ABY.Text = m_labTestPreloggedUtil.LabTestPrelogged.AvgBlockYield
            End If

            If Not m_labTestPreloggedUtil.LabTestPrelogged.CropClassID Is Nothing Then
                Combo_CropClass.SelectedValue = m_labTestPreloggedUtil.LabTestPrelogged.CropClassID
            End If

            If Not m_labTestPreloggedUtil.LabTestPrelogged.PlantTypeID Is Nothing Then
                Combo_PlantType.SelectedValue = m_labTestPreloggedUtil.LabTestPrelogged.PlantTypeID
            End If

            If Not m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropID Is Nothing Then
                Combo_LegumeCrop.SelectedValue = m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropID
            End If
            If Not m_labTestPreloggedUtil.LabTestPrelogged.DryMassRateID Is Nothing Then

                Combo_DryMassRating.SelectedValue = m_labTestPreloggedUtil.LabTestPrelogged.DryMassRateID
            End If

            ' LegumeCropHarvested is used directly as the SelectedValue of the harvested combo.
            If Not m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropHarvested Is Nothing Then
                Combo_Harvested.SelectedValue = m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropHarvested
            End If

            If Not m_labTestPreloggedUtil.LabTestPrelogged.Irrigation Is Nothing Then

                Combo_Irrigation.SelectedValue = m_labTestPreloggedUtil.LabTestPrelogged.Irrigation
            End If

            If Not m_labTestPreloggedUtil.LabTestPrelogged.IrrigationVolume Is Nothing Then
                text_IrrigationVolume.Text = m_labTestPreloggedUtil.LabTestPrelogged.IrrigationVolume
            End If
            If Not m_labTestPreloggedUtil.LabTestPrelogged.NonTestedNitricK Is Nothing Then
                text_NonTestedNitricK.Text = m_labTestPreloggedUtil.LabTestPrelogged.NonTestedNitricK
            End If

            If Not m_labTestPreloggedUtil.LabTestPrelogged.N_Concentration Is Nothing Then
                Text_NConcentration.Text = m_labTestPreloggedUtil.LabTestPrelogged.N_Concentration
            End If

            If Not m_labTestPreloggedUtil.LabTestPrelogged.N_Estimate Is Nothing Then
                text_NEstimate.Text = m_labTestPreloggedUtil.LabTestPrelogged.N_Estimate
            End If

            If Not m_labTestPreloggedUtil.LabTestPrelogged.S_Concentration Is Nothing Then
                Text_SConcentration.Text = m_labTestPreloggedUtil.LabTestPrelogged.S_Concentration
            End If

            If Not m_labTestPreloggedUtil.LabTestPrelogged.S_Estimate Is Nothing Then
                text_SEstimate.Text = m_labTestPreloggedUtil.LabTestPrelogged.S_Estimate
            End If

            If Not m_labTestPreloggedUtil.LabTestPrelogged.K_Concentration Is Nothing Then
                Text_KConcentration.Text = m_labTestPreloggedUtil.LabTestPrelogged.K_Concentration
            End If

            If Not m_labTestPreloggedUtil.LabTestPrelogged.K_Estimate Is Nothing Then
                text_KEstimate.Text = m_labTestPreloggedUtil.LabTestPrelogged.K_Estimate
            End If

            If Not m_labTestPreloggedUtil.LabTestPrelogged.MillByProductID Is Nothing Then
                combo_millbyproduct.SelectedValue = m_labTestPreloggedUtil.LabTestPrelogged.MillByProductID
            End If

            If Not m_labTestPreloggedUtil.LabTestPrelogged.MillByProductAppRate Is Nothing Then
                Combo_MillByProductRate.SelectedValue = m_labTestPreloggedUtil.LabTestPrelogged.MillByProductAppRate
            End If

            ' Fetches only the paddocks whose IDs are in AssociatedPaddocks. Each name gets its
            ' farm in brackets; for example, paddock "North" on farm "Hillview" shows as "North
            ' (Hillview)".
            Dim paddocks = (From x In _smDB.Paddocks
                                                    Where m_labTestPreloggedUtil.LabTestPrelogged.AssociatedPaddocks.Contains(x.PaddockID)
                                                    Select New With {x.PaddockID, .PaddockName = x.PaddockName & " (" & x.Farm.FarmName & ")"}).ToList()


            ' Each paddock is added to the selected list as a value/text pair, with the ID as the
            ' value and the combined name as the text.
            For Each item In paddocks
                Dim lbxItem As New Data.ValueAndText(item.PaddockID, item.PaddockName)
                lbxSelectedPaddocks.Items.Add(lbxItem)
            Next

            ' Collects the IDs of the paddocks just listed, in the same order as the query
            ' results.
            Dim selectedBlocks As List(Of Integer) = (From x In paddocks
                                                    Select x.PaddockID).ToList()
            ' Called last, after lbxSelectedPaddocks holds the associated paddocks.
            ResetListPaddocks()
        End If


    End Sub


End Class
