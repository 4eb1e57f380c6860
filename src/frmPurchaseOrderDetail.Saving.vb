Imports C1.C1Excel
Imports System.ComponentModel
Imports SoilMate.POMonitor
Imports SoilMate.ExceptionManagement
Imports SoilMate.Data.RecommendationData

Imports SoilMate.Data
Imports SoilMate.Data.ExtensionMethods

Imports SoilMate.Interop
Imports SoilMate.Recommendation
Imports System.Collections.Generic

Imports SoilMate.Data.DataUtil
Imports SoilMate.PrintHelper
Imports C1.C1Pdf
Imports SoilMate.Spreadsheet
Imports ActiveReports3
Imports Recommendation
Imports SoilMate.EvaluationModel
Imports SoilMate.Admin

Partial Public Class frmPurchaseOrderDetail
    Inherits System.Windows.Forms.Form

#Region " Class Funtions and Subroutines"

#Region " Banner Button Events "

#Region " Save Item Data "

    ''' <summary>
    ''' Copies the dialog's inputs into m_POItem for whichever evaluation models the evaluation
    ''' uses. It saves most entered values as this form's per-user defaults with SaveSetting, under
    ''' ApplicationTitle and Me.Name. It then rebuilds the extra GPS points and closes with OK. Any
    ''' exception that reaches the outer handler shows a message and returns Cancel instead.
    ''' </summary>
    Private Sub saveItemModel()

        Dim thisEvaluation As Recommendation.Evaluation

        Try
            ' Without an evaluation model ID, no model data, bulk density, description or crop
            ' info is stored. Only the GPS points and the last-used settings near the end are
            ' handled.
            If m_evalModelID.HasValue Then

                ' When validation fails, the model data on the item is left as it was. Only bulk
                ' density, description and crop info are copied, in the Else branch, and only that
                ' branch remembers those three as defaults. The dialog still closes with OK either
                ' way.
                If entriesValidated(m_evalModelID) Then
                    ' The evaluation is loaded from the item's EvaluationID, not from
                    ' m_evalModelID.
                    thisEvaluation = New Recommendation.Evaluation(m_POItem.EvaluationID)

                    ' Grain, cotton and sugarcane are exclusive: only the first model the
                    ' evaluation has is filled. The grain-economics and pasture check further down
                    ' is separate, so one save can fill one model from each group.
                    If thisEvaluation.EvalModelExists(EvalModels.SoilMate_NPlanNGrain) Then
                        ' A new GrainNData replaces any earlier one. A field whose textbox is
                        ' blank keeps the new object's default, not the value from a previous
                        ' save.
                        m_POItem.GrainData = New Data.GrainNData
                        With m_POItem.GrainData
                            .PlantingDate = date_GrainPlantingDate.ValueObject
                            .HarvestDate = date_GrainHarvestDate.ValueObject
                            ' Oil targets are set only for the GRAIN_CROP_TYPE crops. The oil textboxes
                            ' are still written to the defaults further down for every crop.
                            If thisEvaluation.CropID = GRAIN_CROP_TYPE.Canola Or thisEvaluation.CropID = GRAIN_CROP_TYPE.WACanola Then
                                If text_GrainTargetOilLow.Text <> "" Then .TargetOilLow = text_GrainTargetOilLow.Text
                                If text_GrainTargetOil.Text <> "" Then .TargetOil = text_GrainTargetOil.Text
                                If text_GrainTargetOilHigh.Text <> "" Then .TargetOilHigh = text_GrainTargetOilHigh.Text
                            End If
                            If text_GrainTargetProteinLow.Text <> "" Then .TargetProteinLow = text_GrainTargetProteinLow.Text
                            If text_GrainTargetProtein.Text <> "" Then .TargetProtein = text_GrainTargetProtein.Text
                            If text_GrainTargetProteinHigh.Text <> "" Then .TargetProteinHigh = text_GrainTargetProteinHigh.Text
                            If text_GrainTargetYieldLow.Text <> "" Then .TargetYieldLow = text_GrainTargetYieldLow.Text
                            If text_GrainTargetYield.Text <> "" Then .TargetYield = text_GrainTargetYield.Text
                            If text_GrainTargetYieldHigh.Text <> "" Then .TargetYieldHigh = text_GrainTargetYieldHigh.Text
                            .LocationID = m_location.ID
                            ' Any failure reading the soil combo leaves LocationSoilID as Nothing
                            ' rather than aborting the whole save.
                            Try
                                .LocationSoilID = combo_LocationSoil.SelectedValue
                            Catch ex As Exception
                                .LocationSoilID = Nothing
                            End Try
                            .InCropN = chk_InCropN.Checked
                            ' With in-crop N, harvest index and uptake efficiency come from their
                            ' own boxes, and a blank box gives Nothing.
                            If chk_InCropN.Checked Then
                                If text_HarvestIndex.Text <> "" Then .HarvestIndexAvg = CDec(text_HarvestIndex.Text) Else .HarvestIndexAvg = Nothing
                                If text_UptakeEfficiency.Text <> "" Then .UptakeEfficiency = CDec(text_UptakeEfficiency.Text) Else .UptakeEfficiency = Nothing
                                ' The growth stage is read only when the combo has items.
                                ' SelectedItem.value is late bound.
                                If combo_growthStage.Items.Count > 0 AndAlso combo_growthStage.SelectedItem IsNot Nothing Then .ZaddockDays = combo_growthStage.SelectedItem.value
                            Else
                                ' Without in-crop N, the override transfer efficiency feeds
                                ' UptakeEfficiency, but only when it is numeric. Otherwise the
                                ' property keeps the new object's default.
                                If text_OverrideNTransferEfficiency.Text <> "" Then
                                    If IsNumeric(text_OverrideNTransferEfficiency.Text) Then .UptakeEfficiency = text_OverrideNTransferEfficiency.Text
                                End If
                            End If

                            ' A DBNull selection maps to Nothing. IIf evaluates both arms, so
                            ' convToNullableInteger also runs on DBNull and must accept it.
                            .PUM1PastPaddockCropID = IIf(combo_PUm1PastPaddockCropID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm1PastPaddockCropID.SelectedValue), Nothing)
                            .PUM2PastPaddockCropID = IIf(combo_PUm2PastPaddockCropID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm2PastPaddockCropID.SelectedValue), Nothing)
                            .PUM3PastPaddockCropID = IIf(combo_PUm3PastPaddockCropID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm3PastPaddockCropID.SelectedValue), Nothing)

                            .PUM1ManureApplicationID = IIf(combo_PUm1ManureApplicationID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm1ManureApplicationID.SelectedValue), Nothing)
                            .PUM2ManureApplicationID = IIf(combo_PUm2ManureApplicationID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm2ManureApplicationID.SelectedValue), Nothing)
                            .PUM3ManureApplicationID = IIf(combo_PUm3ManureApplicationID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm3ManureApplicationID.SelectedValue), Nothing)
                            .PUM4ManureApplicationID = IIf(combo_PUm4ManureApplicationID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm4ManureApplicationID.SelectedValue), Nothing)

                            .PUM1ManureTypeID = IIf(combo_PUm1ManureTypeID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm1ManureTypeID.SelectedValue), Nothing)
                            .PUM2ManureTypeID = IIf(combo_PUm2ManureTypeID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm2ManureTypeID.SelectedValue), Nothing)
                            .PUM3ManureTypeID = IIf(combo_PUm3ManureTypeID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm3ManureTypeID.SelectedValue), Nothing)
                            .PUM4ManureTypeID = IIf(combo_PUm4ManureTypeID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm4ManureTypeID.SelectedValue), Nothing)

                            .PUM1ManureRate = DataUtil.convNullableDecimal(text_PUm1ManureRate.Text)
                            .PUM2ManureRate = DataUtil.convNullableDecimal(text_PUm2ManureRate.Text)
                            .PUM3ManureRate = DataUtil.convNullableDecimal(text_PUm3ManureRate.Text)
                            .PUM4ManureRate = DataUtil.convNullableDecimal(text_PUm4ManureRate.Text)

                            ' Each default is saved in its own Try. Calling .Value on an empty
                            ' nullable throws, and the handler then writes an empty string. A
                            ' cleared field therefore overwrites the earlier default instead of
                            ' leaving it in place.
                            Try
                                ' These PUM keys carry no Grain_ prefix and are the same keys the
                                ' cotton branch writes. Manure and past-crop defaults therefore
                                ' carry over between the two models.
                                SaveSetting(ApplicationTitle, Me.Name, "PUM1PastPaddockCropID", .PUM1PastPaddockCropID.Value)
                            Catch ex As Exception
                                SaveSetting(ApplicationTitle, Me.Name, "PUM1PastPaddockCropID", "")
                            End Try
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "PUM2PastPaddockCropID", .PUM2PastPaddockCropID.Value)
                            Catch ex As Exception
                                SaveSetting(ApplicationTitle, Me.Name, "PUM2PastPaddockCropID", "")
                            End Try
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "PUM3PastPaddockCropID", .PUM3PastPaddockCropID.Value)
                            Catch ex As Exception
                                SaveSetting(ApplicationTitle, Me.Name, "PUM3PastPaddockCropID", "")
                            End Try

                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "PUM1ManureApplicationID", .PUM1ManureApplicationID.Value)
                            Catch ex As Exception
                                SaveSetting(ApplicationTitle, Me.Name, "PUM1ManureApplicationID", "")
                            End Try
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "PUM2ManureApplicationID", .PUM2ManureApplicationID.Value)
                            Catch ex As Exception
                                SaveSetting(ApplicationTitle, Me.Name, "PUM2ManureApplicationID", "")
                            End Try
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "PUM3ManureApplicationID", .PUM3ManureApplicationID.Value)
                            Catch ex As Exception
                                SaveSetting(ApplicationTitle, Me.Name, "PUM3ManureApplicationID", "")
                            End Try
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "PUM4ManureApplicationID", .PUM4ManureApplicationID.Value)
                            Catch ex As Exception
                                SaveSetting(ApplicationTitle, Me.Name, "PUM4ManureApplicationID", "")
                            End Try
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "PUM1ManureTypeID", .PUM1ManureTypeID.Value)
                            Catch ex As Exception
                                SaveSetting(ApplicationTitle, Me.Name, "PUM1ManureTypeID", "")
                            End Try
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "PUM2ManureTypeID", .PUM2ManureTypeID.Value)
                            Catch ex As Exception
                                SaveSetting(ApplicationTitle, Me.Name, "PUM2ManureTypeID", "")
                            End Try
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "PUM3ManureTypeID", .PUM3ManureTypeID.Value)
                            Catch ex As Exception
                                SaveSetting(ApplicationTitle, Me.Name, "PUM3ManureTypeID", "")
                            End Try
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "PUM4ManureTypeID", .PUM4ManureTypeID.Value)
                            Catch ex As Exception
                                SaveSetting(ApplicationTitle, Me.Name, "PUM4ManureTypeID", "")
                            End Try
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "PUM1ManureRate", .PUM1ManureRate.Value)
                            Catch ex As Exception
                                SaveSetting(ApplicationTitle, Me.Name, "PUM1ManureRate", "")
                            End Try
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "PUM2ManureRate", .PUM2ManureRate.Value)
                            Catch ex As Exception
                                SaveSetting(ApplicationTitle, Me.Name, "PUM2ManureRate", "")
                            End Try
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "PUM3ManureRate", .PUM3ManureRate.Value)
                            Catch ex As Exception
                                SaveSetting(ApplicationTitle, Me.Name, "PUM3ManureRate", "")
                            End Try
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "PUM4ManureRate", .PUM4ManureRate.Value)
                            Catch ex As Exception
                                SaveSetting(ApplicationTitle, Me.Name, "PUM4ManureRate", "")
                            End Try
                        End With

                        'save user default options
                        Try
                            ' A single Try covers this whole group. One failing write skips the
                            ' keys after it but does not stop the save.
                            SaveSetting(ApplicationTitle, Me.Name, "Grain_PlantingDate", date_GrainPlantingDate.Value)
                            SaveSetting(ApplicationTitle, Me.Name, "Grain_HarvestDate", date_GrainHarvestDate.Value)

                            SaveSetting(ApplicationTitle, Me.Name, "Grain_TargetYieldLow", text_GrainTargetYieldLow.Text)
                            SaveSetting(ApplicationTitle, Me.Name, "Grain_TargetYield", text_GrainTargetYield.Text)
                            SaveSetting(ApplicationTitle, Me.Name, "Grain_TargetYieldHigh", text_GrainTargetYieldHigh.Text)

                            SaveSetting(ApplicationTitle, Me.Name, "Grain_TargetProteinLow", text_GrainTargetProteinLow.Text)
                            SaveSetting(ApplicationTitle, Me.Name, "Grain_TargetProtein", text_GrainTargetProtein.Text)
                            SaveSetting(ApplicationTitle, Me.Name, "Grain_TargetProteinHigh", text_GrainTargetProteinHigh.Text)

                            SaveSetting(ApplicationTitle, Me.Name, "Grain_YieldVariance", text_YieldVariance.Text)
                            ' Checkbox states are stored as the text of Boolean.ToString.
                            SaveSetting(ApplicationTitle, Me.Name, "Grain_ChkYieldVariance", chkVariance.Checked.ToString)

                            SaveSetting(ApplicationTitle, Me.Name, "Grain_ChkInCropN", chk_InCropN.Checked.ToString)
                            SaveSetting(ApplicationTitle, Me.Name, "Grain_HarvestIndex", text_HarvestIndex.Text)
                            SaveSetting(ApplicationTitle, Me.Name, "Grain_UptakeEfficiency", text_UptakeEfficiency.Text)

                            SaveSetting(ApplicationTitle, Me.Name, "Grain_TargetOilLow", text_GrainTargetOilLow.Text)
                            SaveSetting(ApplicationTitle, Me.Name, "Grain_Targetoil", text_GrainTargetOil.Text)
                            SaveSetting(ApplicationTitle, Me.Name, "Grain_TargetOilHigh", text_GrainTargetOilHigh.Text)

                            ' The growth-stage default is written only while the combo is enabled
                            ' and has a selection. Otherwise the previous default is kept.
                            If combo_growthStage.Enabled Then
                                If combo_growthStage.SelectedItem IsNot DBNull.Value And combo_growthStage.SelectedItem IsNot Nothing Then SaveSetting(ApplicationTitle, Me.Name, "Grain_GrowthStage", combo_growthStage.SelectedItem.value)
                            End If

                            SaveSetting(ApplicationTitle, Me.Name, "Grain_LocationSoil", DataUtil.comboValue(combo_LocationSoil))

                        Catch ex As Exception

                        End Try
                    ElseIf thisEvaluation.EvalModelExists(EvalModels.SoilMate_NPlanNCotton) Then
                        ' A new CotNData replaces any earlier cotton data on the item.
                        m_POItem.CottonData = New Data.CotNData

                        With m_POItem.CottonData
                            ' A planting date before 1 Jan 1950 counts as unset and is stored as
                            ' Nothing. The harvest date below follows the same rule.
                            If date_CottonPlantingDate.Value < CDate("01-Jan-1950") Then
                                .PlantingDate = Nothing
                            Else
                                .PlantingDate = date_CottonPlantingDate.Value
                            End If
                            If date_CottonHarvestDate.Value < CDate("01-Jan-1950") Then
                                .HarvestDate = Nothing
                            Else
                                .HarvestDate = date_CottonHarvestDate.Value
                            End If
                            If IsNumeric(text_CottonTargetYield.Text) Then .TargetYield = text_CottonTargetYield.Text
                            .LocationID = m_location.ID
                            ' Cotton reads its soil from combo_LocationSoil1, a different combo
                            ' from the one grain uses.
                            .LocationSoilID = combo_LocationSoil1.SelectedValue

                            ' Unlike the grain branch, these cotton fields are reset to Nothing
                            ' when blank or non-numeric. They never keep a default from the new
                            ' object.
                            If IsNumeric(text_cottonNAppliedPreplant.Text) Then .AppliedPrePlant = CDec(text_cottonNAppliedPreplant.Text) Else .AppliedPrePlant = Nothing

                            If text_CottonTargetYieldLow.Text <> "" Then .TargetYieldLow = text_CottonTargetYieldLow.Text Else .TargetYieldLow = Nothing
                            If text_CottonTargetYieldHigh.Text <> "" Then .TargetYieldHigh = text_CottonTargetYieldHigh.Text Else .TargetYieldHigh = Nothing

                            If IsNumeric(text_BuildUpPeriod_P.Text) Then .BuildUpPeriodP = text_BuildUpPeriod_P.Text Else .BuildUpPeriodP = Nothing
                            If IsNumeric(text_BuildUpPeriod_K.Text) Then .BuildUpPeriodK = text_BuildUpPeriod_K.Text Else .BuildUpPeriodK = Nothing

                            .ClimateID = combo_RegionClimate.SelectedValue
                            ' The previous crop factor is taken from the first column of the
                            ' selected item, not from SelectedValue.
                            .PreviousCropFactorID = combo_PreviousCropFactor.SelectedItem(0)
                            .ProductionTypeID = combo_ProductionType.SelectedValue
                            .SoilStructureFactorID = combo_SoilStructureFactor.SelectedValue
                            .SoilTypeFactorID = combo_SoilTypeFactor.SelectedValue

                            .PUM1ManureApplicationID = IIf(combo_PUm1ManureApplicationID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm1ManureApplicationID.SelectedValue), Nothing)
                            .PUM2ManureApplicationID = IIf(combo_PUm2ManureApplicationID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm2ManureApplicationID.SelectedValue), Nothing)
                            .PUM3ManureApplicationID = IIf(combo_PUm3ManureApplicationID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm3ManureApplicationID.SelectedValue), Nothing)
                            .PUM4ManureApplicationID = IIf(combo_PUm4ManureApplicationID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm4ManureApplicationID.SelectedValue), Nothing)

                            .PUM1ManureTypeID = IIf(combo_PUm1ManureTypeID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm1ManureTypeID.SelectedValue), Nothing)
                            .PUM2ManureTypeID = IIf(combo_PUm2ManureTypeID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm2ManureTypeID.SelectedValue), Nothing)
                            .PUM3ManureTypeID = IIf(combo_PUm3ManureTypeID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm3ManureTypeID.SelectedValue), Nothing)
                            .PUM4ManureTypeID = IIf(combo_PUm4ManureTypeID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm4ManureTypeID.SelectedValue), Nothing)

                            .PUM1ManureRate = DataUtil.convNullableDecimal(text_PUm1ManureRate.Text)
                            .PUM2ManureRate = DataUtil.convNullableDecimal(text_PUm2ManureRate.Text)
                            .PUM3ManureRate = DataUtil.convNullableDecimal(text_PUm3ManureRate.Text)
                            .PUM4ManureRate = DataUtil.convNullableDecimal(text_PUm4ManureRate.Text)

                            ' Location and soil are saved in one Try. If LocationID has no value,
                            ' the soil is not written either, and nothing is blanked.
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "Cotton_Location", .LocationID.Value)
                                SaveSetting(ApplicationTitle, Me.Name, "Cotton_LocationSoil", .LocationSoilID.Value)
                            Catch ex As Exception
                            End Try
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "PUM1ManureApplicationID", .PUM1ManureApplicationID.Value)
                            Catch ex As Exception
                                SaveSetting(ApplicationTitle, Me.Name, "PUM1ManureApplicationID", "")
                            End Try
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "PUM2ManureApplicationID", .PUM2ManureApplicationID.Value)
                            Catch ex As Exception
                                SaveSetting(ApplicationTitle, Me.Name, "PUM2ManureApplicationID", "")
                            End Try
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "PUM3ManureApplicationID", .PUM3ManureApplicationID.Value)
                            Catch ex As Exception
                                SaveSetting(ApplicationTitle, Me.Name, "PUM3ManureApplicationID", "")
                            End Try
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "PUM4ManureApplicationID", .PUM4ManureApplicationID.Value)
                            Catch ex As Exception
                                SaveSetting(ApplicationTitle, Me.Name, "PUM4ManureApplicationID", "")
                            End Try
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "PUM1ManureTypeID", .PUM1ManureTypeID.Value)
                            Catch ex As Exception
                                SaveSetting(ApplicationTitle, Me.Name, "PUM1ManureTypeID", "")
                            End Try
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "PUM2ManureTypeID", .PUM2ManureTypeID.Value)
                            Catch ex As Exception
                                SaveSetting(ApplicationTitle, Me.Name, "PUM2ManureTypeID", "")
                            End Try
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "PUM3ManureTypeID", .PUM3ManureTypeID.Value)
                            Catch ex As Exception
                                SaveSetting(ApplicationTitle, Me.Name, "PUM3ManureTypeID", "")
                            End Try
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "PUM4ManureTypeID", .PUM4ManureTypeID.Value)
                            Catch ex As Exception
                                SaveSetting(ApplicationTitle, Me.Name, "PUM4ManureTypeID", "")
                            End Try
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "PUM1ManureRate", .PUM1ManureRate.Value)
                            Catch ex As Exception
                                SaveSetting(ApplicationTitle, Me.Name, "PUM1ManureRate", "")
                            End Try
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "PUM2ManureRate", .PUM2ManureRate.Value)
                            Catch ex As Exception
                                SaveSetting(ApplicationTitle, Me.Name, "PUM2ManureRate", "")
                            End Try
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "PUM3ManureRate", .PUM3ManureRate.Value)
                            Catch ex As Exception
                                SaveSetting(ApplicationTitle, Me.Name, "PUM3ManureRate", "")
                            End Try
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "PUM4ManureRate", .PUM4ManureRate.Value)
                            Catch ex As Exception
                                SaveSetting(ApplicationTitle, Me.Name, "PUM4ManureRate", "")
                            End Try
                        End With

                        'save user default options
                        Try
                            ' The raw picker values are saved, including dates before 1950 that
                            ' were stored as Nothing above. Such dates therefore come back as
                            ' defaults.
                            SaveSetting(ApplicationTitle, Me.Name, "Cotton_PlantingDate", date_CottonPlantingDate.Value)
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

                        Catch ex As Exception

                        End Try
                    ElseIf thisEvaluation.EvalModelExists(EvalModels.SoilMate_Sugarcane) Then
                        ' A new SugarcaneData replaces any earlier one. No PUM manure or past-crop
                        ' fields are set for this model.
                        m_POItem.SugarcaneData = New Data.SugarcaneData
                        With m_POItem.SugarcaneData
                            Dim transferredPaddocks As New List(Of Integer)
                            ' Paddock IDs are collected in list order from each item's late-bound
                            ' value.
                            For Each p In lbxSelectedPaddocks.Items
                                transferredPaddocks.Add(p.value)
                            Next
                            .AssociatedPaddocks = transferredPaddocks
                            .DistrictID = combo_District.SelectedValue
                            .DistrictYieldPotential = DataUtil.convToNullableDouble(text_DYP.Text)
                            .AdjustedYieldPotential = DataUtil.convToNullableDouble(Text_ADYP.Text)
                            .AvgBlockYield = DataUtil.convToNullableDouble(text_ABY.Text)

                            .PlantTypeID = Combo_PlantType.SelectedValue
                            .CropClassID = Combo_CropClass.SelectedValue
                            .LegumeCropID = Combo_LegumeCrop.SelectedValue
                            .DryMassRateID = Combo_DryMassRating.SelectedValue

                            ' Harvested and Irrigation are read as Booleans from the combos'
                            ' SelectedValue.
                            .CropHarvested = Convert.ToBoolean(Combo_Harvested.SelectedValue)
                            .Irrigation = Convert.ToBoolean(Combo_Irrigation.SelectedValue)
                            .IrrigationVolume = DataUtil.convToNullableDouble(text_IrrigationVolume.Text)

                            .NConcentration = DataUtil.convToNullableDouble(Text_NConcentration.Text)
                            .NEstimate = DataUtil.convToNullableDouble(text_NEstimate.Text)

                            .KConcentration = DataUtil.convToNullableDouble(Text_KConcentration.Text)
                            .KEstimate = DataUtil.convToNullableDouble(text_KEstimate.Text)

                            .SConcentration = DataUtil.convToNullableDouble(Text_SConcentration.Text)
                            .SEstimate = DataUtil.convToNullableDouble(text_SEstimate.Text)

                            .NonTestedNitricK = DataUtil.convToNullableDouble(text_NonTestedNitricK.Text)
                            .MillByProductID = combo_millbyproduct.SelectedValue
                            ' The mill by-product rate is taken only while its combo is enabled,
                            ' otherwise the property keeps its default. The rate default is still
                            ' written further down either way.
                            If Combo_MillByProductRate.Enabled = True Then .MillByProductAppRate = CDec(Combo_MillByProductRate.SelectedValue)
                        End With

                        ' Save the paddock, district, yield potentials options
                        Try
                            ' These defaults store the first column of each selected row. Their
                            ' keys have no model prefix, unlike the Grain_ and Cotton_ keys.
                            SaveSetting(ApplicationTitle, Me.Name, "District", DataUtil.convNullableInteger(combo_District.SelectedItem(0)))
                            SaveSetting(ApplicationTitle, Me.Name, "DYP", text_DYP.Text)
                            SaveSetting(ApplicationTitle, Me.Name, "ABY", text_ABY.Text)
                            SaveSetting(ApplicationTitle, Me.Name, "ADYP", Text_ADYP.Text)
                            SaveSetting(ApplicationTitle, Me.Name, "NonTestedNitricK", text_NonTestedNitricK.Text)
                            SaveSetting(ApplicationTitle, Me.Name, "CropClass", DataUtil.convNullableInteger(Combo_CropClass.SelectedItem(0)))
                            SaveSetting(ApplicationTitle, Me.Name, "PlantType", DataUtil.convNullableInteger(Combo_PlantType.SelectedItem(0)))
                            SaveSetting(ApplicationTitle, Me.Name, "Harvested", DataUtil.convNullableInteger(Combo_Harvested.SelectedItem(0)))
                            SaveSetting(ApplicationTitle, Me.Name, "DryMassRating", DataUtil.convNullableInteger(Combo_DryMassRating.SelectedItem(0)))
                            SaveSetting(ApplicationTitle, Me.Name, "LegumeCrop", DataUtil.convNullableInteger(Combo_LegumeCrop.SelectedItem(0)))
                            SaveSetting(ApplicationTitle, Me.Name, "Irrigation", DataUtil.convNullableInteger(Combo_Irrigation.SelectedItem(0)))
                            SaveSetting(ApplicationTitle, Me.Name, "IrrigationVolume", text_IrrigationVolume.Text)
                            SaveSetting(ApplicationTitle, Me.Name, "NConcentration", Text_NConcentration.Text)
                            SaveSetting(ApplicationTitle, Me.Name, "SConcentration", Text_SConcentration.Text)
                            SaveSetting(ApplicationTitle, Me.Name, "KConcentration", Text_KConcentration.Text)
                            SaveSetting(ApplicationTitle, Me.Name, "NEstimate", text_NEstimate.Text)
                            SaveSetting(ApplicationTitle, Me.Name, "SEstimate", text_SEstimate.Text)
                            SaveSetting(ApplicationTitle, Me.Name, "KEstimate", text_KEstimate.Text)
                            SaveSetting(ApplicationTitle, Me.Name, "MillByProduct", DataUtil.convNullableInteger(combo_millbyproduct.SelectedItem(0)))
                            SaveSetting(ApplicationTitle, Me.Name, "MillByProductRate", DataUtil.convNullableInteger(Combo_MillByProductRate.SelectedItem(0)))
                        Catch ex As Exception
                        End Try

                    End If

                    ' The economics models are checked independently of the grain, cotton and
                    ' sugarcane models above.
                    If thisEvaluation.EvalModelExists(EvalModels.SoilMate_WABAcreGrain) Then
                        ' With a prelogged lab test, the model is constructed from that test.
                        ' Otherwise an empty model is created.
                        If m_POItem.LabTestPreloggedID.HasValue Then
                            'get estimated parameters
                            m_POItem.WABAcreGrain = New EvaluationModel.EvaluationModelWABAcreGrain(m_POItem.LabTestPreloggedID)
                        Else
                            m_POItem.WABAcreGrain = New EvaluationModel.EvaluationModelWABAcreGrain
                        End If

                        With m_POItem.WABAcreGrain
                            .CropType = cboCropType.SelectedValue
                            .TargetYield = txtTargetYield.Text
                            .TargetYieldLow = txtTargetYieldLow.Text
                            .TargetYieldHigh = txtTargetYieldHigh.Text

                            ' Each economic field is assigned only when its text is numeric. A
                            ' non-numeric or blank entry leaves whatever the constructor set.
                            If IsNumeric(txtInterestRate.Text) Then .InterestRate = txtInterestRate.Text
                            If IsNumeric(txtInterestPeriod.Text) Then .InterestPeriod = txtInterestPeriod.Text
                            If IsNumeric(txtExpectedPPrice.Text) Then .ExpectedPPrice = txtExpectedPPrice.Text
                            If IsNumeric(txtExpectedKPrice.Text) Then .ExpectedKPrice = txtExpectedKPrice.Text
                            If IsNumeric(txtFutureP.Text) Then .ResidualValueP = txtFutureP.Text
                            If IsNumeric(txtFutureK.Text) Then .ResidualValueK = txtFutureK.Text

                            If IsNumeric(txtExpectedGrainPrice.Text) Then .ExpectedGrainPrice = txtExpectedGrainPrice.Text

                        End With

                        If stWAGrain.Visible Then
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "WACropType", cboCropType.SelectedValue)
                                ' The grain price key includes the evaluation ID, so each
                                ' evaluation keeps its own price. For evaluation 12 the key is
                                ' "WAGrainPrice12".
                                SaveSetting(ApplicationTitle, Me.Name, "WAGrainPrice" & m_POItem.EvaluationID, txtExpectedGrainPrice.Text)
                                SaveSetting(ApplicationTitle, Me.Name, "WATargetYieldLow", txtTargetYieldLow.Text)
                                SaveSetting(ApplicationTitle, Me.Name, "WATargetYield", txtTargetYield.Text)
                                SaveSetting(ApplicationTitle, Me.Name, "WATargetYieldHigh", txtTargetYieldHigh.Text)
                                SaveSetting(ApplicationTitle, Me.Name, "WAInterestRate", txtTargetYieldHigh.Text)
                                SaveSetting(ApplicationTitle, Me.Name, "WATargetYieldHigh", txtTargetYieldHigh.Text)
                                SaveSetting(ApplicationTitle, Me.Name, "WAInterestRate", txtInterestRate.Text)
                                SaveSetting(ApplicationTitle, Me.Name, "WAInterestPeriod", txtInterestPeriod.Text)
                                SaveSetting(ApplicationTitle, Me.Name, "WAExpectedPPrice", txtExpectedPPrice.Text)
                                SaveSetting(ApplicationTitle, Me.Name, "WAExpectedKPrice", txtExpectedKPrice.Text)
                                SaveSetting(ApplicationTitle, Me.Name, "WAFutureP", txtFutureP.Text)
                                SaveSetting(ApplicationTitle, Me.Name, "WAFutureK", txtFutureK.Text)
                            Catch ex As Exception

                            End Try
                        End If
                    ElseIf thisEvaluation.EvalModelExists(EvalModels.SoilMate_WABAcrePasture) Then

                        If m_POItem.LabTestPreloggedID.HasValue Then
                            m_POItem.WABAcrePasture = New EvaluationModel.EvaluationModelWABAcrePasture(m_POItem.LabTestPreloggedID)
                        Else
                            m_POItem.WABAcrePasture = New EvaluationModel.EvaluationModelWABAcrePasture
                        End If

                        ' A new pasture model replaces any earlier one, built from the prelogged
                        ' test when there is one.
                        With m_POItem.WABAcrePasture
                            .PastureComposition = cboPastureComposition.SelectedValue
                            .RainfallZone = cboRainfall.SelectedValue
                            .StockingRateTarget = txtStockingRateTarget.Text
                            .TargetSoilBuildupRate = txtSoilBuildUpDepth.Text
                            .BuildUpPeriod = txtBuildUpPd.Text
                            .SoilTexture = cboSoilTexture.SelectedValue
                        End With

                        ' Pasture defaults are written only while the pasture panel is visible.
                        If stWAPasture.Visible Then
                            Try
                                SaveSetting(ApplicationTitle, Me.Name, "WASoilTexture", cboSoilTexture.SelectedValue)
                                SaveSetting(ApplicationTitle, Me.Name, "WAPastureComposition", cboPastureComposition.SelectedValue)
                                SaveSetting(ApplicationTitle, Me.Name, "WARainfallZone", cboRainfall.SelectedValue)

                                SaveSetting(ApplicationTitle, Me.Name, "StockingRateTarget", txtStockingRateTarget.Text)
                                SaveSetting(ApplicationTitle, Me.Name, "SoilBuildUpDepth", txtSoilBuildUpDepth.Text)
                                SaveSetting(ApplicationTitle, Me.Name, "BuildUpPd", txtBuildUpPd.Text)
                            Catch ex As Exception

                            End Try
                        End If

                    End If

                    ' On this path, bulk density, description and crop info are stored but not
                    ' remembered as defaults. Any failure here is ignored and the save continues.
                    Try
                        With m_POItem
                            .BulkDensity = DataUtil.convToNullableDouble(txtBulkDensity.Text)
                            .Description = txtDescription.Text
                            .CropInfo = txtCropInfo.Text
                        End With
                    Catch ex As Exception

                    End Try
                Else
                    ' On this path the three values are copied without a handler, so a failure
                    ' here reaches the outer handler and cancels the save.
                    m_POItem.BulkDensity = DataUtil.convToNullableDouble(txtBulkDensity.Text)
                    m_POItem.Description = txtDescription.Text
                    m_POItem.CropInfo = txtCropInfo.Text
                    Try
                        SaveSetting(ApplicationTitle, Me.Name, "Description", txtDescription.Text)
                        SaveSetting(ApplicationTitle, Me.Name, "CropInfo", txtCropInfo.Text)
                        SaveSetting(ApplicationTitle, Me.Name, "BulkDensity", DataUtil.convNullableDecimal(txtBulkDensity.Text))
                    Catch ex As Exception

                    End Try
                End If
            End If
            ' Clearing the old list also empties it for anything else still holding that
            ' reference. A new list is then assigned.
            If m_POItem.AdditionalGPS IsNot Nothing Then m_POItem.AdditionalGPS.Clear()
            m_POItem.AdditionalGPS = New List(Of Data.PurchaseOrder.GPSPoint)
            For Each gr As C1.Win.C1FlexGrid.Row In grid_GPS.Rows
                ' Fixed rows are grid headers and are skipped.
                If gr.Index >= grid_GPS.Rows.Fixed Then
                    ' A point is kept only when both coordinates are nonzero. A row with latitude
                    ' 0 and longitude 150 is dropped, as is any point lying exactly on the equator
                    ' or the prime meridian.
                    If gr.Item("latitude") <> 0 And gr.Item("longitude") <> 0 Then
                        Dim point As New Data.PurchaseOrder.GPSPoint
                        point.Latitude = gr.Item("latitude")
                        point.Longitude = gr.Item("longitude")
                        m_POItem.AdditionalGPS.Add(point)
                    End If
                End If
            Next

            Try
                ' .Value throws when the item has no EvaluationID, and the previous default is
                ' then left unchanged.
                SaveSetting(ApplicationTitle, Me.Name, "EvaluationID", m_POItem.EvaluationID.Value)
            Catch ex As Exception
            End Try

            Try
                ' The GPS textboxes are remembered as defaults even though this method does not
                ' store them on the item.
                SaveSetting(ApplicationTitle, Me.Name, "LatitudeGPS", text_LatitudeGPS.Text)
            Catch ex As Exception
            End Try
            Try
                SaveSetting(ApplicationTitle, Me.Name, "LongitudeGPS", text_LongitudeGPS.Text)
            Catch ex As Exception
            End Try
            ' OK is set only after every step above has completed without reaching the outer
            ' handler.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MsgBox("Could not save the barcode's optional details : " & ex.Message, MsgBoxStyle.Critical, "Order")
            ' On a dialog shown modally, setting DialogResult also closes it, so the caller sees
            ' Cancel after the message.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End Try
    End Sub

#End Region

#End Region

#End Region

#Region " Structures "


#End Region

End Class
