' Rebuilds a localRecommendation in memory from the stored rows of one recommendation, found by
' its ID. loadRecommendation reads in a fixed order: the SoilMate input rows through a LINQ data
' context, then the evaluation rows with their ryegrass month links, RALTEVIA components and
' analyte results, then the planned blends and the actual blends, each followed by its own rate
' rows. Each stage fills fields and collections on this instance for other code of the class to
' read. Any failed read stores a message in m_lastError and returns False at once. Whatever was
' already added stays in place.
Imports SoilMate.Recommendation.ExtensionMethods

Namespace Recommendation
Partial Public Class localRecommendation

    ''' <summary>
    ''' Returns True only when every stage finishes. Each error path sets blnOK to False and jumps
    ''' to lbl_return, with m_lastError naming the table that failed. Rows are appended to the
    ''' instance's collections as they are read, and nothing here clears those collections first, so
    ''' a call adds to whatever they already hold.
    ''' </summary>
    Public Function loadRecommendation(ByVal Recommendation As Data.Recommendation) As Boolean
        ' Stays False on every early exit; only the assignment just before lbl_return sets it
        ' True.
        Dim blnOK As Boolean
        ' Loop index for the evaluation model list, which is indexed from 1 to EvalModelCount.
        Dim x2 As Integer
        ' Reused for the evaluation, analyte, blend and blend-actual tables in turn; each getData
        ' call replaces the previous table.
        Dim dt As DataTable
        Dim rowDE As DataRow
        Dim drF As DataRow
        Dim qryRecFert As localRecommendationEvaluationAnalyte
        ' Used for two different flags: whether a later SoilMate row's lab test is already among
        ' the associated entries, and, inside the evaluation loop, whether the evaluation includes
        ' EvalModelID 20.
        Dim blnAssocFound As Boolean
        Dim qryRSMA As localRecommendationSoilMateAssociated

        ' Stored before any read, so the instance keeps this recommendation reference even when
        ' the load fails part-way.
        m_recommendation = Recommendation

        ' One data context serves every LINQ query here and the LocationSoil lookup on the first
        ' SoilMate row; the DataTable reads go through m_dataUtil instead.
        Dim objSoilMateLinqConnection As New Linq.SoilMate_LinqDataContext(g_connectionString)
        ' key info from database
        Dim colRSM As Global.System.Collections.Generic.List(Of Linq.RecommendationSoilMate)
        Dim rsm As Linq.RecommendationSoilMate

        Try
            ' ToList runs the query inside the Try, so connection or query errors are caught here.
            ' Rows come back in Sequence order, which decides which one becomes the main SoilMate
            ' record.
            colRSM = (From RecommendationSoilMate In objSoilMateLinqConnection.RecommendationSoilMates
                     Where RecommendationSoilMate.RecommendationID = Recommendation.ID
                     Order By RecommendationSoilMate.Sequence
                     Select RecommendationSoilMate).ToList

        Catch ex As Exception

            ' ex.ToString puts the exception type and stack trace into the message, not only its
            ' text.
            Me.m_lastError = "Error loading RecommendationSoilMate details - " & ex.ToString
            blnOK = False
            GoTo lbl_return

        End Try

        ' With no SoilMate rows, neither the recommendation type nor m_localRecommendationSoilMate
        ' is set here, and loading moves straight on to evaluations.
        If colRSM.Count > 0 Then
            Me.m_recommendationType = RecommendationTypes.SoilMate
            ' A new SoilMate object, given Me, is created on every call that finds rows, replacing
            ' any earlier one held in the field.
            Me.m_localRecommendationSoilMate = New localRecommendationSoilMate(Me)

            Dim blnFirst As Boolean = True
            For Each rsm In colRSM
                ' Only the lowest-Sequence row fills the main record; every later row can at most
                ' add an associated lab-test entry.
                If blnFirst Then
                    blnFirst = False
                    Me.m_localRecommendationSoilMate.RecommendationSoilMateID = rsm.RecommendationSoilMateID
                    Me.m_localRecommendationSoilMate.LabTestPreloggedID = rsm.LabTestPreloggedID
                    Me.m_localRecommendationSoilMate.LocationID = rsm.LocationID
                    Me.m_localRecommendationSoilMate.LocationSoilID = rsm.LocationSoilID
                    Me.m_localRecommendationSoilMate.SampleDate = rsm.SampleDate
                    Me.m_localRecommendationSoilMate.PlantingDate = rsm.PlantingDate
                    Me.m_localRecommendationSoilMate.HarvestDate = rsm.HarvestDate
                    Me.m_localRecommendationSoilMate.SampleDepthFrom = rsm.SampleDepthFrom
                    Me.m_localRecommendationSoilMate.SampleDepthTo = rsm.SampleDepthTo
                    Me.m_localRecommendationSoilMate.BulkDensity = rsm.BulkDensity
                    Me.m_localRecommendationSoilMate.TargetYield = rsm.TargetYield
                    Me.m_localRecommendationSoilMate.TargetProtein = rsm.TargetProtein
                    Me.m_localRecommendationSoilMate.CottonNAppliedPreplant = rsm.CottonNAppliedPreplant
                    Me.m_localRecommendationSoilMate.CottonCropTypeID = rsm.CottonCropTypeID
                    Me.m_localRecommendationSoilMate.CottonCompactionFactorID = rsm.CottonCompactionFactorID
                    Me.m_localRecommendationSoilMate.PUm1PastPaddockCropID = rsm.PUm1PastPaddockCropID
                    Me.m_localRecommendationSoilMate.PUm2PastPaddockCropID = rsm.PUm2PastPaddockCropID
                    Me.m_localRecommendationSoilMate.PUm3PastPaddockCropID = rsm.PUm3PastPaddockCropID
                    Me.m_localRecommendationSoilMate.PUm1ManureTypeID = rsm.PUm1ManureTypeID
                    Me.m_localRecommendationSoilMate.PUm1ManureApplicationID = rsm.PUm1ManureApplicationID
                    Me.m_localRecommendationSoilMate.PUm1ManureRate = rsm.PUm1ManureRate
                    Me.m_localRecommendationSoilMate.PUm2ManureTypeID = rsm.PUm2ManureTypeID
                    Me.m_localRecommendationSoilMate.PUm2ManureApplicationID = rsm.PUm2ManureApplicationID
                    Me.m_localRecommendationSoilMate.PUm2ManureRate = rsm.PUm2ManureRate
                    Me.m_localRecommendationSoilMate.PUm3ManureTypeID = rsm.PUm3ManureTypeID
                    Me.m_localRecommendationSoilMate.PUm3ManureApplicationID = rsm.PUm3ManureApplicationID
                    Me.m_localRecommendationSoilMate.PUm3ManureRate = rsm.PUm3ManureRate
                    Me.m_localRecommendationSoilMate.PUm4ManureTypeID = rsm.PUm4ManureTypeID
                    Me.m_localRecommendationSoilMate.PUm4ManureApplicationID = rsm.PUm4ManureApplicationID
                    Me.m_localRecommendationSoilMate.PUm4ManureRate = rsm.PUm4ManureRate
                    Me.m_localRecommendationSoilMate.NonTestedOrganicC = rsm.NonTestedOrganicC
                    Me.m_localRecommendationSoilMate.OverrideNTransferEfficiency = rsm.OverrideNTransferEfficiency
                    Me.m_localRecommendationSoilMate.Comments = rsm.Comments
                    Me.m_localRecommendationSoilMate.SoilTextureID = rsm.SoilTextureID
                    Me.m_localRecommendationSoilMate.OverwriteSoilTexture = rsm.OverwriteSoilTexture
                    Me.m_localRecommendationSoilMate.TargetpH = rsm.TargetpH
                    Me.m_localRecommendationSoilMate.pH_CaCl2_H2O_Diff = rsm.pH_CaCl2_H2O_Diff
                    Me.m_localRecommendationSoilMate.UsepHCaCl2 = rsm.UsepHCaCl2
                    Me.m_localRecommendationSoilMate.ForceCalcLimeMate = rsm.ForceCalcLimeMate
                    Me.m_localRecommendationSoilMate.LimeEffectiveNeutralisingValue = rsm.LimeEffectiveNeutralisingValue
                    Me.m_localRecommendationSoilMate.SodiCalcProduct = rsm.SodiCalcProductID
                    Me.m_localRecommendationSoilMate.BaseESP = rsm.BaseESP
                    Me.m_localRecommendationSoilMate.BaseEMP = rsm.BaseEMP
                    Me.m_localRecommendationSoilMate.GypsumPurity = rsm.GypsumPurity
                    Me.m_localRecommendationSoilMate.GypsumProductCost = rsm.GypsumProductCost
                    Me.m_localRecommendationSoilMate.GypsumDeliveryCost = rsm.GypsumDeliveryCost
                    Me.m_localRecommendationSoilMate.GypsumSpreadCost = rsm.GypsumSpreadCost
                    Me.m_localRecommendationSoilMate.GypsumBlendCost = rsm.GypsumBlendCost
                    Me.m_localRecommendationSoilMate.SoilAdjustmentComments = rsm.SoilAdjustmentComments
                    Me.m_localRecommendationSoilMate.Lime_ProductName = rsm.Lime_ProductName
                    Me.m_localRecommendationSoilMate.Lime_Range1Pcnt = rsm.Lime_Range1Pcnt
                    Me.m_localRecommendationSoilMate.Lime_Range2Pcnt = rsm.Lime_Range2Pcnt
                    Me.m_localRecommendationSoilMate.Lime_Range3Pcnt = rsm.Lime_Range3Pcnt
                    Me.m_localRecommendationSoilMate.Lime_Range4Pcnt = rsm.Lime_Range4Pcnt
                    Me.m_localRecommendationSoilMate.Lime_Range5Pcnt = rsm.Lime_Range5Pcnt
                    Me.m_localRecommendationSoilMate.Lime_Range1NV = rsm.Lime_Range1NV
                    Me.m_localRecommendationSoilMate.Lime_Range2NV = rsm.Lime_Range2NV
                    Me.m_localRecommendationSoilMate.Lime_Range3NV = rsm.Lime_Range3NV
                    Me.m_localRecommendationSoilMate.Lime_Range4NV = rsm.Lime_Range4NV
                    Me.m_localRecommendationSoilMate.Lime_Range5NV = rsm.Lime_Range5NV
                    Me.m_localRecommendationSoilMate.LimeProductCost = rsm.LimeProductCost
                    Me.m_localRecommendationSoilMate.LimeDeliveryCost = rsm.LimeDeliveryCost
                    Me.m_localRecommendationSoilMate.LimeSpreadCost = rsm.LimeSpreadCost
                    Me.m_localRecommendationSoilMate.Lime_ProductName2 = rsm.Lime_ProductName2
                    Me.m_localRecommendationSoilMate.Lime_Range1Pcnt2 = rsm.Lime_Range1Pcnt2
                    Me.m_localRecommendationSoilMate.Lime_Range2Pcnt2 = rsm.Lime_Range2Pcnt2
                    Me.m_localRecommendationSoilMate.Lime_Range3Pcnt2 = rsm.Lime_Range3Pcnt2
                    Me.m_localRecommendationSoilMate.Lime_Range4Pcnt2 = rsm.Lime_Range4Pcnt2
                    Me.m_localRecommendationSoilMate.Lime_Range5Pcnt2 = rsm.Lime_Range5Pcnt2
                    Me.m_localRecommendationSoilMate.Lime_Range1NV2 = rsm.Lime_Range1NV2
                    Me.m_localRecommendationSoilMate.Lime_Range2NV2 = rsm.Lime_Range2NV2
                    Me.m_localRecommendationSoilMate.Lime_Range3NV2 = rsm.Lime_Range3NV2
                    Me.m_localRecommendationSoilMate.Lime_Range4NV2 = rsm.Lime_Range4NV2
                    Me.m_localRecommendationSoilMate.Lime_Range5NV2 = rsm.Lime_Range5NV2
                    Me.m_localRecommendationSoilMate.LimeProductCost2 = rsm.LimeProductCost2
                    Me.m_localRecommendationSoilMate.LimeDeliveryCost2 = rsm.LimeDeliveryCost2
                    Me.m_localRecommendationSoilMate.LimeSpreadCost2 = rsm.LimeSpreadCost2
                    ' From here the district, sugar and NonTestedNitricK columns go through the
                    ' DataUtil conversion helpers, unlike the direct copies above and below.
                    Me.m_localRecommendationSoilMate.Sugar_DistrictID = Data.DataUtil.convNullableInteger(rsm.DistrictID)
                    Me.m_localRecommendationSoilMate.Sugar_DefaultYieldPotential = Data.DataUtil.convNullableDecimal(rsm.DistrictYieldPotential)
                    Me.m_localRecommendationSoilMate.Sugar_AverageBlockYield = Data.DataUtil.convNullableDecimal(rsm.AvgBlockYield)
                    Me.m_localRecommendationSoilMate.Sugar_AdjustedYieldPotential = Data.DataUtil.convNullableDecimal(rsm.AdjustedYieldPotential)
                    Me.m_localRecommendationSoilMate.NonTestedNitricK = Data.DataUtil.convNullableDecimal(rsm.NonTestedNitricK)
                    Me.m_localRecommendationSoilMate.Sugar_CropClassID = Data.DataUtil.convNullableInteger(rsm.Sugar_CropClassID)
                    Me.m_localRecommendationSoilMate.Sugar_PlantTypeID = Data.DataUtil.convNullableInteger(rsm.Sugar_PlantTypeID)
                    Me.m_localRecommendationSoilMate.Sugar_LegumeCropID = Data.DataUtil.convNullableInteger(rsm.Sugar_LegumeCropID)
                    Me.m_localRecommendationSoilMate.Sugar_Harvested = Data.DataUtil.convToNullableBoolean(rsm.LegumeCropHarvested)
                    Me.m_localRecommendationSoilMate.Sugar_DryMass_RateID = Data.DataUtil.convNullableInteger(rsm.Sugar_DryMass_RateID)
                    Me.m_localRecommendationSoilMate.Sugar_Irrigation = Data.DataUtil.convToNullableBoolean(rsm.Irrigation)
                    Me.m_localRecommendationSoilMate.Sugar_IrrigationVolume = Data.DataUtil.convNullableDecimal(rsm.IrrigationVolume)
                    Me.m_localRecommendationSoilMate.Sugar_NConcentration = Data.DataUtil.convNullableDecimal(rsm.N_Concentration)
                    Me.m_localRecommendationSoilMate.Sugar_NEstimate = Data.DataUtil.convNullableDecimal(rsm.N_Estimate)
                    Me.m_localRecommendationSoilMate.Sugar_SConcentration = Data.DataUtil.convNullableDecimal(rsm.S_Concentration)
                    Me.m_localRecommendationSoilMate.Sugar_SEstimate = Data.DataUtil.convNullableDecimal(rsm.S_Estimate)
                    Me.m_localRecommendationSoilMate.Sugar_KConcentration = Data.DataUtil.convNullableDecimal(rsm.K_Concentration)
                    Me.m_localRecommendationSoilMate.Sugar_KEstimate = Data.DataUtil.convNullableDecimal(rsm.K_Estimate)
                    Me.m_localRecommendationSoilMate.Sugar_MillByProductID = Data.DataUtil.convNullableInteger(rsm.Sugar_MillByProductID)
                    Me.m_localRecommendationSoilMate.Sugar_MillByProductRate = Data.DataUtil.convNullableDecimal(rsm.Sugar_MillByProduct_AppRate)
                    Me.m_localRecommendationSoilMate.TargetYieldLow = rsm.TargetYieldLow
                    Me.m_localRecommendationSoilMate.TargetYieldHigh = rsm.TargetYieldHigh
                    Me.m_localRecommendationSoilMate.TargetProteinLow = rsm.TargetProteinLow
                    Me.m_localRecommendationSoilMate.TargetProteinHigh = rsm.TargetProteinHigh
                    Me.m_localRecommendationSoilMate.OverrideNTransferEfficiencyLow = rsm.OverrideNTransferEfficiencyLow
                    Me.m_localRecommendationSoilMate.OverrideNTransferEfficiencyHigh = rsm.OverrideNTransferEfficiencyHigh
                    Me.m_localRecommendationSoilMate.InCropN = rsm.InCropN
                    Me.m_localRecommendationSoilMate.HarvestIndexAvg = rsm.HarvestIndexAvg
                    Me.m_localRecommendationSoilMate.ZaddocksDays = rsm.ZaddocksDays
                    Me.m_localRecommendationSoilMate.DepthWeighting = rsm.DepthWeighting
                    Me.m_localRecommendationSoilMate.Cotton_PreviousCrop_FactorID = rsm.Cotton_PreviousCrop_FactorID
                    Me.m_localRecommendationSoilMate.Cotton_ProductionTypeID = rsm.Cotton_ProductionTypeID
                    Me.m_localRecommendationSoilMate.Cotton_SoilStructure_FactorID = rsm.Cotton_SoilStructure_FactorID
                    Me.m_localRecommendationSoilMate.Cotton_SoilType_FactorID = rsm.Cotton_SoilType_FactorID
                    Me.m_localRecommendationSoilMate.Cotton_GreenManure_FactorID = rsm.Cotton_GreenManure_FactorID
                    Me.m_localRecommendationSoilMate.Cotton_BuildUp_Period_P = rsm.Cotton_BuildUp_Period_P
                    Me.m_localRecommendationSoilMate.Cotton_BuildUp_Period_K = rsm.Cotton_BuildUp_Period_K
                    Me.m_localRecommendationSoilMate.ClimateID = rsm.ClimateID
                    Me.m_localRecommendationSoilMate.SodiumBaseSatPct = rsm.SodiumBaseSatPct
                    Me.m_localRecommendationSoilMate.ExchHPct = rsm.ExchHPct
                    Me.m_localRecommendationSoilMate.GenericParamD01 = rsm.GenericParamD01
                    Me.m_localRecommendationSoilMate.GenericParamD02 = rsm.GenericParamD02
                    Me.m_localRecommendationSoilMate.GenericParamD03 = rsm.GenericParamD03
                    Me.m_localRecommendationSoilMate.GenericParamD04 = rsm.GenericParamD04
                    Me.m_localRecommendationSoilMate.GenericParamD05 = rsm.GenericParamD05
                    Me.m_localRecommendationSoilMate.GenericParamI01 = rsm.GenericParamI01
                    Me.m_localRecommendationSoilMate.GenericParamI02 = rsm.GenericParamI02
                    Me.m_localRecommendationSoilMate.GenericParamI03 = rsm.GenericParamI03
                    Me.m_localRecommendationSoilMate.RunNModel = rsm.RunNModel
                    Me.m_localRecommendationSoilMate.AboveGroundDM = rsm.AboveGroundDM
                    Me.m_localRecommendationSoilMate.AboveGroundDMLow = rsm.AboveGroundDMLow
                    Me.m_localRecommendationSoilMate.AboveGroundDMHigh = rsm.AboveGroundDMHigh
                    Me.m_localRecommendationSoilMate.targetOilLow = rsm.TargetOilLow
                    Me.m_localRecommendationSoilMate.targetOil = rsm.TargetOil
                    Me.m_localRecommendationSoilMate.targetOilHigh = rsm.TargetOilHigh

                    ' Runs after LocationID was copied from the row, so when a soil is linked, its
                    ' location (read through the LocationSoil association on the open data
                    ' context) replaces the row's own LocationID.
                    If Me.m_localRecommendationSoilMate.LocationSoilID.HasValue Then
                        Me.m_localRecommendationSoilMate.LocationID = rsm.LocationSoil.LocationID
                    End If
                Else
                    ' get any associated
                    blnAssocFound = False
                    ' Searches the associated entries one by one for the same LabTestPreloggedID.
                    ' The first row is never added to this collection here, so a later row sharing
                    ' the first row's LabTestPreloggedID is still added.
                    For Each qryRSMA In m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection
                        If qryRSMA.LabTestPreloggedID = rsm.LabTestPreloggedID Then
                            blnAssocFound = True
                            Exit For
                        End If
                    Next qryRSMA

                    ' Example: rows in Sequence order with LabTestPreloggedID 5, 7, 7, 9 give a
                    ' main record for 5 and associated entries for 7 and 9; the second 7 is
                    ' skipped.
                    If Not blnAssocFound Then

                        ' Only the keys and the depth, bulk density and weighting values are
                        ' copied. All other fields of the associated entry keep whatever defaults
                        ' the class gives them.
                        qryRSMA = New localRecommendationSoilMateAssociated
                        qryRSMA.RecommendationSoilMateID = rsm.RecommendationSoilMateID
                        qryRSMA.LabTestPreloggedID = rsm.LabTestPreloggedID
                        ' leave all custom test stuff null for the moment - when overridden will set
                        qryRSMA.SampleDepthFrom = rsm.SampleDepthFrom
                        qryRSMA.SampleDepthTo = rsm.SampleDepthTo
                        qryRSMA.BulkDensity = rsm.BulkDensity
                        qryRSMA.DepthWeighting = rsm.DepthWeighting
                        Me.m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection.Add(qryRSMA)

                    End If

                End If
            Next rsm
        End If

        ' recommendation evaluations
        dt = m_dataUtil.getData("RecommendationEvaluation", _
                                "RecommendationID", _
                                Recommendation.ID, _
                                "Sequence", _
                                Data.SortSequences.Ascending)
        ' Only Nothing is treated as failure, with the reason taken from m_dataUtil.lastError; a
        ' table with no rows just skips the loop.
        If dt Is Nothing Then
            Me.m_lastError = "Error loading Recommendation Evaluation details - " & m_dataUtil.lastError
            blnOK = False
            GoTo lbl_return
        End If

        For Each rowDE In dt.Rows

            ' got one! mm, it's a lot like me!
            Dim qryRecEval As New localRecommendationEvaluation
            ' Added before its fields are filled, so if a later read for this row fails, a partly
            ' loaded evaluation remains in the collection.
            Me.localRecommendationEvaluationCollection.Add(qryRecEval)
            qryRecEval.RecommendationEvaluationID = rowDE("RecommendationEvaluationID")
            Dim intEvalID As Integer?
            ' Reset for each row so the model-20 flag from one evaluation does not carry into the
            ' next.
            blnAssocFound = False ' re-use this to track whether NB processing is needed
            intEvalID = Nothing

            ' Any exception in the model lookup sets m_lastError and returns False for the whole
            ' load, so the row is never classified without knowing its models.
            Try
                ' A null EvaluationID leaves intEvalID as Nothing, which skips the model lookup
                ' and leaves the flag False.
                If rowDE("EvaluationID") IsNot DBNull.Value Then
                    intEvalID = rowDE("EvaluationID")
                End If
                If intEvalID IsNot Nothing Then
                    ' Collects every model ID linked to this evaluation through the data context;
                    ' only whether 20 is among them is used.
                    Dim intListID As List(Of Integer) = (From x In objSoilMateLinqConnection.EvaluationEvalModels
                                                         Where x.Evaluation.EvaluationID = intEvalID
                                                         Select x.EvalModelID).ToList
                    ' An evaluation with no linked models gives an empty list, so it is handled
                    ' like one without model 20.
                    If intListID.Contains(20) Then
                        blnAssocFound = True
                    End If
                End If
            Catch ex As Exception
                ' Failing here aborts the load after this evaluation has already been added to the
                ' collection.
                Me.m_lastError = "Error loading EvaluationEvalModel details - " & ex.ToString
                blnOK = False
                GoTo lbl_return
            End Try
            ' assume that either paddocksectionid will be null or we can live with no value for dummyid
            If IsDBNull(rowDE("PaddockSectionID")) Or blnAssocFound Then
                ' goesinanotherblockid to be 'true' for other non-tested 
                qryRecEval.otherNonTested = False
                ' LabTestID is read only on this branch; other-non-tested rows get no LabTestID
                ' from this method.
                qryRecEval.LabTestID = rowDE("LabTestID")
                If rowDE("Evaluationid") IsNot DBNull.Value Then
                    qryRecEval.EvaluationID = rowDE("EvaluationID")
                End If
                ' Both conditions are needed because this branch is also entered for rows whose
                ' PaddockSectionID is null.
                If blnAssocFound And (Not IsDBNull(rowDE("PaddockSectionID"))) Then
                    qryRecEval.PaddockSectionID = rowDE("PaddockSectionID")
                    qryRecEval.Extra.targetYield = Data.DataUtil.convDouble(rowDE("TargetYield"), 0)
                End If
            Else
                ' Other-non-tested rows carry a paddock section but no LabTestID or EvaluationID
                ' from this method.
                qryRecEval.otherNonTested = True
                qryRecEval.PaddockSectionID = rowDE("PaddockSectionID")
                qryRecEval.Extra.targetYield = Data.DataUtil.convDouble(rowDE("TargetYield"), 0)
            End If

            ' Runs for every row after both branches and assigns the raw column value, so it
            ' replaces the converted target yield set in either branch above.
            qryRecEval.Extra.targetYield = rowDE("TargetYield")
            qryRecEval.Extra.cropID = rowDE("CropID")
            ' Concatenating with an empty string turns a DBNull column into an empty string, so
            ' these two text fields never receive DBNull.
            qryRecEval.Extra.cropOther = rowDE("CropOther") & ""
            qryRecEval.Extra.cropVariety = rowDE("CropVariety") & ""
            ' pHDesired starts at 0 for each evaluation; nothing else in this method sets it.
            qryRecEval.Extra.pHDesired = 0
            Try
                Dim qryRecEval_RyegrassNSLink As Global.System.Collections.Generic.List(Of Global.SoilMate.Linq.RecommendationEvaluationRyegrassNSLink)
                Dim RecEval_RyegrassNSLink As Linq.RecommendationEvaluationRyegrassNSLink

                ' Ordered by Month, so the link collection is filled in month order.
                qryRecEval_RyegrassNSLink = (From RecommendationEvaluationRyegrassNSLink In objSoilMateLinqConnection.RecommendationEvaluationRyegrassNSLinks
                                             Where RecommendationEvaluationRyegrassNSLink.RecommendationEvaluationID = qryRecEval.RecommendationEvaluationID
                                             Order By RecommendationEvaluationRyegrassNSLink.Month
                                             Select RecommendationEvaluationRyegrassNSLink
                                             ).ToList

                For Each RecEval_RyegrassNSLink In qryRecEval_RyegrassNSLink

                    ' Each database link is copied into a new local object; the LINQ entity itself
                    ' is not kept.
                    qryRecEval.Extra.localRecommendationEvaluationRyegrassNSLinkCollection.Add(New localRecommendationEvaluationRyegrassNSLink With _
                            {
                                .RecommendationEvaluationRyegrassNSLinkID = RecEval_RyegrassNSLink.RecommendationEvaluationRyegrassNSLinkID,
                                .Month = RecEval_RyegrassNSLink.Month,
                                .PastureUtilisaton = RecEval_RyegrassNSLink.PastureUtilisaton,
                                .RequiredBiomass = RecEval_RyegrassNSLink.RequiredBiomass,
                                .GreenFeed = RecEval_RyegrassNSLink.GreenFeed
                            })

                Next RecEval_RyegrassNSLink

            Catch ex As Exception

                ' Failing here also leaves the evaluation, already added, in the collection
                ' without its analytes.
                Me.m_lastError = "Error loading RecommendationEvaluationRyegrassNSLink details - " & ex.ToString
                blnOK = False
                GoTo lbl_return

            End Try

            ' load raltevia components
            If qryRecEval.Extra.localRecommendationEvaluation.Evaluation IsNot Nothing Then
                ' Only entered when the evaluation object exists; models are read by position from
                ' 1 to EvalModelCount.
                For x2 = 1 To qryRecEval.Extra.localRecommendationEvaluation.Evaluation.EvalModelCount
                    Dim evalModel As EvalModels = qryRecEval.Extra.localRecommendationEvaluation.Evaluation(x2)
                    ' loadRecommendationRALTEVIA runs once for each matching model. An evaluation
                    ' holding two of these three models is loaded twice, once per model.
                    If evalModel = EvalModels.RALTEVIA_BNSModel_V1 Or evalModel = EvalModels.RALTEVIA_BNSModel_V2 Or evalModel = EvalModels.RALTEVIA_Lime Then
                        ' Receives the same Extra object that holds this evaluation's ryegrass
                        ' links and, next, its analytes, together with the matching model.
                        loadRecommendationRALTEVIA(qryRecEval.Extra, evalModel)
                    End If
                Next
            End If

            ' get analyte evaluation info
            dt = m_dataUtil.getData("RecommendationEvaluationAnalyte", _
                                    "RecommendationEvaluationID", _
                                    qryRecEval.RecommendationEvaluationID)
            ' Analytes are read per evaluation by RecommendationEvaluationID, one query for each
            ' evaluation row.
            If dt Is Nothing Then
                Me.m_lastError = "Error loading Recommendation Evaluation Analyte details - " & m_dataUtil.lastError
                blnOK = False
                GoTo lbl_return
            End If

            For Each rowDR As DataRow In dt.Rows

                ' This Add takes no argument and returns the entry it created, which the With
                ' block then fills.
                qryRecFert = qryRecEval.Extra.localRecommendationEvaluationAnalyteCollection.Add

                With qryRecFert
                    ' Every column is assigned directly with no DBNull checks, so each value goes
                    ' to its property exactly as the row holds it.
                    .recommendationEvaluationAnalyteID = rowDR("RecommendationEvaluationAnalyteID")
                    .analyteID = rowDR("AnalyteID")
                    .analyteSource = rowDR("AnalyteSourceID")
                    .evalModelIOMode = rowDR("EvalModelIOModeID")
                    .analyteResult = rowDR("AnalyteResult")
                    .actualAnalyteStatus = rowDR("ActualAnalyteStatus")
                    .actualApplyAmount = rowDR("ActualApplyAmount")
                    .actualComment = rowDR("ActualComment")
                    .adjustedAnalyteStatus = rowDR("AdjustedAnalyteStatus")
                    .adjustedApplyAmount = rowDR("AdjustedApplyAmount")

                    ' The columns with suffixes 2 to 5 mirror the unsuffixed status, amount and
                    ' comment columns and are copied the same way.
                    .adjustedApplyAmount2 = rowDR("AdjustedApplyAmount2")
                    .adjustedApplyAmount3 = rowDR("AdjustedApplyAmount3")
                    .actualAnalyteStatus2 = rowDR("ActualAnalyteStatus2")
                    .actualAnalyteStatus3 = rowDR("ActualAnalyteStatus3")
                    .actualApplyAmount2 = rowDR("ActualApplyAmount2")
                    .actualApplyAmount3 = rowDR("ActualApplyAmount3")
                    .actualComment2 = rowDR("ActualComment2")
                    .actualComment3 = rowDR("ActualComment3")
                    .adjustedAnalyteStatus2 = rowDR("AdjustedAnalyteStatus2")
                    .adjustedAnalyteStatus3 = rowDR("AdjustedAnalyteStatus3")
                    .adjustedComment2 = rowDR("AdjustedComment2")
                    .adjustedComment3 = rowDR("AdjustedComment3")

                    .adjustedApplyAmount4 = rowDR("AdjustedApplyAmount4")
                    .adjustedApplyAmount5 = rowDR("AdjustedApplyAmount5")
                    .actualAnalyteStatus4 = rowDR("ActualAnalyteStatus4")
                    .actualAnalyteStatus5 = rowDR("ActualAnalyteStatus5")
                    .actualApplyAmount4 = rowDR("ActualApplyAmount4")
                    .actualApplyAmount5 = rowDR("ActualApplyAmount5")
                    .actualComment4 = rowDR("ActualComment4")
                    .actualComment5 = rowDR("ActualComment5")
                    .adjustedAnalyteStatus4 = rowDR("AdjustedAnalyteStatus4")
                    .adjustedAnalyteStatus5 = rowDR("AdjustedAnalyteStatus5")
                    .adjustedComment4 = rowDR("AdjustedComment4")
                    .adjustedComment5 = rowDR("AdjustedComment5")

                    .adjustedComment = rowDR("AdjustedComment")

                End With

            Next

        Next rowDE

        ' recommendation blend
        dt = m_dataUtil.getData("RecommendationBlend", _
                                "RecommendationID", _
                                Recommendation.ID, _
                                "Sequence", _
                                Data.SortSequences.Ascending)
        ' Blends are read only after every evaluation has loaded; any evaluation failure returns
        ' before reaching this point.
        If dt Is Nothing Then
            Me.m_lastError = "Error loading Recommendation Blend details - " & m_dataUtil.lastError
            blnOK = False
            GoTo lbl_return
        End If

        For Each drF In dt.Rows

            ' got one! mm, it's a lot like me!
            Dim qryRecBle As New localRecommendationBlend
            ' Added before its fields are filled, like evaluations, so a failed rate read leaves
            ' this blend in the collection.
            Me.localRecommendationBlendCollection.Add(qryRecBle)
            With qryRecBle

                .RecommendationBlendID = drF("RecommendationBlendID")
                Dim objFPDBlendId As Object = drF("FPDBlendID")
                Dim objOtherBlendID As Object = drF("OtherBlendID")
                ' Both IDs start as DBNull and the selection as None, so a row with neither ID
                ' ends with no blend chosen.
                .FPDBlendID = DBNull.Value
                .OtherBlendID = DBNull.Value
                .BlendSelection = BlendSelections.None
                ' FPDBlendID wins when both are present: a row with FPDBlendID 3 and OtherBlendID
                ' 8 keeps only 3, selects FPDBlend, and leaves OtherBlendID as DBNull.
                If Not IsDBNull(objFPDBlendId) Then
                    .FPDBlendID = objFPDBlendId
                    .BlendSelection = BlendSelections.FPDBlend
                ElseIf Not IsDBNull(objOtherBlendID) Then
                    .OtherBlendID = objOtherBlendID
                    .BlendSelection = BlendSelections.OtherBlend
                End If
                .ApplicationCommentID = drF("ApplicationCommentID")
                .TimingCommentID = drF("TimingCommentID")

                .FPDApplicationTypeID = drF("FPDApplicationTypeID")
                ' A missing Sugar_CropCycleID defaults to crop cycle 1.
                If (IsDBNull(drF("Sugar_CropCycleID"))) Then
                    .CropCycleID = 1
                Else
                    .CropCycleID = drF("Sugar_CropCycleID")
                End If

            End With

            ' fertiliser blend rate info
            Dim dtIRBR As DataTable = m_dataUtil.getData("RecommendationBlendRate", _
                                                         "RecommendationBlendID", _
                                                         qryRecBle.RecommendationBlendID)
            ' Rates are read per blend by RecommendationBlendID, one query for each blend row.
            If dtIRBR Is Nothing Then
                Me.m_lastError = "Error loading Recommendation Blend Rate details - " & m_dataUtil.lastError
                blnOK = False
                GoTo lbl_return
            End If

            For Each drBR As DataRow In dtIRBR.Rows
                Dim tQRBR As New localRecommendationBlendRate
                qryRecBle.localRecommendationBlendRateCollection.Add(tQRBR)
                With tQRBR
                    .RecommendationBlendRateID = drBR("RecommendationBlendRateID")
                    ' Each rate names its evaluation by RecommendationEvaluationID, the same key
                    ' stored on the evaluations loaded above.
                    .RecommendationEvaluationID = drBR("RecommendationEvaluationID")
                    .Rate = drBR("Rate")
                    .Selected = drBR("Selected")
                End With
            Next

        Next drF

        ' recommendation blend actual
        dt = m_dataUtil.getData("RecommendationBlendActual", _
                                "RecommendationID", _
                                Recommendation.ID, _
                                "Sequence", _
                                Data.SortSequences.Ascending)
        If dt Is Nothing Then
            Me.m_lastError = "Error loading Recommendation Blend Actual details - " & m_dataUtil.lastError
            blnOK = False
            GoTo lbl_return
        End If

        ' drF is reused. Actual blends follow the same FPD-before-other rule as planned blends,
        ' but no crop cycle is read for them here.
        For Each drF In dt.Rows

            ' got one! mm, it's a lot like me!
            Dim qryRecBleAct As New localRecommendationBlendActual
            ' Added before filling, so an actual-rate failure leaves this entry in the collection.
            Me.localRecommendationBlendActualCollection.Add(qryRecBleAct)
            With qryRecBleAct
                .RecommendationBlendActualID = drF("RecommendationBlendActualID")
                Dim objFPDBlendId As Object = drF("FPDBlendID")
                Dim objOtherBlendID As Object = drF("OtherBlendID")
                .FPDBlendID = DBNull.Value
                .OtherBlendID = DBNull.Value
                .BlendSelection = BlendSelections.None
                If Not IsDBNull(objFPDBlendId) Then
                    .FPDBlendID = objFPDBlendId
                    .BlendSelection = BlendSelections.FPDBlend
                ElseIf Not IsDBNull(objOtherBlendID) Then
                    .OtherBlendID = objOtherBlendID
                    .BlendSelection = BlendSelections.OtherBlend
                End If
                .ApplicationCommentID = drF("ApplicationCommentID")
                .TimingCommentID = drF("TimingCommentID")

                .FPDApplicationTypeID = drF("FPDApplicationTypeID")

            End With

            ' fertiliser blend rate info
            Dim dtIRBR As DataTable = m_dataUtil.getData("RecommendationBlendActualRate", _
                                                         "RecommendationBlendActualID", _
                                                         qryRecBleAct.RecommendationBlendActualID)
            ' Actual rates are keyed by RecommendationBlendActualID, not by the planned blend's
            ' ID.
            If dtIRBR Is Nothing Then
                Me.m_lastError = "Error loading Recommendation Blend Actual Rate details - " & m_dataUtil.lastError
                blnOK = False
                GoTo lbl_return
            End If

            For Each drBR As DataRow In dtIRBR.Rows
                Dim tQRBR As New localRecommendationBlendActualRate
                qryRecBleAct.localRecommendationBlendActualRateCollection.Add(tQRBR)
                With tQRBR
                    .RecommendationBlendActualRateID = drBR("RecommendationBlendActualRateID")
                    .RecommendationEvaluationID = drBR("RecommendationEvaluationID")
                    .Rate = drBR("Rate")
                    .Selected = drBR("Selected")
                End With
            Next

        Next drF

        ' Reached only when every stage above has succeeded.
        blnOK = True

' Single exit shared by the success path and by every failure path through GoTo.
lbl_return:

        Return blnOK

    End Function

End Class
End Namespace
