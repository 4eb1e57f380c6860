' Saves an edited recommendation and its dependent rows to the database, either updating the
' existing records or, when SaveAs is set, writing a full copy under a new recommendation ID.
' saveRecommendation walks the in-memory collections held by the class: SoilMate data and its
' associated depth records, evaluations with their models, analytes and ryegrass links, and blends
' and actual blends with their rates. Each item is mapped onto a Data record through loadDetail,
' property copies and then updateDetail or SaveAsDetail. After each write the new database ID is
' stored back on the local object, so child rows link to the right parent and a later save edits
' the row instead of inserting it again. All writes share one SQL transaction, which is committed
' and reopened twice per evaluation, then committed at the end on success or rolled back on any
' failure, with errors shown to the user in a message box.
Imports SoilMate.Recommendation
Imports SoilMate.Data
Imports SoilMate.Calcs
Imports SoilMate.Admin
Imports System.Data.SqlClient
Imports SoilMate.Linq


Namespace Recommendation
Partial Public Class localRecommendation
#Region "Database"

    ''' <summary>
    ''' Returns True only when every step succeeds and the final commit is reached through the
    ''' Finally block. With SaveAs False, the records named by the IDs held in the local objects are
    ''' edited in place. With SaveAs True, new rows are inserted under the ID that Recommendation
    ''' holds after SaveAsDetail, and the local objects are left pointing at the copy. Any step that
    ''' fails shows a message and returns False; the Finally block then rolls back whatever has not
    ''' been committed yet.
    ''' </summary>
    Public Function saveRecommendation(ByVal SaveAs As Boolean, ByVal Recommendation As SoilMate.Data.Recommendation) As Boolean

        ' OpenTransaction signals failure by returning Nothing, and the text read back from
        ' lastError is what the message shows.
        Dim lastError As String = Nothing
        'Open a Transaction
        Dim sqlTrans As SqlClient.SqlTransaction = DataUtil.OpenTransaction(lastError)

        ' With no transaction nothing can be written, so the function stops before touching any
        ' record.
        If sqlTrans Is Nothing Then
            ' This early return happens outside the Try, so the Finally block below never runs for
            ' it and there is no transaction to close.
            MessageBox.Show("Error creating transaction - " & lastError, modMain.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        ' The Finally block reads this flag to decide between committing and rolling back. It is
        ' set only after every save and delete step has passed, so any Return False or exception
        ' in between leads to a rollback.
        Dim commitTrans As Boolean = False

        ' The Finally block owns the end of the transaction on every exit path, including each
        ' Return inside this Try, so no step below commits or closes the final transaction itself.
        Try

            ' Captured before SaveAsDetail so the RALTEVIA load below still uses the ID of the
            ' recommendation being copied, while Recommendation.ID is used as the target of the
            ' copy.
            Dim LRecommendationID As Long = Recommendation.ID

            'Update Recommendation main details
            Dim ret As Boolean
            ' SaveAsDetail writes the header as a new row, and from then on Recommendation.ID
            ' names the copy; every later SaveAs branch uses it as the parent ID. updateDetail
            ' rewrites the existing row and keeps the ID.
            If SaveAs Then
                ret = Recommendation.SaveAsDetail(sqlTrans)
            Else
                ret = Recommendation.updateDetail(sqlTrans)
            End If
            ' The header must be saved before any child row, since later steps depend on its ID; a
            ' failure here stops the whole save.
            If Not ret Then
                MessageBox.Show("Error updating Recommendation - " & Recommendation.LastError, modMain.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            'update Fertcom or Tissue recommendation here
            If SaveAs And m_recommendationType Then
                ' This RALTEVIA record is read by the ID of the source recommendation and written
                ' as a new row under the copy's ID. When loadDetail finds nothing to load, the
                ' copy step is skipped and the save continues.
                Dim ralteviaRecommendation As New RecommendationRALTEVIA
                If ralteviaRecommendation.loadDetail(EditModes.Edit, LRecommendationID) Then
                    ' The transaction is passed in, so this new row commits or rolls back together
                    ' with the header copy.
                    If Not ralteviaRecommendation.SaveAsDetail(Recommendation.ID, sqlTrans) Then
                        MsgBox("Error creating Recommendation RALTEVIA " & Chr(13) & Chr(10) & "Error: " & ralteviaRecommendation.LastError)
                        Return False
                    End If
                End If
            End If

            ' The whole SoilMate section, including the WA model saves and the associated depth
            ' records, runs only when the class holds SoilMate data for this recommendation.
            If m_localRecommendationSoilMate IsNot Nothing Then
                'Update Recommendation SoilMate data
                Dim recommendationSoilMate As New Data.RecommendationSoilMate
                ' The stored record is loaded even in SaveAs mode, so any column not copied below
                ' keeps the value of the source record, both in the edited row and in a new copy.
                If Not recommendationSoilMate.loadDetail(EditModes.Edit, m_localRecommendationSoilMate.RecommendationSoilMateID) Then
                    MessageBox.Show("Error loading RecommendationSoilMate - " & recommendationSoilMate.LastError, modMain.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
                'Update header data
                recommendationSoilMate.LocationID = Nothing
                ' Both location links are cleared first so that at most one is stored, and the
                ' soil location takes precedence. For example, with LocationSoilID and LocationID
                ' both set, only LocationSoilID is written and LocationID stays Nothing; with
                ' neither set, both are stored as Nothing.
                recommendationSoilMate.LocationSoilID = Nothing
                If m_localRecommendationSoilMate.LocationSoilID IsNot Nothing Then
                    recommendationSoilMate.LocationSoilID = m_localRecommendationSoilMate.LocationSoilID
                Else
                    If m_localRecommendationSoilMate.LocationID IsNot Nothing Then
                        recommendationSoilMate.LocationID = m_localRecommendationSoilMate.LocationID
                    End If
                End If
                ' Every screen value is copied onto the data record. A few names differ between
                ' the two sides: SodiCalcProduct is stored as SodiCalcProductID, and the Sugar_
                ' prefixed local values are stored under unprefixed names such as DistrictID and
                ' CropClassID, so a new field needs to be added on both sides and mapped here.
                recommendationSoilMate.SampleDate = m_localRecommendationSoilMate.SampleDate
                recommendationSoilMate.PlantingDate = m_localRecommendationSoilMate.PlantingDate
                recommendationSoilMate.HarvestDate = m_localRecommendationSoilMate.HarvestDate
                recommendationSoilMate.SampleDepthFrom = m_localRecommendationSoilMate.SampleDepthFrom
                recommendationSoilMate.SampleDepthTo = m_localRecommendationSoilMate.SampleDepthTo
                recommendationSoilMate.BulkDensity = m_localRecommendationSoilMate.BulkDensity
                recommendationSoilMate.TargetYield = m_localRecommendationSoilMate.TargetYield
                recommendationSoilMate.TargetProtein = m_localRecommendationSoilMate.TargetProtein
                recommendationSoilMate.CottonNAppliedPreplant = m_localRecommendationSoilMate.CottonNAppliedPreplant
                recommendationSoilMate.CottonCropTypeID = m_localRecommendationSoilMate.CottonCropTypeID
                recommendationSoilMate.CottonCompactionFactorID = m_localRecommendationSoilMate.CottonCompactionFactorID
                recommendationSoilMate.PUm1PastPaddockCropID = m_localRecommendationSoilMate.PUm1PastPaddockCropID
                recommendationSoilMate.PUm2PastPaddockCropID = m_localRecommendationSoilMate.PUm2PastPaddockCropID
                recommendationSoilMate.PUm3PastPaddockCropID = m_localRecommendationSoilMate.PUm3PastPaddockCropID
                recommendationSoilMate.PUm1ManureTypeID = m_localRecommendationSoilMate.PUm1ManureTypeID
                recommendationSoilMate.PUm1ManureApplicationID = m_localRecommendationSoilMate.PUm1ManureApplicationID
                recommendationSoilMate.PUm1ManureRate = m_localRecommendationSoilMate.PUm1ManureRate
                recommendationSoilMate.PUm2ManureTypeID = m_localRecommendationSoilMate.PUm2ManureTypeID
                recommendationSoilMate.PUm2ManureApplicationID = m_localRecommendationSoilMate.PUm2ManureApplicationID
                recommendationSoilMate.PUm2ManureRate = m_localRecommendationSoilMate.PUm2ManureRate
                recommendationSoilMate.PUm3ManureTypeID = m_localRecommendationSoilMate.PUm3ManureTypeID
                recommendationSoilMate.PUm3ManureApplicationID = m_localRecommendationSoilMate.PUm3ManureApplicationID
                recommendationSoilMate.PUm3ManureRate = m_localRecommendationSoilMate.PUm3ManureRate
                recommendationSoilMate.PUm4ManureTypeID = m_localRecommendationSoilMate.PUm4ManureTypeID
                recommendationSoilMate.PUm4ManureApplicationID = m_localRecommendationSoilMate.PUm4ManureApplicationID
                recommendationSoilMate.PUm4ManureRate = m_localRecommendationSoilMate.PUm4ManureRate
                recommendationSoilMate.NonTestedOrganicC = m_localRecommendationSoilMate.NonTestedOrganicC
                recommendationSoilMate.OverrideNTransferEfficiency = m_localRecommendationSoilMate.OverrideNTransferEfficiency
                recommendationSoilMate.Comments = m_localRecommendationSoilMate.Comments
                recommendationSoilMate.TargetpH = m_localRecommendationSoilMate.TargetpH
                recommendationSoilMate.pH_CaCl2_H2O_Diff = m_localRecommendationSoilMate.pH_CaCl2_H2O_Diff
                recommendationSoilMate.UsepHCaCl2 = m_localRecommendationSoilMate.UsepHCaCl2
                recommendationSoilMate.ForceCalcLimeMate = m_localRecommendationSoilMate.ForceCalcLimeMate
                recommendationSoilMate.LimeEffectiveNeutralisingValue = m_localRecommendationSoilMate.LimeEffectiveNeutralisingValue
                recommendationSoilMate.SodiCalcProductID = m_localRecommendationSoilMate.SodiCalcProduct
                recommendationSoilMate.BaseESP = m_localRecommendationSoilMate.BaseESP
                recommendationSoilMate.BaseEMP = m_localRecommendationSoilMate.BaseEMP
                recommendationSoilMate.GypsumPurity = m_localRecommendationSoilMate.GypsumPurity
                recommendationSoilMate.GypsumProductCost = m_localRecommendationSoilMate.GypsumProductCost
                recommendationSoilMate.GypsumDeliveryCost = m_localRecommendationSoilMate.GypsumDeliveryCost
                recommendationSoilMate.GypsumSpreadCost = m_localRecommendationSoilMate.GypsumSpreadCost
                recommendationSoilMate.GypsumBlendCost = m_localRecommendationSoilMate.GypsumBlendCost
                recommendationSoilMate.SoilAdjustmentComments = m_localRecommendationSoilMate.SoilAdjustmentComments
                recommendationSoilMate.Lime_ProductName = m_localRecommendationSoilMate.Lime_ProductName
                recommendationSoilMate.Lime_Range1Pcnt = m_localRecommendationSoilMate.Lime_Range1Pcnt
                recommendationSoilMate.Lime_Range2Pcnt = m_localRecommendationSoilMate.Lime_Range2Pcnt
                recommendationSoilMate.Lime_Range3Pcnt = m_localRecommendationSoilMate.Lime_Range3Pcnt
                recommendationSoilMate.Lime_Range4Pcnt = m_localRecommendationSoilMate.Lime_Range4Pcnt
                recommendationSoilMate.Lime_Range5Pcnt = m_localRecommendationSoilMate.Lime_Range5Pcnt
                recommendationSoilMate.Lime_Range1NV = m_localRecommendationSoilMate.Lime_Range1NV
                recommendationSoilMate.Lime_Range2NV = m_localRecommendationSoilMate.Lime_Range2NV
                recommendationSoilMate.Lime_Range3NV = m_localRecommendationSoilMate.Lime_Range3NV
                recommendationSoilMate.Lime_Range4NV = m_localRecommendationSoilMate.Lime_Range4NV
                recommendationSoilMate.Lime_Range5NV = m_localRecommendationSoilMate.Lime_Range5NV
                recommendationSoilMate.LimeProductCost = m_localRecommendationSoilMate.LimeProductCost
                recommendationSoilMate.LimeDeliveryCost = m_localRecommendationSoilMate.LimeDeliveryCost
                recommendationSoilMate.LimeSpreadCost = m_localRecommendationSoilMate.LimeSpreadCost
                recommendationSoilMate.Lime_ProductName2 = m_localRecommendationSoilMate.Lime_ProductName2
                recommendationSoilMate.Lime_Range1Pcnt2 = m_localRecommendationSoilMate.Lime_Range1Pcnt2
                recommendationSoilMate.Lime_Range2Pcnt2 = m_localRecommendationSoilMate.Lime_Range2Pcnt2
                recommendationSoilMate.Lime_Range3Pcnt2 = m_localRecommendationSoilMate.Lime_Range3Pcnt2
                recommendationSoilMate.Lime_Range4Pcnt2 = m_localRecommendationSoilMate.Lime_Range4Pcnt2
                recommendationSoilMate.Lime_Range5Pcnt2 = m_localRecommendationSoilMate.Lime_Range5Pcnt2
                recommendationSoilMate.Lime_Range1NV2 = m_localRecommendationSoilMate.Lime_Range1NV2
                recommendationSoilMate.Lime_Range2NV2 = m_localRecommendationSoilMate.Lime_Range2NV2
                recommendationSoilMate.Lime_Range3NV2 = m_localRecommendationSoilMate.Lime_Range3NV2
                recommendationSoilMate.Lime_Range4NV2 = m_localRecommendationSoilMate.Lime_Range4NV2
                recommendationSoilMate.Lime_Range5NV2 = m_localRecommendationSoilMate.Lime_Range5NV2
                recommendationSoilMate.LimeProductCost2 = m_localRecommendationSoilMate.LimeProductCost2
                recommendationSoilMate.LimeDeliveryCost2 = m_localRecommendationSoilMate.LimeDeliveryCost2
                recommendationSoilMate.LimeSpreadCost2 = m_localRecommendationSoilMate.LimeSpreadCost2
                ' The Sugar_ values map onto columns without the prefix, and some are renamed on
                ' the way: Sugar_DefaultYieldPotential becomes DistrictYieldPotential and
                ' Sugar_NConcentration becomes N_Concentration.
                recommendationSoilMate.DistrictID = m_localRecommendationSoilMate.Sugar_DistrictID
                recommendationSoilMate.DistrictYieldPotential = m_localRecommendationSoilMate.Sugar_DefaultYieldPotential
                recommendationSoilMate.AverageBlockYield = m_localRecommendationSoilMate.Sugar_AverageBlockYield
                recommendationSoilMate.AdjustedYieldPotential = m_localRecommendationSoilMate.Sugar_AdjustedYieldPotential
                recommendationSoilMate.CropClassID = m_localRecommendationSoilMate.Sugar_CropClassID
                recommendationSoilMate.PlantTypeID = m_localRecommendationSoilMate.Sugar_PlantTypeID
                recommendationSoilMate.LegumeCropID = m_localRecommendationSoilMate.Sugar_LegumeCropID
                recommendationSoilMate.Harvested = m_localRecommendationSoilMate.Sugar_Harvested
                recommendationSoilMate.DryMass_RateID = m_localRecommendationSoilMate.Sugar_DryMass_RateID
                recommendationSoilMate.Irrigation = m_localRecommendationSoilMate.Sugar_Irrigation
                recommendationSoilMate.IrrigationVolume = m_localRecommendationSoilMate.Sugar_IrrigationVolume
                recommendationSoilMate.N_Concentration = m_localRecommendationSoilMate.Sugar_NConcentration
                recommendationSoilMate.N_Estimate = m_localRecommendationSoilMate.Sugar_NEstimate
                recommendationSoilMate.K_Concentration = m_localRecommendationSoilMate.Sugar_KConcentration
                recommendationSoilMate.K_Estimate = m_localRecommendationSoilMate.Sugar_KEstimate
                recommendationSoilMate.S_Concentration = m_localRecommendationSoilMate.Sugar_SConcentration
                recommendationSoilMate.S_Estimate = m_localRecommendationSoilMate.Sugar_SEstimate
                recommendationSoilMate.MillByProductID = m_localRecommendationSoilMate.Sugar_MillByProductID
                recommendationSoilMate.MillByProductRate = m_localRecommendationSoilMate.Sugar_MillByProductRate
                recommendationSoilMate.NonTestedNitricK = m_localRecommendationSoilMate.NonTestedNitricK
                recommendationSoilMate.TargetYieldLow = m_localRecommendationSoilMate.TargetYieldLow
                recommendationSoilMate.TargetYieldHigh = m_localRecommendationSoilMate.TargetYieldHigh
                recommendationSoilMate.TargetProteinLow = m_localRecommendationSoilMate.TargetProteinLow
                recommendationSoilMate.TargetProteinHigh = m_localRecommendationSoilMate.TargetProteinHigh
                recommendationSoilMate.OverrideNTransferEfficiencyLow = m_localRecommendationSoilMate.OverrideNTransferEfficiencyLow
                recommendationSoilMate.OverrideNTransferEfficiencyHigh = m_localRecommendationSoilMate.OverrideNTransferEfficiencyHigh
                recommendationSoilMate.HarvestIndexAvg = m_localRecommendationSoilMate.HarvestIndexAvg
                recommendationSoilMate.InCropN = m_localRecommendationSoilMate.InCropN
                recommendationSoilMate.ZaddocksDays = m_localRecommendationSoilMate.ZaddocksDays
                recommendationSoilMate.DepthWeighting = m_localRecommendationSoilMate.DepthWeighting
                recommendationSoilMate.Cotton_PreviousCrop_FactorID = m_localRecommendationSoilMate.Cotton_PreviousCrop_FactorID
                recommendationSoilMate.Cotton_ProductionTypeID = m_localRecommendationSoilMate.Cotton_ProductionTypeID
                recommendationSoilMate.Cotton_SoilStructure_FactorID = m_localRecommendationSoilMate.Cotton_SoilStructure_FactorID
                recommendationSoilMate.Cotton_SoilType_FactorID = m_localRecommendationSoilMate.Cotton_SoilType_FactorID
                recommendationSoilMate.Cotton_BuildUp_Period_P = m_localRecommendationSoilMate.Cotton_BuildUp_Period_P
                recommendationSoilMate.Cotton_BuildUp_Period_K = m_localRecommendationSoilMate.Cotton_BuildUp_Period_K
                recommendationSoilMate.ClimateID = m_localRecommendationSoilMate.ClimateID
                recommendationSoilMate.SodiumBaseSatPct = m_localRecommendationSoilMate.SodiumBaseSatPct
                recommendationSoilMate.ExchHPct = m_localRecommendationSoilMate.ExchHPct
                recommendationSoilMate.AboveGroundDM = m_localRecommendationSoilMate.AboveGroundDM
                recommendationSoilMate.AboveGroundDMLow = m_localRecommendationSoilMate.AboveGroundDMLow
                recommendationSoilMate.AboveGroundDMHigh = m_localRecommendationSoilMate.AboveGroundDMHigh
                recommendationSoilMate.TargetOilLow = m_localRecommendationSoilMate.targetOilLow
                recommendationSoilMate.TargetOil = m_localRecommendationSoilMate.targetOil
                recommendationSoilMate.TargetOilHigh = m_localRecommendationSoilMate.targetOilHigh
                recommendationSoilMate.NonTestedECEC = m_localRecommendationSoilMate.NonTestedECEC
                recommendationSoilMate.ClayType = m_localRecommendationSoilMate.ClayType
                ' In a copy the SoilMate row is re-parented to the new recommendation before
                ' SaveAsDetail inserts it; in edit mode the loaded row keeps its RecommendationID.
                If SaveAs Then
                    recommendationSoilMate.RecommendationID = Recommendation.ID
                    ret = recommendationSoilMate.SaveAsDetail(sqlTrans)
                Else
                    ret = recommendationSoilMate.updateDetail(sqlTrans)
                End If
                If ret Then
                    ' Storing the saved ID back means a SaveAs leaves the screen editing the
                    ' copy's SoilMate row rather than the source's.
                    m_localRecommendationSoilMate.RecommendationSoilMateID = recommendationSoilMate.ID
                Else
                    MessageBox.Show("Error updating RecommendationSoilMate - " & recommendationSoilMate.LastError, modMain.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If

                ' The loop stops at the first evaluation whose model handling succeeds. An
                ' evaluation with the WA grain model calls saveWAPKS only when ExpectedGrainPrice
                ' evaluates as True, and otherwise the loop moves on to the next evaluation. The
                ' pasture model is checked only when no grain model exists, and finding it always
                ' ends the loop. Neither save call is passed sqlTrans.
                For Each lrec As localRecommendationEvaluation In m_localRecommendationEvaluationCollection
                    If lrec.Evaluation.EvalModelExists(EvalModels.SoilMate_WABAcreGrain) Then
                        ' The model is loaded once for this test and again for the call below, so
                        ' each call receives the object returned by its own loadEvaluationModel
                        ' call.
                        If CType(lrec.Extra.loadEvaluationModel(EvalModels.SoilMate_WABAcreGrain), EvaluationModel.EvaluationModelWABAcreGrain).ExpectedGrainPrice Then
                            saveWAPKS(CType(lrec.Extra.loadEvaluationModel(EvalModels.SoilMate_WABAcreGrain), EvaluationModel.EvaluationModelWABAcreGrain))
                            Exit For
                        End If
                    ElseIf lrec.Evaluation.EvalModelExists(EvalModels.SoilMate_WABAcrePasture) Then
                        saveWAPasture(CType(lrec.Extra.loadEvaluationModel(EvalModels.SoilMate_WABAcrePasture), EvaluationModel.EvaluationModelWABAcrePasture))

                        Exit For
                    End If
                Next

                'Save associated evalModelWAB's
                For Each lrecSMA As localRecommendationSoilMateAssociated In m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection
                    ' The same data object is reused for each associated record and reloaded by
                    ' that record's own ID. Only the four depth fields below are overwritten, so
                    ' every other column of a child row, or of its copy, keeps its stored value
                    ' rather than taking the values set on the main SoilMate record above.
                    If Not recommendationSoilMate.loadDetail(EditModes.Edit, lrecSMA.RecommendationSoilMateID) Then
                        MessageBox.Show("Error loading RecommendationSoilMate child - " & recommendationSoilMate.LastError, modMain.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End If
                    recommendationSoilMate.SampleDepthFrom = lrecSMA.SampleDepthFrom
                    recommendationSoilMate.SampleDepthTo = lrecSMA.SampleDepthTo
                    recommendationSoilMate.BulkDensity = lrecSMA.BulkDensity
                    recommendationSoilMate.DepthWeighting = lrecSMA.DepthWeighting
                    ' In a copy each child row is re-parented to the new recommendation exactly as
                    ' the main SoilMate row was.
                    If SaveAs Then
                        recommendationSoilMate.RecommendationID = Recommendation.ID
                        ret = recommendationSoilMate.SaveAsDetail(sqlTrans)
                    Else
                        ret = recommendationSoilMate.updateDetail(sqlTrans)
                    End If
                    If ret Then
                        ' The child's ID is written back so that later saves, or a SaveAs, edit
                        ' the new row instead of the source row.
                        lrecSMA.RecommendationSoilMateID = recommendationSoilMate.ID
                    Else
                        MessageBox.Show("Error updating RecommendationSoilMate child - " & recommendationSoilMate.LastError, modMain.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End If

                Next
            End If

            ' iSeq counts every evaluation in collection order from zero, but it is only written
            ' to new rows in SaveAs mode. For example, the third evaluation of a copy gets
            ' Sequence 2. Edited rows keep their stored sequence.
            Dim iSeq As Integer = 0
            'Update evaluations details
            For Each lrec As localRecommendationEvaluation In m_localRecommendationEvaluationCollection
                ' A new data object is made for each local evaluation, and its ID, taken after the
                ' save, becomes the parent key for the model, analyte and ryegrass rows written
                ' further down in this iteration.
                Dim rec As New Data.RecommendationEvaluation
                With rec
                    If SaveAs Then
                        ' A copy starts from an empty row and takes its links from the local
                        ' evaluation. A non-tested evaluation is linked to a paddock section and
                        ' not to a lab test, and a tested one the other way round, so exactly one
                        ' of the two is set and the other is DBNull.
                        ret = .loadDetail(EditModes.Add, 0)
                        .recommendationID = Recommendation.ID
                        .EvaluationID = lrec.EvaluationID
                        If lrec.otherNonTested Then
                            .LabTestID = DBNull.Value
                            .PaddockSectionID = lrec.PaddockSectionID
                        Else
                            .LabTestID = lrec.LabTestID
                            .PaddockSectionID = DBNull.Value
                        End If
                        .Sequence = iSeq
                    Else
                        ' In edit mode the existing row is loaded by its stored ID, and the
                        ' evaluation, lab test, paddock section and sequence links stay as they
                        ' are; only the crop fields below change.
                        ret = .loadDetail(EditModes.Edit, lrec.RecommendationEvaluationID)
                    End If
                    If Not ret Then
                        MsgBox("Error loading Recommendation Evaluation " & Chr(13) & Chr(10) & "Error: " & .LastError)
                        Return False
                    End If
                    ' TargetYield and cropID are set even when EvaluationID turns out to be
                    ' DBNull, but in that case the record is not saved below, so the values are
                    ' never written.
                    .TargetYield = lrec.Extra.targetYield
                    .cropID = lrec.Extra.cropID
                    ' Only an evaluation with a linked EvaluationID is saved. Otherwise the data
                    ' row is not updated, the local ID is not replaced, and the rate remapping is
                    ' skipped, yet iSeq still advances.
                    If rec.EvaluationID IsNot DBNull.Value Then
                        ' A cropID of 0 means no crop was chosen on the screen, so the crop is
                        ' taken from the linked Evaluations row. If no row matches, FirstOrDefault
                        ' returns the default value of the CropID type. This query runs on its own
                        ' data context over g_connectionString, not inside sqlTrans.
                        If lrec.Extra.cropID = 0 Then

                            Dim ctx As New SoilMate_LinqDataContext(modMain.g_connectionString)
                            .cropID = (From x In ctx.Evaluations
                                       Where x.EvaluationID = CInt(.EvaluationID)
                                       Select x.CropID).FirstOrDefault

                            ctx = Nothing
                        End If
                        .cropOther = lrec.Extra.cropOther
                        .cropVariety = lrec.Extra.cropVariety

                        ' updateDetail both inserts the copy built by the Add load and rewrites an
                        ' edited row, and afterwards .ID holds the key of the saved row in either
                        ' case.
                        If .updateDetail(sqlTrans) Then
                            ' A copy's product rates follow their evaluation to its new row.
                            If SaveAs Then
                                ' The blend rates still hold the source evaluation's ID at this
                                ' point. The remap must run before the line below replaces
                                ' lrec.RecommendationEvaluationID, because the comparison uses the
                                ' old value. For example, rates pointing at evaluation 57 are
                                ' moved to the new ID, say 90, before lrec itself changes from 57
                                ' to 90.
                                For Each lrecRecommendationBlend As localRecommendationBlend In m_localRecommendationBlendCollection
                                    For Each lrecRecommendationBlendRate As localRecommendationBlendRate In lrecRecommendationBlend.localRecommendationBlendRateCollection
                                        If lrecRecommendationBlendRate.RecommendationEvaluationID = lrec.RecommendationEvaluationID Then lrecRecommendationBlendRate.RecommendationEvaluationID = .ID
                                    Next
                                Next
                            End If
                            ' From here on the local evaluation names the saved row, which for a
                            ' copy is the new one. The model branches below rely on this when they
                            ' load by lrec.RecommendationEvaluationID in edit mode.
                            lrec.RecommendationEvaluationID = .ID
                        Else
                            MsgBox("Error updating Recommendation Evaluation " & Chr(13) & Chr(10) & "Error: " & .LastError)
                            Return False
                        End If
                    End If
                End With
                iSeq += 1
                ' The CSBPBNS soil model row is keyed by the evaluation's ID. A copy creates it
                ' under rec.ID, while an edit loads it by the same evaluation ID, which at this
                ' point equals rec.ID. Every economic and paddock-history value is then copied
                ' over before the row is saved.
                If lrec.Extra.EvaluationModelCSBPBNSSoil IsNot Nothing Then

                    ' The constructor arguments are an empty string and zero; loadDetail below
                    ' sets the mode and the row to work on.
                    Dim evaluationModel As New RecommendationEvaluationCSBPBNSSoil("", 0)
                    With evaluationModel
                        If SaveAs Then
                            ret = .loadDetail(EditModes.Add, 0)
                            .RecommendationEvaluationID = rec.ID
                        Else
                            ret = .loadDetail(EditModes.Edit, lrec.RecommendationEvaluationID)
                        End If
                        If Not ret Then
                            MsgBox("Error loading Recommendation Evaluation CSBPBNSSoil" & Chr(13) & Chr(10) & "Error: " & evaluationModel.LastError)
                            Return False
                        End If
                        .advPU0BacreCropID = lrec.Extra.EvaluationModelCSBPBNSSoil.advPU0BacreCropID
                        .advPUm1BacreCropID = lrec.Extra.EvaluationModelCSBPBNSSoil.advPUm1BacreCropID
                        .advPUm2BacreCropID = lrec.Extra.EvaluationModelCSBPBNSSoil.advPUm2BacreCropID
                        .advPU0PastureGrazingUseID = lrec.Extra.EvaluationModelCSBPBNSSoil.advPU0PastureGrazingUseID
                        .advPUm1PastureProduction = lrec.Extra.EvaluationModelCSBPBNSSoil.advPUm1PastureProduction
                        .advPUm2PastureProduction = lrec.Extra.EvaluationModelCSBPBNSSoil.advPUm2PastureProduction
                        .advPUm1LupinHIID = lrec.Extra.EvaluationModelCSBPBNSSoil.advPUm1LupinHIID
                        .advPUm2LupinHIID = lrec.Extra.EvaluationModelCSBPBNSSoil.advPUm2LupinHIID
                        .advPUm1PastureLegumePercent = lrec.Extra.EvaluationModelCSBPBNSSoil.advPUm1PastureLegumePercent
                        .advPUm2PastureLegumePercent = lrec.Extra.EvaluationModelCSBPBNSSoil.advPUm2PastureLegumePercent
                        .advPU0CropTargetYield = lrec.Extra.EvaluationModelCSBPBNSSoil.advPU0CropTargetYield
                        .advPU0PastureLegumePercent = lrec.Extra.EvaluationModelCSBPBNSSoil.advPU0PastureLegumePercent
                        .advPUm1LupinYield = lrec.Extra.EvaluationModelCSBPBNSSoil.advPUm1LupinYield
                        .advPUm2LupinYield = lrec.Extra.EvaluationModelCSBPBNSSoil.advPUm2LupinYield
                        .advor_pastv = lrec.Extra.EvaluationModelCSBPBNSSoil.advor_pastv
                        .EvaluationModelParameterID = lrec.Extra.EvaluationModelCSBPBNSSoil.EvaluationModelParameterID
                        .NkgCost = lrec.Extra.EvaluationModelCSBPBNSSoil.NkgCost
                        .PkgCost = lrec.Extra.EvaluationModelCSBPBNSSoil.PkgCost
                        .KkgCost = lrec.Extra.EvaluationModelCSBPBNSSoil.KkgCost
                        .Price = lrec.Extra.EvaluationModelCSBPBNSSoil.Price
                        .InterestRate = lrec.Extra.EvaluationModelCSBPBNSSoil.InterestRate
                        .LoanMonths = lrec.Extra.EvaluationModelCSBPBNSSoil.LoanMonths
                        .OverheadCosts = lrec.Extra.EvaluationModelCSBPBNSSoil.OverheadCosts
                        .SummerRain = lrec.Extra.EvaluationModelCSBPBNSSoil.SummerRain
                        .GrainGradeID = lrec.Extra.EvaluationModelCSBPBNSSoil.GrainGradeID
                        If Not .updateDetail(sqlTrans) Then
                            MsgBox("Error updating Recommendation Evaluation CSBPBNSSoil" & Chr(13) & Chr(10) & "Error: " & evaluationModel.LastError)
                            Return False
                        End If
                    End With
                End If
                ' The RALTEVIA lime model is handled like the soil model above: keyed by the
                ' evaluation ID, created for a copy or loaded for an edit. Only the desired pH is
                ' copied onto it.
                If lrec.Extra.EvaluationModelRALTEVIALime IsNot Nothing Then

                    Dim evaluationModel As New RecommendationEvaluationRALTEVIALime
                    With evaluationModel
                        If SaveAs Then
                            ret = .loadDetail(EditModes.Add, 0)
                            .recommendationEvaluationID = rec.ID
                        Else
                            ret = .loadDetail(EditModes.Edit, lrec.RecommendationEvaluationID)
                        End If
                        If Not ret Then
                            MsgBox("Error loading Recommendation Evaluation RALTEVIALime" & Chr(13) & Chr(10) & "Error: " & evaluationModel.LastError)
                            Return False
                        End If
                        .pHDesired = lrec.Extra.EvaluationModelRALTEVIALime.pHDesired
                        If Not .updateDetail(sqlTrans) Then
                            MsgBox("Error updating Recommendation Evaluation RALTEVIALime" & Chr(13) & Chr(10) & "Error: " & evaluationModel.LastError)
                            Return False
                        End If
                    End With
                End If

                ' The work done so far for this evaluation is committed, and a fresh transaction
                ' is opened for the next steps, because a committed SqlTransaction cannot be used
                ' again. Once committed, these rows stay saved even if a later step fails; from
                ' then on a rollback undoes only the work done after this point.
                Try
                    sqlTrans.Commit()
                    ' lastError is cleared so that a failure message shows only the error from the
                    ' new OpenTransaction call.
                    lastError = ""
                    sqlTrans = DataUtil.OpenTransaction(lastError)
                Catch ex As Exception
                    MessageBox.Show("Error committing transaction - " & ex.Message, modMain.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End Try
                ' If no new transaction could be opened, the save stops here. The Finally block
                ' then sees Nothing and skips the rollback.
                If sqlTrans Is Nothing Then
                    MessageBox.Show("Error creating transaction - " & lastError, modMain.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If

                'Save evaluation analytes.
                For Each lrecAnalyte As localRecommendationEvaluationAnalyte In lrec.Extra.localRecommendationEvaluationAnalyteCollection
                    ' Each analyte of the evaluation is written under rec.ID, which is the copy's
                    ' evaluation in SaveAs mode or the edited evaluation otherwise.
                    Dim recEvaluationAnalyte As New Data.RecommendationEvaluationAnalyte

                    With recEvaluationAnalyte
                        If SaveAs Then
                            ' Only a copy writes the analyte identity, the measured result and the
                            ' three Actual sets. The result is read again through
                            ' lrec.getAnalyteValue with the analyte ID just assigned and converted
                            ' with DataUtil.NullableDoubleToNull before it is stored.
                            ret = .loadDetail(EditModes.Add, 0)
                            .RecommendationEvaluationID = rec.ID
                            .AnalyteID = lrecAnalyte.analyteID
                            .AnalyteSourceID = lrecAnalyte.analyteSource
                            .EvalModelIOModeID = lrecAnalyte.evalModelIOMode
                            .AnalyteResult = DataUtil.NullableDoubleToNull(lrec.getAnalyteValue(CInt(.AnalyteID), Nothing))
                            .ActualAnalyteStatus = lrecAnalyte.actualAnalyteStatus
                            .ActualApplyAmount = lrecAnalyte.actualApplyAmount
                            .ActualComment = lrecAnalyte.actualComment
                            .ActualAnalyteStatus2 = lrecAnalyte.actualAnalyteStatus2
                            .ActualApplyAmount2 = lrecAnalyte.actualApplyAmount2
                            .ActualComment2 = lrecAnalyte.actualComment2
                            .ActualAnalyteStatus3 = lrecAnalyte.actualAnalyteStatus3
                            .ActualApplyAmount3 = lrecAnalyte.actualApplyAmount3
                            .ActualComment3 = lrecAnalyte.actualComment3
                        Else
                            ' In edit mode an ID that evaluates as non-zero marks an analyte that
                            ' already has a row, and that row is loaded. An analyte with a zero ID
                            ' is skipped entirely, so in edit mode no new analyte rows are
                            ' inserted and none of its Adjusted values are saved.
                            If lrecAnalyte.recommendationEvaluationAnalyteID Then
                                ret = .loadDetail(EditModes.Edit, lrecAnalyte.recommendationEvaluationAnalyteID)
                            Else
                                Continue For
                            End If
                        End If
                        If Not ret Then
                            MsgBox("Error loading Recommendation Evaluation Analyte " & Chr(13) & Chr(10) & "Error: " & recEvaluationAnalyte.LastError)
                            Return False
                        End If
                        ' The five Adjusted status, amount and comment sets are written in both
                        ' modes, so these are the only analyte fields that an edit changes.
                        .AdjustedAnalyteStatus = lrecAnalyte.adjustedAnalyteStatus
                        .AdjustedApplyAmount = lrecAnalyte.adjustedApplyAmount
                        .AdjustedComment = lrecAnalyte.adjustedComment
                        .AdjustedAnalyteStatus2 = lrecAnalyte.adjustedAnalyteStatus2
                        .AdjustedApplyAmount2 = lrecAnalyte.adjustedApplyAmount2
                        .AdjustedComment2 = lrecAnalyte.adjustedComment2
                        .AdjustedAnalyteStatus3 = lrecAnalyte.adjustedAnalyteStatus3
                        .AdjustedApplyAmount3 = lrecAnalyte.adjustedApplyAmount3
                        .AdjustedComment3 = lrecAnalyte.adjustedComment3
                        .AdjustedAnalyteStatus4 = lrecAnalyte.adjustedAnalyteStatus4
                        .AdjustedApplyAmount4 = lrecAnalyte.adjustedApplyAmount4
                        .AdjustedComment4 = lrecAnalyte.adjustedComment4
                        .AdjustedAnalyteStatus5 = lrecAnalyte.adjustedAnalyteStatus5
                        .AdjustedApplyAmount5 = lrecAnalyte.adjustedApplyAmount5
                        .AdjustedComment5 = lrecAnalyte.adjustedComment5

                        If .updateDetail(sqlTrans) Then
                            ' The saved row's ID is kept on the local analyte so later edits go
                            ' through the edit branch above instead of being skipped.
                            lrecAnalyte.recommendationEvaluationAnalyteID = .ID
                        Else
                            MsgBox("Error updating Recommendation Evaluation Analyte " & Chr(13) & Chr(10) & "Error: " & recEvaluationAnalyte.LastError)
                            Return False
                        End If
                    End With

                Next

                ' A second commit and reopen follows, so the analytes of this evaluation are saved
                ' before its ryegrass links are written. The same failure handling applies as
                ' after the model rows.
                Try
                    sqlTrans.Commit()
                    lastError = ""
                    sqlTrans = DataUtil.OpenTransaction(lastError)
                Catch ex As Exception
                    MessageBox.Show("Error committing transaction - " & ex.Message, modMain.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End Try
                If sqlTrans Is Nothing Then
                    MessageBox.Show("Error creating transaction - " & lastError, modMain.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If

                'Save Ryegrass N (BNS pasture).
                For Each lrecRyegrassNSLink As localRecommendationEvaluationRyegrassNSLink In lrec.Extra.localRecommendationEvaluationRyegrassNSLinkCollection
                    ' A ryegrass link is inserted when saving a copy or when it has no ID yet,
                    ' which is shown by Nothing in its nullable ID. Month is set only on insert,
                    ' so an edited link keeps the month it was stored with.
                    Dim recEvaluationRyegrassNSLink As New Data.RecommendationEvaluationRyegrassNSLink
                    With recEvaluationRyegrassNSLink
                        If SaveAs OrElse lrecRyegrassNSLink.RecommendationEvaluationRyegrassNSLinkID Is Nothing Then
                            ret = .loadDetail(EditModes.Add, 0)
                            .RecommendationEvaluationID = rec.ID
                            .Month = lrecRyegrassNSLink.Month
                        Else
                            ret = .loadDetail(EditModes.Edit, lrecRyegrassNSLink.RecommendationEvaluationRyegrassNSLinkID.Value)
                        End If
                        If Not ret Then
                            MsgBox("Error loading Recommendation Evaluation RyegrassNSLink " & Chr(13) & Chr(10) & "Error: " & recEvaluationRyegrassNSLink.LastError)
                            Return False
                        End If
                        ' Utilisation, required biomass and green feed are written in both modes.
                        ' These links are not committed in this iteration; they wait for the next
                        ' evaluation's first commit or for the final commit in Finally.
                        .PastureUtilisaton = lrecRyegrassNSLink.PastureUtilisaton
                        .RequiredBiomass = lrecRyegrassNSLink.RequiredBiomass
                        .GreenFeed = lrecRyegrassNSLink.GreenFeed
                        If .updateDetail(sqlTrans) Then
                            ' Storing the new ID makes the next save edit this link instead of
                            ' inserting it again.
                            lrecRyegrassNSLink.RecommendationEvaluationRyegrassNSLinkID = .ID
                        Else
                            MsgBox("Error updating Recommendation Evaluation RyegrassNSLink " & Chr(13) & Chr(10) & "Error: " & recEvaluationRyegrassNSLink.LastError)
                            Return False
                        End If
                    End With
                Next

            Next
            '***************************************
            'Save Blending
            '***************************************
            Dim dtBlends As DataTable = m_dataUtil.getData("RecommendationBlend", "RecommendationID", Recommendation.ID)
            ' This snapshot is taken before any blend is saved, so it lists only the blend rows
            ' that existed under Recommendation.ID before this save; in SaveAs mode that is the
            ' copy's ID. The delete pass at the end compares these rows against the local
            ' collection.
            If dtBlends Is Nothing Then
                MsgBox("Error getting Recommendation Blend details " & Chr(13) & Chr(10) & "Error: " & m_dataUtil.lastError)
                Return False
            End If

            ' The same snapshot is taken for actual blends, for the matching delete pass further
            ' down.
            Dim dtBlendsActual As DataTable = m_dataUtil.getData("RecommendationBlendActual", "RecommendationID", Recommendation.ID)
            If dtBlendsActual Is Nothing Then
                MsgBox("Error getting Recommendation Blend Actual details " & Chr(13) & Chr(10) & "Error: " & m_dataUtil.lastError)
                Return False
            End If

            ' Each local blend is saved with its rates nested under it. A blend ID of -1 marks one
            ' that exists only on screen, so it is always created fresh; any other ID is copied in
            ' SaveAs mode or edited in place otherwise.
            For Each lrecRecommendationBlend As localRecommendationBlend In m_localRecommendationBlendCollection
                Dim recRecommendationBlend As New Data.RecommendationBlend
                With recRecommendationBlend
                    ' For a new blend, the result of the Add load is not assigned to ret, so the
                    ' check below applies only to blends loaded by ID.
                    If lrecRecommendationBlend.RecommendationBlendID = -1 Then
                        .loadDetail(EditModes.Add, 0)
                        .recommendationID = Recommendation.ID
                    Else
                        If SaveAs Then
                            ret = .loadDetail(EditModes.Add, 0)
                            .recommendationID = Recommendation.ID
                        Else
                            ret = .loadDetail(EditModes.Edit, lrecRecommendationBlend.RecommendationBlendID)
                        End If
                        If Not ret Then
                            MsgBox("Error loading Recommendation Blend " & Chr(13) & Chr(10) & "Error: " & .LastError)
                            Return False
                        End If
                    End If
                    ' A blend whose ApplicationCommentID is -1 is not written at all, and its ID
                    ' stays as it was. It can then be deleted by the orphan pass below if that ID
                    ' is in the snapshot.
                    If lrecRecommendationBlend.ApplicationCommentID <> -1 Then
                        .ApplicationCommentID = lrecRecommendationBlend.ApplicationCommentID
                        .TimingCommentID = lrecRecommendationBlend.TimingCommentID
                        .FPDApplicationTypeID = lrecRecommendationBlend.FPDApplicationTypeID
                        ' Both blend links are cleared, and then only the one matching
                        ' BlendSelection is set. Any other selection leaves both FPDBlendID and
                        ' OtherBlendID as DBNull.
                        .FPDBlendID = DBNull.Value
                        .OtherBlendID = DBNull.Value
                        Select Case lrecRecommendationBlend.BlendSelection
                            Case BlendSelections.FPDBlend
                                .FPDBlendID = lrecRecommendationBlend.FPDBlendID
                            Case BlendSelections.OtherBlend
                                .OtherBlendID = lrecRecommendationBlend.OtherBlendID
                        End Select

                        ' Sequence follows the blend's position in the collection and starts at 1,
                        ' so the third blend on screen is stored with Sequence 3, whatever its
                        ' earlier stored value.
                        .Sequence = m_localRecommendationBlendCollection.IndexOf(lrecRecommendationBlend) + 1
                        .CropCycleID = lrecRecommendationBlend.CropCycleID

                        If .updateDetail(sqlTrans) Then
                            ' The saved ID is written back before the rates loop, which reads
                            ' recRecommendationBlend.ID for the rates' parent key, and before the
                            ' delete pass, which looks up blends by this ID.
                            lrecRecommendationBlend.RecommendationBlendID = .ID
                        Else
                            MsgBox("Error creating Recommendation Blend " & Chr(13) & Chr(10) & "Error: " & .LastError)
                            Return False
                        End If


                    End If
                End With
                ' Each rate belongs to both a blend and an evaluation. In SaveAs mode its
                ' evaluation ID was already moved to the copied evaluation during the evaluation
                ' loop above.
                For Each lrecRecommendationBlendRate As localRecommendationBlendRate In lrecRecommendationBlend.localRecommendationBlendRateCollection
                    Dim recRecommendationBlendRate As New Data.RecommendationBlendRate

                    With recRecommendationBlendRate
                        If lrecRecommendationBlendRate.RecommendationBlendRateID = -1 Then
                            .loadDetail(EditModes.Add, 0)
                            ' The parent key is the ID of the blend saved just above, which for a
                            ' copy is the new blend row.
                            .RecommendationBlendID = recRecommendationBlend.ID
                            .RecommendationEvaluationID = lrecRecommendationBlendRate.RecommendationEvaluationID
                        Else
                            If SaveAs Then
                                ret = .loadDetail(EditModes.Add, 0)
                                .RecommendationBlendID = recRecommendationBlend.ID
                                .RecommendationEvaluationID = lrecRecommendationBlendRate.RecommendationEvaluationID
                            Else
                                ' An edited rate keeps its stored blend and evaluation links; only
                                ' Rate and Selected change below.
                                ret = .loadDetail(EditModes.Edit, lrecRecommendationBlendRate.RecommendationBlendRateID)
                            End If

                            If Not ret Then
                                MsgBox("Error loading Recommendation Blend Rate " & Chr(13) & Chr(10) & "Error: " & .LastError)
                                Return False
                            End If
                        End If

                        .Rate = lrecRecommendationBlendRate.Rate
                        .Selected = lrecRecommendationBlendRate.Selected
                        ' Rates are written only when the blend record's ApplicationCommentID is
                        ' not -1. After the block above, that holds whenever the blend itself was
                        ' written, so the rates of an unsaved blend are not written either.
                        If recRecommendationBlend.ApplicationCommentID <> -1 Then
                            If .updateDetail(sqlTrans) Then
                                ' The rate's ID is written back only when the rate is saved, so a
                                ' skipped rate keeps its -1 or its old ID.
                                lrecRecommendationBlendRate.RecommendationBlendRateID = recRecommendationBlendRate.ID
                            Else
                                MsgBox("Error updating Recommendation Blend Rate " & Chr(13) & Chr(10) & "Error: " & .LastError)
                                Return False
                            End If
                        End If

                    End With
                Next

            Next

            ' Actual blends follow the same create, copy or edit rules as planned blends, keyed by
            ' RecommendationBlendActualID, except that there is no ApplicationCommentID gate:
            ' every actual blend and every one of its rates is written.
            For Each lrecRecommendationBlendActual As localRecommendationBlendActual In m_localRecommendationBlendActualCollection
                Dim recRecommendationBlendActual As New Data.RecommendationBlendActual
                With recRecommendationBlendActual
                    If lrecRecommendationBlendActual.RecommendationBlendActualID = -1 Then
                        .loadDetail(EditModes.Add, 0)
                        .RecommendationID = Recommendation.ID
                    Else
                        If SaveAs Then
                            ret = .loadDetail(EditModes.Add, 0)
                            .RecommendationID = Recommendation.ID
                        Else
                            ret = .loadDetail(EditModes.Edit, lrecRecommendationBlendActual.RecommendationBlendActualID)
                        End If
                        If Not ret Then
                            MsgBox("Error loading Recommendation Blend " & Chr(13) & Chr(10) & "Error: " & .LastError)
                            Return False
                        End If
                    End If
                    .ApplicationCommentID = lrecRecommendationBlendActual.ApplicationCommentID
                    .TimingCommentID = lrecRecommendationBlendActual.TimingCommentID
                    .FPDApplicationTypeID = lrecRecommendationBlendActual.FPDApplicationTypeID
                    ' As for planned blends, both blend links are cleared and only the selected
                    ' one is set again.
                    .FPDBlendID = DBNull.Value
                    .OtherBlendID = DBNull.Value
                    Select Case lrecRecommendationBlendActual.BlendSelection
                        Case BlendSelections.FPDBlend
                            .FPDBlendID = lrecRecommendationBlendActual.FPDBlendID
                        Case BlendSelections.OtherBlend
                            .OtherBlendID = lrecRecommendationBlendActual.OtherBlendID
                    End Select

                    ' Sequence is again the 1-based position in the actual blend collection.
                    .Sequence = m_localRecommendationBlendActualCollection.IndexOf(lrecRecommendationBlendActual) + 1

                    If .updateDetail(sqlTrans) Then
                        ' The ID is written back for the rates below and for the actual-blend
                        ' delete pass.
                        lrecRecommendationBlendActual.RecommendationBlendActualID = .ID
                    Else
                        MsgBox("Error creating Recommendation Blend " & Chr(13) & Chr(10) & "Error: " & .LastError)
                        Return False
                    End If
                End With

                ' Each actual rate is parented to the actual blend just saved and keeps the
                ' evaluation ID held by its local object.
                For Each lrecRecommendationBlendActualRate As localRecommendationBlendActualRate In lrecRecommendationBlendActual.localRecommendationBlendActualRateCollection
                    Dim recRecommendationBlendActualRate As New Data.RecommendationBlendActualRate

                    With recRecommendationBlendActualRate
                        If lrecRecommendationBlendActualRate.RecommendationBlendActualRateID = -1 Then
                            .loadDetail(EditModes.Add, 0)
                            ' This is the ID of the actual blend saved just above, so a new rate
                            ' is always attached to the row that was just written.
                            .RecommendationBlendActualID = recRecommendationBlendActual.ID
                            .RecommendationEvaluationID = lrecRecommendationBlendActualRate.RecommendationEvaluationID
                        Else
                            If SaveAs Then
                                ret = .loadDetail(EditModes.Add, 0)
                                .RecommendationBlendActualID = recRecommendationBlendActual.ID
                                .RecommendationEvaluationID = lrecRecommendationBlendActualRate.RecommendationEvaluationID
                            Else
                                ret = .loadDetail(EditModes.Edit, lrecRecommendationBlendActualRate.RecommendationBlendActualRateID)
                            End If
                            If Not ret Then
                                MsgBox("Error loading Recommendation Blend Rate " & Chr(13) & Chr(10) & "Error: " & .LastError)
                                Return False
                            End If
                        End If

                        .Rate = lrecRecommendationBlendActualRate.Rate
                        .Selected = lrecRecommendationBlendActualRate.Selected
                        ' Unlike planned rates, each actual rate is saved whatever its blend's
                        ' comment ID.
                        If .updateDetail(sqlTrans) Then
                            lrecRecommendationBlendActualRate.RecommendationBlendActualRateID = .ID
                        Else
                            MsgBox("Error updating Recommendation Blend Rate " & Chr(13) & Chr(10) & "Error: " & .LastError)
                            Return False
                        End If
                    End With
                Next
            Next


            ' Any blend row in the earlier snapshot whose ID no longer matches a local blend is
            ' deleted inside the transaction. Local IDs were refreshed during the save, so rows
            ' written in this call are not in the snapshot and cannot be removed. For example,
            ' with stored blends 10, 11 and 12 and local blends 10 and 12, only blend 11 is
            ' deleted.
            For Each rowBlend As DataRow In dtBlends.Rows
                Dim bfound As Boolean = False
                Dim RecommendationBlendID As Long = CLng(rowBlend("RecommendationBlendID"))

                For Each lrecRecommendationBlend As localRecommendationBlend In m_localRecommendationBlendCollection
                    If RecommendationBlendID = lrecRecommendationBlend.RecommendationBlendID Then
                        bfound = True
                        Exit For
                    End If
                Next

                If Not bfound Then
                    Dim recRecommendationBlend As New Data.RecommendationBlend
                    ' deleteDetail takes a list of IDs, so a one-item list is built for each
                    ' orphaned blend. Its result is not checked, so a failed delete does not stop
                    ' the save.
                    recRecommendationBlend.deleteDetail(New List(Of Integer) From {RecommendationBlendID}, sqlTrans)
                End If
            Next

            ' The same orphan check runs for actual blends, against the actual-blend snapshot and
            ' the refreshed local IDs.
            For Each rowBlend As DataRow In dtBlendsActual.Rows
                Dim bfound As Boolean = False
                Dim RecommendationBlendActualID As Long = CLng(rowBlend("RecommendationBlendActualID"))

                For Each lrecRecommendationBlendActual As localRecommendationBlendActual In m_localRecommendationBlendActualCollection
                    If RecommendationBlendActualID = lrecRecommendationBlendActual.RecommendationBlendActualID Then
                        bfound = True
                        Exit For
                    End If
                Next

                If Not bfound Then
                    Dim recRecommendationBlendActual As New Data.RecommendationBlendActual
                    recRecommendationBlendActual.deleteDetail(New List(Of Integer) From {RecommendationBlendActualID}, sqlTrans)
                End If
            Next

            ' The flag is set just before returning, so the commit happens in Finally only after
            ' every step above has succeeded.
            commitTrans = True
            Return True

        Catch exp As Exception
            ' Any unexpected exception is shown to the user and turned into False. commitTrans is
            ' still False, so Finally rolls back whatever has not yet been committed.
            MessageBox.Show("Unexpected error updating Recommendation details - " & exp.Message, modMain.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Finally
            'End the transaction
            If commitTrans Then
                ' The final commit covers everything written after the last mid-loop commit:
                ' ryegrass links, blends, actual blends, their rates and the orphan deletes.
                sqlTrans.Commit()
                ' The follow-up updates run only after the commit, and only when the current
                ' licence has ShowSMEA set and the screen holds SoilMate data. They are not part
                ' of the transaction, so nothing they do is rolled back with the save.
                If g_currentUserLicenceDetail.ShowSMEA Then
                    If m_localRecommendationSoilMate IsNot Nothing Then
                        If m_localRecommendationSoilMate.UpdateRecommendation Then
                            UpdatePaddockRecommendations()
                        End If
                        If m_localRecommendationSoilMate.MakeRatoonProductsSame Then
                            MakeRatoonProductsSame()
                        End If
                    End If

                End If
            Else
                ' sqlTrans is Nothing when a reopen after a mid-loop commit fails, so the rollback
                ' is skipped in that case.
                If sqlTrans IsNot Nothing Then
                    Try
                        ' A failed rollback is ignored so that it does not replace the error that
                        ' led here. The function has already chosen to return False by this point.
                        sqlTrans.Rollback()
                    Catch
                    End Try
                End If
            End If

            ' CloseTransaction is called on every path that reaches the Try, after the commit or
            ' the rollback, including the case where sqlTrans is Nothing.
            DataUtil.CloseTransaction(sqlTrans)
        End Try

    End Function

#End Region

End Class
End Namespace
