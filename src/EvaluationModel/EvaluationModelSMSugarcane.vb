' Computes sugarcane nitrogen, phosphorus, potassium and sulphur recommendations for one
' evaluation scenario. It returns them as labelled display rows and also writes them back as
' stored analyte results. The constructor walks from the scenario to its evaluation,
' recommendation and SoilMate record, and looks up the soil texture once. calculateModel then runs
' loadResults, which copies lab analytes and client inputs into fields, followed by doCalcSugar,
' which builds one calculator per nutrient from those fields. The nitrogen calculator is built on
' every run, while phosphorus, potassium and sulphur are built only when their gating inputs are
' present, so a Nothing calculator means "not calculated". updateAnalyte writes rounded plant and
' ratoon rates through the scenario, and getProperties formats every result, recalculating first
' whenever any calculator is Nothing.
Imports SoilMate.ApplicationManager
Imports SoilMate.Recommendation
Imports SoilMate.Linq
Imports SoilMate.ModelInterfaces
Imports SoilMate.Data

Namespace EvaluationModel

    ''' <summary>
    ''' calculateModel, loadResults, objectEvalModel and updateAnalyte carry Implements clauses for
    ''' the model interface; getProperties, getOCPcnt, SoilTextureText and the read-only accessors
    ''' are extra public members outside that interface.
    ''' </summary>
    Public Class EvaluationModelSMSugarcane
        Implements IEvaluationModel

        ''' <summary>
        ''' Raw analyte IDs passed to the ID-only overload of getAnalyteValue in loadResults,
        ''' whereas every other analyte is looked up by model and parameter.
        ''' </summary>
        Public Const PCOLWELL_ANALYTEID As Integer = 13
        Public Const PHH20_ANALYTEID As Integer = 3

        ''' <summary>
        ''' Members without explicit values count on from the previous one, so CROP_REPLANT = 1,
        ''' CROP_RATOON = 2 and CROP_PLANT = 3; m_CropClass holds the plain integer ID read from the
        ''' SoilMate record rather than this enum type.
        ''' </summary>
        Public Enum CROP_CLASS
            CROP_REPLANT = 1
            CROP_RATOON
            CROP_PLANT
        End Enum

        ''' <summary>
        ''' Numbered the same way, SoyBean = 1 through Lablab = 4; m_LegumeCrop stores the matching
        ''' integer ID as read from the record.
        ''' </summary>
        Public Enum LEGUMES
            SoyBean = 1
            Peanut
            Cowpea
            Lablab
        End Enum

        ''' <summary>
        ''' The scenario that owns this model; the constructor reaches the evaluation and
        ''' recommendation through it, and updateAnalyte writes results back through it.
        ''' </summary>
        Private m_localRecommendationEvaluationScenario As localRecommendationEvaluationScenario

        'Client properties - Sug1
        Private m_District As Integer

        'Client properties - Sug2
        Private m_CropClass As Integer
        ''' <summary>
        ''' These client inputs are filled by loadResults from the SoilMate record, with a missing
        ''' value read as 0 or False, so the calculators cannot tell an absent input from a real
        ''' zero.
        ''' </summary>
        Private m_PlantType As Integer
        Private m_LegumeCrop As Integer
        Private m_Irrigation As Boolean
        Private m_IrrigationVolume As Double
        Private m_NConcentration As Double
        Private m_SConcentration As Double
        Private m_KConcentration As Double
        Private m_NEstimatedInput As Double
        Private m_SEstimatedInput As Double
        Private m_KEstimatedInput As Double

        ' or Soil Test - Sug3
        Private m_analyteResultOC As Double?
        ''' <summary>
        ''' Lab results stay Nothing when no value exists, and doCalcSugar tests several of them
        ''' with HasValue or IsNot Nothing to decide whether the P, K and S calculators are built at
        ''' all.
        ''' </summary>
        Private m_analyteResultNO3 As Double?
        Private m_analyteResultNH4 As Double?
        Private m_analyteResultNitricK As Double?
        ''' <summary>
        ''' Non-tested nitric K from the SoilMate record, kept Nothing when absent so that it can
        ''' act purely as the fallback for m_analyteResultNitricK.
        ''' </summary>
        Private m_nonTestedNitrickK As Double?
        Private m_analyteResultSulphate As Double?
        Private m_analyteResultBSES As Double?
        Private m_analyteResultPBI As Double?
        Private m_analyteResultPColwell As Double?
        Private m_analyteResultPh As Double?
        Private m_analyteResultExchK As Double?

        'Client properties - Sug4
        Private m_AverageBlockYield As Double

        'Client properties - Sug5
        Private m_MillByProduct As Integer
        Private m_MillAppRate As Double

        'Client properties - Sug6
        Private m_DryMassRating As Double
        Private m_DYP As Double
        Private m_NMineralisationIndexID As Integer

        'Client properties - Sug7
        Private m_CropHarvested As Boolean


        'localRecommendation
        Private m_localRecommendation As localRecommendation
        ''' <summary>
        ''' The same SoilMate record that m_localRecommendation.localRecommendationSoilMate points
        ''' to; getOCPcnt reads it directly, while loadResults goes through m_localRecommendation.
        ''' </summary>
        Private m_localRecommendationSoilMate As localRecommendationSoilMate

        Private m_localRecommendationEvaluation As localRecommendationEvaluation

        ''' <summary>
        ''' Looked up once in the constructor and not refreshed by later calculations; it stays
        ''' Nothing when the evaluation has no soil texture ID or no row matches, and then no
        ''' potassium calculation is made.
        ''' </summary>
        Private m_soilTexture As Ref_SoilTexture = Nothing

        ''' <summary>
        ''' Rebuilt by each doCalcSugar run. A Nothing calculator means that nutrient was not
        ''' calculated, and both updateAnalyte and getProperties branch on exactly that test.
        ''' </summary>
        Private m_N_Calculator As NitrogenCalculator
        Private m_P_Calculator As PhosphorusCalculator
        Private m_K_Calculator As PotassiumCalculator
        Private m_S_Calculator As SulfurCalculator

        Private m_calcOK As Boolean

        Private m_tc As Double

        Private m_calculatedpHBufferCapacity As Double

        Private m_limeRequirement10cm As Double
        Private m_limeRequirementTreatment As Double
        Private m_limeTotalCost_LimeMate As Double
        Private m_costLime_LimeMate As Double

        Private m_effectiveCEC As Double

        Private m_electrochemicalStabilityIndex As Double
        Private m_startingESP As Double
        Private m_startingEMP As Double
        Private m_differenceESP As Double
        Private m_differenceEMP As Double
        Private m_differenceESP2 As Double
        Private m_differenceEMP2 As Double


        Private m_estimatedGypsumEfficency As Double
        Private m_pureGypsumRateNa As Double
        Private m_pureGypsumRateMg As Double
        Private m_pureGypsumRate As Double
        Private m_totalCaRate As Double
        Private m_totalLimeRate As Double
        Private m_pureLimeSolubility As Double
        Private m_gypsumTotalCost_SodiCalc As Double
        Private m_estimatedLimeEfficency As Double
        Private m_limeTotalCost_SodiCalc As Double
        Private m_gypsumPcntMix As Double
        Private m_limePcntMix As Double
        Private m_combinedRate As Double
        Private m_costLime_SodiCalc As Double
        Private m_costGypsum_SodiCalc As Double
        Private m_costArea_SodiCalc As Double


        Private m_limeMateCosting As New LimeMateCosting
        Private m_limeMateCosting2 As New LimeMateCosting

        ''' <summary>
        ''' Private so the model can only be created with a scenario, which every other member
        ''' relies on through the cached references.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Caches the chain scenario, evaluation, recommendation, SoilMate record; if any link is
        ''' Nothing, the next member access in the chain throws a NullReferenceException. No results
        ''' are loaded or calculated here; that waits for calculateModel.
        ''' </summary>
        Sub New(ByVal localRecommendationEvaluationScenario As localRecommendationEvaluationScenario)
            m_localRecommendationEvaluationScenario = localRecommendationEvaluationScenario

            m_localRecommendationEvaluation = m_localRecommendationEvaluationScenario.localRecommendationEvaluation
            m_localRecommendation = m_localRecommendationEvaluation.localRecommendation
            m_localRecommendationSoilMate = m_localRecommendation.localRecommendationSoilMate

            m_calcOK = False

            ' A new LINQ data context on the global connection string, used only for the soil
            ' texture lookup below.
            Dim db As New SoilMate_LinqDataContext(g_connectionString)

            ' SoilTextureID is nullable on the evaluation, and only a present ID leads to a query.
            Dim soilTextureID As Integer? = m_localRecommendationEvaluation.SoilTextureID
            If soilTextureID.HasValue Then
                ' FirstOrDefault returns Nothing when no row has that ID, so an unknown ID ends up
                ' behaving the same as a missing one.
                m_soilTexture = (From d In db.Ref_SoilTextures Where d.SoilTextureID = soilTextureID.Value).FirstOrDefault
            Else
                m_soilTexture = Nothing
            End If

        End Sub

        ''' <summary>
        ''' Reloads the inputs and then recalculates, so each call reflects the stored records as
        ''' they are at that moment, not as they were at construction.
        ''' </summary>
        Public Sub calculateModel() Implements IEvaluationModel.calculateModel
            doCalculate()
        End Sub

        ''' <summary>
        ''' Copies all inputs into fields without computing anything. Lab values arrive as nullables
        ''' and keep their missing state, while client values from the SoilMate record collapse to 0
        ''' or False when null, except NonTestedNitricK. Always returns True.
        ''' </summary>
        Public Function loadResults() As Boolean Implements IEvaluationModel.loadResults
            ' Get analyte results from tblAnalyteResult for each analyte
            '
            m_analyteResultNH4 = m_localRecommendationEvaluation.getAnalyteValue(EvalModels.SoilMate_Sugarcane, EvalModelParameters.NH4_LAB, Nothing)
            ' The K_LAB parameter fills the nitric K result that gates potassium; exchangeable K
            ' is read separately from ExK_LAB and passed to the potassium calculator as a
            ' nullable.
            m_analyteResultNitricK = m_localRecommendationEvaluation.getAnalyteValue(EvalModels.SoilMate_Sugarcane, EvalModelParameters.K_LAB, Nothing)
            m_analyteResultNO3 = m_localRecommendationEvaluation.getAnalyteValue(EvalModels.SoilMate_Sugarcane, EvalModelParameters.NO3_LAB, Nothing)
            m_analyteResultOC = m_localRecommendationEvaluation.getAnalyteValue(EvalModels.SoilMate_Sugarcane, EvalModelParameters.OC_LAB, Nothing)
            m_analyteResultExchK = m_localRecommendationEvaluation.getAnalyteValue(EvalModels.SoilMate_Sugarcane, EvalModelParameters.ExK_LAB, Nothing)
            ' The value read under the P_LAB parameter is stored as the BSES result, which,
            ' together with PBI, decides whether phosphorus is calculated.
            m_analyteResultBSES = m_localRecommendationEvaluation.getAnalyteValue(EvalModels.SoilMate_Sugarcane, EvalModelParameters.P_LAB, Nothing)
            m_analyteResultPBI = m_localRecommendationEvaluation.getAnalyteValue(EvalModels.SoilMate_Sugarcane, EvalModelParameters.PBI_LAB, Nothing)
            m_analyteResultPColwell = m_localRecommendationEvaluation.getAnalyteValue(PCOLWELL_ANALYTEID, Nothing)
            m_analyteResultPh = m_localRecommendationEvaluation.getAnalyteValue(PHH20_ANALYTEID, Nothing)
            ' Only this lab sulphate result decides whether the sulphur calculator is built.
            m_analyteResultSulphate = m_localRecommendationEvaluation.getAnalyteValue(EvalModels.SoilMate_Sugarcane, EvalModelParameters.S_LAB, Nothing)
            ' Get local recommendation results from tblLocalRecommendation_SoilMate for 
            '       NPK /  Sulphur - SoilMate
            '
            m_District = DataUtil.getNullableInteger(m_localRecommendation.localRecommendationSoilMate.Sugar_DistrictID, CInt(0))

            ' Sug2 - SoilMate_Sug
            '
            m_DYP = DataUtil.getNullableDecimal(m_localRecommendation.localRecommendationSoilMate.Sugar_DefaultYieldPotential, CDec(0))

            ' Average block yield is one of the nitrogen calculator's inputs.
            m_AverageBlockYield = DataUtil.getNullableDecimal(m_localRecommendation.localRecommendationSoilMate.Sugar_AverageBlockYield, 0)

            ' Crop class is passed as a plain integer to both the nitrogen and potassium
            ' calculators.
            m_CropClass = DataUtil.getNullableInteger(m_localRecommendation.localRecommendationSoilMate.Sugar_CropClassID, CInt(0))
            m_PlantType = DataUtil.getNullableInteger(m_localRecommendation.localRecommendationSoilMate.Sugar_PlantTypeID, CInt(0))
            m_LegumeCrop = DataUtil.getNullableInteger(m_localRecommendation.localRecommendationSoilMate.Sugar_LegumeCropID, CInt(0))
            m_CropHarvested = DataUtil.getNullableBoolean(m_localRecommendation.localRecommendationSoilMate.Sugar_Harvested, CBool(False))
            ' The dry mass rating is read as an integer ID and widened into the Double field
            ' m_DryMassRating before it reaches the nitrogen calculator.
            m_DryMassRating = DataUtil.getNullableInteger(m_localRecommendation.localRecommendationSoilMate.Sugar_DryMass_RateID, CInt(0))
            m_Irrigation = DataUtil.getNullableBoolean(m_localRecommendation.localRecommendationSoilMate.Sugar_Irrigation, CBool(False))
            ' Irrigation volume feeds both the nitrogen and the sulphur calculators.
            m_IrrigationVolume = DataUtil.getNullableDecimal(m_localRecommendation.localRecommendationSoilMate.Sugar_IrrigationVolume, CDec(0))
            ' Each nutrient has a concentration and an estimated input. The N and S calculators
            ' receive both of theirs, while the K calculator is given m_KEstimatedInput only.
            m_NConcentration = DataUtil.getNullableDecimal(m_localRecommendation.localRecommendationSoilMate.Sugar_NConcentration, 0)
            m_NEstimatedInput = DataUtil.getNullableDecimal(m_localRecommendation.localRecommendationSoilMate.Sugar_NEstimate, 0)
            m_SConcentration = DataUtil.getNullableDecimal(m_localRecommendation.localRecommendationSoilMate.Sugar_SConcentration, 0)
            m_SEstimatedInput = DataUtil.getNullableDecimal(m_localRecommendation.localRecommendationSoilMate.Sugar_SEstimate, 0)
            m_KConcentration = DataUtil.getNullableDecimal(m_localRecommendation.localRecommendationSoilMate.Sugar_KConcentration, 0)
            m_KEstimatedInput = DataUtil.getNullableDecimal(m_localRecommendation.localRecommendationSoilMate.Sugar_KEstimate, 0)

            ' Mill by-product type and rate reach the N, K and S calculators; the phosphorus
            ' calculator is given the rate only.
            m_MillByProduct = DataUtil.getNullableInteger(m_localRecommendation.localRecommendationSoilMate.Sugar_MillByProductID, CInt(0))
            m_MillAppRate = DataUtil.getNullableDecimal(m_localRecommendation.localRecommendationSoilMate.Sugar_MillByProductRate, 0)

            ' The HasValue test keeps the field Nothing when the record has no value. Passing it
            ' through getNullableDecimal alone would turn a missing value into 0, and doCalcSugar
            ' would then treat potassium as calculable with a zero nitric K.
            If m_localRecommendation.localRecommendationSoilMate.NonTestedNitricK.HasValue Then
                m_nonTestedNitrickK = DataUtil.getNullableDecimal(m_localRecommendation.localRecommendationSoilMate.NonTestedNitricK, 0)
            Else
                m_nonTestedNitrickK = Nothing
            End If

            Return True

        End Function

        ''' <summary>
        ''' Returns Nothing; this model hands no separate object out through the interface.
        ''' </summary>
        Public Function objectEvalModel() As Object Implements IEvaluationModel.objectEvalModel
            Return Nothing
        End Function

        ''' <summary>
        ''' Writes five values per calculated nutrient: the plant rate with the caller's mode and no
        ''' index, then four ratoon rates with indices 2 to 5. Math.Round(x, 0) rounds halves to
        ''' even, so 172.5 is stored as 172 and 173.5 as 174, and a Nothing rate is written as 0.
        ''' Nutrients whose calculator is Nothing are not written at all.
        ''' </summary>
        Public Sub updateAnalyte(ByVal analyteUpdateMode As AnalyteUpdateModes) Implements IEvaluationModel.updateAnalyte
            ' Model specifc analyte transferal
            If m_N_Calculator IsNot Nothing Then
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, EvalModels.SoilMate_Sugarcane, EvalModelParameters.N_RESULT, Nothing, Math.Round(DataUtil.getNullableDouble(m_N_Calculator.OptimisedN_Plant, 0), 0))
                ' The ratoon rows are always sent in Update mode whatever mode the caller passed;
                ' index 2 holds the first ratoon, up to 5 for the fourth.
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(AnalyteUpdateModes.Update, EvalModels.SoilMate_Sugarcane, EvalModelParameters.N_RESULT, 2, Math.Round(DataUtil.getNullableDouble(m_N_Calculator.OptimisedN_Ratoon1, 0), 0))
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(AnalyteUpdateModes.Update, EvalModels.SoilMate_Sugarcane, EvalModelParameters.N_RESULT, 3, Math.Round(DataUtil.getNullableDouble(m_N_Calculator.OptimisedN_Ratoon2, 0), 0))
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(AnalyteUpdateModes.Update, EvalModels.SoilMate_Sugarcane, EvalModelParameters.N_RESULT, 4, Math.Round(DataUtil.getNullableDouble(m_N_Calculator.OptimisedN_Ratoon3, 0), 0))
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(AnalyteUpdateModes.Update, EvalModels.SoilMate_Sugarcane, EvalModelParameters.N_RESULT, 5, Math.Round(DataUtil.getNullableDouble(m_N_Calculator.OptimisedN_Ratoon4, 0), 0))
            End If

            If m_P_Calculator IsNot Nothing Then
                ' Phosphorus has a single ratoon rate, so the same Ratoon_Application_Rate value
                ' is written to all four ratoon indices 2 to 5.
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, EvalModels.SoilMate_Sugarcane, EvalModelParameters.P_RESULT, Nothing, Math.Round(DataUtil.getNullableDouble(m_P_Calculator.Plant_Application_Rate, 0), 0))
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(AnalyteUpdateModes.Update, EvalModels.SoilMate_Sugarcane, EvalModelParameters.P_RESULT, 2, Math.Round(DataUtil.getNullableDouble(m_P_Calculator.Ratoon_Application_Rate, 0), 0))
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(AnalyteUpdateModes.Update, EvalModels.SoilMate_Sugarcane, EvalModelParameters.P_RESULT, 3, Math.Round(DataUtil.getNullableDouble(m_P_Calculator.Ratoon_Application_Rate, 0), 0))
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(AnalyteUpdateModes.Update, EvalModels.SoilMate_Sugarcane, EvalModelParameters.P_RESULT, 4, Math.Round(DataUtil.getNullableDouble(m_P_Calculator.Ratoon_Application_Rate, 0), 0))
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(AnalyteUpdateModes.Update, EvalModels.SoilMate_Sugarcane, EvalModelParameters.P_RESULT, 5, Math.Round(DataUtil.getNullableDouble(m_P_Calculator.Ratoon_Application_Rate, 0), 0))
            End If

            If m_K_Calculator IsNot Nothing Then
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, EvalModels.SoilMate_Sugarcane, EvalModelParameters.K_RESULT, Nothing, Math.Round(DataUtil.getNullableDouble(m_K_Calculator.Plant_Application_Rate, 0), 0))
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(AnalyteUpdateModes.Update, EvalModels.SoilMate_Sugarcane, EvalModelParameters.K_RESULT, 2, Math.Round(DataUtil.getNullableDouble(m_K_Calculator.Ratoon1_Application_Rate, 0), 0))
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(AnalyteUpdateModes.Update, EvalModels.SoilMate_Sugarcane, EvalModelParameters.K_RESULT, 3, Math.Round(DataUtil.getNullableDouble(m_K_Calculator.Ratoon2_Application_rate, 0), 0))
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(AnalyteUpdateModes.Update, EvalModels.SoilMate_Sugarcane, EvalModelParameters.K_RESULT, 4, Math.Round(DataUtil.getNullableDouble(m_K_Calculator.Ratoon3_Application_rate, 0), 0))
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(AnalyteUpdateModes.Update, EvalModels.SoilMate_Sugarcane, EvalModelParameters.K_RESULT, 5, Math.Round(DataUtil.getNullableDouble(m_K_Calculator.Ratoon4_Application_rate, 0), 0))
            End If

            If m_S_Calculator IsNot Nothing Then
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, EvalModels.SoilMate_Sugarcane, EvalModelParameters.S_RESULT, Nothing, Math.Round(DataUtil.getNullableDouble(m_S_Calculator.S_Plant_Rate, 0), 0))
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(AnalyteUpdateModes.Update, EvalModels.SoilMate_Sugarcane, EvalModelParameters.S_RESULT, 2, Math.Round(DataUtil.getNullableDouble(m_S_Calculator.S_Ratoon1_Rate, 0), 0))
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(AnalyteUpdateModes.Update, EvalModels.SoilMate_Sugarcane, EvalModelParameters.S_RESULT, 3, Math.Round(DataUtil.getNullableDouble(m_S_Calculator.S_Ratoon2_Rate, 0), 0))
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(AnalyteUpdateModes.Update, EvalModels.SoilMate_Sugarcane, EvalModelParameters.S_RESULT, 4, Math.Round(DataUtil.getNullableDouble(m_S_Calculator.S_Ratoon3_Rate, 0), 0))
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(AnalyteUpdateModes.Update, EvalModels.SoilMate_Sugarcane, EvalModelParameters.S_RESULT, 5, Math.Round(DataUtil.getNullableDouble(m_S_Calculator.S_Ratoon4_Rate, 0), 0))
            End If

        End Sub

        ''' <summary>
        ''' Loading must come before calculating, because doCalcSugar reads only the fields that
        ''' loadResults sets; running doCalcSugar alone would reuse stale or default inputs.
        ''' </summary>
        Private Sub doCalculate()
            loadResults()

            doCalcSugar()
        End Sub


        ''' <summary>
        ''' Builds the nutrient calculators from the loaded fields. P, K and S are cleared first so
        ''' that a calculator left over from an earlier run does not survive once its inputs are
        ''' missing. The Boolean result is always False, and doCalculate ignores it.
        ''' </summary>
        Private Function doCalcSugar() As Boolean

            '-------- padics
            m_P_Calculator = Nothing
            m_K_Calculator = Nothing
            m_S_Calculator = Nothing
            ' getOCPcnt().Value throws an InvalidOperationException when there is neither a lab OC
            ' result nor a non-tested organic carbon value. An OC source is therefore a
            ' precondition of the whole run, and in that case none of the P, K or S calculators
            ' below are reached.
            m_N_Calculator = New NitrogenCalculator(m_District, CDbl(getOCPcnt().Value), m_analyteResultNO3, m_analyteResultNH4, CInt(m_CropClass), m_AverageBlockYield, m_PlantType, m_LegumeCrop, m_DryMassRating, m_CropHarvested, m_NEstimatedInput, m_NConcentration, m_IrrigationVolume, CInt(m_MillByProduct), m_MillAppRate)
            If m_analyteResultBSES IsNot Nothing AndAlso m_analyteResultPBI IsNot Nothing Then
                ' Both a BSES result and a PBI result gate this branch. Colwell P and pH
                ' are optional and are set afterwards as nullables.
                m_P_Calculator = New PhosphorusCalculator(m_analyteResultBSES.Value, m_analyteResultPBI.Value, m_MillAppRate)
                m_P_Calculator.PColwell = m_analyteResultPColwell
                m_P_Calculator.PH = m_analyteResultPh
                m_P_Calculator.District = m_District
            End If

            ' Potassium is attempted when either the lab nitric K or the non-tested nitric K
            ' exists; exchangeable K alone is not enough.
            Dim calc_K As Boolean = False
            If m_analyteResultNitricK.HasValue Then
                calc_K = True
            ElseIf m_nonTestedNitrickK.HasValue Then
                calc_K = True
            End If

            If calc_K Then
                If m_soilTexture IsNot Nothing Then
                    ' The If picks the lab nitric K when present and only otherwise the non-tested
                    ' value, e.g. lab Nothing and non-tested 0.8 passes 0.8. .Value cannot fail
                    ' here because calc_K guarantees that one of the two has a value.
                    m_K_Calculator = New PotassiumCalculator(m_District, m_KEstimatedInput, m_MillByProduct, m_MillAppRate, m_analyteResultExchK, If(m_analyteResultNitricK.HasValue, m_analyteResultNitricK, m_nonTestedNitrickK).Value, m_soilTexture.SoilTextureID, m_CropClass)
                Else
                    ' A missing soil texture is reported with a modal critical message and leaves
                    ' potassium uncalculated. Because getProperties reruns the calculation while
                    ' any calculator is Nothing, the message can appear again on each such call.
                    MsgBox("Could not calculate for optimised Potassium, Soil Texture is required.", MsgBoxStyle.Critical)
                    m_K_Calculator = Nothing
                End If
            End If

            If m_analyteResultSulphate IsNot Nothing Then
                ' As for nitrogen, OC falls back to the non-tested organic carbon value.
                m_S_Calculator = New SulfurCalculator(m_analyteResultSulphate.Value, CDbl(getOCPcnt().Value), m_District, m_IrrigationVolume, m_SConcentration, m_SEstimatedInput, m_MillByProduct, m_MillAppRate)
            End If

            Return False

        End Function

        '***************************************************************************************************************************************************
        '***************************************************************************************************************************************************
        'RECOMMENDATION OUTPUT
        '***************************************************************************************************************************************************
        '***************************************************************************************************************************************************
        '***************************************************************************************************************************************************
        '***************************************************************************************************************************************************

        '******************************************************************************************************************************
        Public Function getProperties() As System.Collections.Generic.List(Of EvalModelProperty)
            ' Builds labelled display rows in a fixed order: OC, NO3, NH4, then the N, P, K and S
            ' sections. Each section emits placeholder rows when its calculator is Nothing.
            ' Calculated values are formatted by PropertyValue with two decimals, or as "-" when
            ' the value itself is missing.
            Dim properties As New System.Collections.Generic.List(Of EvalModelProperty)

            ' OC is shown through getOCPcnt, which falls back to the non-tested organic carbon
            ' value, as the calculators do. These first three rows are read before the
            ' recalculation check below, so they show the values from the last load.
            properties.Add(New EvalModelProperty("OC", PropertyValue(CType(getOCPcnt(), Double?), "0.00"), Nothing))
            properties.Add(New EvalModelProperty("NO3", PropertyValue(m_analyteResultNO3, "0.00"), Nothing))
            properties.Add(New EvalModelProperty("NH4", PropertyValue(m_analyteResultNH4, "0.00"), Nothing))


            ' P, K and S legitimately stay Nothing when their inputs are missing, so in that
            ' situation this recalculation runs on every call, not just the first. Or, unlike
            ' OrElse, evaluates all four tests, which here costs only null checks.
            If m_N_Calculator Is Nothing Or m_P_Calculator Is Nothing Or m_K_Calculator Is Nothing Or m_S_Calculator Is Nothing Then
                doCalculate()
            End If

            ' Six groups of five rows each (plant, then ratoons one to four), 30 rows in all; the
            ' else branch repeats the same 30 labels without values, so the N section keeps the
            ' same rows either way.
            If m_N_Calculator IsNot Nothing Then
                properties.Add(New EvalModelProperty("Baseline N (Plant)", PropertyValue(m_N_Calculator.BaseN_Plant, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Baseline N (1st Ratoon)", PropertyValue(m_N_Calculator.BaseN_Ratoon1, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Baseline N (2nd Ratoon)", PropertyValue(m_N_Calculator.BaseN_Ratoon2, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Baseline N (3rd Ratoon)", PropertyValue(m_N_Calculator.BaseN_Ratoon3, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Baseline N (4th Ratoon)", PropertyValue(m_N_Calculator.BaseN_Ratoon4, "0.00"), Nothing))

                properties.Add(New EvalModelProperty("Adjusted Baseline N (Plant)", PropertyValue(m_N_Calculator.BaseN_Adjusted_Plant, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Adjusted Baseline N (1st Ratoon)", PropertyValue(m_N_Calculator.BaseN_Adjusted_Ratoon1, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Adjusted Baseline N (2nd Ratoon)", PropertyValue(m_N_Calculator.BaseN_Adjusted_Ratoon2, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Adjusted Baseline N (3rd Ratoon)", PropertyValue(m_N_Calculator.BaseN_Adjusted_Ratoon3, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Adjusted Baseline N (4th Ratoon)", PropertyValue(m_N_Calculator.BaseN_Adjusted_Ratoon4, "0.00"), Nothing))

                properties.Add(New EvalModelProperty("Plant Type Credit N (Plant)", PropertyValue(m_N_Calculator.CreditCrop_Plant, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Plant Type Credit N (1st Ratoon)", PropertyValue(m_N_Calculator.CreditCrop_Ratoon1, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Plant Type Credit N (2nd Ratoon)", PropertyValue(m_N_Calculator.CreditCrop_Ratoon2, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Plant Type Credit N (3rd Ratoon)", PropertyValue(m_N_Calculator.CreditCrop_Ratoon3, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Plant Type Credit N (4th Ratoon)", PropertyValue(m_N_Calculator.CreditCrop_Ratoon4, "0.00"), Nothing))

                properties.Add(New EvalModelProperty("Irrigation Credit N (Plant)", PropertyValue(m_N_Calculator.CreditWater_Plant, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Irrigation Credit N (1st Ratoon)", PropertyValue(m_N_Calculator.CreditWater_Ratoon1, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Irrigation Credit N (2nd Ratoon)", PropertyValue(m_N_Calculator.CreditWater_Ratoon2, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Irrigation Credit N (3rd Ratoon)", PropertyValue(m_N_Calculator.CreditWater_Ratoon3, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Irrigation Credit N (4th Ratoon)", PropertyValue(m_N_Calculator.CreditWater_Ratoon4, "0.00"), Nothing))

                properties.Add(New EvalModelProperty("Mill By-Product Credit N (Plant)", PropertyValue(m_N_Calculator.CreditMillByProduct_Plant, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit N (1st Ratoon)", PropertyValue(m_N_Calculator.CreditMillByProduct_Ratoon1, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit N (2nd Ratoon)", PropertyValue(m_N_Calculator.CreditMillByProduct_Ratoon2, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit N (3rd Ratoon)", PropertyValue(m_N_Calculator.CreditMillByProduct_Ratoon3, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit N (4th Ratoon)", PropertyValue(m_N_Calculator.CreditMillByProduct_Ratoon4, "0.00"), Nothing))

                properties.Add(New EvalModelProperty("Optimised N (Plant)", PropertyValue(m_N_Calculator.OptimisedN_Plant, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Optimised N (1st Ratoon)", PropertyValue(m_N_Calculator.OptimisedN_Ratoon1, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Optimised N (2nd Ratoon)", PropertyValue(m_N_Calculator.OptimisedN_Ratoon2, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Optimised N (3rd Ratoon)", PropertyValue(m_N_Calculator.OptimisedN_Ratoon3, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Optimised N (4th Ratoon)", PropertyValue(m_N_Calculator.OptimisedN_Ratoon4, "0.00"), Nothing))
            Else
                ' The value here is Nothing itself, not "-", so these rows carry no text at all,
                ' unlike calculated rows whose individual missing values show "-".
                properties.Add(New EvalModelProperty("Baseline N (Plant)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Baseline N (1st Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Baseline N (2nd Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Baseline N (3rd Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Baseline N (4th Ratoon)", Nothing, Nothing))

                properties.Add(New EvalModelProperty("Adjusted Baseline N (Plant)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Adjusted Baseline N (1st Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Adjusted Baseline N (2nd Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Adjusted Baseline N (3rd Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Adjusted Baseline N (4th Ratoon)", Nothing, Nothing))

                properties.Add(New EvalModelProperty("Plant Type Credit N (Plant)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Plant Type Credit N (1st Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Plant Type Credit N (2nd Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Plant Type Credit N (3rd Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Plant Type Credit N (4th Ratoon)", Nothing, Nothing))

                properties.Add(New EvalModelProperty("Irrigation Credit N (Plant)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Irrigation Credit N (1st Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Irrigation Credit N (2nd Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Irrigation Credit N (3rd Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Irrigation Credit N (4th Ratoon)", Nothing, Nothing))

                properties.Add(New EvalModelProperty("Mill By-Product Credit N (Plant)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit N (1st Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit N (2nd Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit N (3rd Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit N (4th Ratoon)", Nothing, Nothing))

                properties.Add(New EvalModelProperty("Optimised N (Plant)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Optimised N (1st Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Optimised N (2nd Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Optimised N (3rd Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Optimised N (4th Ratoon)", Nothing, Nothing))
            End If

            ' When calculated, this section has 14 rows. The placeholder branch below has 9, with
            ' no Colwell P row and only the plant mill by-product row, so the rows after this
            ' point shift depending on whether phosphorus was calculated.
            If m_P_Calculator IsNot Nothing Then
                properties.Add(New EvalModelProperty("Optimised P (Plant)", PropertyValue(m_P_Calculator.Plant_Application_Rate, "0.00"), Nothing))
                ' All four ratoon rows show the one Ratoon_Application_Rate, matching what
                ' updateAnalyte stores for indices 2 to 5.
                properties.Add(New EvalModelProperty("Optimised P (1st Ratoon)", PropertyValue(m_P_Calculator.Ratoon_Application_Rate, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Optimised P (2nd Ratoon)", PropertyValue(m_P_Calculator.Ratoon_Application_Rate, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Optimised P (3rd Ratoon)", PropertyValue(m_P_Calculator.Ratoon_Application_Rate, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Optimised P (4th Ratoon)", PropertyValue(m_P_Calculator.Ratoon_Application_Rate, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("BSES P", PropertyValue(m_P_Calculator.BSES, "0.00"), Nothing))
                ' Colwell P comes from the loaded field rather than the calculator, so it shows
                ' "-" whenever there is no Colwell result, even though phosphorus itself was
                ' calculated.
                properties.Add(New EvalModelProperty("Colwell P", PropertyValue(m_analyteResultPColwell, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("PBI", PropertyValue(m_P_Calculator.PBI, "0.00"), Nothing))
                ' The sorption class is passed straight through without PropertyValue formatting.
                properties.Add(New EvalModelProperty("P Sorption Class", m_P_Calculator.P_Sorption_Class, Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit P (Plant)", PropertyValue(m_P_Calculator.CreditMillByProduct_Plant, "0.00"), Nothing))
                ' The one ratoon mill by-product credit is repeated for all four ratoon rows.
                properties.Add(New EvalModelProperty("Mill By-Product Credit P (1st Ratoon)", PropertyValue(m_P_Calculator.CreditMillByProduct_Ratoon, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit P (2nd Ratoon)", PropertyValue(m_P_Calculator.CreditMillByProduct_Ratoon, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit P (3rd Ratoon)", PropertyValue(m_P_Calculator.CreditMillByProduct_Ratoon, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit P (4th Ratoon)", PropertyValue(m_P_Calculator.CreditMillByProduct_Ratoon, "0.00"), Nothing))

            Else
                properties.Add(New EvalModelProperty("Optimised P (Plant)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Optimised P (1st Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Optimised P (2nd Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Optimised P (3rd Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Optimised P (4th Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("BSES P", Nothing, Nothing))
                properties.Add(New EvalModelProperty("PBI", Nothing, Nothing))
                properties.Add(New EvalModelProperty("P Sorption Class", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit P (Plant)", Nothing, Nothing))
            End If

            ' Both K branches emit the same 12 labels in the same order.
            If m_K_Calculator IsNot Nothing Then
                properties.Add(New EvalModelProperty("Optimised K (Plant)", PropertyValue(m_K_Calculator.Plant_Application_Rate, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Optimised K (1st Ratoon)", PropertyValue(m_K_Calculator.Ratoon1_Application_Rate, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Optimised K (2nd Ratoon)", PropertyValue(m_K_Calculator.Ratoon2_Application_rate, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Optimised K (3rd Ratoon)", PropertyValue(m_K_Calculator.Ratoon3_Application_rate, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Optimised K (4th Ratoon)", PropertyValue(m_K_Calculator.Ratoon4_Application_rate, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Irrigation Credit K", PropertyValue(m_K_Calculator.Irrigation_Credit, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit K (Plant)", PropertyValue(m_K_Calculator.Plant_MillByProduct_Credit, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit K (1st Ratoon)", PropertyValue(m_K_Calculator.Ratoon1_MillByProduct_credit, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit K (2nd Ratoon)", PropertyValue(m_K_Calculator.Ratoon2_MillByProduct_credit, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit K (3rd Ratoon)", PropertyValue(m_K_Calculator.Ratoon3_MillByProduct_credit, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit K (4th Ratoon)", PropertyValue(m_K_Calculator.Ratoon4_MillByProduct_credit, "0.00"), Nothing))

                ' Soil type comes from the calculator and is passed without formatting; it is
                ' separate from SoilTextureText, which reads the texture row looked up in the
                ' constructor.
                properties.Add(New EvalModelProperty("Soil Type", m_K_Calculator.SoilType, Nothing))
            Else
                properties.Add(New EvalModelProperty("Optimised K (Plant)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Optimised K (1st Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Optimised K (2nd Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Optimised K (3rd Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Optimised K (4th Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Irrigation Credit K", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit K (Plant)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit K (1st Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit K (2nd Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit K (3rd Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit K (4th Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Soil Type", Nothing, Nothing))
            End If

            ' Both S branches emit the same 12 labels, with the single Baseline S Rate row ahead
            ' of the plant and ratoon rates.
            If m_S_Calculator IsNot Nothing Then
                properties.Add(New EvalModelProperty("Baseline S Rate", PropertyValue(m_S_Calculator.S_Base_Rate, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Optimised S (Plant)", PropertyValue(m_S_Calculator.S_Plant_Rate, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Optimised S (1st Ratoon)", PropertyValue(m_S_Calculator.S_Ratoon1_Rate, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Optimised S (2nd Ratoon)", PropertyValue(m_S_Calculator.S_Ratoon2_Rate, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Optimised S (3rd Ratoon)", PropertyValue(m_S_Calculator.S_Ratoon3_Rate, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Optimised S (4th Ratoon)", PropertyValue(m_S_Calculator.S_Ratoon4_Rate, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Irrigation Credit S", PropertyValue(m_S_Calculator.Irrigation_Credit, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit S (Plant)", PropertyValue(m_S_Calculator.CreditMillByProduct_Plant, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit S (1st Ratoon)", PropertyValue(m_S_Calculator.CreditMillByProduct_Ratoon1, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit S (2nd Ratoon)", PropertyValue(m_S_Calculator.CreditMillByProduct_Ratoon2, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit S (3rd Ratoon)", PropertyValue(m_S_Calculator.CreditMillByProduct_Ratoon3, "0.00"), Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit S (4th Ratoon)", PropertyValue(m_S_Calculator.CreditMillByProduct_Ratoon4, "0.00"), Nothing))
            Else
                properties.Add(New EvalModelProperty("Baseline S Rate", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Optimised S (Plant)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Optimised S (1st Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Optimised S (2nd Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Optimised S (3rd Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Optimised S (4th Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Irrigation Credit S", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit S (Plant)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit S (1st Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit S (2nd Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit S (3rd Ratoon)", Nothing, Nothing))
                properties.Add(New EvalModelProperty("Mill By-Product Credit S (4th Ratoon)", Nothing, Nothing))
            End If

            Return properties

        End Function


        ''' <summary>
        ''' Formats a nullable number for display: 12.5 with "0.00" becomes "12.50", 3 becomes
        ''' "3.00", and Nothing becomes "-". ToString uses the current culture, so the decimal
        ''' separator follows the machine's settings.
        ''' </summary>
        Private Function PropertyValue(ByVal Value As Double?, ByVal Format As String) As String
            If Value.HasValue Then
                Return Value.Value.ToString(Format)
            Else
                Return "-"
            End If
        End Function

        ''' <summary>
        ''' Raw lab values as last loaded. Unlike getOCPcnt, AnalyteResultOC does not fall back to
        ''' the non-tested value, and all three stay Nothing until loadResults has run.
        ''' </summary>
        Public ReadOnly Property AnalyteResultOC As Double?
            Get
                Return m_analyteResultOC
            End Get
        End Property

        Public ReadOnly Property AnalyteResultNO3 As Double?
            Get
                Return m_analyteResultNO3
            End Get
        End Property

        Public ReadOnly Property AnalyteResultNH4 As Double?
            Get
                Return m_analyteResultNH4
            End Get
        End Property

        ''' <summary>
        ''' The description of the soil texture found in the constructor, or an empty string rather
        ''' than Nothing when none was found.
        ''' </summary>
        Public Function SoilTextureText() As String
            If m_soilTexture Is Nothing Then
                Return ""
            Else
                Return m_soilTexture.Description
            End If
        End Function

        ''' <summary>
        ''' Returns organic carbon for display and the calculators: the lab result first, then the
        ''' non-tested value from the SoilMate record, otherwise Nothing. The lab Double is converted
        ''' to Decimal here, and the caller converts it back to Double?.
        ''' </summary>
        Public Function getOCPcnt() As Decimal?
            ' HasValue alone decides, so a lab OC of 0 is returned as 0 and takes precedence over
            ' any non-tested value.
            If m_analyteResultOC.HasValue Then
                Return CDec(m_analyteResultOC.Value)
            Else
                ' Read from the SoilMate record cached in the constructor rather than from a field
                ' set by loadResults, so it reflects that object at the moment of the call.
                If m_localRecommendationSoilMate.NonTestedOrganicC.HasValue Then
                    Return m_localRecommendationSoilMate.NonTestedOrganicC.Value
                Else
                    Return Nothing
                End If
            End If

        End Function

    End Class

End Namespace
