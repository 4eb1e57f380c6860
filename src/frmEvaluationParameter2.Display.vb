' Fills the evaluation-parameter form's controls for whichever model m_evalModelID names (grain,
' cotton or sugarcane), using the saved values in mPOItem first and falling back to values
' remembered through GetSetting when a saved field is Nothing. Each fallback read sits in a Try
' with an empty Catch, so a missing or unconvertible setting leaves that control as it was and
' moves on to the next field. The grain and cotton branches look up a location through
' _smDB.LocationSoils and set m_locationID, m_location and m_locationSoilID before calling
' displayDetailLocation and displayPastPaddockDetails, so those fields must be in place before
' those calls. The sugarcane branch loads its combos, copies stored values and associated paddocks
' into the controls, then calls ResetListPaddocks.
Imports SoilMate.ExceptionHandler
Imports SoilMate.Linq
Imports SoilMate.Data
Imports System.Data.Linq.SqlClient
Imports SoilMate.Data.Converter
Imports SoilMate.Busines
Imports System.Linq

Partial Public Class frmEvaluationParameter2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Branches on m_evalModelID; a model other than the three handled here leaves every control
    ''' untouched.
    ''' </summary>
    Private Sub displayDetails()


        ' Grain branch: every field follows the same pattern of stored value first, then a setting
        ' under the "frmEvaluationParameter" section keyed with a "Grain_" prefix.
        If m_evalModelID = Recommendation.EvalModels.SoilMate_NPlanNGrain Then
            Dim grainData As GrainNData = mPOItem.GrainData
            If grainData.PlantingDate IsNot Nothing Then
                date_GrainPlantingDate.Value = grainData.PlantingDate.Value
            Else
                Try
                    ' GetSetting returns text that is converted implicitly to a date here; if the
                    ' text does not convert, the exception is swallowed and the picker keeps its
                    ' current value.
                    date_GrainPlantingDate.Value = GetSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_PlantingDate", "")
                Catch ex As Exception
                End Try
            End If

            If grainData.HarvestDate IsNot Nothing Then
                date_GrainHarvestDate.Value = grainData.HarvestDate.Value
            Else
                Try
                    date_GrainHarvestDate.Value = GetSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_HarvestDate", "")
                Catch ex As Exception
                End Try
            End If

            If grainData.TargetProteinLow IsNot Nothing Then
                ' The nullable's numeric value is converted implicitly to text for the box.
                text_GrainTargetProteinLow.Text = grainData.TargetProteinLow.Value
            Else
                Try
                    text_GrainTargetProteinLow.Text = GetSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_TargetProteinLow", "")
                Catch ex As Exception
                End Try
            End If


            If grainData.TargetProtein IsNot Nothing Then
                text_GrainTargetProtein.Text = grainData.TargetProtein.Value
            Else
                Try
                    text_GrainTargetProtein.Text = GetSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_TargetProtein", "")
                Catch ex As Exception
                End Try
            End If

            If grainData.TargetProteinHigh IsNot Nothing Then
                text_GrainTargetProteinHigh.Text = grainData.TargetProteinHigh.Value
            Else
                Try
                    text_GrainTargetProteinHigh.Text = GetSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_TargetProteinHigh", "")
                Catch ex As Exception
                End Try
            End If


            If grainData.TargetYieldLow IsNot Nothing Then
                text_GrainTargetYieldLow.Text = grainData.TargetYieldLow.Value
            Else
                Try
                    text_GrainTargetYieldLow.Text = GetSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_TargetYieldLow", "")
                Catch ex As Exception
                End Try
            End If

            If grainData.TargetYield IsNot Nothing Then
                text_GrainTargetYield.Text = grainData.TargetYield.Value
            Else
                Try
                    text_GrainTargetYield.Text = GetSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_TargetYield", "")
                Catch ex As Exception
                End Try
            End If


            If grainData.TargetYieldHigh IsNot Nothing Then
                text_GrainTargetYieldHigh.Text = grainData.TargetYieldHigh.Value
            Else
                Try
                    text_GrainTargetYieldHigh.Text = GetSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_TargetYieldHigh", "")
                Catch ex As Exception
                End Try
            End If

            ' The location fallback reads DefaultLocationID from the "System" section; unlike the
            ' cotton branch, m_locationID is not reset first, so a failed CInt keeps whatever
            ' value it already held.
            If grainData.LocationID IsNot Nothing Then
                m_locationID = grainData.LocationID
            Else
                Try
                    m_locationID = CInt(GetSetting(ApplicationTitle, "System", "DefaultLocationID", ""))
                Catch ex As Exception
                End Try
            End If

            ' Takes the first LocationSoil row for the location only to reach its Location name
            ' and ID; if no row exists, text_Location and m_location are left unchanged.
            Dim qr = _smDB.LocationSoils.Where(Function(x) x.LocationID = m_locationID)
            Dim locationSoil As LocationSoil = qr.Select(Function(x) x).FirstOrDefault
            If locationSoil IsNot Nothing Then
                text_Location.Text = locationSoil.Location.LocationName
                m_location = New Data.Location()
                ' A fresh Location object is loaded in Edit mode for the found ID and kept in
                ' m_location.
                m_location.loadDetail(EditModes.Edit, locationSoil.Location.LocationID)
            End If

            ' When a soil is stored, both m_locationSoilID and the combo's SelectedValue are set
            ' before displayDetailLocation runs; in the fallback case only m_locationSoilID is
            ' set.
            If grainData.LocationSoilID IsNot Nothing Then
                m_locationSoilID = grainData.LocationSoilID
                combo_LocationSoil.SelectedValue = grainData.LocationSoilID
            Else
                Try
                    If GetSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_LocationSoil", "") <> "" Then
                        ' The setting is read a second time and converted implicitly to the soil
                        ' ID; a non-numeric value throws and is swallowed, leaving
                        ' m_locationSoilID unchanged.
                        m_locationSoilID = GetSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_LocationSoil", "")
                    End If
                Catch ex As Exception

                End Try
            End If
            ' Runs with whatever location and soil ID the steps above produced, including values
            ' left over from earlier when neither source supplied one.
            displayDetailLocation(text_Location, combo_LocationSoil)


            ' Starts at 0 so that, with neither a stored nor a remembered stage, the loop below
            ' looks for an item whose value is 0.
            Dim zaddock As Integer = 0
            If grainData.ZaddockDays IsNot Nothing Then
                zaddock = grainData.ZaddockDays.Value
            Else
                Try
                    If GetSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_GrowthStage", "") <> "" Then
                        zaddock = GetSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_GrowthStage", "")
                    End If
                Catch ex As Exception

                End Try
            End If
            ' Items are late-bound, so cb.value is resolved at run time; the first item whose
            ' value equals zaddock is selected, e.g. zaddock 30 selects the item with value 30,
            ' and if none matches the current selection stays.
            For Each cb In combo_growthStage.Items
                If cb.value = zaddock Then
                    combo_growthStage.SelectedItem = cb
                    Exit For
                End If
            Next
            ' Called after the location and growth stage have been set.
            displayPastPaddockDetails()


            If grainData.HarvestIndexAvg IsNot Nothing Then
                text_HarvestIndex.Text = grainData.HarvestIndexAvg.Value
            Else
                Try
                    text_HarvestIndex.Text = GetSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_HarvestIndex", "")
                Catch ex As Exception

                End Try
            End If

            If grainData.UptakeEfficiency IsNot Nothing Then
                text_UptakeEfficiency.Text = grainData.UptakeEfficiency.Value
            Else
                Try
                    text_UptakeEfficiency.Text = GetSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_UptakeEfficiency", "")
                Catch ex As Exception

                End Try
            End If

            If grainData.InCropN IsNot Nothing Then
                chk_InCropN.Checked = grainData.InCropN.Value
            Else
                Try
                    ' Only the text "TRUE" in any letter case checks the box; any other remembered
                    ' text unchecks it.
                    If GetSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_ChkInCropN", "").ToUpper = "TRUE" Then
                        chk_InCropN.Checked = True
                    Else
                        chk_InCropN.Checked = False
                    End If
                Catch ex As Exception

                End Try
            End If


            Try
                ' This reads from the section named by Me.Name rather than the literal
                ' "frmEvaluationParameter", and never from grainData, so the value always comes
                ' from settings.
                text_YieldVariance.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_YieldVariance", "")
            Catch ex As Exception

            End Try

            Try
                ' The variance checkbox also comes only from settings, with the same
                ' case-insensitive "TRUE" rule as the in-crop N box.
                If GetSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_ChkYieldVariance", "").ToUpper = "TRUE" Then
                    chkVariance.Checked = True
                Else
                    chkVariance.Checked = False
                End If
            Catch ex As Exception

            End Try

        ElseIf m_evalModelID = Recommendation.EvalModels.SoilMate_NPlanNCotton Then
            ' Cotton branch: same stored-then-setting pattern, with keys prefixed "Cotton_".
            Dim cotton As CotNData = mPOItem.CottonData
            If cotton.PlantingDate IsNot Nothing Then
                date_CottonPlantingDate.Value = cotton.PlantingDate.Value
            Else
                Try
                    date_CottonPlantingDate.Value = GetSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_PlantingDate", "")
                Catch ex As Exception
                End Try
            End If

            If cotton.HarvestDate IsNot Nothing Then
                date_CottonHarvestDate.Value = cotton.HarvestDate.Value
            Else
                Try
                    date_CottonHarvestDate.Value = GetSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_HarvestDate", "")
                Catch ex As Exception
                End Try
            End If


            If cotton.TargetYieldLow IsNot Nothing Then
                text_CottonTargetYieldLow.Text = cotton.TargetYieldLow.Value
            Else
                Try
                    text_CottonTargetYieldLow.Text = GetSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_TargetYieldLow", "")
                Catch ex As Exception
                End Try
            End If

            If cotton.TargetYield IsNot Nothing Then
                text_CottonTargetYield.Text = cotton.TargetYield.Value
            Else
                Try
                    text_CottonTargetYield.Text = GetSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_TargetYield", "")
                Catch ex As Exception
                End Try
            End If

            If cotton.TargetYieldHigh IsNot Nothing Then
                text_CottonTargetYieldHigh.Text = cotton.TargetYieldHigh.Value
            Else
                Try
                    text_CottonTargetYieldHigh.Text = GetSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_TargetYieldHigh", "")
                Catch ex As Exception
                End Try
            End If

            ' Pre-plant and post-plant N are shown as complementary percentages: a stored
            ' pre-plant value of 60 shows 60 and 40.
            If cotton.AppliedPrePlant IsNot Nothing Then
                text_cottonNAppliedPreplant.Text = cotton.AppliedPrePlant.Value
                text_cottonNAppliedPostplant.Text = 100 - cotton.AppliedPrePlant.Value
            Else
                Try

                    ' Defaults to 0 when nothing is remembered, giving 0 pre-plant and 100
                    ' post-plant.
                    Dim nApplied As Decimal = 0
                    If GetSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_NAppliedPrePlant", "") <> "" Then
                        nApplied = GetSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_NAppliedPrePlant", "")
                    End If

                    text_cottonNAppliedPreplant.Text = nApplied
                    text_cottonNAppliedPostplant.Text = 100 - nApplied

                Catch ex As Exception
                    ' If the remembered text does not convert to a number, the split falls back to
                    ' all pre-plant: 100 and 0.
                    text_cottonNAppliedPreplant.Text = "100"
                    text_cottonNAppliedPostplant.Text = "0"
                End Try
            End If

            ' The reference combos are loaded only when the stored item has an ID; there is no
            ' settings fallback for them.
            If cotton.ClimateID IsNot Nothing Then
                LoadCombo(combo_RegionClimate, "Ref_Climate", cotton.ClimateID.Value, "ClimateID")
            End If

            If cotton.ProductionTypeID IsNot Nothing Then
                LoadCombo(combo_ProductionType, "Ref_Cotton_ProductionType", cotton.ProductionTypeID)
            End If

            ' The previous-crop list is tied to the production type, whose ID is passed alongside
            ' "Cotton_ProductionTypeID", so it is loaded only when both IDs are stored; And
            ' evaluates both checks.
            If cotton.PreviousCropFactorID IsNot Nothing And cotton.ProductionTypeID IsNot Nothing Then
                LoadComboPlus(combo_PreviousCropFactor, "Ref_Cotton_PreviousCrop_Factor", cotton.PreviousCropFactorID, "Cotton_ProductionTypeID", cotton.ProductionTypeID.Value, "Cotton_PreviousCrop_FactorID", "Description")
            End If

            If cotton.BuildUpPeriodK IsNot Nothing Then
                text_BuildUpPeriod_K.Text = cotton.BuildUpPeriodK.Value
            Else
                Try
                    text_BuildUpPeriod_K.Text = GetSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_BuildUpPeriodK", "")
                Catch ex As Exception
                End Try
            End If

            If cotton.BuildUpPeriodP IsNot Nothing Then
                text_BuildUpPeriod_P.Text = cotton.BuildUpPeriodP.Value
            Else
                Try
                    text_BuildUpPeriod_P.Text = GetSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_BuildUpPeriodP", "")
                Catch ex As Exception
                End Try
            End If

            If cotton.SoilStructureFactorID IsNot Nothing Then
                LoadCombo(combo_SoilStructureFactor, "Ref_Cotton_SoilStructure_Factor", cotton.SoilStructureFactorID.Value)
            End If
            If cotton.SoilTypeFactorID IsNot Nothing Then
                LoadCombo(combo_SoilTypeFactor, "Ref_Cotton_SoilType_Factor", cotton.SoilTypeFactorID.Value)
            End If

            ' Reset to 0 so that a missing stored location plus a failed fallback leaves 0 and the
            ' lookup below is skipped.
            m_locationID = 0
            If cotton.LocationID IsNot Nothing Then
                m_locationID = cotton.LocationID
            Else
                Try
                    m_locationID = CInt(GetSetting(ApplicationTitle, "System", "DefaultLocationID", ""))
                Catch ex As Exception
                End Try
            End If

            If m_locationID <> 0 Then
                Dim cq = _smDB.LocationSoils.Where(Function(x) x.LocationID = m_locationID)
                Dim lc As LocationSoil = cq.Select(Function(x) x).FirstOrDefault
                If lc IsNot Nothing Then
                    text_Location1.Text = lc.Location.LocationName
                    m_location = New Data.Location()
                    m_location.loadDetail(EditModes.Edit, lc.Location.LocationID)

                    ' The cotton soil comes only from settings, never from the cotton data, and
                    ' displayDetailLocation runs only when a remembered soil exists; here the
                    ' combo's SelectedValue is set after that call rather than before.
                    Try
                        If GetSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_LocationSoil", "") <> "" Then
                            m_locationSoilID = GetSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_LocationSoil", "")
                            displayDetailLocation(text_Location1, combo_LocationSoil1)
                            combo_LocationSoil1.SelectedValue = GetSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_LocationSoil", "")
                        End If
                    Catch ex As Exception

                    End Try
                End If
            End If
            ' Called whether or not a location was found.
            displayPastPaddockDetails()


        ElseIf m_evalModelID = Recommendation.EvalModels.SoilMate_Sugarcane Then
            ' Combos are loaded first and even when the item has no sugarcane data.
            loadSugarcaneCombos()
            ' There is no settings fallback for sugarcane; a Nothing field leaves its text box
            ' unchanged.
            If mPOItem.SugarcaneData IsNot Nothing Then
                With mPOItem.SugarcaneData
                    If .DistrictYieldPotential IsNot Nothing Then
                        text_DYP.Text = .DistrictYieldPotential.Value
                    End If
                    If .AdjustedYieldPotential IsNot Nothing Then
                        Text_ADYP.Text = .AdjustedYieldPotential.Value
                    End If
                    If .AvgBlockYield IsNot Nothing Then
                        text_ABY.Text = .AvgBlockYield.Value
                    End If
                    If .IrrigationVolume IsNot Nothing Then
                        text_IrrigationVolume.Text = .IrrigationVolume.Value
                    End If
                    If .NonTestedNitricK IsNot Nothing Then
                        text_NonTestedNitricK.Text = .NonTestedNitricK.Value
                    End If
                    If .NConcentration IsNot Nothing Then
                        Text_NConcentration.Text = .NConcentration.Value
                    End If
                    If .NEstimate IsNot Nothing Then
                        text_NEstimate.Text = .NEstimate.Value
                    End If
                    If .SConcentration IsNot Nothing Then
                        Text_SConcentration.Text = .SConcentration.Value
                    End If
                    If .SEstimate IsNot Nothing Then
                        text_SEstimate.Text = .SEstimate.Value
                    End If
                    If .KConcentration IsNot Nothing Then
                        Text_KConcentration.Text = .KConcentration.Value
                    End If
                    If .KEstimate IsNot Nothing Then
                        text_KEstimate.Text = .KEstimate.Value
                    End If
                    ' Fetches the paddocks whose IDs are in AssociatedPaddocks and labels each
                    ' with its farm, e.g. "Paddock A (Farm B)"; the items are appended to
                    ' lbxSelectedPaddocks without clearing it first.
                    Dim qr = _smDB.Paddocks.Where(Function(x) .AssociatedPaddocks.Contains(x.PaddockID)).Select(Function(x) New With {x.PaddockID, .PaddockName = x.PaddockName & " (" & x.Farm.FarmName & ")"})
                    Dim lst = qr.ToList
                    For Each p In lst
                        Dim vt = New ValueAndText(p.PaddockID, p.PaddockName)
                        lbxSelectedPaddocks.Items.Add(vt)
                    Next
                    Dim listPaddock As List(Of Integer) = lst.Select(Function(x) x.PaddockID).ToList
                End With
            Else
            End If
            ' Runs after the selected-paddock list is filled, and also when the item has no
            ' sugarcane data.
            ResetListPaddocks()
        End If
    End Sub


End Class
