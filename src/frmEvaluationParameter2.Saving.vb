Imports SoilMate.Data
Imports C1.Win.C1FlexGrid
Partial Public Class frmEvaluationParameter2
    Inherits System.Windows.Forms.Form

#Region "CONTROL EVENTS"
    ''' <summary>
    ''' Runs only when entriesValidated accepts the form for m_evalModelID. It then fills a fresh
    ''' data object on mPOItem for the current model, copies the control values into it, remembers
    ''' most entries with SaveSetting, sets DialogResult to OK and closes. Saving one crop's data
    ''' does not clear data already on mPOItem for another crop, and displayPastPaddockDetails
    ''' prefers GrainData over CottonData when both exist.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Nothing is written to mPOItem and the dialog stays open unless every entry passes
        ' entriesValidated for the current model.
        If entriesValidated(m_evalModelID.Value) Then
            'every Entry is valid

            ' now modify our data object
            Select Case m_evalModelID
                ' Grain model: the only branch that stores past paddock crops as well as the four
                ' manure slots.
                Case Recommendation.EvalModels.SoilMate_NPlanNGrain 'grain
                    'associate GrainData
                    mPOItem.GrainData = New GrainNData
                    ' The new GrainNData replaces any earlier GrainData, so any property not
                    ' assigned in this block keeps the default of the new object. For example,
                    ' ZaddockDays stays at its default when no growth stage is selected.
                    With mPOItem.GrainData
                        ' A DateTimePicker always holds a value, so both dates are always set,
                        ' even if the user never touched them.
                        .PlantingDate = date_GrainPlantingDate.Value
                        .HarvestDate = date_GrainHarvestDate.Value
                        ' CObj gives both branches of If the type Object, so a blank box passes
                        ' Nothing on to the property. Without it, Nothing would become a Decimal 0
                        ' inside the If. CType parses with the current culture and throws on
                        ' non-numeric text, so it relies on entriesValidated.
                        .TargetProteinLow = If(text_GrainTargetProteinLow.Text <> "", CObj(CType(text_GrainTargetProteinLow.Text, Decimal)), Nothing)
                        .TargetProtein = If(text_GrainTargetProtein.Text <> "", CObj(CType(text_GrainTargetProtein.Text, Decimal)), Nothing)
                        .TargetProteinHigh = If(text_GrainTargetProteinHigh.Text <> "", CObj(CType(text_GrainTargetProteinHigh.Text, Decimal)), Nothing)

                        ' Same pattern as the protein targets: a blank box gives Nothing, and text
                        ' such as "2.5" becomes 2.5D.
                        .TargetYieldLow = If(text_GrainTargetYieldLow.Text <> "", CObj(CType(text_GrainTargetYieldLow.Text, Decimal)), Nothing)
                        .TargetYield = If(text_GrainTargetYield.Text <> "", CObj(CType(text_GrainTargetYield.Text, Decimal)), Nothing)
                        .TargetYieldHigh = If(text_GrainTargetYieldHigh.Text <> "", CObj(CType(text_GrainTargetYieldHigh.Text, Decimal)), Nothing)

                        ' This is the same m_location whose ID getHarvestIndex uses to filter
                        ' CropLocationNEfficency, so the stored location matches the one the
                        ' harvest index was looked up for.
                        .LocationID = m_location.ID
                        ' SelectedValue is stored as it stands, following the combo's ValueMember.
                        ' With no selection it is Nothing.
                        .LocationSoilID = combo_LocationSoil.SelectedValue
                        .InCropN = chk_InCropN.Checked
                        ' text_HarvestIndex is what getHarvestIndex wrote, which is 45, 30 or myHI
                        ' depending on crop type. So the stored average is the displayed value,
                        ' not the protein-lookup percent that function returns.
                        .HarvestIndexAvg = If(text_HarvestIndex.Text <> "", CObj(CType(text_HarvestIndex.Text, Decimal)), Nothing)
                        ' getHarvestIndex writes this box as a whole-number percent, for example
                        ' 38 from 0.55 × 0.7 × 100. A blank box gives Nothing here.
                        .UptakeEfficiency = If(text_UptakeEfficiency.Text <> "", CObj(CType(text_UptakeEfficiency.Text, Decimal)), Nothing)
                        ' AndAlso checks for Nothing first, so the DBNull test and the late-bound
                        ' .value read below only run on a real item. The selected item must expose
                        ' a value member, or the read fails at run time.
                        If combo_growthStage.SelectedItem IsNot Nothing AndAlso combo_growthStage.SelectedItem IsNot System.DBNull.Value Then
                            .ZaddockDays = combo_growthStage.SelectedItem.value
                        End If
                        ' A DBNull selection is the combo's "none" entry and is stored as Nothing,
                        ' so an unused past crop or manure slot stays empty.
                        .PUM1PastPaddockCropID = IIf(combo_PUm1PastPaddockCropID.SelectedValue IsNot System.DBNull.Value, DataUtil.convToNullableInteger(combo_PUm1PastPaddockCropID.SelectedValue), Nothing)
                        ' IIf evaluates both arguments before choosing, so convToNullableInteger
                        ' is called even when the selection is DBNull. Only its result is then
                        ' discarded in favour of Nothing.
                        .PUM2PastPaddockCropID = IIf(combo_PUm2PastPaddockCropID.SelectedValue IsNot System.DBNull.Value, DataUtil.convToNullableInteger(combo_PUm2PastPaddockCropID.SelectedValue), Nothing)
                        .PUM3PastPaddockCropID = IIf(combo_PUm3PastPaddockCropID.SelectedValue IsNot System.DBNull.Value, DataUtil.convToNullableInteger(combo_PUm3PastPaddockCropID.SelectedValue), Nothing)
                        ' Application, type and rate for one slot number belong together. Slot n
                        ' of each combo and rate box pairs with slot n in GrainData, in the same
                        ' order displayPastPaddockDetails loaded them.
                        .PUM1ManureApplicationID = IIf(combo_PUm1ManureApplicationID.SelectedValue IsNot System.DBNull.Value, DataUtil.convToNullableInteger(combo_PUm1ManureApplicationID.SelectedValue), Nothing)
                        .PUM2ManureApplicationID = IIf(combo_PUm2ManureApplicationID.SelectedValue IsNot System.DBNull.Value, DataUtil.convToNullableInteger(combo_PUm2ManureApplicationID.SelectedValue), Nothing)
                        .PUM3ManureApplicationID = IIf(combo_PUm3ManureApplicationID.SelectedValue IsNot System.DBNull.Value, DataUtil.convToNullableInteger(combo_PUm3ManureApplicationID.SelectedValue), Nothing)
                        .PUM4ManureApplicationID = IIf(combo_PUm4ManureApplicationID.SelectedValue IsNot System.DBNull.Value, DataUtil.convToNullableInteger(combo_PUm4ManureApplicationID.SelectedValue), Nothing)
                        ' Manure type IDs follow the same DBNull-to-Nothing rule as the
                        ' application IDs above, so a slot left at "none" stores no type.
                        .PUM1ManureTypeID = IIf(combo_PUm1ManureTypeID.SelectedValue IsNot System.DBNull.Value, DataUtil.convToNullableInteger(combo_PUm1ManureTypeID.SelectedValue), Nothing)
                        .PUM2ManureTypeID = IIf(combo_PUm2ManureTypeID.SelectedValue IsNot System.DBNull.Value, DataUtil.convToNullableInteger(combo_PUm2ManureTypeID.SelectedValue), Nothing)
                        .PUM3ManureTypeID = IIf(combo_PUm3ManureTypeID.SelectedValue IsNot System.DBNull.Value, DataUtil.convToNullableInteger(combo_PUm3ManureTypeID.SelectedValue), Nothing)
                        .PUM4ManureTypeID = IIf(combo_PUm4ManureTypeID.SelectedValue IsNot System.DBNull.Value, DataUtil.convToNullableInteger(combo_PUm4ManureTypeID.SelectedValue), Nothing)
                        ' Manure rates go through convNullableDecimal, so a blank rate box is
                        ' accepted here without a separate check.
                        .PUM1ManureRate = DataUtil.convNullableDecimal(text_PUm1ManureRate.Text)
                        .PUM2ManureRate = DataUtil.convNullableDecimal(text_PUm2ManureRate.Text)
                        .PUM3ManureRate = DataUtil.convNullableDecimal(text_PUm3ManureRate.Text)
                        .PUM4ManureRate = DataUtil.convNullableDecimal(text_PUm4ManureRate.Text)
                    End With
                    ' Failures while saving preferences are swallowed, so the item update above
                    ' stands and the dialog still closes with OK. A throw part way leaves earlier
                    ' keys written and skips the later ones.
                    Try
                        ' Grain keys use the fixed section "frmEvaluationParameter", while cotton
                        ' and sugarcane use Me.Name. Renaming the form moves only those two, and
                        ' the loading code must read from the same sections.
                        SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_PlantingDate", date_GrainPlantingDate.Value)
                        ' SaveSetting takes text, so each DateTime is converted implicitly with
                        ' the current culture's date format. Reading it back as a date needs a
                        ' compatible culture.
                        SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_HarvestDate", date_GrainHarvestDate.Value)

                        ' Yield and protein targets are saved as the raw text typed, blanks
                        ' included, not as the parsed Decimals stored on GrainData.
                        SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_TargetYieldLow", text_GrainTargetYieldLow.Text)
                        SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_TargetYield", text_GrainTargetYield.Text)
                        SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_TargetYieldHigh", text_GrainTargetYieldHigh.Text)

                        SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_TargetProteinLow", text_GrainTargetProteinLow.Text)
                        SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_TargetProtein", text_GrainTargetProtein.Text)
                        SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_TargetProteinHigh", text_GrainTargetProteinHigh.Text)

                        ' Yield variance and its checkbox are kept only as settings and are not
                        ' copied onto GrainData.
                        SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_YieldVariance", text_YieldVariance.Text)
                        ' Boolean.ToString writes "True" or "False", so a reader must parse those
                        ' words rather than 1 or 0.
                        SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_ChkYieldVariance", chkVariance.Checked.ToString)

                        SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_ChkInCropN", chk_InCropN.Checked.ToString)

                        ' These two keys hold the on-screen text. After getHarvestIndex, that can
                        ' be a fixed 45 or 30 rather than the looked-up value.
                        SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_HarvestIndex", text_HarvestIndex.Text)
                        SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_UptakeEfficiency", text_UptakeEfficiency.Text)

                        ' The growth stage is remembered only when the combo is enabled and has a
                        ' selection, so the last saved stage survives otherwise.
                        If (combo_growthStage.Enabled = True) Then
                            ' And evaluates both sides here, which is harmless: each side is only
                            ' a reference comparison and cannot throw when the item is Nothing.
                            If combo_growthStage.SelectedItem IsNot System.DBNull.Value And combo_growthStage.SelectedItem IsNot Nothing Then
                                ' The late-bound .value of the selected item is saved, the same
                                ' value assigned to ZaddockDays above.
                                SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_GrowthStage", combo_growthStage.SelectedItem.value)
                            End If
                        End If

                        ' The soil choice is saved through DataUtil.comboValue, while
                        ' LocationSoilID above takes SelectedValue directly.
                        SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Grain_LocationSoil", DataUtil.comboValue(combo_LocationSoil))
                    Catch ex As Exception

                    End Try


                    ' DialogResult is set before Close so the calling code sees OK.
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                ' Cotton model: it stores yield, soil, climate and factor choices plus the four
                ' manure slots, with no past paddock crops.
                Case Recommendation.EvalModels.SoilMate_NPlanNCotton 'cotton
                    ' A fresh CotNData replaces any previous CottonData, so earlier values not set
                    ' below are lost.
                    mPOItem.CottonData = New CotNData
                    With mPOItem.CottonData
                        .PlantingDate = date_CottonPlantingDate.Value
                        .HarvestDate = date_CottonHarvestDate.Value
                        ' Target yield and both build-up periods are converted without a blank
                        ' check. This relies on entriesValidated having rejected empty or
                        ' non-numeric text, because CType throws otherwise.
                        .TargetYield = CType(text_CottonTargetYield.Text, Decimal)
                        .LocationID = m_location.ID
                        ' Cotton has its own soil combo, combo_LocationSoil1, separate from
                        ' grain's combo_LocationSoil. Each model therefore keeps its own soil
                        ' selection.
                        .LocationSoilID = combo_LocationSoil1.SelectedValue
                        ' Convert.ToInt32 rounds half to even, so 12.5 is stored as 12 and 13.5 as
                        ' 14.
                        .AppliedPrePlant = Convert.ToInt32(CType(text_cottonNAppliedPreplant.Text, Decimal))
                        ' Low and high targets are optional and become Nothing when blank.
                        If Not text_CottonTargetYieldLow.Text = "" Then
                            ' A non-blank value must parse as Decimal under the current culture,
                            ' or CType throws before anything after it in this block is assigned.
                            .TargetYieldLow = CType(text_CottonTargetYieldLow.Text, Decimal)
                        Else
                            .TargetYieldLow = Nothing
                        End If
                        If Not text_CottonTargetYieldHigh.Text = "" Then
                            .TargetYieldHigh = CType(text_CottonTargetYieldHigh.Text, Decimal)
                        Else
                            .TargetYieldHigh = Nothing
                        End If

                        .BuildUpPeriodP = CType(text_BuildUpPeriod_P.Text, Decimal)
                        .BuildUpPeriodK = CType(text_BuildUpPeriod_K.Text, Decimal)
                        ' The climate comes from SelectedValue, so it follows the combo's
                        ' ValueMember.
                        .ClimateID = combo_RegionClimate.SelectedValue
                        ' This takes column 0 of the selected row instead of SelectedValue, so it
                        ' depends on the id being the first column of the bound data.
                        .PreviousCropFactorID = combo_PreviousCropFactor.SelectedItem(0)
                        ' Unlike PreviousCropFactorID, these three use SelectedValue and so do not
                        ' depend on column order in the bound data.
                        .ProductionTypeID = combo_ProductionType.SelectedValue
                        .SoilStructureFactorID = combo_SoilStructureFactor.SelectedValue
                        .SoilTypeFactorID = combo_SoilTypeFactor.SelectedValue

                        ' Cotton records only the manure history, not past paddock crops. It reads
                        ' the same PUm combos that grain uses.
                        .PUM1ManureApplicationID = IIf(combo_PUm1ManureApplicationID.SelectedValue IsNot System.DBNull.Value, DataUtil.convToNullableInteger(combo_PUm1ManureApplicationID.SelectedValue), Nothing)
                        .PUM2ManureApplicationID = IIf(combo_PUm2ManureApplicationID.SelectedValue IsNot System.DBNull.Value, DataUtil.convToNullableInteger(combo_PUm2ManureApplicationID.SelectedValue), Nothing)
                        .PUM3ManureApplicationID = IIf(combo_PUm3ManureApplicationID.SelectedValue IsNot System.DBNull.Value, DataUtil.convToNullableInteger(combo_PUm3ManureApplicationID.SelectedValue), Nothing)
                        .PUM4ManureApplicationID = IIf(combo_PUm4ManureApplicationID.SelectedValue IsNot System.DBNull.Value, DataUtil.convToNullableInteger(combo_PUm4ManureApplicationID.SelectedValue), Nothing)
                        .PUM1ManureTypeID = IIf(combo_PUm1ManureTypeID.SelectedValue IsNot System.DBNull.Value, DataUtil.convToNullableInteger(combo_PUm1ManureTypeID.SelectedValue), Nothing)
                        .PUM2ManureTypeID = IIf(combo_PUm2ManureTypeID.SelectedValue IsNot System.DBNull.Value, DataUtil.convToNullableInteger(combo_PUm2ManureTypeID.SelectedValue), Nothing)
                        .PUM3ManureTypeID = IIf(combo_PUm3ManureTypeID.SelectedValue IsNot System.DBNull.Value, DataUtil.convToNullableInteger(combo_PUm3ManureTypeID.SelectedValue), Nothing)
                        .PUM4ManureTypeID = IIf(combo_PUm4ManureTypeID.SelectedValue IsNot System.DBNull.Value, DataUtil.convToNullableInteger(combo_PUm4ManureTypeID.SelectedValue), Nothing)
                        .PUM1ManureRate = DataUtil.convNullableDecimal(text_PUm1ManureRate.Text)
                        .PUM2ManureRate = DataUtil.convNullableDecimal(text_PUm2ManureRate.Text)
                        .PUM3ManureRate = DataUtil.convNullableDecimal(text_PUm3ManureRate.Text)
                        .PUM4ManureRate = DataUtil.convNullableDecimal(text_PUm4ManureRate.Text)
                    End With
                    ' As with grain, a failure while saving preferences is swallowed. The
                    ' CottonData already built stays on mPOItem and the dialog still closes with
                    ' OK.
                    Try
                        ' These keys live under Me.Name.
                        SaveSetting(ApplicationTitle, Me.Name, "Cotton_PlantingDate", date_CottonPlantingDate.Value)
                        ' Cotton preferences are kept under Me.Name, apart from grain's fixed
                        ' "frmEvaluationParameter" section.
                        SaveSetting(ApplicationTitle, Me.Name, "Cotton_HarvestDate", date_CottonHarvestDate.Value)
                        SaveSetting(ApplicationTitle, Me.Name, "Cotton_TargetYieldLow", text_CottonTargetYieldLow.Text)
                        SaveSetting(ApplicationTitle, Me.Name, "Cotton_TargetYield", text_CottonTargetYield.Text)
                        SaveSetting(ApplicationTitle, Me.Name, "Cotton_TargetYieldHigh", text_CottonTargetYieldHigh.Text)
                        SaveSetting(ApplicationTitle, Me.Name, "Cotton_LocationSoil", DataUtil.comboValue(combo_LocationSoil1))
                        SaveSetting(ApplicationTitle, Me.Name, "Cotton_YieldVariance", text_VarianceCotton.Text)
                        SaveSetting(ApplicationTitle, Me.Name, "Cotton_ChkYieldVariance", chkVarianceCotton.Checked.ToString)

                        ' The raw text is saved, not the rounded Integer stored in
                        ' AppliedPrePlant. For example, "12.5" is saved as typed while 12 goes
                        ' onto CottonData.
                        SaveSetting(ApplicationTitle, Me.Name, "Cotton_NAppliedPrePlant", text_cottonNAppliedPreplant.Text)
                        SaveSetting(ApplicationTitle, Me.Name, "Cotton_ProductionType", DataUtil.comboValue(combo_ProductionType))
                        ' The setting goes through DataUtil.comboValue, while PreviousCropFactorID
                        ' above takes column 0 of the selected row.
                        SaveSetting(ApplicationTitle, Me.Name, "Cotton_PreviousCropFactor", DataUtil.comboValue(combo_PreviousCropFactor))
                        SaveSetting(ApplicationTitle, Me.Name, "Cotton_SoilTypeFactor", DataUtil.comboValue(combo_SoilTypeFactor))
                        SaveSetting(ApplicationTitle, Me.Name, "Cotton_SoilStructureFactor", DataUtil.comboValue(combo_SoilStructureFactor))
                        SaveSetting(ApplicationTitle, Me.Name, "Cotton_RegionClimate", DataUtil.comboValue(combo_RegionClimate))
                        SaveSetting(ApplicationTitle, Me.Name, "Cotton_BuildUpPeriodP", text_BuildUpPeriod_P.Text)
                        SaveSetting(ApplicationTitle, Me.Name, "Cotton_BuildUpPeriodK", text_BuildUpPeriod_K.Text)
                    Catch ex As Exception

                    End Try

                    ' OK is set only after CottonData is fully assigned. A conversion throw in the
                    ' With block above leaves the result unset and skips Close.
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                ' Sugarcane model: it stores paddocks, district, yield potentials, nutrient values
                ' and mill by-product choices, and no manure slots.
                Case Recommendation.EvalModels.SoilMate_Sugarcane 'sugarcane
                    ' Any earlier SugarcaneData is replaced by this new object.
                    mPOItem.SugarcaneData = New SugarcaneData
                    With mPOItem.SugarcaneData
                        ' Paddock ids are collected in list-box order. An empty list box gives an
                        ' empty list, not Nothing.
                        Dim sPaddocks As New List(Of Integer)
                        ' Each list-box item is read late-bound through .value, so every item must
                        ' expose a value convertible to Integer. An item that does not throws
                        ' here.
                        For Each o In lbxSelectedPaddocks.Items
                            sPaddocks.Add(o.value)
                        Next
                        .AssociatedPaddocks = sPaddocks
                        .DistrictID = combo_District.SelectedValue
                        ' Sugarcane figures go through convToNullableDouble and are stored as
                        ' Double, while grain and cotton rates use Decimal.
                        .DistrictYieldPotential = DataUtil.convToNullableDouble(text_DYP.Text)
                        .AdjustedYieldPotential = DataUtil.convToNullableDouble(Text_ADYP.Text)
                        .AvgBlockYield = DataUtil.convToNullableDouble(text_ABY.Text)
                        ' These four IDs are assigned straight from SelectedValue. Their saved
                        ' settings below instead store column 0 of each selected row.
                        .PlantTypeID = Combo_PlantType.SelectedValue
                        .CropClassID = Combo_CropClass.SelectedValue
                        .LegumeCropID = Combo_LegumeCrop.SelectedValue
                        .DryMassRateID = Combo_DryMassRating.SelectedValue
                        ' A numeric selected value converts as 0 to False and any other number to
                        ' True.
                        .CropHarvested = Convert.ToBoolean(Combo_Harvested.SelectedValue)
                        ' With no selection SelectedValue is Nothing, and Convert.ToBoolean
                        ' returns False for Nothing.
                        .Irrigation = Convert.ToBoolean(Combo_Irrigation.SelectedValue)
                        .IrrigationVolume = DataUtil.convToNullableDouble(text_IrrigationVolume.Text)
                        .NConcentration = DataUtil.convToNullableDouble(Text_NConcentration.Text)
                        .NEstimate = DataUtil.convToNullableDouble(text_NEstimate.Text)
                        .KConcentration = DataUtil.convToNullableDouble(Text_KConcentration.Text)
                        .KEstimate = DataUtil.convToNullableDouble(text_KEstimate.Text)
                        .SConcentration = DataUtil.convToNullableDouble(Text_SConcentration.Text)
                        .SEstimate = DataUtil.convToNullableDouble(text_SEstimate.Text)
                        .NonTestedNitricK = DataUtil.convToNullableDouble(text_NonTestedNitricK.Text)
                        ' The by-product ID is stored whether or not the rate combo is enabled.
                        .MillByProductID = combo_millbyproduct.SelectedValue
                        ' The rate is assigned only while its combo is enabled. Otherwise it keeps
                        ' the default of the new SugarcaneData.
                        If Combo_MillByProductRate.Enabled = True Then
                            ' The selected value is converted to Decimal here, while the matching
                            ' setting below stores column 0 of the row as an Integer.
                            .MillByProductAppRate = CType(Combo_MillByProductRate.SelectedValue, Decimal)
                        End If
                    End With
                    ' As in the other branches, preference errors are swallowed after
                    ' SugarcaneData is complete, and keys written before the failure stay saved.
                    Try

                        ' Sugarcane keys carry no crop prefix and store column 0 of each selected
                        ' row, which must match what the form reads back on load.
                        SaveSetting(ApplicationTitle, Me.Name, "District", DataUtil.convNullableInteger(combo_District.SelectedItem(0)))
                        ' Combo choices are saved as column 0 of the selected row, passed through
                        ' convNullableInteger.
                        SaveSetting(ApplicationTitle, Me.Name, "DYP", text_DYP.Text)
                        SaveSetting(ApplicationTitle, Me.Name, "ABY", text_ABY.Text)
                        SaveSetting(ApplicationTitle, Me.Name, "ADYP", Text_ADYP.Text)
                        SaveSetting(ApplicationTitle, Me.Name, "NonTestedNitricK", text_NonTestedNitricK.Text)
                        ' Crop class and plant type follow the same column-0 rule as District, so
                        ' reordering columns in the bound data changes what is saved.
                        SaveSetting(ApplicationTitle, Me.Name, "CropClass", DataUtil.convNullableInteger(Combo_CropClass.SelectedItem(0)))
                        SaveSetting(ApplicationTitle, Me.Name, "PlantType", DataUtil.convNullableInteger(Combo_PlantType.SelectedItem(0)))
                        ' Harvested and Irrigation are saved as the integer in column 0, while the
                        ' data object received Booleans from Convert.ToBoolean of SelectedValue.
                        SaveSetting(ApplicationTitle, Me.Name, "Harvested", DataUtil.convNullableInteger(Combo_Harvested.SelectedItem(0)))
                        SaveSetting(ApplicationTitle, Me.Name, "DryMassRating", DataUtil.convNullableInteger(Combo_DryMassRating.SelectedItem(0)))
                        SaveSetting(ApplicationTitle, Me.Name, "LegumeCrop", DataUtil.convNullableInteger(Combo_LegumeCrop.SelectedItem(0)))
                        SaveSetting(ApplicationTitle, Me.Name, "Irrigation", DataUtil.convNullableInteger(Combo_Irrigation.SelectedItem(0)))
                        ' Irrigation and nutrient fields are saved as raw text, blanks included,
                        ' not as the parsed Double values stored above.
                        SaveSetting(ApplicationTitle, Me.Name, "IrrigationVolume", text_IrrigationVolume.Text)
                        SaveSetting(ApplicationTitle, Me.Name, "NConcentration", Text_NConcentration.Text)
                        SaveSetting(ApplicationTitle, Me.Name, "SConcentration", Text_SConcentration.Text)
                        SaveSetting(ApplicationTitle, Me.Name, "KConcentration", Text_KConcentration.Text)
                        SaveSetting(ApplicationTitle, Me.Name, "NEstimate", text_NEstimate.Text)
                        SaveSetting(ApplicationTitle, Me.Name, "SEstimate", text_SEstimate.Text)
                        SaveSetting(ApplicationTitle, Me.Name, "KEstimate", text_KEstimate.Text)

                        ' The by-product is saved as column 0 of its selected row, while
                        ' MillByProductID above takes SelectedValue.
                        SaveSetting(ApplicationTitle, Me.Name, "MillByProduct", DataUtil.convNullableInteger(combo_millbyproduct.SelectedItem(0)))
                        ' This key is written even when the rate combo is disabled. Being last, a
                        ' failure here loses only this key.
                        SaveSetting(ApplicationTitle, Me.Name, "MillByProductRate", DataUtil.convNullableInteger(Combo_MillByProductRate.SelectedItem(0)))
                    Catch ex As Exception

                    End Try

                    ' Each of the three branches sets OK itself. A model id matching no Case still
                    ' reaches Close, but without setting DialogResult here.
                    Me.DialogResult = Windows.Forms.DialogResult.OK
            End Select

            ' Close runs for every validated save, including model ids with no branch above.
            Me.Close()

        End If

    End Sub
#End Region

End Class
