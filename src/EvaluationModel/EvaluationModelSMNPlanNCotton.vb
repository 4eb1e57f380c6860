' Computes cotton fertiliser recommendations for one evaluation scenario: a nitrogen rate built
' from target yield, soil mineral N, mineralisation and manure credits, plus phosphorus, potassium
' and sulfur rates from lab analytes. The constructor resolves the scenario's evaluation,
' recommendation and SoilMate records and flags whether the lab test is an associated test.
' calculateModel and getProperties both run doCalculate, which loads layer results into per-depth
' arrays and fills the N budget fields in a fixed order. For non-associated tests it then also
' runs the N rate chain and the P, K and S steps. Results stay in private fields read back through
' read-only properties, updateAnalyte and the getProperties list.
Imports SoilMate.Recommendation
Imports SoilMate.Dashboard
Imports SoilMate.Data
Imports SoilMate.Linq

Namespace EvaluationModel
    ''' <summary>
    ''' Every calculated value is held in a field and recomputed on each doCalculate, so the numeric
    ''' properties reflect only the most recent run and read as zero defaults before any run.
    ''' </summary>
    Public Class EvaluationModelSMNPlanNCotton
        Implements IEvaluationModel


        ''' <summary>
        ''' Coefficients of the ideal N uptake line used in doCalculate_NUptake as a + yield * b *
        ''' z, so each extra unit of target yield adds 0.0348 * 227 = 7.8996 before the climate and
        ''' crop factors are applied.
        ''' </summary>
        Private Const IdealNUptake_z As Double = 227
        Private Const IdealNUptake_b As Double = 0.0348
        Private Const IdealNUptake_a As Double = 61.8

        ''' <summary>
        ''' Compared against Cotton_ProductionTypeID; the dryland value selects the halved or lower
        ''' sulfur rates in doCalculate_S_Rate.
        ''' </summary>
        Private Const PRODUCTION_TYPE_IRRIGATED As Integer = 1
        Private Const PRODUCTION_TYPE_DRYLAND As Integer = 2

        ''' <summary>
        ''' Chain of records resolved once in the constructor: the scenario leads to the evaluation,
        ''' then the recommendation, then the SoilMate inputs that every calculation step reads.
        ''' </summary>
        Private m_localRecommendationEvaluationScenario As localRecommendationEvaluationScenario
        Private m_localRecommendation As localRecommendation
        Private m_localRecommendationSoilMate As localRecommendationSoilMate
        Private m_localRecommendationEvaluation As localRecommendationEvaluation
        Private m_NUptake As Double
        Private m_NRemoval As Double
        Private m_NDeficit As Double
        ''' <summary>
        ''' N budget terms: soil mineral N summed over layers, rotation credit, manure credit and
        ''' soil mineralisation credit; the rate steps subtract m_SMN + m_SMC and the final
        ''' recommendation subtracts m_MC.
        ''' </summary>
        Private m_SMN As Double
        Private m_RC As Double
        Private m_MC As Double
        Private m_SMC As Double
        Private m_tp As Double
        Private m_ty As Double
        ''' <summary>
        ''' Protein targets and the harvest index and fertiliser use efficiency values that
        ''' getCropLocation picks for them from the crop location table.
        ''' </summary>
        Private m_cropLocationOK As Boolean
        Private m_cropLocationID As Long
        Private m_GND As Double
        Private m_NHI As Double
        Private m_NFUE As Double
        Private m_NTE As Double
        Private m_NHILow As Double
        Private m_NFUELow As Double
        Private m_NHIHigh As Double
        Private m_NFUEHigh As Double
        ''' <summary>
        ''' Soil organic matter inputs set by doCalculate_SoilMineralisationCredit; the C:N ratio
        ''' and starting organic C are also reported through properties and getProperties.
        ''' </summary>
        Private m_soilCNRatio As Decimal
        Private m_annualNMineralisation As Decimal
        Private m_startingOrganicC As Decimal
        Private m_startingOrganicN As Decimal
        Private m_SON As Double
        Private m_ASNM As Double
        Private m_sumMineralisationIndex As Double
        Private m_labResultCount As Integer
        Private m_AnalyteResultOC As Double?

        ''' <summary>
        ''' Per-layer inputs indexed 0 to m_labResultCount: slot 0 is the primary sample and slots 1
        ''' onward are the associated deeper samples in collection order.
        ''' </summary>
        Private m_AnalyteResultNO3() As Double
        Private m_AnalyteResultNH4() As Double
        Private m_sampleDepthTo() As Decimal
        Private m_sampleDepthFrom() As Decimal
        Private m_bulkDensity() As Decimal
        Private m_CNR As Double

        Private m_dataUtil As New DataUtil()


        Private m_tpLow As Double
        Private m_tpHigh As Double
        Private m_tyLow As Double
        Private m_tyHigh As Double
        ''' <summary>
        ''' Per-layer multiplier applied to both NO3 and NH4 in doCalculate_SoilMineralN; a blank or
        ''' zero stored weighting is replaced by 1 so the layer keeps full weight.
        ''' </summary>
        Private m_depthWeighting() As Decimal
        Private m_NUptakeLow As Double
        Private m_NRemovalLow As Double
        Private m_NUptakeHigh As Double
        Private m_NRemovalHigh As Double
        Private m_NTELow As Double
        Private m_NTEHigh As Double
        Private m_CNRLow As Double
        Private m_CNRHigh As Double
        Private m_soilTypeFactor As Double
        Private m_soilTypeFactorMineralPct As Double

        Private m_monthFactor As Double
        Private m_soilStructureFactor As Double
        Private m_previousCropFactor As Double
        Private m_previousCropFactor1 As Double
        Private m_climateFactor As Double

        ''' <summary>
        ''' N rate chain in three variants (target, low and high yield): rateS is multiplied by
        ''' climate and soil type into rateReq, then by soil structure, then by (1 - previous crop
        ''' factor) before the pre/post split.
        ''' </summary>
        Private m_rateS As Double
        Private m_rateSLow As Double
        Private m_rateSHigh As Double
        Private m_rateReq As Double
        Private m_rateReqLow As Double
        Private m_rateReqHigh As Double

        Private m_rateReqStruct As Double
        Private m_rateReqLowStruct As Double
        Private m_rateReqHighStruct As Double

        Private m_rateReqPrevCrop As Double
        Private m_rateReqLowPrevCrop As Double
        Private m_rateReqHighPrevCrop As Double

        ''' <summary>
        ''' Default crop N removal per unit of yield; the same 13.5 is used when the
        ''' CotNRemovalFactor setting is blank.
        ''' </summary>
        Private Const CROP_REM_FACTOR As Double = 13.5
        Private Const POST_PLANTN_FACTOR As Double = 1.1
        ''' <summary>
        ''' Efficiency applied only to the post-sowing share in doCalculate_prePostToRates, so that
        ''' share counts at 80% of its required rate.
        ''' </summary>
        Private Const POST_NEFFIC As Double = 0.8


        Private m_preNRate As Double
        Private m_preNRateLow As Double
        Private m_preNRateHigh As Double

        Private m_postNRate As Double
        Private m_postNRateLow As Double
        Private m_postNRateHigh As Double

        ''' <summary>
        ''' Quadratic coefficients for critical Colwell P as a function of PBI: C + BX * PBI + AX2 *
        ''' PBI^2.
        ''' </summary>
        Private Const CRIT_COLWELL_C As Double = 7.0588
        Private Const CRIT_COLWELL_BX As Double = 0.1165
        Private Const CRIT_COLWELL_AX2 As Double = -0.00004

        Private m_CritColwell As Double
        Private m_P As Double
        Private m_PBI As Double

        ''' <summary>
        ''' Quadratic for P removal by target yield. P_AREA_FACTOR also scales the squared term of
        ''' critical Colwell in lower climate zones and is the multiplier on critical Colwell in the
        ''' P strategy threshold.
        ''' </summary>
        Private Const P_REMOVAL_FACTOR_C As Double = 0.294
        Private Const P_REMOVAL_FACTOR_BX As Double = 2.3721
        Private Const P_REMOVAL_FACTOR_AX2 As Double = -0.0033
        Private Const P_AREA_FACTOR As Double = 1.5

        Private m_P_Removal As Double
        Private m_P_RemovalLow As Double
        Private m_P_RemovalHigh As Double

        ''' <summary>
        ''' m_P_totalCap is the one-off capital P and m_P_annCap its yearly share; the total rates
        ''' add removal, and the strategy values are those rates after the soil-level threshold.
        ''' </summary>
        Private m_P_totalCap As Double
        Private m_P_annCap As Double
        Private m_P_totalRate As Double
        Private m_P_totalRateLow As Double
        Private m_P_totalRateHigh As Double
        Private m_P_Strategy As Double
        Private m_P_StrategyLow As Double
        Private m_P_StrategyHigh As Double

        Private m_CritK As Double
        Private Const SOIL_CAP_K_C As Double = 1.0068
        Private Const SOIL_CAP_K_BX As Double = 0.0083
        Private Const SOIL_CAP_K_CX2 As Double = 0.00008
        ''' <summary>
        ''' Critical exchangeable K as a line in CEC, 0.0276 + 0.0117 * CEC; the squared coefficient
        ''' is zero.
        ''' </summary>
        Private Const CRIT_K_C = 0.0276
        Private Const CRIT_K_BX = 0.0117
        Private Const CRIT_K_CX2 = 0.0
        Private m_K_totalCap As Double
        Private m_K_annCap As Double
        ''' <summary>
        ''' Quadratic for K removal by target yield.
        ''' </summary>
        Private Const K_REMOVAL_FACTOR_C As Double = -0.056
        Private Const K_REMOVAL_FACTOR_BX As Double = 3.6741
        Private Const K_REMOVAL_FACTOR_CX2 As Double = 0.0016

        Private m_K_Removal As Double
        Private m_K_RemovalLow As Double
        Private m_K_RemovalHigh As Double

        Private m_K_totalRate As Double
        Private m_K_totalRateLow As Double
        Private m_K_totalRateHigh As Double
        Private m_K_Strategy As Double
        Private m_K_StrategyLow As Double
        Private m_K_StrategyHigh As Double


        Private m_K As Double
        Private m_CEC As Double

        ''' <summary>
        ''' Sulfur per layer (m_S) and layer thickness in decimetres (m_S1); together they feed the
        ''' thickness-weighted mean in doCalculate_S_Rate.
        ''' </summary>
        Private m_S() As Double
        Private m_S1() As Double
        Private m_S_SurfaceTotal As Double
        Private m_S_WeightedMean As Double
        Private m_S_Rate As Double

        ''' <summary>
        ''' Mineral N per layer as computed by doCalculate_SoilMineralN and exposed through
        ''' MineralNDepth.
        ''' </summary>
        Private m_MineralN() As Decimal

        ''' <summary>
        ''' Sulfur rate curve 36 - 6 * mean: a weighted mean of 4 gives 12 kg/ha and a mean of 6
        ''' gives 0.
        ''' </summary>
        Private Const S_FACTOR_A As Double = 36.0
        Private Const S_FACTOR_BX As Double = -6.0
        Private Const S_FACTOR_CX2 As Double = 0.0

        ''' <summary>
        ''' Set in the constructor when the lab test has a parent prelogged test; it cuts
        ''' loadResults short, skips doCalculate1 and suppresses the validation warning.
        ''' </summary>
        Private bIsAssociated As Boolean = False

        ''' <summary>
        ''' Cleared by loadResults when the P, K or S lookup fails, and nothing sets them back to
        ''' True for this instance; they gate the matching calculation steps, the updateAnalyte
        ''' values and the strategy rows in getProperties.
        ''' </summary>
        Dim m_hasP As Boolean = True
        Dim m_hasK As Boolean = True
        Dim m_hasS As Boolean = True

        ''' <summary>
        ''' Keeps the validation message box to one appearance per instance, since calculateModel
        ''' and getProperties each reload results.
        ''' </summary>
        Dim m_warningShown As Boolean = False

        ''' <summary>
        ''' Walks the scenario to its evaluation, recommendation and SoilMate records, then looks up
        ''' the prelogged record for the evaluation's lab test. The test counts as associated when
        ''' that record has a ParentLabTestPreloggedID; no prelogged record leaves bIsAssociated
        ''' False.
        ''' </summary>
        Public Sub New(ByVal localRecommendationEvaluationScenario As localRecommendationEvaluationScenario)
            m_localRecommendationEvaluationScenario = localRecommendationEvaluationScenario

            m_localRecommendationEvaluation = m_localRecommendationEvaluationScenario.localRecommendationEvaluation
            m_localRecommendation = m_localRecommendationEvaluation.localRecommendation
            m_localRecommendationSoilMate = m_localRecommendation.localRecommendationSoilMate

            Dim dbContext As New SoilMate_LinqDataContext(g_connectionString)
            Dim lab = (From x In dbContext.LabTestPreloggeds Where x.LabTestID = m_localRecommendationEvaluation.LabTest.ID).FirstOrDefault
            If Not lab Is Nothing Then
                If lab.ParentLabTestPreloggedID.HasValue Then
                    bIsAssociated = True
                End If
            End If

            dbContext = Nothing

        End Sub

        ''' <summary>
        ''' Interface entry point; all the work happens in doCalculate.
        ''' </summary>
        Public Sub calculateModel() Implements IEvaluationModel.calculateModel
            doCalculate()
        End Sub


        ''' <summary>
        ''' Fills the per-layer arrays for one run. Slot 0 comes from the primary record and
        ''' associated tests stop there. Otherwise the P/PBI, K/CEC and S readings are read, and
        ''' each failed pair clears its flag and adds a warning line. Associated samples then fill
        ''' slots 1 onward, and each filled layer's depths and bulk density are checked. The
        ''' function always returns True.
        ''' </summary>
        Public Function loadResults() As Boolean Implements IEvaluationModel.loadResults

            ' Math.Min caps the associated layers at 10; ReDim takes an upper bound, so each array
            ' has m_labResultCount + 1 slots, up to 11 layers in all.
            m_labResultCount = Math.Min(m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection.Count, 10)
            ReDim m_AnalyteResultNO3(m_labResultCount)
            ReDim m_AnalyteResultNH4(m_labResultCount)
            ReDim m_sampleDepthTo(m_labResultCount)
            ReDim m_sampleDepthFrom(m_labResultCount)
            ReDim m_bulkDensity(m_labResultCount)

            ReDim m_S(m_labResultCount)
            ReDim m_S1(m_labResultCount)
            ReDim m_depthWeighting(m_labResultCount)
            ReDim m_MineralN(m_labResultCount)


            ' OC, NO3 and NH4 are read under the grain N model's codes, while P, K and S below use
            ' the cotton model's codes; a missing NO3 or NH4 becomes 0 through getNullableDouble.
            m_AnalyteResultOC = m_localRecommendationEvaluation.getAnalyteValue(EvalModels.SoilMate_NPlanNGrain, EvalModelParameters.OC_LAB, Nothing)

            m_AnalyteResultNO3(0) = DataUtil.getNullableDouble(m_localRecommendationEvaluation.getAnalyteValue(EvalModels.SoilMate_NPlanNGrain, EvalModelParameters.NO3_LAB, Nothing), 0)
            m_AnalyteResultNH4(0) = DataUtil.getNullableDouble(m_localRecommendationEvaluation.getAnalyteValue(EvalModels.SoilMate_NPlanNGrain, EvalModelParameters.NH4_LAB, Nothing), 0)

            m_sampleDepthTo(0) = DataUtil.getNullableDecimal(m_localRecommendationSoilMate.SampleDepthTo, 0)
            m_sampleDepthFrom(0) = DataUtil.getNullableDecimal(m_localRecommendationSoilMate.SampleDepthFrom, 0)
            m_bulkDensity(0) = DataUtil.getNullableDecimal(m_localRecommendationSoilMate.BulkDensity, 0)

            Dim txt As String = ""

            ' An associated test only needs the top layer's N inputs and weighting; returning here
            ' skips the P, K and S reads, the deeper layers and the validation warning.
            If bIsAssociated Then
                If DataUtil.getNullableDecimal(m_localRecommendationSoilMate.DepthWeighting, 0) = 0 Then
                    m_depthWeighting(0) = 1
                Else
                    m_depthWeighting(0) = DataUtil.getNullableDecimal(m_localRecommendationSoilMate.DepthWeighting, 0)
                End If
                Return True
            End If

            Try
                ' Calling .Value on an empty nullable result throws, and the Catch turns that into
                ' a cleared flag and a warning line instead of a failed load.
                m_PBI = m_localRecommendationEvaluation.getAnalyteValue(EvalModels.SoilMate_NPlanNCotton, EvalModelParameters.PBI_LAB, Nothing).Value
                m_P = m_localRecommendationEvaluation.getAnalyteValue(EvalModels.SoilMate_NPlanNCotton, EvalModelParameters.P_LAB, Nothing).Value
            Catch ex As Exception
                m_hasP = False
                txt = txt & "Could not find P and/or PBI reading.  No P recommendation will be provided." & vbCrLf & vbCrLf
            End Try

            Try
                m_K = m_localRecommendationEvaluation.getAnalyteValue(EvalModels.SoilMate_NPlanNCotton, EvalModelParameters.ExK_LAB, Nothing).Value
                m_CEC = m_localRecommendationEvaluation.getAnalyteValue(EvalModels.SoilMate_NPlanNCotton, EvalModelParameters.ECEC_LAB, Nothing).Value
            Catch ex As Exception
                m_hasK = False
                txt = txt & "Could not find K and/or CEC reading.  No K recommendation will be provided." & vbCrLf & vbCrLf
            End Try

            Try
                m_S(0) = m_localRecommendationEvaluation.getAnalyteValue(EvalModels.SoilMate_NPlanNCotton, EvalModelParameters.S_LAB, Nothing).Value
            Catch ex As Exception
                txt = txt & "Could not find S reading.  No S recommendation will be provided." & vbCrLf & vbCrLf
                m_hasS = False
            End Try

            ' A zero or blank weighting becomes 1 so the top layer keeps full weight in the
            ' mineral N sum.
            If DataUtil.getNullableDecimal(m_localRecommendationSoilMate.DepthWeighting, 0) = 0 Or DataUtil.getNullableDecimal(m_localRecommendationSoilMate.DepthWeighting, 0) = 0 Then
                m_depthWeighting(0) = 1
            Else
                m_depthWeighting(0) = DataUtil.getNullableDecimal(m_localRecommendationSoilMate.DepthWeighting, 0)
            End If

            Dim i As Integer = 1

            ' Associated samples fill slots 1, 2 and so on in collection order; the Exit For stops
            ' once slot m_labResultCount is written, matching the 10-layer cap.
            For Each localAssociatedRecommendation As localRecommendationSoilMateAssociated In m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection
                m_AnalyteResultNO3(i) = DataUtil.getNullableDouble(localAssociatedRecommendation.getAnalyteValue(EvalModels.SoilMate_NPlanNGrain, EvalModelParameters.NO3_LAB), 0)
                m_AnalyteResultNH4(i) = DataUtil.getNullableDouble(localAssociatedRecommendation.getAnalyteValue(EvalModels.SoilMate_NPlanNGrain, EvalModelParameters.NH4_LAB), 0)
                m_sampleDepthTo(i) = DataUtil.getNullableDecimal(localAssociatedRecommendation.SampleDepthTo, 0)
                m_sampleDepthFrom(i) = DataUtil.getNullableDecimal(localAssociatedRecommendation.SampleDepthFrom, 0)
                m_bulkDensity(i) = DataUtil.getNullableDecimal(localAssociatedRecommendation.BulkDensity, 0)

                If DataUtil.getNullableDecimal(localAssociatedRecommendation.DepthWeighting, 0) = 0 Or DataUtil.getNullableDecimal(localAssociatedRecommendation.DepthWeighting, 0) = 0 Then
                    m_depthWeighting(i) = 1
                Else
                    m_depthWeighting(i) = DataUtil.getNullableDecimal(localAssociatedRecommendation.DepthWeighting, 0)
                End If

                Try
                    ' A failed S lookup in a deeper layer leaves that slot at 0, which later makes
                    ' calcWeightedMean reject the weighted method.
                    m_S(i) = DataUtil.getNullableDouble(localAssociatedRecommendation.getAnalyteValue(EvalModels.SoilMate_NPlanNCotton, EvalModelParameters.S_LAB), 0)
                Catch ex As Exception

                End Try


                i = i + 1

                If i > m_labResultCount Then
                    Exit For

                End If

            Next


            ' Checks each filled layer (0 to i - 1); every broken rule adds one line to the
            ' warning text, so a 30-20 cm layer adds the From-greater-than-To line.
            For j As Integer = 0 To i - 1

                If m_sampleDepthFrom(j) < 0 Then
                    txt = txt & "Sample Depth From less than zero" & vbCrLf
                End If

                If m_sampleDepthTo(j) <= 0 Then
                    txt = txt & "Sample Depth To less than zero" & vbCrLf
                End If

                If m_sampleDepthFrom(j) >= m_sampleDepthTo(j) Then
                    txt = txt & "Sample Depth From greater than Sample Depth To" & vbCrLf
                End If

                If m_bulkDensity(j) <= 0 Then
                    txt = txt & "Bulk Density less than zero" & vbCrLf
                End If

            Next

            ' The message box shows at most once per instance and never for associated tests; its
            ' text also carries the missing P, K or S notes.
            If txt <> "" Then
                If Not m_warningShown And Not bIsAssociated Then
                    MessageBox.Show("Warning: " & vbCrLf & txt, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    m_warningShown = True
                End If
            End If

            ' Any slots past the last filled layer get zero NO3 and NH4 so they add nothing to the
            ' mineral N sum.
            Do While i <= m_labResultCount
                m_AnalyteResultNO3(i) = 0
                m_AnalyteResultNH4(i) = 0
                i = i + 1
            Loop


            Return True
        End Function

        Public Function objectEvalModel() As Object Implements IEvaluationModel.objectEvalModel
            Return Nothing
        End Function

        ''' <summary>
        ''' Writes results back to the scenario. NO3 is written only when the N model runs and the
        ''' top layer had a nonzero NO3. The crop N recommendation is rounded and floored at 0. P, K
        ''' and S strategies are written the same way when their inputs were found; otherwise the
        ''' result parameter is passed with no value. All values come from the fields of the last
        ''' doCalculate.
        ''' </summary>
        Public Sub updateAnalyte(ByVal analyteUpdateMode As Recommendation.AnalyteUpdateModes) Implements IEvaluationModel.updateAnalyte

            If m_localRecommendationSoilMate.RunNModel And m_AnalyteResultNO3(0) <> 0 Then
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, EvalModels.SoilMate_NPlanNGrain, EvalModelParameters.NO3_LAB, , )
            End If

            ' Math.Round then Math.Max: an m_CNR of -12.4 is written as 0 and 175.6 as 176.
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, EvalModels.SoilMate_NPlanNGrain, EvalModelParameters.N_RESULT, , Math.Max(0, Math.Round(m_CNR)))

            If m_hasP Then
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, EvalModels.SoilMate_NPlanNCotton, EvalModelParameters.P_RESULT, , Math.Max(0, Math.Round(m_P_Strategy)))
            Else
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, EvalModels.SoilMate_NPlanNCotton, EvalModelParameters.P_RESULT, , )
            End If

            If m_hasK Then
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, EvalModels.SoilMate_NPlanNCotton, EvalModelParameters.K_RESULT, , Math.Max(0, Math.Round(m_K_Strategy)))
            Else
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, EvalModels.SoilMate_NPlanNCotton, EvalModelParameters.K_RESULT, , )
            End If

            If m_hasS Then
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, EvalModels.SoilMate_NPlanNCotton, EvalModelParameters.S_RESULT, , Math.Max(0, Math.Round(m_S_Rate)))
            Else
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, EvalModels.SoilMate_NPlanNCotton, EvalModelParameters.S_RESULT, , )
            End If

        End Sub

        ''' <summary>
        ''' Looks up the factor row whose ID equals the month of the recommendation's SampleDate,
        ''' stores it in m_monthFactor and returns it. No matching row gives 0, which zeroes the
        ''' soil mineralisation credit; SampleDate.Value throws when the date is blank.
        ''' </summary>
        Private Function getMonthFactor(ByVal myMonth As Integer) As Double

            Dim dbContext As New SoilMate_LinqDataContext(g_connectionString)

            Dim SampleMonth As Integer = 0

            SampleMonth = Month(m_localRecommendationSoilMate.SampleDate.Value)

            Dim monthFactor = (From x In dbContext.Ref_Cotton_Month_Factors Where x.Cotton_Month_FactorID = SampleMonth).FirstOrDefault

            If Not monthFactor Is Nothing Then
                m_monthFactor = monthFactor.Factor
            Else
                m_monthFactor = 0
            End If
            dbContext = Nothing
            Return m_monthFactor

        End Function

        ''' <summary>
        ''' Finds the previous-crop row for the recommendation's production type and previous-crop
        ''' ID. Its a and b values give the efficiency divisor a + TargetYield * b used by
        ''' doCalculate_rateS, and its Factor becomes the fraction removed in
        ''' doCalculate_rateReqd_PrevCrop. No row sets both to 0, so doCalculate_rateS leaves its
        ''' rate fields unchanged and the previous-crop multiplier becomes 1.
        ''' </summary>
        Private Sub getPreviousCropFactor()

            Dim dbContext As New SoilMate_LinqDataContext(g_connectionString)

            Dim PreviousCropFactor = (From x In dbContext.Ref_Cotton_PreviousCrop_Factors Where x.Cotton_ProductionTypeID = m_localRecommendationSoilMate.Cotton_ProductionTypeID And x.Cotton_PreviousCrop_FactorID = m_localRecommendationSoilMate.Cotton_PreviousCrop_FactorID).FirstOrDefault

            If Not PreviousCropFactor Is Nothing Then
                m_previousCropFactor = getCotNEff(m_localRecommendationSoilMate.TargetYield.Value, PreviousCropFactor.avalue.Value, PreviousCropFactor.bvalue.Value)
                m_previousCropFactor1 = CDbl(PreviousCropFactor.Factor)
            Else
                m_previousCropFactor = 0
                m_previousCropFactor1 = 0
            End If

            dbContext = Nothing

        End Sub

        ''' <summary>
        ''' Linear efficiency in yield: a = 0.3, yield 10 and b = 0.02 give 0.5.
        ''' </summary>
        Private Function getCotNEff(ByVal myYield As Double, ByVal myAValue As Double, ByVal myBValue As Double) As Double

            Dim myValue As Double = 0
            myValue = myAValue + myYield * myBValue

            Return myValue
        End Function

        ''' <summary>
        ''' Climate factor for the recommendation's ClimateID, 0 when absent; it scales the required
        ''' N rate and chooses the critical Colwell branch at 4 or more.
        ''' </summary>
        Private Sub getRegionClimateFactor()

            Dim dbContext As New SoilMate_LinqDataContext(g_connectionString)

            Dim regionFactor = (From x In dbContext.Ref_Climates Where x.ClimateID = m_localRecommendationSoilMate.ClimateID).FirstOrDefault

            If Not regionFactor Is Nothing Then
                m_climateFactor = regionFactor.Factor
            Else
                m_climateFactor = 0
            End If

            dbContext = Nothing

        End Sub

        ''' <summary>
        ''' Loads two values from one soil type row: Factor multiplies the required N rate and
        ''' MineralisationPct feeds the soil mineralisation credit; both become 0 when no row
        ''' matches.
        ''' </summary>
        Private Sub getSoilTypeFactor()

            Dim dbContext As New SoilMate_LinqDataContext(g_connectionString)

            Dim soilTypeFactor = (From x In dbContext.Ref_Cotton_SoilType_Factors Where x.Cotton_SoilType_FactorID = m_localRecommendationSoilMate.Cotton_SoilType_FactorID).FirstOrDefault

            If Not soilTypeFactor Is Nothing Then
                m_soilTypeFactor = soilTypeFactor.Factor


                m_soilTypeFactorMineralPct = soilTypeFactor.MineralisationPct
            Else
                m_soilTypeFactor = 0
                m_soilTypeFactorMineralPct = 0
            End If

            dbContext = Nothing

        End Sub

        ''' <summary>
        ''' Soil structure multiplier for the N rate chain; 0 when no row matches, which zeroes
        ''' every later N rate.
        ''' </summary>
        Private Sub getSoilStructureFactor()

            Dim dbContext As New SoilMate_LinqDataContext(g_connectionString)

            Dim soilStructureFactor = (From x In dbContext.Ref_Cotton_SoilStructure_Factors Where x.Cotton_SoilStructure_FactorID = m_localRecommendationSoilMate.Cotton_SoilStructure_FactorID).FirstOrDefault

            If Not soilStructureFactor Is Nothing Then
                m_soilStructureFactor = soilStructureFactor.Factor
            Else
                m_soilStructureFactor = 0
            End If

            dbContext = Nothing

        End Sub

        ''' <summary>
        ''' Runs the N rate chain, then P, K and S. The order matters: rateS loads the previous crop
        ''' factors, and rateReqd loads the climate and soil type factors that the structure and
        ''' critical Colwell steps read. prePostToRates needs the finished previous-crop rates. Each
        ''' nutrient block runs only when its analytes were found.
        ''' </summary>
        Private Sub doCalculate1()
            ' Steps 1) a/ Calculate Soil Test (Total) Mineral N; No calculations

            ' Calculate Rate (S)
            doCalculate_rateS()
            ' Calculate Rate Required (S)
            doCalculate_rateReqd()
            ' Calculate Adjustment Factor for Soil Structure
            doCalculate_rateReqd_Structure()
            ' Calculate Adjustment Factor for Previous Crop 
            doCalculate_rateReqd_PrevCrop()
            ' Pre, Post Recommended N rates and N Efficiencies to Rates
            doCalculate_prePostToRates()

            ' Critical Colwell, removal and capital feed the total P rate in that order, and the
            ' strategy step then compares soil P with the critical value.
            If m_hasP Then
                doCalculate_P_CritColwell()
                doCalculate_P_Removal()
                doCalculate_P_Caps()
                doCalculate_P_Rate()
                doCalculate_P_Strategy()
            End If

            If m_hasK Then
                doCalculate_CritK()
                doCalculate_K_Removal()
                doCalculate_K_Rates()
                doCalculate_K_Strategy()
            End If

            If m_hasS Then
                doCalculate_S_Rate()
            End If
        End Sub

        ''' <summary>
        ''' loadResults must come first because it sizes and fills the layer arrays that
        ''' doCalculate_SoilMineralN reads. m_SMN, m_SMC and m_MC must all be set before
        ''' doCalculate1, since the N rate subtracts the first two and the final recommendation the
        ''' third. Associated tests stop after the credits.
        ''' </summary>
        Private Sub doCalculate()
            loadResults()
            getMonthFactor(Month(m_localRecommendationSoilMate.SampleDate.Value))
            doCalculate_NUptake()
            ' Calculate Soil Test (Mineral N)  
            doCalculate_SoilMineralN()
            ' Calculate Soil Mineralisation Credit
            doCalculate_SoilMineralisationCredit()
            ' Calculate Rotation Credit
            doCalculate_RotationCredits()
            ' Calculate Manure Credit
            doCalculate_ManureCredits()

            If bIsAssociated = False Then
                doCalculate1()
            End If


        End Sub

        ''' <summary>
        ''' Computes uptake and removal for the target, low and high yields with the same climate
        ''' and crop factors. Removal per unit of yield comes from the CotNRemovalFactor setting
        ''' when it holds text, otherwise 13.5, and a non-numeric setting makes CDec throw. For
        ''' example, yield 10 with both factors 1 gives uptake 61.8 + 10 * 0.0348 * 227 = 140.796
        ''' and removal 135.
        ''' </summary>
        Private Sub doCalculate_NUptake()

            Dim cn_removalFactor As Decimal = 0

            If GetSetting(ApplicationTitle(), "frmEvalModelSMNPlanNCotton", "CotNRemovalFactor", "") <> "" Then
                cn_removalFactor = CDec(GetSetting(ApplicationTitle(), "frmEvalModelSMNPlanNCotton", "CotNRemovalFactor", ""))
            Else
                cn_removalFactor = CDec(13.5)
            End If

            ' Step 4 a) 
            m_ty = DataUtil.convDouble(m_localRecommendationSoilMate.TargetYield, 0)
            m_NUptake = (IdealNUptake_a + m_ty * IdealNUptake_b * IdealNUptake_z) * getCottonClimateFactor(m_localRecommendationSoilMate.LocationID) * getCottonCropFactor(DataUtil.convLong(m_localRecommendationSoilMate.CottonCropTypeID, 0))
            m_NRemoval = m_ty * cn_removalFactor

            ' A blank low or high yield counts as 0, leaving that uptake at 61.8 times the factors
            ' and removal at 0.
            m_tyLow = DataUtil.convDouble(m_localRecommendationSoilMate.TargetYieldLow, 0)


            m_NUptakeLow = (IdealNUptake_a + m_tyLow * IdealNUptake_b * IdealNUptake_z) * getCottonClimateFactor(m_localRecommendationSoilMate.LocationID) * getCottonCropFactor(DataUtil.convLong(m_localRecommendationSoilMate.CottonCropTypeID, 0))
            m_NRemovalLow = m_tyLow * cn_removalFactor

            m_tyHigh = DataUtil.convDouble(m_localRecommendationSoilMate.TargetYieldHigh, 0)

            m_NUptakeHigh = (IdealNUptake_a + m_tyHigh * IdealNUptake_b * IdealNUptake_z) * getCottonClimateFactor(m_localRecommendationSoilMate.LocationID) * getCottonCropFactor(DataUtil.convLong(m_localRecommendationSoilMate.CottonCropTypeID, 0))
            m_NRemovalHigh = m_tyHigh * cn_removalFactor
        End Sub

        ''' <summary>
        ''' Finds the required N before soil adjustments: yield times the removal factor, divided by
        ''' the previous crop efficiency, less soil mineral N and the mineralisation credit. For
        ''' example, yield 10, factor 13.5, efficiency 0.5, SMN 50 and SMC 20 give 135 / 0.5 - 70 =
        ''' 200. A zero efficiency skips all three variants, and a blank low or high yield leaves
        ''' that variant as it was.
        ''' </summary>
        Private Sub doCalculate_rateS()

            'Crop Removal Factor
            Dim myCropRemFactor As Decimal? = New Decimal(135, 0, 0, False, 1)

            If GetSetting(ApplicationTitle(), "frmEvalModelSMNPlanNCotton", "CotNRemovalFactor", "") <> "" Then
                myCropRemFactor = CDec(GetSetting(ApplicationTitle(), "frmEvalModelSMNPlanNCotton", "CotNRemovalFactor", ""))
            End If
            getPreviousCropFactor()

            If m_previousCropFactor <> 0 Then
                m_rateS = ((m_localRecommendationSoilMate.TargetYield * myCropRemFactor) / m_previousCropFactor) - (m_SMN + m_SMC)


                If Not m_localRecommendationSoilMate.TargetYieldLow Is Nothing Then
                    m_rateSLow = ((m_localRecommendationSoilMate.TargetYieldLow * myCropRemFactor) / m_previousCropFactor) - (m_SMN + m_SMC)
                End If

                If Not m_localRecommendationSoilMate.TargetYieldHigh Is Nothing Then
                    m_rateSHigh = ((m_localRecommendationSoilMate.TargetYieldHigh * myCropRemFactor) / m_previousCropFactor) - (m_SMN + m_SMC)
                End If

            End If

        End Sub

        ''' <summary>
        ''' Scales each variant by the climate and soil type factors; loading them here also sets
        ''' the m_climateFactor that doCalculate_P_CritColwell later reads.
        ''' </summary>
        Private Sub doCalculate_rateReqd()

            getRegionClimateFactor()
            getSoilTypeFactor()

            'Rate (req'd)
            m_rateReq = m_climateFactor * m_rateS * m_soilTypeFactor
            m_rateReqLow = m_climateFactor * m_rateSLow * m_soilTypeFactor
            m_rateReqHigh = m_climateFactor * m_rateSHigh * m_soilTypeFactor

        End Sub


        ''' <summary>
        ''' Applies the soil structure multiplier to all three variants; a factor of 0 zeroes every
        ''' recommendation that follows.
        ''' </summary>
        Private Sub doCalculate_rateReqd_Structure()
            getSoilStructureFactor()

            m_rateReqStruct = m_rateReq * m_soilStructureFactor
            m_rateReqLowStruct = m_rateReqLow * m_soilStructureFactor
            m_rateReqHighStruct = m_rateReqHigh * m_soilStructureFactor

        End Sub

        ''' <summary>
        ''' The previous crop Factor is a fraction taken off the rate: a factor of 0.2 keeps 80%, so
        ''' 200 becomes 160.
        ''' </summary>
        Private Sub doCalculate_rateReqd_PrevCrop()

            m_rateReqPrevCrop = m_rateReqStruct * (1 - m_previousCropFactor1)
            m_rateReqLowPrevCrop = m_rateReqLowStruct * (1 - m_previousCropFactor1)
            m_rateReqHighPrevCrop = m_rateReqHighStruct * (1 - m_previousCropFactor1)

        End Sub

        ''' <summary>
        ''' Splits the adjusted rate by the preplant percentage and discounts the post-sowing part
        ''' by POST_NEFFIC. The manure credit is then subtracted to give the crop N recommendation,
        ''' which is split again by the same percentage. For example, rate 200 at 40% preplant with
        ''' no manure gives pre 80 and post 200 * 60 / 100 * 0.8 = 96. The recommendation is 176,
        ''' split into pre 70.4 and post 105.6.
        ''' </summary>
        Private Sub doCalculate_prePostToRates()

            Dim pre_N As Double = 0
            Dim pre_N_Low As Double = 0
            Dim pre_N_High As Double = 0
            Dim post_N As Double = 0
            Dim post_N_Low As Double = 0
            Dim post_N_High As Double = 0

            pre_N = ((m_localRecommendationSoilMate.CottonNAppliedPreplant / 100) * m_rateReqPrevCrop)
            pre_N_Low = ((m_localRecommendationSoilMate.CottonNAppliedPreplant / 100) * m_rateReqLowPrevCrop)
            pre_N_High = ((m_localRecommendationSoilMate.CottonNAppliedPreplant / 100) * m_rateReqHighPrevCrop)

            post_N = (m_rateReqPrevCrop * (100 - m_localRecommendationSoilMate.CottonNAppliedPreplant) / 100) * POST_NEFFIC
            post_N_Low = (m_rateReqLowPrevCrop * (100 - m_localRecommendationSoilMate.CottonNAppliedPreplant) / 100) * POST_NEFFIC
            post_N_High = (m_rateReqHighPrevCrop * (100 - m_localRecommendationSoilMate.CottonNAppliedPreplant) / 100) * POST_NEFFIC

            ' Total N
            m_CNR = pre_N + post_N - m_MC
            m_CNRLow = pre_N_Low + post_N_Low - m_MC
            m_CNRHigh = pre_N_High + post_N_High - m_MC

            ' Pre, Post  N rates
            m_preNRate = ((m_CNR) * (m_localRecommendationSoilMate.CottonNAppliedPreplant / 100))
            m_preNRateLow = ((m_CNRLow) * (m_localRecommendationSoilMate.CottonNAppliedPreplant / 100))
            m_preNRateHigh = ((m_CNRHigh) * (m_localRecommendationSoilMate.CottonNAppliedPreplant / 100))

            m_postNRate = (m_CNR * (100 - m_localRecommendationSoilMate.CottonNAppliedPreplant) / 100)
            m_postNRateLow = (m_CNRLow * (100 - m_localRecommendationSoilMate.CottonNAppliedPreplant) / 100)
            m_postNRateHigh = (m_CNRHigh * (100 - m_localRecommendationSoilMate.CottonNAppliedPreplant) / 100)

        End Sub

        ''' <summary>
        ''' A climate factor of 4 or more uses the plain quadratic; lower factors multiply only the
        ''' squared term by 1.5, because ^ binds before *. At PBI 100 this gives 7.0588 + 11.65 -
        ''' 0.4 = 18.3088, or 18.1088 with the scaled term.
        ''' </summary>
        Private Sub doCalculate_P_CritColwell()

            If m_climateFactor >= 4 Then
                m_CritColwell = CRIT_COLWELL_C + CRIT_COLWELL_BX * m_PBI + CRIT_COLWELL_AX2 * m_PBI ^ 2
            Else
                m_CritColwell = CRIT_COLWELL_C + CRIT_COLWELL_BX * m_PBI + CRIT_COLWELL_AX2 * m_PBI ^ 2 * P_AREA_FACTOR
            End If

        End Sub

        ''' <summary>
        ''' Removal quadratic in yield: yield 10 gives 0.294 + 23.721 - 0.33 = 23.685. The low and
        ''' high variants keep their previous values when those yields are blank.
        ''' </summary>
        Private Sub doCalculate_P_Removal()

            m_P_Removal = P_REMOVAL_FACTOR_C + P_REMOVAL_FACTOR_BX * m_localRecommendationSoilMate.TargetYield + P_REMOVAL_FACTOR_AX2 * (m_localRecommendationSoilMate.TargetYield ^ 2)

            If Not m_localRecommendationSoilMate.TargetYieldLow Is Nothing Then
                m_P_RemovalLow = P_REMOVAL_FACTOR_C + P_REMOVAL_FACTOR_BX * m_localRecommendationSoilMate.TargetYieldLow + P_REMOVAL_FACTOR_AX2 * (m_localRecommendationSoilMate.TargetYieldLow ^ 2)
            End If

            If Not m_localRecommendationSoilMate.TargetYieldHigh Is Nothing Then
                m_P_RemovalHigh = P_REMOVAL_FACTOR_C + P_REMOVAL_FACTOR_BX * m_localRecommendationSoilMate.TargetYieldHigh + P_REMOVAL_FACTOR_AX2 * (m_localRecommendationSoilMate.TargetYieldHigh ^ 2)
            End If

        End Sub

        ''' <summary>
        ''' Capital P is the Colwell shortfall times the top layer's thickness in decimetres:
        ''' critical 18.3, P 12 and a 0-10 cm layer give 6.3. Spread over a 3-year build-up period
        ''' that is 2.1 per year. A blank or zero period leaves m_P_annCap unchanged, and P above
        ''' critical makes both values negative.
        ''' </summary>
        Private Sub doCalculate_P_Caps()

            m_P_totalCap = (m_CritColwell - m_P) * CDec(m_sampleDepthTo(0) - m_sampleDepthFrom(0)) / 10

            If Not m_localRecommendationSoilMate.Cotton_BuildUp_Period_P Is Nothing AndAlso m_localRecommendationSoilMate.Cotton_BuildUp_Period_P <> 0 Then
                m_P_annCap = m_P_totalCap / m_localRecommendationSoilMate.Cotton_BuildUp_Period_P
            End If

        End Sub

        ''' <summary>
        ''' A negative annual capital means the soil is already above critical, so the rate is
        ''' removal only; otherwise the annual build-up is added to each yield variant's removal.
        ''' </summary>
        Private Sub doCalculate_P_Rate()

            If m_P_annCap < 0 Then
                m_P_totalRate = m_P_Removal
                m_P_totalRateLow = m_P_RemovalLow
                m_P_totalRateHigh = m_P_RemovalHigh
            Else
                m_P_totalRate = m_P_Removal + m_P_annCap
                m_P_totalRateLow = m_P_RemovalLow + m_P_annCap
                m_P_totalRateHigh = m_P_RemovalHigh + m_P_annCap
            End If

        End Sub

        ''' <summary>
        ''' The P rate is recommended only while Colwell P is below 1.5 times critical, and every
        ''' strategy value is 0 at or above that. With critical 18.3 the cut-off is 27.45, so P of
        ''' 27 gets the rate and P of 28 gets 0.
        ''' </summary>
        Private Sub doCalculate_P_Strategy()

            If m_P < P_AREA_FACTOR * m_CritColwell Then
                m_P_Strategy = m_P_totalRate
                m_P_StrategyLow = m_P_totalRateLow
                m_P_StrategyHigh = m_P_totalRateHigh
            Else
                m_P_Strategy = 0
                m_P_StrategyLow = 0
                m_P_StrategyHigh = 0
            End If


        End Sub

        ''' <summary>
        ''' Critical K comes from CEC, and capital K is the shortfall times 391, the top layer's
        ''' thickness in decimetres and its bulk density. CEC 20, K 0.2, 0-10 cm and BD 1.3 give
        ''' critical 0.2616 and capital 0.0616 * 391 * 1 * 1.3 = 31.3. The annual share divides by
        ''' the K build-up period and is left unchanged when that period is blank or zero.
        ''' </summary>
        Private Sub doCalculate_CritK()

            m_CritK = CRIT_K_C + m_CEC * CRIT_K_BX
            m_K_totalCap = ((m_CritK - m_K) * (391) * (CDec(m_sampleDepthTo(0) - m_sampleDepthFrom(0)) / 10) * CDec(m_bulkDensity(0)))

            If Not m_localRecommendationSoilMate.Cotton_BuildUp_Period_K Is Nothing AndAlso m_localRecommendationSoilMate.Cotton_BuildUp_Period_K <> 0 Then
                m_K_annCap = m_K_totalCap / m_localRecommendationSoilMate.Cotton_BuildUp_Period_K
            End If

        End Sub

        ''' <summary>
        ''' Removal quadratic in yield: yield 10 gives -0.056 + 36.741 + 0.16 = 36.845.
        ''' </summary>
        Private Sub doCalculate_K_Removal()

            m_K_Removal = K_REMOVAL_FACTOR_C + m_localRecommendationSoilMate.TargetYield * K_REMOVAL_FACTOR_BX + K_REMOVAL_FACTOR_CX2 * (m_localRecommendationSoilMate.TargetYield ^ 2)

            If Not m_localRecommendationSoilMate.TargetYieldLow Is Nothing Then
                m_K_RemovalLow = K_REMOVAL_FACTOR_C + m_localRecommendationSoilMate.TargetYieldLow * K_REMOVAL_FACTOR_BX + K_REMOVAL_FACTOR_CX2 * (m_localRecommendationSoilMate.TargetYieldLow ^ 2)
            End If

            If Not m_localRecommendationSoilMate.TargetYieldHigh Is Nothing Then
                m_K_RemovalHigh = K_REMOVAL_FACTOR_C + m_localRecommendationSoilMate.TargetYieldHigh * K_REMOVAL_FACTOR_BX + K_REMOVAL_FACTOR_CX2 * (m_localRecommendationSoilMate.TargetYieldHigh ^ 2)
            End If

        End Sub

        ''' <summary>
        ''' Same rule as for P: a negative annual capital means removal only, otherwise annual
        ''' capital plus removal for each variant.
        ''' </summary>
        Private Sub doCalculate_K_Rates()

            If m_K_annCap < 0 Then
                m_K_totalRate = m_K_Removal
                m_K_totalRateLow = m_K_RemovalLow
                m_K_totalRateHigh = m_K_RemovalHigh
            Else
                m_K_totalRate = m_K_annCap + m_K_Removal
                m_K_totalRateLow = m_K_annCap + m_K_RemovalLow
                m_K_totalRateHigh = m_K_annCap + m_K_RemovalHigh
            End If

        End Sub

        ''' <summary>
        ''' K is recommended only while below 1.3 times critical; with critical 0.2616 the cut-off
        ''' is about 0.34.
        ''' </summary>
        Private Sub doCalculate_K_Strategy()

            If m_K < m_CritK * 1.3 Then
                m_K_Strategy = m_K_totalRate
                m_K_StrategyLow = m_K_totalRateLow
                m_K_StrategyHigh = m_K_totalRateHigh
            Else
                m_K_Strategy = 0
                m_K_StrategyLow = 0
                m_K_StrategyHigh = 0
            End If

        End Sub

        ''' <summary>
        ''' Returns False when any deeper layer (slots 1 to m_labResultCount) has an S of 0, and the
        ''' top layer is not checked. A False result sends doCalculate_S_Rate to its single-layer
        ''' bands.
        ''' </summary>
        Private Function calcWeightedMean() As Boolean
            Dim bCanCalc As Boolean = True

            For i As Integer = 0 To m_labResultCount
                If i > 0 Then
                    Try
                        If m_S(i) = 0 Then
                            bCanCalc = False
                        End If
                    Catch ex As Exception
                        bCanCalc = False
                    End Try
                End If
            Next

            Return bCanCalc

        End Function

        ''' <summary>
        ''' When there are deeper layers that all have S, the rate comes from a thickness-weighted
        ''' mean and the top layer's S; otherwise it comes from top-layer S bands by production
        ''' type. Anything the three strict-comparison branches miss gets 10 kg/ha, such as a top S
        ''' of exactly 8, a mean of exactly 6, or a top S below 8 with a mean above 6.
        ''' </summary>
        Private Sub doCalculate_S_Rate()

            Dim myTemp As Double = 0

            Dim secondLayerNotZero As Boolean = False
            Dim firstLayer As Boolean = False


            If m_labResultCount > 0 And calcWeightedMean() Then

                m_S_SurfaceTotal = 0

                For i As Integer = 0 To m_labResultCount
                    ' Thickness in decimetres weights each layer: 0-10 cm with S 10 and 10-30 cm
                    ' with S 4 give (1 * 10 + 2 * 4) / 3 = 6, which falls to the 10 kg/ha branch.
                    m_S1(i) = CDec(m_sampleDepthTo(i) - m_sampleDepthFrom(i)) / 10
                    m_S_SurfaceTotal += m_S1(i)

                    myTemp = myTemp + (m_S1(i) * m_S(i))

                    If m_S(i) <> 0 And i > 0 Then
                        secondLayerNotZero = True
                    End If
                Next

                m_S_WeightedMean = myTemp / m_S_SurfaceTotal


                If m_S(0) > 8 And m_S_WeightedMean > 6 Then
                    m_S_Rate = 0
                ElseIf m_S(0) > 8 And m_S_WeightedMean < 6 Then
                    m_S_Rate = (S_FACTOR_A + m_S_WeightedMean * S_FACTOR_BX + S_FACTOR_CX2 * m_S_WeightedMean ^ 2)
                ElseIf m_S(0) < 8 And m_S_WeightedMean < 6 Then
                    m_S_Rate = (S_FACTOR_A + m_S_WeightedMean * S_FACTOR_BX + S_FACTOR_CX2 * m_S_WeightedMean ^ 2)
                Else
                    m_S_Rate = 10
                End If

                ' Dryland halves whichever rate the weighted method chose, so 12 becomes 6.
                If m_localRecommendationSoilMate.Cotton_ProductionTypeID = PRODUCTION_TYPE_DRYLAND Then
                    m_S_Rate = m_S_Rate * 0.5
                End If

            Else
                ' Fallback bands on top-layer S split at 5 and 10 inclusive: dryland gets 15, 10
                ' or 0 kg/ha and other production types 30, 15 or 0. An S of 7 gets 10 for dryland
                ' or 15 otherwise.
                If m_localRecommendationSoilMate.Cotton_ProductionTypeID = PRODUCTION_TYPE_DRYLAND Then
                    Select Case m_S(0)
                        Case Is <= 5
                            m_S_Rate = 15
                        Case Is <= 10
                            m_S_Rate = 10
                        Case Is > 10
                            m_S_Rate = 0
                    End Select
                Else
                    Select Case m_S(0)
                        Case Is <= 5
                            m_S_Rate = 30
                        Case Is <= 10
                            m_S_Rate = 15
                        Case Is > 10
                            m_S_Rate = 0
                    End Select
                End If
            End If

        End Sub

        ''' <summary>
        ''' Sums mineral N over every layer slot. Each layer's NH4 is reduced by 3 and floored at 0,
        ''' both N forms are weighted, and the total is scaled by thickness in decimetres and bulk
        ''' density. A 0-10 cm layer with NO3 20, NH4 5, weight 1 and BD 1.3 gives 1 * (20 + 2) *
        ''' 1.3 = 28.6. Unfilled slots with zero depth add nothing.
        ''' </summary>
        Private Sub doCalculate_SoilMineralN()

            m_SMN = 0
            For i As Integer = 0 To m_labResultCount

                Dim newNH4 As Double = 0

                newNH4 = m_AnalyteResultNH4(i) - 3
                If newNH4 <= 0 Then
                    newNH4 = 0
                End If

                Dim myMineralN As Decimal = 0

                myMineralN = ((CDec(m_sampleDepthTo(i) - m_sampleDepthFrom(i)) / 10) * (m_AnalyteResultNO3(i) * m_depthWeighting(i) + newNH4 * m_depthWeighting(i)) * m_bulkDensity(i))

                m_MineralN(i) = myMineralN

                m_SMN = m_SMN + myMineralN
            Next
        End Sub


        ''' <summary>
        ''' Sums the location climate's monthly mineralisation index from StartMonth up to but not
        ''' including EndMonth, wrapping December to January, and divides by 100. Start 11 and end 2
        ''' adds months 11, 12 and 1. Equal start and end adds all twelve months, because the end
        ''' test comes after the first step. Months with no climate entry add nothing.
        ''' </summary>
        Private Function getMineralisationCalc(ByVal StartMonth As Integer, ByVal EndMonth As Integer) As Double

            Dim totalMineralisationIndex As Double = 0

            Dim theMonth As Integer = StartMonth

            Do While True
                Dim theLocationClimateMonth = m_localRecommendation.LocationClimate.Month(theMonth)

                If Not theLocationClimateMonth Is Nothing Then
                    totalMineralisationIndex += theLocationClimateMonth.MineralisationIndex
                End If


                theMonth = theMonth + 1
                If theMonth > 12 Then
                    theMonth = 1
                End If

                If theMonth = EndMonth Then
                    Exit Do
                End If
            Loop

            Return totalMineralisationIndex / 100


        End Function

        ''' <summary>
        ''' Adds the rotation credit of the three previous-crop slots, passing each slot's position
        ''' as 1, 2 or 3.
        ''' </summary>
        Private Sub doCalculate_RotationCredits()

            m_RC = 0

            m_RC += m_localRecommendationSoilMate.getRotationCredit(m_localRecommendationSoilMate.PUm1PastPaddockCropID, 1)
            m_RC += m_localRecommendationSoilMate.getRotationCredit(m_localRecommendationSoilMate.PUm2PastPaddockCropID, 2)
            m_RC += m_localRecommendationSoilMate.getRotationCredit(m_localRecommendationSoilMate.PUm3PastPaddockCropID, 3)

        End Sub

        ''' <summary>
        ''' Adds a credit for each manure slot whose rate, type and application are all filled. The
        ''' credit is percentage total / 100 times rate times application volume * 1000 times the
        ''' type's adjustment factor. For example, 2% total, rate 5, volume 0.01 and factor 1 give
        ''' 0.02 * 5 * 10 * 1 = 1. The same locals receive the type and application values for every
        ''' slot.
        ''' </summary>
        Private Sub doCalculate_ManureCredits()

            m_MC = 0

            Dim myPct_Total As Double = 0
            Dim myAdjustmentFactor As Double = 0

            Dim myVolume_mm As Double = 0

            ' Step 2a)
            If Not DataUtil.isBlank(m_localRecommendationSoilMate.PUm1ManureRate) AndAlso Not DataUtil.isBlank(m_localRecommendationSoilMate.PUm1ManureTypeID) AndAlso Not DataUtil.isBlank(m_localRecommendationSoilMate.PUm1ManureApplicationID) Then
                ' Step 2b)
                m_localRecommendationSoilMate.getManureType(m_localRecommendationSoilMate.PUm1ManureTypeID, 1, myPct_Total, myAdjustmentFactor)
                ' Step 2d)
                m_localRecommendationSoilMate.getManureApplication(m_localRecommendationSoilMate.PUm1ManureApplicationID, myVolume_mm)

                m_MC += (myPct_Total / 100) * m_localRecommendationSoilMate.PUm1ManureRate * (myVolume_mm * 1000) * myAdjustmentFactor

            End If


            ' Step 2a)
            If Not DataUtil.isBlank(m_localRecommendationSoilMate.PUm2ManureRate) AndAlso Not DataUtil.isBlank(m_localRecommendationSoilMate.PUm2ManureTypeID) AndAlso Not DataUtil.isBlank(m_localRecommendationSoilMate.PUm2ManureApplicationID) Then
                ' Step 2b)
                m_localRecommendationSoilMate.getManureType(m_localRecommendationSoilMate.PUm2ManureTypeID, 2, myPct_Total, myAdjustmentFactor)
                ' Step 2d)
                m_localRecommendationSoilMate.getManureApplication(m_localRecommendationSoilMate.PUm2ManureApplicationID, myVolume_mm)

                m_MC += (myPct_Total / 100) * m_localRecommendationSoilMate.PUm2ManureRate * (myVolume_mm * 1000) * myAdjustmentFactor

            End If

            ' Step 2a)
            If Not DataUtil.isBlank(m_localRecommendationSoilMate.PUm3ManureRate) AndAlso Not DataUtil.isBlank(m_localRecommendationSoilMate.PUm3ManureTypeID) AndAlso Not DataUtil.isBlank(m_localRecommendationSoilMate.PUm3ManureApplicationID) Then
                ' Step 2b)
                m_localRecommendationSoilMate.getManureType(m_localRecommendationSoilMate.PUm3ManureTypeID, 3, myPct_Total, myAdjustmentFactor)
                ' Step 2d)
                m_localRecommendationSoilMate.getManureApplication(m_localRecommendationSoilMate.PUm3ManureApplicationID, myVolume_mm)

                m_MC += (myPct_Total / 100) * m_localRecommendationSoilMate.PUm3ManureRate * (myVolume_mm * 1000) * myAdjustmentFactor

            End If

            ' Step 2a)
            If Not DataUtil.isBlank(m_localRecommendationSoilMate.PUm4ManureRate) AndAlso Not DataUtil.isBlank(m_localRecommendationSoilMate.PUm4ManureTypeID) AndAlso Not DataUtil.isBlank(m_localRecommendationSoilMate.PUm4ManureApplicationID) Then
                ' Step 2b)
                m_localRecommendationSoilMate.getManureType(m_localRecommendationSoilMate.PUm4ManureTypeID, 3, myPct_Total, myAdjustmentFactor)
                ' Step 2d)
                m_localRecommendationSoilMate.getManureApplication(m_localRecommendationSoilMate.PUm4ManureApplicationID, myVolume_mm)

                m_MC += (myPct_Total / 100) * m_localRecommendationSoilMate.PUm4ManureRate * (myVolume_mm * 1000) * myAdjustmentFactor

            End If


        End Sub

        ''' <summary>
        ''' m_soilTypeFactor is loaded near the end of this sub, and doCalculate_rateReqd loads it
        ''' again before use, so an early Exit Sub here does not leave m_rateReq at 0.
        ''' </summary>
        Private Sub doCalculate_SoilMineralisationCredit()

            ' Step 3 a) 
            m_SMC = 0
            ' Transfer efficiency for each variant: an override percentage divided by 100 wins,
            ' otherwise the compaction factor (already a fraction) when a compaction ID is set,
            ' otherwise 0. An override of 75 gives 0.75, which the NTE property shows as 75.0.
            m_NTE = 0

            ' Step 4 a) 
            If DataUtil.isBlank(m_localRecommendationSoilMate.OverrideNTransferEfficiency) Then
                If DataUtil.isBlank(m_localRecommendationSoilMate.CottonCompactionFactorID) Then
                    m_NTE = 0
                Else
                    m_NTE = getCottonCompactionFactor(m_localRecommendationSoilMate.CottonCompactionFactorID)
                End If
            Else
                m_NTE = CDbl(m_localRecommendationSoilMate.OverrideNTransferEfficiency / 100)
            End If

            m_NTELow = 0

            If DataUtil.isBlank(m_localRecommendationSoilMate.OverrideNTransferEfficiencyLow) Then
                If DataUtil.isBlank(m_localRecommendationSoilMate.CottonCompactionFactorID) Then
                    m_NTELow = 0
                Else
                    m_NTELow = getCottonCompactionFactor(m_localRecommendationSoilMate.CottonCompactionFactorID)
                End If
            Else
                m_NTELow = CDbl(m_localRecommendationSoilMate.OverrideNTransferEfficiencyLow / 100)
            End If

            m_NTEHigh = 0

            If DataUtil.isBlank(m_localRecommendationSoilMate.OverrideNTransferEfficiencyHigh) Then
                If DataUtil.isBlank(m_localRecommendationSoilMate.CottonCompactionFactorID) Then
                    m_NTEHigh = 0
                Else
                    m_NTEHigh = getCottonCompactionFactor(m_localRecommendationSoilMate.CottonCompactionFactorID)
                End If
            Else
                m_NTEHigh = CDbl(m_localRecommendationSoilMate.OverrideNTransferEfficiencyHigh / 100)
            End If


            m_soilCNRatio = 0
            m_annualNMineralisation = 0

            ' Starting organic C prefers the lab OC value, then the recommendation's
            ' NonTestedOrganicC, then 0; in that last case the location's value can still replace
            ' it further down.
            If m_AnalyteResultOC.HasValue Then
                m_startingOrganicC = m_AnalyteResultOC.Value
            Else
                m_startingOrganicC = DataUtil.convDecimal(m_localRecommendationSoilMate.NonTestedOrganicC, 0)
            End If

            m_startingOrganicN = 0


            m_SON = 0

            m_ASNM = 0

            m_sumMineralisationIndex = 0

            ' A missing input, a sample date on or after harvest, or a non-positive bulk density
            ' ends the step here with m_SMC at 0 and the C:N and mineralisation fields at 0.
            If m_localRecommendationSoilMate.LocationID Is Nothing Then
                Exit Sub
            End If

            If m_localRecommendationSoilMate.SampleDate Is Nothing Then
                Exit Sub
            End If

            If m_localRecommendationSoilMate.HarvestDate Is Nothing Then
                Exit Sub
            End If

            If m_localRecommendationSoilMate.BulkDensity Is Nothing Then
                Exit Sub
            End If

            Dim SampleDate As DateTime = m_localRecommendationSoilMate.SampleDate.Value
            Dim HarvestDate As DateTime = m_localRecommendationSoilMate.HarvestDate.Value

            If SampleDate >= HarvestDate Then
                Exit Sub
            End If

            Dim myBulkdensity As Double = m_localRecommendationSoilMate.BulkDensity.Value

            If myBulkdensity <= 0 Then
                Exit Sub
            End If

            Dim myNonTestedOrganicC As Decimal = 0

            ' getLocationSoil supplies the location's C:N ratio, annual mineralisation, default
            ' organic C and starting organic N.
            m_localRecommendationSoilMate.getLocationSoil(m_soilCNRatio, m_annualNMineralisation, myNonTestedOrganicC, m_startingOrganicN)

            If m_AnalyteResultOC.HasValue = False And DataUtil.isBlank(m_localRecommendationSoilMate.NonTestedOrganicC) Then
                m_startingOrganicC = myNonTestedOrganicC
            End If

            m_localRecommendation.LocationClimate.LoadLocation(m_localRecommendationSoilMate.LocationID.Value)

            ' Soil organic N is organic C over the C:N ratio; a ratio of zero or less gives 0
            ' instead of dividing.
            If m_soilCNRatio > 0 Then
                m_SON = (m_startingOrganicC / m_soilCNRatio)
            Else
                m_SON = 0
            End If


            getSoilTypeFactor()
            getMonthFactor(SampleDate.Month)

            ' Credit = SON * mineralisation share * month factor * 10000: OC 1.2 and C:N 12 give
            ' SON 0.1, and with share 0.02 and month factor 0.5 the credit is 10. The sample
            ' month's factor is reloaded into m_monthFactor just before.
            m_SMC = (m_SON * m_soilTypeFactorMineralPct * m_monthFactor) * 10000

        End Sub

        ''' <summary>
        ''' Reads the location's CottonClimateFactor. A blank location or a failed query shows a
        ''' message and returns 0, and a missing row returns 0 silently; any 0 makes NUptake 0 for
        ''' every yield.
        ''' </summary>
        Private Function getCottonClimateFactor(ByVal LocationID As Integer?) As Double

            If LocationID Is Nothing Then
                MessageBox.Show("Error getting Location/CottonClimateFactor - No Location", ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return 0
            End If

            Dim mySql As String = "SELECT CottonClimateFactor FROM Location"
            mySql = mySql & " WHERE LocationID = " & LocationID.Value

            Dim dt As DataTable = m_dataUtil.getData(mySql)

            If dt Is Nothing Then
                MessageBox.Show("Error getting Location/CottonClimateFactor - " & m_dataUtil.lastError, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return 0
            Else
                If dt.Rows.Count = 0 Then
                    Return 0
                End If

                Return DataUtil.convDouble(dt.Rows(0).Item("CottonClimateFactor"), 0)

            End If

        End Function

        ''' <summary>
        ''' Crop type factor used as a multiplier on uptake; a failed query or missing row returns 0
        ''' in the same way as the climate factor.
        ''' </summary>
        Private Function getCottonCropFactor(ByVal CottonCropTypeID As Integer) As Double

            Dim mySql As String = "SELECT Factor FROM Ref_CottonCropType"
            mySql = mySql & " WHERE CottonCropTypeID = " & CottonCropTypeID

            Dim dt As DataTable = m_dataUtil.getData(mySql)

            If dt Is Nothing Then
                MessageBox.Show("Error getting CottonCropType - " & m_dataUtil.lastError, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return 0
            Else
                If dt.Rows.Count = 0 Then
                    Return 0
                End If


                Return DataUtil.convDouble(dt.Rows(0).Item("Factor"), 0)
            End If

        End Function

        ''' <summary>
        ''' Compaction factor from the reference table divided by 100, so a stored 80 becomes a
        ''' transfer efficiency of 0.8.
        ''' </summary>
        Private Function getCottonCompactionFactor(ByVal CottonCompactionFactorID As Integer) As Double

            Dim mySql As String = "SELECT Factor FROM Ref_CottonCompactionFactor"
            mySql = mySql & " WHERE CottonCompactionFactorID = " & CottonCompactionFactorID

            Dim dt As DataTable = m_dataUtil.getData(mySql)

            If dt Is Nothing Then
                MessageBox.Show("Error getting CottonCropType - " & m_dataUtil.lastError, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return 0
            Else
                If dt.Rows.Count = 0 Then
                    Return 0
                End If

                Return DataUtil.convDouble(dt.Rows(0).Item("Factor"), 0) / 100

            End If

        End Function

        ''' <summary>
        ''' Finds the crop location for the evaluation's crop, first for this location and the
        ''' licence's primary enterprise, then for rows with no location or enterprise. It reads
        ''' that location's N efficiency table in GrainProtein order, picks one row each for m_tp,
        ''' m_tpLow and m_tpHigh, and copies the harvest index and fertiliser use efficiency. m_NHI
        ''' and m_NFUE are reset first; the low and high values are not.
        ''' </summary>
        Private Sub getCropLocation()

            m_cropLocationOK = False
            m_cropLocationID = 0
            m_NHI = 0
            m_NFUE = 0

            If Not m_localRecommendationSoilMate.LocationID Is Nothing Then
                getCropLocationDetail(" = " & m_localRecommendationSoilMate.LocationID.Value, " = " & g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID)
            End If

            If m_cropLocationOK = False Then
                getCropLocationDetail("IS NULL", "IS NULL")
            End If

            If m_cropLocationOK Then
                Dim strSql As String = "SELECT * FROM CropLocationNEfficency"
                strSql = strSql & " WHERE CropLocationID = " & m_cropLocationID
                strSql = strSql & " ORDER BY GrainProtein"

                Dim dt As DataTable = m_dataUtil.getData(strSql)
                If dt Is Nothing Then
                    MessageBox.Show("Error getting CropLocationNEfficency - " & m_dataUtil.lastError, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                Dim theRow As DataRow
                Dim backRow As DataRow = Nothing
                Dim foundRow As DataRow = Nothing

                ' Step 4 d i) & ii)
                For Each theRow In dt.Rows
                    ' foundRow trails one row behind, so when the first row above the protein
                    ' value is reached the row before it is taken, or that row itself when it is
                    ' the very first. Proteins 10, 11 and 12 with m_tp 11.5 stop at 12 and choose
                    ' 11.
                    foundRow = backRow
                    backRow = theRow

                    If m_tp < theRow.Item("GrainProtein") Then
                        If foundRow Is Nothing Then
                            foundRow = backRow
                        End If

                        Exit For
                    End If

                Next


                ' Step 5 a) & b)
                If Not foundRow Is Nothing Then
                    m_NHI = foundRow.Item("NHarvestIndex")
                    m_NFUE = foundRow.Item("NFertUseEfficency")
                End If

                foundRow = Nothing
                backRow = Nothing

                ' Step 4 d i) & ii)
                For Each theRow In dt.Rows
                    foundRow = backRow

                    backRow = theRow
                    If m_tpLow < theRow.Item("GrainProtein") Then
                        If foundRow Is Nothing Then
                            foundRow = backRow
                        End If

                        Exit For
                    End If

                Next

                If Not foundRow Is Nothing Then
                    m_NHILow = foundRow.Item("NHarvestIndex")
                    m_NFUELow = foundRow.Item("NFertUseEfficency")
                End If

                foundRow = Nothing
                backRow = Nothing

                ' Step 4 d i) & ii)
                For Each theRow In dt.Rows
                    foundRow = backRow

                    backRow = theRow
                    If m_tpHigh < theRow.Item("GrainProtein") Then
                        If foundRow Is Nothing Then
                            foundRow = backRow
                        End If

                        Exit For
                    End If

                Next

                If Not foundRow Is Nothing Then
                    m_NHIHigh = foundRow.Item("NHarvestIndex")
                    m_NFUEHigh = foundRow.Item("NFertUseEfficency")
                End If

            End If

        End Sub

        ''' <summary>
        ''' Callers pass the comparison text, " = id" or "IS NULL", for the location and the
        ''' enterprise. Exactly one match sets m_cropLocationOK and the ID. No match stays silent so
        ''' the caller can fall back, and more than one shows a message and leaves the flag unset.
        ''' </summary>
        Private Sub getCropLocationDetail(ByVal LocationID As String, ByVal EnterpriseID As String)

            Dim strSql As String = "SELECT * FROM CropLocation"
            strSql = strSql & " WHERE CropID = " & m_localRecommendationEvaluation.Evaluation.CropID
            strSql = strSql & " AND LocationID " & LocationID
            strSql = strSql & " AND EnterpriseID  " & EnterpriseID

            Dim dt As DataTable = m_dataUtil.getData(strSql)

            If dt Is Nothing Then
                MessageBox.Show("Error getting CropLocation - " & m_dataUtil.lastError, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                If dt.Rows.Count > 1 Then
                    MessageBox.Show("Error getting CropLocation - To many entries ", ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ElseIf dt.Rows.Count = 1 Then
                    Dim theRow As DataRow = dt.Rows(0)

                    m_cropLocationOK = True
                    m_cropLocationID = theRow.Item("CropLocationID")
                End If
            End If

        End Sub


        Public ReadOnly Property AnnualNMineralisation() As Decimal
            Get
                Return m_annualNMineralisation
            End Get
        End Property

        ''' <summary>
        ''' Stored as a fraction and shown as a percentage to one decimal, so 0.7549 reads 75.5.
        ''' </summary>
        Public ReadOnly Property NTE() As Double
            Get
                Return Math.Round(m_NTE * 100, 1)
            End Get
        End Property

        Public ReadOnly Property NTELow() As Double
            Get
                Return Math.Round(m_NTELow * 100, 1)
            End Get
        End Property

        Public ReadOnly Property NTEHigh() As Double
            Get
                Return Math.Round(m_NTEHigh * 100, 1)
            End Get
        End Property

        Public ReadOnly Property SoilCNRatio() As Decimal
            Get
                Return m_soilCNRatio
            End Get
        End Property

        Public ReadOnly Property StartingOrganicC() As Decimal
            Get
                Return m_startingOrganicC
            End Get
        End Property

        Public ReadOnly Property GND() As Double
            Get
                Return Math.Round(m_GND, 2)
            End Get
        End Property

        Public ReadOnly Property SMN() As Double
            Get
                Return Math.Round(m_SMN, 2)
            End Get
        End Property

        Public ReadOnly Property RC() As Double
            Get
                Return Math.Round(m_RC, 2)
            End Get
        End Property

        Public ReadOnly Property SMC() As Double
            Get
                Return Math.Round(m_SMC, 2)
            End Get
        End Property

        Public ReadOnly Property MC() As Double
            Get
                Return Math.Round(m_MC, 2)
            End Get
        End Property

        ''' <summary>
        ''' Negative recommendations, which occur when manure or soil credits exceed need, read as 0
        ''' here; the stored field keeps its sign.
        ''' </summary>
        Public ReadOnly Property CNR() As Double
            Get
                If m_CNR < 0 Then
                    Return 0
                Else
                    Return m_CNR
                End If
            End Get
        End Property

        Public ReadOnly Property CNRLow() As Double
            Get
                If m_CNRLow < 0 Then
                    Return 0
                Else
                    Return m_CNRLow
                End If
            End Get
        End Property

        Public ReadOnly Property CNRHigh() As Double
            Get
                If m_CNRHigh < 0 Then
                    Return 0
                Else
                    Return m_CNRHigh
                End If
            End Get
        End Property


        Public ReadOnly Property NUptake() As Double
            Get
                Return m_NUptake
            End Get
        End Property

        Public ReadOnly Property NUptakeLow() As Double
            Get
                Return m_NUptakeLow
            End Get
        End Property

        Public ReadOnly Property NUptakeHigh() As Double
            Get
                Return m_NUptakeHigh
            End Get
        End Property

        Public ReadOnly Property NRemoval() As Double
            Get
                Return m_NRemoval
            End Get
        End Property

        Public ReadOnly Property NRemovalLow() As Double
            Get
                Return m_NRemovalLow
            End Get
        End Property

        Public ReadOnly Property NRemovalHigh() As Double
            Get
                Return m_NRemovalHigh
            End Get
        End Property

        Public ReadOnly Property CNRPre() As Double
            Get
                Return m_preNRate
            End Get
        End Property

        Public ReadOnly Property CNRPreLow() As Double
            Get
                Return m_preNRateLow
            End Get
        End Property


        Public ReadOnly Property CNRPreHigh() As Double
            Get
                Return m_preNRateHigh
            End Get
        End Property

        Public ReadOnly Property CNRPost() As Double
            Get
                Return m_postNRate
            End Get
        End Property

        Public ReadOnly Property CNRPostLow() As Double
            Get
                Return m_postNRateLow
            End Get
        End Property

        Public ReadOnly Property CNRPostHigh() As Double
            Get
                Return m_postNRateHigh
            End Get
        End Property

        ''' <summary>
        ''' Looks up the description in the reference table on each call rather than from a field; a
        ''' blank ID gives Unknown.
        ''' </summary>
        Public ReadOnly Property CottonCropType() As String
            Get
                If DataUtil.isBlank(m_localRecommendationSoilMate.CottonCropTypeID) Then
                    Return "Unknown"
                End If

                Return CStr(m_dataUtil.GetDBField("Ref_CottonCropType", "CottonCropTypeID", "Description", m_localRecommendationSoilMate.CottonCropTypeID.Value))
            End Get
        End Property

        Public ReadOnly Property CottonCompactionFactor() As String
            Get
                If DataUtil.isBlank(m_localRecommendationSoilMate.CottonCompactionFactorID) Then
                    Return "Unknown"
                End If

                Return CStr(m_dataUtil.GetDBField("Ref_CottonCompactionFactor", "CottonCompactionFactorID", "Description", m_localRecommendationSoilMate.CottonCompactionFactorID.Value))
            End Get
        End Property

        Public ReadOnly Property PreSowing_NRate() As Double
            Get
                Return m_preNRate
            End Get
        End Property

        Public ReadOnly Property PreSowing_NRateLow() As Double
            Get
                Return m_preNRateLow
            End Get
        End Property

        Public ReadOnly Property PreSowing_NRateHigh() As Double
            Get
                Return m_preNRateHigh
            End Get
        End Property

        Public ReadOnly Property PostSowing_NRate() As Double
            Get
                Return m_postNRate
            End Get
        End Property

        Public ReadOnly Property PostSowing_NRateLow() As Double
            Get
                Return m_postNRateLow
            End Get
        End Property

        Public ReadOnly Property PostSowing_NRateHigh() As Double
            Get
                Return m_postNRateHigh
            End Get
        End Property

        Public ReadOnly Property P_Rate() As Double
            Get
                Return m_P_totalRate
            End Get
        End Property

        Public ReadOnly Property P_RateLow() As Double
            Get
                Return m_P_totalRateLow
            End Get
        End Property

        Public ReadOnly Property P_RateHigh() As Double
            Get
                Return m_P_totalRateHigh
            End Get
        End Property

        Public ReadOnly Property K_Rate() As Double
            Get
                Return m_K_totalRate
            End Get
        End Property

        Public ReadOnly Property K_RateLow() As Double
            Get
                Return m_K_totalRateLow
            End Get
        End Property

        Public ReadOnly Property K_RateHigh() As Double
            Get
                Return m_K_totalRateHigh
            End Get
        End Property

        Public ReadOnly Property S_Rate() As Double
            Get
                Return m_S_Rate
            End Get
        End Property

        Public ReadOnly Property S_WeightedMean() As Double
            Get
                Return m_S_WeightedMean
            End Get
        End Property


        ''' <summary>
        ''' Returns the array held by the model, one entry per layer slot, so callers see the values
        ''' of the latest run.
        ''' </summary>
        Public ReadOnly Property MineralNDepth() As Decimal()
            Get
                Return m_MineralN
            End Get
        End Property

        ''' <summary>
        ''' Recalculates everything and then builds display rows. The N rows carry target, low and
        ''' high columns, followed by P, K and S blocks split by blank rows. Then come NO3, NH4 and
        ''' bulk density per layer slot, and finally starting OC and the C:N ratio. Any exception
        ''' shows a message and returns Nothing.
        ''' </summary>
        Public Function getProperties() As System.Collections.Generic.List(Of EvalModelPropertyPlus)

            Try

                doCalculate()

                Dim myTarget1 As New List(Of EvalModelPropertyPlus)
                myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("Target Yield", m_ty.ToString("0.0"), "b/ha"), m_tyLow.ToString("0.0"), m_tyHigh.ToString("0.0")))

                myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("Crop N Removal", Format(m_NRemoval, "0.0"), "kg/ha"), Format(m_NRemovalLow, "0.0"), Format(m_NRemovalHigh, "0.0")))

                myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("Crop N Recommendation", m_CNR.ToString("0"), "kg/ha"), m_CNRLow.ToString("0"), m_CNRHigh.ToString("0")))
                myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("Presowing N Rate", m_preNRate.ToString("0"), "kg/ha"), m_preNRateLow.ToString("0"), m_preNRateHigh.ToString("0")))
                myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("Post sowing N Rate", m_postNRate.ToString("0"), "kg/ha"), m_postNRateLow.ToString("0"), m_postNRateHigh.ToString("0")))

                ' soil mineral n
                myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("Soil Mineral N", SMN, "kg/ha"), "", ""))
                ' soil mineralisation credit
                myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("Soil Mineralisation Credits", SMC, "kg/ha"), "", ""))

                ' A row with an empty label and no values acts as a visual separator between
                ' nutrient blocks.
                myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("", Nothing, Nothing), "", ""))

                myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("Build Up Period (P)", m_localRecommendationSoilMate.Cotton_BuildUp_Period_P, "Years"), "", ""))
                myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("Critical P Colwell", m_CritColwell.ToString("0.0"), "mg/kg"), "", ""))
                myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("P Removal", m_P_Removal.ToString("0"), "kg/ha"), m_P_RemovalLow.ToString("0"), m_P_RemovalHigh.ToString("0")))

                myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("Capital P", m_P_totalCap.ToString("0"), "kg/ha"), "", ""))
                myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("Capital P (Annual)", m_P_annCap.ToString("0"), "kg/ha/yr"), "", ""))

                myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("P Rate", m_P_totalRate.ToString("0"), "kg/ha"), m_P_totalRateLow.ToString("0"), m_P_totalRateHigh.ToString("0")))

                ' Strategy and S rate rows are blank when their analytes were missing, while the
                ' other P and K rows still show whatever their fields hold.
                If m_hasP Then
                    myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("P Strategy", m_P_Strategy.ToString("0"), "kg/ha"), m_P_StrategyLow.ToString("0"), m_P_StrategyHigh.ToString("0")))
                Else
                    myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("P Strategy", "", ""), "", ""))
                End If


                myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("", Nothing, Nothing), "", ""))

                myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("Build Up Period (K)", m_localRecommendationSoilMate.Cotton_BuildUp_Period_K, "Years"), "", ""))
                myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("Critical K", m_CritK.ToString("0.0"), "meq/100g"), "", ""))
                myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("Capital K", m_K_totalCap.ToString("0"), "kg/ha"), "", ""))
                myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("Capital K (Annual)", m_K_annCap.ToString("0"), "kg/ha/yr"), "", ""))

                myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("K Removal", m_K_Removal.ToString("0"), "kg/ha"), m_K_RemovalLow.ToString("0"), m_K_RemovalHigh.ToString("0")))


                myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("K Rate", m_K_totalRate.ToString("0"), "kg/ha"), m_K_totalRateLow.ToString("0"), m_K_totalRateHigh.ToString("0")))


                If m_hasK Then
                    myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("K Strategy", m_K_Strategy.ToString("0"), "kg/ha"), m_K_StrategyLow.ToString("0"), m_K_StrategyHigh.ToString("0")))
                Else
                    myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("K Strategy", "", ""), "", ""))
                End If

                myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("", Nothing, Nothing), "", ""))

                myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("S Weighted Mean", Format(m_S_WeightedMean, "0.0"), ""), "", ""))

                If m_hasS Then
                    myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("S Rate", m_S_Rate.ToString("0"), "kg/ha"), "", ""))
                Else
                    myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("S Rate", "", ""), "", ""))
                End If

                myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("", Nothing, Nothing), "", ""))

                myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("Lab Results and Soil Parameters", Nothing, Nothing), "", ""))

                ' Lists every slot up to m_labResultCount, each labelled by its depth range, for
                ' example NO3-N 0-10cm.
                For i As Integer = 0 To m_labResultCount
                    Dim msg As String = m_sampleDepthFrom(i) & "-" & m_sampleDepthTo(i) & "cm"

                    myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("NO3-N " & msg, m_AnalyteResultNO3(i), "mg/kg"), "", ""))
                    myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("NH4-N " & msg, m_AnalyteResultNH4(i), "mg/kg"), "", ""))
                    myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("BD " & msg, m_bulkDensity(i), Nothing), "", ""))

                Next


                myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("Starting OC", Format(m_startingOrganicC, "0.0"), "%"), "", ""))

                myTarget1.Add(New EvalModelPropertyPlus(New EvalModelProperty("C/N Ratio", m_soilCNRatio, Nothing), "", ""))

                Return myTarget1

            Catch ex As Exception
                MessageBox.Show("Error calculating model - " & ex.Message, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End Try

            Return Nothing

        End Function


    End Class


End Namespace
