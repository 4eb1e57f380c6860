' Works out lime and gypsum rates from lab analytes by running two sub-models, LimeMate and
' SodiCalc, and then choosing one of them. The constructor resolves the recommendation chain and
' the soil texture. loadResults reads the analytes into nullable fields and fills in a missing
' eCEC. calculateModel runs both sub-models and picks one, and updateAnalyte writes the chosen
' rates back through the scenario, so calls must follow that order. Sample depth, bulk density and
' the SodiCalc product are defaulted onto the shared recommendation object as a side effect.
Namespace EvaluationModel
''' <summary>
''' The intermediates of both sub-models are held in fields so that the read-only properties and
''' getProperties can report them after calculateModel. Fields keep their last values until a later
''' run overwrites them.
''' </summary>
Public Class EvaluationModelSMSoilAmendments
    Implements IEvaluationModel

    Public UsepHCaCl2 As Boolean?
    ''' <summary>
    ''' pH_Range1 and pH_Range2 split CaCl2 pH into three bands: below 5, from 5 up to 6.5, and 6.5
    ''' or above. doCalculate uses these bands to choose the model, doCalcSodiCalc uses them for the
    ''' lime/gypsum split, and DefaultSodiCalcProduct uses them to pick a product.
    ''' </summary>
    Private Const pH_Range1 As Double = 5
    Private Const pH_Range2 As Double = 6.5
    ''' <summary>
    ''' Both defaults are written onto the recommendation when it holds no value, so calculating
    ''' changes the stored record.
    ''' </summary>
    Private Const DEFAULT_SAMPLE_DEPTH_TO As Decimal = 10D
    Private Const DEFAULT_BULK_DENSITY As Decimal = 1.3D
    ''' <summary>
    ''' The four recommendation links are resolved once in the constructor and never reassigned.
    ''' </summary>
    Private m_localRecommendationEvaluationScenario As SoilMate.Recommendation.localRecommendationEvaluationScenario
    Private m_localRecommendation As SoilMate.Recommendation.localRecommendation
    Private m_localRecommendationSoilMate As SoilMate.Recommendation.localRecommendationSoilMate
    Private m_localRecommendationEvaluation As SoilMate.Recommendation.localRecommendationEvaluation

    '-- Lab results
    Private m_analyteResultDispIndex As Double?
    Private m_analyteResultESP As Double?
    ''' <summary>
    ''' Holds the dispersion index when it was measured, otherwise ESP, and Nothing when neither
    ''' was. doCalculate compares it against 6 whichever source it came from.
    ''' </summary>
    Private m_dispIndex_ESP As Double?

    Private m_analyteResultpH_CaCl2 As Double?
    Private m_analyteResultpH_H2O As Double?
    ''' <summary>
    ''' The CaCl2 pH the sub-models run on, either measured or derived from water pH by getpH_CaCl2.
    ''' It is only assigned once doCalculate gets past its pH check.
    ''' </summary>
    Private m_workingpH_CaCl2 As Double
    ''' <summary>
    ''' Water pH minus CaCl2 pH, set only when both were measured. getpH_CaCl2 does not use it.
    ''' </summary>
    Private m_pH_CaCl2_H2O_Diff As Double?

    Private m_analyteResultOC As Double?
    ''' <summary>
    ''' Holds the lab eCEC. After loadResults it holds the forced or estimated value when the lab
    ''' gave none, and the ECECForced setter also writes it.
    ''' </summary>
    Private m_analyteResulteCEC As Double?
    Private m_analyteResultEC As Double?

    Private m_analyteResultExCa As Double?
    Private m_analyteResultExMg As Double?
    Private m_analyteResultExK As Double?
    Private m_analyteResultExNa As Double?
    Private m_analyteResultExAl As Double?

    ''' <summary>
    ''' Nothing when the evaluation has no texture ID or the ID matches no row. getECEC, the
    ''' LimeMate buffer fallback and CalculatedBulkDensity all branch on that.
    ''' </summary>
    Private m_soilTexture As SoilMate.Linq.Ref_SoilTexture = Nothing


    '----- LimeMate
    Public Enum SoilAmendmentsModels
        None = 0
        LimeMate = 1
        SodiCalc = 2
    End Enum
    ''' <summary>
    ''' The sub-model doCalculate picked. It is None after any early exit, and updateAnalyte writes
    ''' nothing while it is None.
    ''' </summary>
    Private m_soilAmendmentsModel As SoilAmendmentsModels = SoilAmendmentsModels.None

    ''' <summary>
    ''' LimeMate lime rate, never below 0 and rounded to one decimal. It is recomputed identically
    ''' in doCalcSodiCalc.
    ''' </summary>
    Private m_rateLime_LimeMate As Double? = Nothing

    ''' <summary>
    ''' Full SodiCalc rates before the lime/gypsum split. updateAnalyte uses these for the
    ''' single-product choices.
    ''' </summary>
    Private m_rateLime_SodiCalc_Calc As Double? = Nothing
    Private m_rateGypsum_SodiCalc_Calc As Double? = Nothing

    ''' <summary>
    ''' Rates after the split. Each is Nothing for a product that gets no share.
    ''' </summary>
    Private m_rateLime_SodiCalc As Double? = Nothing
    Private m_rateGypsum_SodiCalc As Double? = Nothing

    ''' <summary>
    ''' Whether each sub-model had the inputs it needed on the last run. getProperties shows a
    ''' section only when its flag is True.
    ''' </summary>
    Private m_calcLimeMateOk As Boolean
    Private m_calcSodiCalcOk As Boolean

    ''' <summary>
    ''' Set True only at the very end of doCalculate, after a sub-model has been chosen.
    ''' </summary>
    Private m_calcOK As Boolean

    'Lime Mate Model Results
    Private m_tc As Double
    Private m_calculatedpHBufferCapacity As Double
    Private m_limeRequirement10cm As Double
    Private m_limeRequirementTreatment As Double

    Private m_limeTotalCost_LimeMate As Double
    Private m_costLime_LimeMate As Double

    'SoilAmendments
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
    ''' Becomes True once eCEC did not come from the lab: either the recommendation carries a
    ''' non-tested eCEC, or loadResults found no lab value. doCalculate then skips its
    ''' dispersion-based branch.
    ''' </summary>
    Private m_CECOverwrite As Boolean = False

    ''' <summary>
    ''' Defaults to 2 unless the recommendation gives a clay type. getECEC treats 1 as one fixed
    ''' line and every other value as the second.
    ''' </summary>
    Private m_ClayType As Integer = 2
    Private m_slope As Double = 0
    Private m_Intercept As Double = 0
    Private m_OCSlope As Double = 0
    Private m_OCIntercept As Double = 0
    ''' <summary>
    ''' A non-zero value marks a user-supplied eCEC, and 0 means none. A forced value of exactly 0
    ''' therefore cannot be told apart from no value.
    ''' </summary>
    Private m_ECECForced As Double = 0

    ''' <summary>
    ''' The setter also replaces the current eCEC directly, so a value set after loadResults takes
    ''' effect on the next calculateModel. A later loadResults replaces it again when the lab has a
    ''' value. Setting it does not change isECECOverwrite.
    ''' </summary>
    Public Property ECECForced() As Double
        Get
            Return m_ECECForced
        End Get
        Set(ByVal value As Double)
            m_ECECForced = value
            m_analyteResulteCEC = value
        End Set
    End Property

    Public ReadOnly Property isECECOverwrite() As Boolean
        Get
            Return m_CECOverwrite
        End Get
    End Property

    ''' <summary>
    ''' Calling getECEC without an argument resets this to 1.
    ''' </summary>
    Public Property ClayType() As Integer
        Get
            Return m_ClayType
        End Get
        Set(ByVal value As Integer)
            m_ClayType = value
        End Set
    End Property

    ''' <summary>
    ''' Walks from scenario to evaluation to recommendation to its SoilMate part, and any link being
    ''' Nothing throws here. A non-tested eCEC on the recommendation becomes the forced value and
    ''' marks eCEC as overwritten before any lab data is read.
    ''' </summary>
    Sub New(localRecommendationEvaluationScenario As SoilMate.Recommendation.localRecommendationEvaluationScenario)
        m_localRecommendationEvaluationScenario = localRecommendationEvaluationScenario
        m_localRecommendationEvaluation = m_localRecommendationEvaluationScenario.localRecommendationEvaluation
        m_localRecommendation = m_localRecommendationEvaluation.localRecommendation
        m_localRecommendationSoilMate = m_localRecommendation.localRecommendationSoilMate

        m_calcOK = False

        If Not m_localRecommendationSoilMate.NonTestedECEC Is Nothing Then
            m_ECECForced = CType(m_localRecommendationSoilMate.NonTestedECEC, Double)
            m_CECOverwrite = True
        End If


        If Not m_localRecommendationSoilMate.ClayType Is Nothing Then
            m_ClayType = CType(m_localRecommendationSoilMate.ClayType, Integer)
        End If

        ' The soil texture is looked up only here, through a data context on the global connection
        ' string.
        Dim db As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)

        Dim soilTextureID = m_localRecommendationEvaluation.SoilTextureID

        If Not soilTextureID Is Nothing Then
            ' FirstOrDefault leaves the texture as Nothing when no row matches the ID.
            m_soilTexture = (From o In db.Ref_SoilTextures Where o.SoilTextureID = soilTextureID.Value Select o).FirstOrDefault
        Else
            m_soilTexture = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Only runs doCalculate. loadResults must have been called first, because the calculation
    ''' reads only the fields that loadResults fills.
    ''' </summary>
    Public Sub calculateModel() Implements IEvaluationModel.calculateModel
        doCalculate()
    End Sub

    ''' <summary>
    ''' Estimates eCEC as OC/100×1.7×(87.5+20.8·pH) + clay/100×(intercept+slope·pH), rounded to 2
    ''' decimals. It returns Nothing without organic carbon, measured CaCl2 pH or a soil texture. A
    ''' pH derived from water pH is not used.
    ''' </summary>
    Public Function getECEC(Optional ByVal iClayType As Integer? = Nothing) As Double?
        ' Side effect: the argument replaces the stored clay type, and omitting it resets the type
        ' to 1 rather than keeping the current value.
        If iClayType Is Nothing Then
            m_ClayType = 1
        Else
            m_ClayType = CType(iClayType, Integer)
        End If
        ' Clay type 1 uses a flat 150 for the clay term. Any other type uses −37 + 10·pH, which
        ' goes negative below pH 3.7.
        If m_ClayType = 1 Then
            m_slope = 0.0
            m_Intercept = 150.0
        Else
            m_slope = 10.0
            m_Intercept = -37.0
        End If

        m_OCSlope = 20.8
        m_OCIntercept = 87.5

        Dim ocPcnt = getOCPcnt()
        If ocPcnt Is Nothing Then
            Return Nothing
        End If

        If Not m_analyteResultpH_CaCl2 Is Nothing Then
            ' OC passes through Decimal for the division. The case of missing OC has already
            ' returned above.
            Dim deltaOC As Double? = CType(CType(getOCPcnt() / 100, Decimal) * 1.7, Double)
            Dim offSetOC As Double? = m_OCIntercept + m_OCSlope * m_analyteResultpH_CaCl2

            Dim part1 As Double? = deltaOC * offSetOC

            If m_soilTexture Is Nothing Then
                Return Nothing
            End If
            Dim percentClay As Double = CType(m_soilTexture.ClayPercent / 100, Double)
            Dim deltaClay As Double? = m_Intercept + m_slope * m_analyteResultpH_CaCl2
            Dim offSetClay As Double? = percentClay * deltaClay
            Dim part2 As Double? = part1 + offSetClay

            ' Example with clay type 2, OC 1%, pH 5 and clay 20%: 0.017 × (87.5 + 104) = 3.2555,
            ' plus 0.2 × (−37 + 50) = 2.6, giving 5.86.
            Return Math.Round(CType(part2, Double), 2)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads each analyte for this model from the evaluation, fills in eCEC when the lab has none,
    ''' and chooses the dispersion value. It returns True in every case, even when values are
    ''' missing.
    ''' </summary>
    Public Function loadResults() As Boolean Implements IEvaluationModel.loadResults
        ' These are cleared first so that values from an earlier load do not survive when the new
        ' inputs lack them.
        m_dispIndex_ESP = Nothing
        m_pH_CaCl2_H2O_Diff = Nothing


        '-- lab results

        '-- Disp Index (default) ESP (alt)
        m_analyteResultDispIndex = m_localRecommendationEvaluation.getAnalyteValue(SoilMate.Recommendation.EvalModels.SoilMate_SoilAmendments, SoilMate.Recommendation.EvalModelParameters.DispIndex_LAB, Nothing)
        m_analyteResultESP = m_localRecommendationEvaluation.getAnalyteValue(SoilMate.Recommendation.EvalModels.SoilMate_SoilAmendments, SoilMate.Recommendation.EvalModelParameters.ESP_LAB, Nothing)

        '-- pH
        m_analyteResultpH_CaCl2 = m_localRecommendationEvaluation.getAnalyteValue(SoilMate.Recommendation.EvalModels.SoilMate_SoilAmendments, SoilMate.Recommendation.EvalModelParameters.pH_LAB, Nothing)
        m_analyteResultpH_H2O = m_localRecommendationEvaluation.getAnalyteValue(SoilMate.Recommendation.EvalModels.SoilMate_SoilAmendments, SoilMate.Recommendation.EvalModelParameters.pH_LAB_Alt, Nothing)

        '-- OC
        m_analyteResultOC = m_localRecommendationEvaluation.getAnalyteValue(SoilMate.Recommendation.EvalModels.SoilMate_SoilAmendments, SoilMate.Recommendation.EvalModelParameters.OC_LAB, Nothing)

        '-- EChem

        m_analyteResulteCEC = m_localRecommendationEvaluation.getAnalyteValue(SoilMate.Recommendation.EvalModels.SoilMate_SoilAmendments, SoilMate.Recommendation.EvalModelParameters.ECEC_LAB, Nothing)

        ' pH and OC are loaded above this block because getECEC reads them. With no lab eCEC the
        ' value is flagged as overwritten and replaced by the forced value or, when none is set,
        ' by an estimate using the current clay type. That estimate can still be Nothing.
        If m_analyteResulteCEC Is Nothing Then
            m_CECOverwrite = True
            If m_ECECForced = 0 Then
                m_analyteResulteCEC = getECEC(m_ClayType)
            Else
                m_analyteResulteCEC = m_ECECForced
            End If
        End If
        m_analyteResultEC = m_localRecommendationEvaluation.getAnalyteValue(SoilMate.Recommendation.EvalModels.SoilMate_SoilAmendments, SoilMate.Recommendation.EvalModelParameters.EC_LAB, Nothing)

        '-- ExCations
        m_analyteResultExCa = m_localRecommendationEvaluation.getAnalyteValue(SoilMate.Recommendation.EvalModels.SoilMate_SoilAmendments, SoilMate.Recommendation.EvalModelParameters.ExCa_LAB, Nothing)
        m_analyteResultExMg = m_localRecommendationEvaluation.getAnalyteValue(SoilMate.Recommendation.EvalModels.SoilMate_SoilAmendments, SoilMate.Recommendation.EvalModelParameters.ExMg_LAB, Nothing)
        m_analyteResultExK = m_localRecommendationEvaluation.getAnalyteValue(SoilMate.Recommendation.EvalModels.SoilMate_SoilAmendments, SoilMate.Recommendation.EvalModelParameters.ExK_LAB, Nothing)
        m_analyteResultExNa = m_localRecommendationEvaluation.getAnalyteValue(SoilMate.Recommendation.EvalModels.SoilMate_SoilAmendments, SoilMate.Recommendation.EvalModelParameters.ExNa_LAB, Nothing)
        m_analyteResultExAl = m_localRecommendationEvaluation.getAnalyteValue(SoilMate.Recommendation.EvalModels.SoilMate_SoilAmendments, SoilMate.Recommendation.EvalModelParameters.ExAl_LAB, Nothing)


        ' The dispersion index wins over ESP when both are present.
        If Not m_analyteResultDispIndex Is Nothing Then
            m_dispIndex_ESP = m_analyteResultDispIndex
        Else
            If Not m_analyteResultESP Is Nothing Then
                m_dispIndex_ESP = m_analyteResultESP
            End If
        End If

        ' Example: water pH 6.2 and CaCl2 pH 5.4 give a difference of 0.8.
        If Not m_analyteResultpH_CaCl2 Is Nothing And Not m_analyteResultpH_H2O Is Nothing Then
            m_pH_CaCl2_H2O_Diff = m_analyteResultpH_H2O - m_analyteResultpH_CaCl2
        End If

        Return True
    End Function

    Public Function objectEvalModel() As Object Implements IEvaluationModel.objectEvalModel
        Return Nothing
    End Function

    ''' <summary>
    ''' Writes the chosen model's lime and gypsum results back through the scenario, writing 0 for a
    ''' missing rate and Nothing for the product not applied. Nothing is written while the model is
    ''' None, so calculateModel must run first.
    ''' </summary>
    Public Sub updateAnalyte(ByVal analyteUpdateMode As SoilMate.Recommendation.AnalyteUpdateModes) Implements IEvaluationModel.updateAnalyte
        Select Case m_soilAmendmentsModel
            Case SoilAmendmentsModels.LimeMate
                ' Math.Round to 0 digits rounds midpoints to even, so 1150.5 is stored as 1150.
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.SoilMate_SoilAmendments, SoilMate.Recommendation.EvalModelParameters.Lime_RESULT, _
                                                                                  Nothing, Math.Round(SoilMate.Data.DataUtil.getNullableDouble(m_rateLime_LimeMate, 0), 0))
                m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.SoilMate_SoilAmendments, SoilMate.Recommendation.EvalModelParameters.Gypsum_RESULT, _
                                                                                    Nothing, Nothing)
            Case SoilAmendmentsModels.SodiCalc
                ' When no product is set, the default product for the pH band is stored on the
                ' recommendation itself, not just used here.
                If m_localRecommendationSoilMate.SodiCalcProduct Is Nothing Then
                    m_localRecommendationSoilMate.SodiCalcProduct = DefaultSodiCalcProduct()
                End If
                Select Case m_localRecommendationSoilMate.SodiCalcProduct
                    ' Single-product choices write the full unsplit rate. For a product that was
                    ' already set before calculating, this equals the split rate.
                    Case SoilMate.Recommendation.localRecommendationSoilMate.SodiCalcProducts.Lime
                        m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.SoilMate_SoilAmendments, SoilMate.Recommendation.EvalModelParameters.Lime_RESULT, _
                                                                                          Nothing, Math.Round(SoilMate.Data.DataUtil.getNullableDouble(m_rateLime_SodiCalc_Calc, 0), 0))
                        m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.SoilMate_SoilAmendments, SoilMate.Recommendation.EvalModelParameters.Gypsum_RESULT, _
                                                                                          Nothing, Nothing)
                    Case SoilMate.Recommendation.localRecommendationSoilMate.SodiCalcProducts.Gypsum
                        m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.SoilMate_SoilAmendments, SoilMate.Recommendation.EvalModelParameters.Lime_RESULT, _
                                                                                          Nothing, Nothing)
                        m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.SoilMate_SoilAmendments, SoilMate.Recommendation.EvalModelParameters.Gypsum_RESULT, _
                                                                                          Nothing, Math.Round(SoilMate.Data.DataUtil.getNullableDouble(m_rateGypsum_SodiCalc_Calc, 0), 0))
                    Case SoilMate.Recommendation.localRecommendationSoilMate.SodiCalcProducts.LimeGypsum
                        m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.SoilMate_SoilAmendments, SoilMate.Recommendation.EvalModelParameters.Lime_RESULT, _
                                                                                          Nothing, Math.Round(SoilMate.Data.DataUtil.getNullableDouble(m_rateLime_SodiCalc, 0), 0))
                        m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.SoilMate_SoilAmendments, SoilMate.Recommendation.EvalModelParameters.Gypsum_RESULT, _
                                                                                          Nothing, Math.Round(SoilMate.Data.DataUtil.getNullableDouble(m_rateGypsum_SodiCalc, 0), 0))
                    ' Reached when no product could be defaulted, which here means no pH was
                    ' found. Both results are cleared.
                    Case Else
                        m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.SoilMate_SoilAmendments, SoilMate.Recommendation.EvalModelParameters.Lime_RESULT, _
                                                                                         Nothing, Nothing)
                        m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, SoilMate.Recommendation.EvalModels.SoilMate_SoilAmendments, SoilMate.Recommendation.EvalModelParameters.Gypsum_RESULT, _
                                                                                         Nothing, Nothing)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Runs both sub-models on the loaded analytes, then picks one. With a lab eCEC and a normal
    ''' EMP, dispersion/ESP below 6 means LimeMate when pH is under 6.5. At 6 or more, pH under 5
    ''' compares the two lime rates, and higher pH goes to SodiCalc. A forced or estimated eCEC, or
    ''' a high EMP without a measured dispersion index, uses a simpler pH-only rule.
    ''' </summary>
    Private Sub doCalculate()
        ' These are reset so that an early exit leaves no choice and no LimeMate rate from an
        ' earlier run.
        m_calcOK = False
        m_soilAmendmentsModel = SoilAmendmentsModels.None

        m_rateLime_LimeMate = Nothing


        ' A dispersion/ESP value is required unless eCEC was forced or overwritten. Since a
        ' missing lab eCEC sets the overwrite flag, such samples proceed even without dispersion
        ' data.
        If m_dispIndex_ESP Is Nothing And (m_ECECForced = 0 And m_CECOverwrite = False) Then
            Exit Sub
        End If

        '-- Get Test pH
        Dim pHCaCl2 = getpH_CaCl2()
        If pHCaCl2 Is Nothing Then
            Exit Sub
        End If
        m_workingpH_CaCl2 = pHCaCl2
        '-- Powder Lime based on LimeMate
        m_calcLimeMateOk = doCalcLimeMate()
        '-- run SodiCalc
        m_calcSodiCalcOk = doCalcSodiCalc()

        ' If neither sub-model had its inputs, the model stays None.
        If m_calcLimeMateOk = False And m_calcSodiCalcOk = False Then
            Exit Sub
        End If

        ' When the dispersion index itself is missing and SodiCalc succeeded, a starting EMP above
        ' the recommendation's base EMP sends the choice to the pH-only branch below.
        Dim CalcRange1 As Boolean = True
        If m_analyteResultDispIndex Is Nothing And m_calcSodiCalcOk = True Then
            If m_startingEMP > Convert.ToDouble(m_localRecommendationSoilMate.getBaseEMP) Then
                CalcRange1 = False
            End If
        End If
        ' The primary branch needs a lab eCEC, because forced or overwritten eCEC goes to the
        ' pH-only branch. The earlier check guarantees that the dispersion value is present here.
        If CalcRange1 = True And m_ECECForced = 0 And m_CECOverwrite = False Then
            ' Low dispersion only ever gets LimeMate, and only below pH 6.5. From pH 6.5 up no
            ' amendment is chosen.
            If m_dispIndex_ESP < 6 Then
                If m_workingpH_CaCl2 < pH_Range2 Then
                    If m_calcLimeMateOk = False Then
                        Exit Sub
                    End If
                    m_soilAmendmentsModel = SoilAmendmentsModels.LimeMate
                Else
                    Exit Sub
                End If
            Else
                ' The recommendation can force LimeMate for dispersive, acidic soil. This is the
                ' case that CanOverideSodiCalc reports.
                If m_localRecommendationSoilMate.getForceCalcLimeMate = True And m_workingpH_CaCl2 < pH_Range1 And m_calcLimeMateOk = True Then
                    m_soilAmendmentsModel = SoilAmendmentsModels.LimeMate
                Else
                    ' Below pH 5 with both sub-models available, the larger lime rate wins, and
                    ' ties go to LimeMate.
                    If m_workingpH_CaCl2 < pH_Range1 Then
                        If m_calcLimeMateOk = True And m_calcSodiCalcOk = True Then
                            If Not m_rateLime_SodiCalc Is Nothing Then
                                ' Example: LimeMate 2500 kg/ha against SodiCalc lime 1800 kg/ha
                                ' picks LimeMate. The SodiCalc lime rate is Nothing when the
                                ' product is set to Gypsum, and LimeMate is then taken.
                                If m_rateLime_LimeMate >= m_rateLime_SodiCalc Then
                                    m_soilAmendmentsModel = SoilAmendmentsModels.LimeMate
                                Else
                                    m_soilAmendmentsModel = SoilAmendmentsModels.SodiCalc
                                End If
                            Else
                                m_soilAmendmentsModel = SoilAmendmentsModels.LimeMate
                            End If
                        Else
                            If m_calcLimeMateOk = True Then
                                m_soilAmendmentsModel = SoilAmendmentsModels.LimeMate
                            Else
                                m_soilAmendmentsModel = SoilAmendmentsModels.SodiCalc
                            End If
                        End If
                    Else
                        ' Dispersive soil at pH 5 or above goes to SodiCalc, or to nothing if
                        ' SodiCalc failed.
                        If m_calcSodiCalcOk = False Then
                            Exit Sub
                        End If
                        m_soilAmendmentsModel = SoilAmendmentsModels.SodiCalc
                    End If
                End If
            End If
        Else
            ' The pH-only rule: LimeMate needs a measured CaCl2 pH below 5. A derived pH below 5
            ' falls through to SodiCalc.
            If m_workingpH_CaCl2 < 5.0 And m_analyteResultpH_CaCl2 IsNot Nothing Then
                If m_calcLimeMateOk = False Then
                    Exit Sub
                End If
                m_soilAmendmentsModel = SoilAmendmentsModels.LimeMate
            Else
                If m_calcSodiCalcOk = False Then
                    Exit Sub
                End If
                m_soilAmendmentsModel = SoilAmendmentsModels.SodiCalc
            End If

        End If


        m_calcOK = True

    End Sub


    ''' <summary>
    ''' Returns False without organic carbon or when the target pH is negative. Otherwise it fills
    ''' the LimeMate intermediates and the lime rate and cost.
    ''' </summary>
    Private Function doCalcLimeMate() As Boolean

        '-- ensure we have values for model
        Dim ocPcnt As Decimal? = getOCPcnt()
        If ocPcnt Is Nothing Or m_localRecommendationSoilMate.getTargetpH_CaCl2 < 0 Then
            Return False
        End If


        ' Example: 1.5% OC gives 1.95.
        m_tc = CType(ocPcnt, Double) * 1.3

        If Not m_analyteResulteCEC Is Nothing Then
            ' With any eCEC (lab, forced or estimated), buffer capacity comes from carbon and
            ' eCEC. Example: tc 1.95 and eCEC 8 give (0.31 + 0.550 + 0.437) × 0.857 ≈ 1.11.
            m_calculatedpHBufferCapacity = CType(((0.31 + 0.282 * m_tc + 0.0546 * m_analyteResulteCEC)) * 0.857, Double)
        Else
            If m_soilTexture Is Nothing Then
                Return False
            End If

            ' Without an eCEC the clay percent stands in, and without a soil texture the sub-model
            ' fails.
            m_calculatedpHBufferCapacity = CType(0.2 + 0.364 * m_tc + 0.0213 * CType(m_soilTexture.ClayPercent, Double), Double)
        End If


        '' LimeRequirement10cm = TargetpH_CaCl2-pH_CaCl2)*CalculatedBulkDensity*calculatedpHBufferCapacity
        m_limeRequirement10cm = (CType(m_localRecommendationSoilMate.getTargetpH_CaCl2, Double) - m_workingpH_CaCl2) * CalculatedBulkDensity() * m_calculatedpHBufferCapacity

        ' A missing depth takes the prelogged depth when there is one, else 10. Either way the
        ' value is stored on the recommendation.
        If m_localRecommendationSoilMate.SampleDepthTo Is Nothing And m_localRecommendationSoilMate.SampleDepthTo_Prelogged Is Nothing Then
            m_localRecommendationSoilMate.SampleDepthTo = DEFAULT_SAMPLE_DEPTH_TO
        End If
        If m_localRecommendationSoilMate.SampleDepthTo Is Nothing And Not m_localRecommendationSoilMate.SampleDepthTo_Prelogged Is Nothing Then
            m_localRecommendationSoilMate.SampleDepthTo = m_localRecommendationSoilMate.SampleDepthTo_Prelogged
        End If

        ' Scales the 10 cm requirement linearly to the sample depth, so 20 cm doubles it. Example:
        ' target 5.5, pH 4.8, clay 20% (bulk density 1.478), buffer 1.11 and depth 10 give about
        ' 1.15.
        m_limeRequirementTreatment = m_limeRequirement10cm * CType(m_localRecommendationSoilMate.SampleDepthTo, Double) / 10

        '-- 2008-9-15 Added for LimeMate only
        m_rateLime_LimeMate = Math.Round(Math.Max(0, m_limeRequirementTreatment * (100 / m_localRecommendationSoilMate.getLimeEffectiveNeutralisingValue) * 1000), 1)
        ' The rate above converts through the effective neutralising value (×100/ENV×1000) and
        ' clamps a negative requirement, such as from a pH above target, to 0. Example: 1.15 with
        ' ENV 100 gives about 1150 kg/ha.
        m_limeTotalCost_LimeMate = m_localRecommendationSoilMate.getLimeTotalCost

        ' Rates under 400 kg/ha carry no cost. From 400 up the cost is rate × total cost / 1000,
        ' so 1150 at 60 gives 69.
        If m_rateLime_LimeMate < 400 Then
            m_costLime_LimeMate = 0
        Else
            m_costLime_LimeMate = (m_rateLime_LimeMate * m_limeTotalCost_LimeMate) / 1000
        End If
        Return True
    End Function


    ''' <summary>
    ''' Returns False unless EC and the four base cations are present. Otherwise it fills the
    ''' sodicity intermediates, the lime and gypsum rates and costs, and their split by product or
    ''' by pH.
    ''' </summary>
    Private Function doCalcSodiCalc() As Boolean
        ' All four rates are cleared so that a failed run leaves none from an earlier call.
        m_rateLime_SodiCalc_Calc = Nothing
        m_rateGypsum_SodiCalc_Calc = Nothing

        m_rateLime_SodiCalc = Nothing
        m_rateGypsum_SodiCalc = Nothing

        '-- ensure we have values for model
        If m_analyteResultEC Is Nothing OrElse _
           m_analyteResultExCa Is Nothing OrElse _
           m_analyteResultExMg Is Nothing OrElse _
           m_analyteResultExK Is Nothing OrElse _
           m_analyteResultExNa Is Nothing Then
            ' Any missing base cation or EC stops the sub-model, while exchangeable Al is
            ' optional.
            Return False
        End If

        ' This effective CEC is summed from the cations and is separate from the loaded eCEC.
        ' Example: Ca 5, Mg 2, K 0.5, Na 0.5 and no Al give 8.
        m_effectiveCEC = CType(m_analyteResultExCa + m_analyteResultExMg + m_analyteResultExK + m_analyteResultExNa, Double)
        If Not m_analyteResultExAl Is Nothing Then
            m_effectiveCEC += CType(m_analyteResultExAl, Double)
        End If

        ' Example: Na 0.5 of 8 gives an ESP of 6.25, and Mg 2 of 8 gives an EMP of 25.
        m_startingESP = CType(m_analyteResultExNa / m_effectiveCEC * 100, Double)

        ' Example: EC 0.2 with ESP 6.25 and Mg 2 gives 0.2 / 6.45 ≈ 0.031.
        m_electrochemicalStabilityIndex = CType(m_analyteResultEC / (m_startingESP + m_analyteResultExMg / 10), Double)

        m_startingEMP = CType(m_analyteResultExMg / m_effectiveCEC * 100, Double)

        ' Only the excess over the recommendation's base ESP and EMP counts, and it never goes
        ' below 0. With a base EMP of 15, the EMP of 25 gives 10, which times 8/100 becomes 0.8
        ' below.
        m_differenceESP = Math.Max(0, m_startingESP - CType(m_localRecommendationSoilMate.getBaseESP, Double))
        m_differenceEMP = Math.Max(0, m_startingEMP - CType(m_localRecommendationSoilMate.getBaseEMP, Double))
        m_differenceESP2 = CType(m_differenceESP / 100 * m_effectiveCEC, Double)
        m_differenceEMP2 = CType(m_differenceEMP / 100 * m_effectiveCEC, Double)

        ' A quadratic in starting ESP. ESP 6.25 gives about 0.665, and ESP 10 gives 0.69.
        m_estimatedGypsumEfficency = CType(0.619 + 0.0079 * m_startingESP + (-0.00008 * (m_startingESP ^ 2)), Double)

        ' Unlike LimeMate, a prelogged depth is not consulted here. When LimeMate returned early,
        ' a missing depth therefore becomes 10.
        If m_localRecommendationSoilMate.SampleDepthTo Is Nothing Then
            m_localRecommendationSoilMate.SampleDepthTo = DEFAULT_SAMPLE_DEPTH_TO
        End If
        If m_localRecommendationSoilMate.BulkDensity Is Nothing Then
            m_localRecommendationSoilMate.BulkDensity = DEFAULT_BULK_DENSITY
        End If


        ' pure gypsum required kg/ha (10cm layer)
        m_pureGypsumRateNa = CType(m_differenceESP2 * 0.86 * m_localRecommendationSoilMate.BulkDensity / m_estimatedGypsumEfficency, Double)
        ' The sodium part uses the recommendation's bulk density (default 1.3), not
        ' CalculatedBulkDensity, and divides by the gypsum efficiency. The magnesium part is 0.086
        ' per unit of excess, so 0.8 gives 0.0688.
        m_pureGypsumRateMg = CType(m_differenceEMP2 * 0.086, Double)
        m_pureGypsumRate = m_pureGypsumRateNa + m_pureGypsumRateMg

        ' One unit of pure gypsum maps to a calcium rate of 0.233 and a total lime rate of 0.5825.
        m_totalCaRate = CType(m_pureGypsumRate * 23.3 / 100, Double)
        m_totalLimeRate = CType(m_totalCaRate / 0.4, Double)

        ' Solubility falls exponentially with pH. pH 5 gives about 1259, so an efficiency of 0.63.
        ' Below about pH 4.56 it passes 2000 and the efficiency is capped at 1.
        m_pureLimeSolubility = CType(234744 * Math.Exp(-1.0456 * m_workingpH_CaCl2), Double)
        If m_pureLimeSolubility > 2000 Then
            m_estimatedLimeEfficency = 1
        Else
            m_estimatedLimeEfficency = m_pureLimeSolubility / 2000
        End If

        ' SodiCalc keeps its own copies of the costs, so its cost figures do not depend on whether
        ' LimeMate ran.
        m_gypsumTotalCost_SodiCalc = CType(m_localRecommendationSoilMate.getGypsumTotalCost, Double)
        m_limeTotalCost_SodiCalc = CType(m_localRecommendationSoilMate.getLimeTotalCost, Double)

        '-- 2008-9-15 Added for LimeMate only
        If m_calcLimeMateOk Then
            ' Gives the same value doCalcLimeMate already computed, because it uses the same
            ' requirement and ENV.
            m_rateLime_LimeMate = Math.Round(Math.Max(0, m_limeRequirementTreatment * (100 / m_localRecommendationSoilMate.getLimeEffectiveNeutralisingValue) * 1000), 1)
        End If
        ' Total lime over ENV, divided by the efficiency as a percentage, times 1000 and scaled by
        ' depth/10. An efficiency of 0.63 needs about 1.6 times the rate needed at an efficiency
        ' of 1.
        m_rateLime_SodiCalc_Calc = CType(((m_totalLimeRate / m_localRecommendationSoilMate.getLimeEffectiveNeutralisingValue) / (m_estimatedLimeEfficency / 100)) * 1000 * (m_localRecommendationSoilMate.SampleDepthTo / 10), Double)
        ' Pure gypsum over the purity fraction, times 1000 and scaled by depth/10. With purity 80,
        ' 1 unit becomes 1250 at 10 cm.
        m_rateGypsum_SodiCalc_Calc = CType(m_pureGypsumRate / (m_localRecommendationSoilMate.getGypsumPurity / 100) * 1000 * (m_localRecommendationSoilMate.SampleDepthTo / 10), Double)

        ' As in LimeMate, rates under 400 are costed at 0.
        If m_rateLime_SodiCalc_Calc < 400 Then
            m_costLime_SodiCalc = 0
        Else
            m_costLime_SodiCalc = CType((m_rateLime_SodiCalc_Calc * m_limeTotalCost_SodiCalc) / 1000, Double)
        End If

        If m_rateGypsum_SodiCalc_Calc < 400 Then
            m_costGypsum_SodiCalc = 0
        Else
            m_costGypsum_SodiCalc = CType((m_rateGypsum_SodiCalc_Calc * m_gypsumTotalCost_SodiCalc) / 1000, Double)
        End If

        '-- combined rate
        If Not m_localRecommendationSoilMate.SodiCalcProduct Is Nothing Then
            ' A product set on the recommendation decides the split. Otherwise pH alone does.
            Select Case m_localRecommendationSoilMate.SodiCalcProduct
                ' A fixed product takes all of its own rate and cost and leaves the other rate as
                ' Nothing.
                Case SoilMate.Recommendation.localRecommendationSoilMate.SodiCalcProducts.Gypsum
                    m_gypsumPcntMix = 1
                    m_limePcntMix = 0
                    m_rateLime_SodiCalc = Nothing
                    m_rateGypsum_SodiCalc = m_rateGypsum_SodiCalc_Calc
                    m_combinedRate = CType(m_rateGypsum_SodiCalc_Calc, Double)
                    m_costArea_SodiCalc = m_costGypsum_SodiCalc
                Case SoilMate.Recommendation.localRecommendationSoilMate.SodiCalcProducts.Lime
                    m_gypsumPcntMix = 0
                    m_limePcntMix = 1
                    m_rateLime_SodiCalc = m_rateLime_SodiCalc_Calc
                    m_rateGypsum_SodiCalc = Nothing
                    m_combinedRate = CType(m_rateLime_SodiCalc_Calc, Double)
                    m_costArea_SodiCalc = m_costLime_SodiCalc
                Case SoilMate.Recommendation.localRecommendationSoilMate.SodiCalcProducts.LimeGypsum
                    ' The gypsum share rises with pH. Example: pH 5.5 gives (363 − 332) / 100 =
                    ' 0.31 gypsum and 0.69 lime. Here it is kept between 0 and 1, and it reaches
                    ' 1 near pH 6.55.
                    m_gypsumPcntMix = (66 * m_workingpH_CaCl2 - 332) / 100
                    If m_gypsumPcntMix > 1 Then
                        m_gypsumPcntMix = 1
                    ElseIf m_gypsumPcntMix < 0 Then
                        m_gypsumPcntMix = 0
                    End If
                    m_limePcntMix = 1 - m_gypsumPcntMix
                    m_rateLime_SodiCalc = m_rateLime_SodiCalc_Calc * m_limePcntMix
                    m_rateGypsum_SodiCalc = m_rateGypsum_SodiCalc_Calc * m_gypsumPcntMix
                    m_combinedRate = CType(m_rateLime_SodiCalc + m_rateGypsum_SodiCalc, Double)
                    m_costArea_SodiCalc = CType(m_costLime_SodiCalc * m_limePcntMix + m_costGypsum_SodiCalc * m_gypsumPcntMix, Double)
            End Select


        Else
            '-- No Default Rates
            If m_workingpH_CaCl2 < pH_Range1 Then
                ' With no product set, pH below 5 is all lime and carries no gypsum rate.
                m_gypsumPcntMix = 0
                m_limePcntMix = 1
                m_rateLime_SodiCalc = m_rateLime_SodiCalc_Calc
                m_rateGypsum_SodiCalc = Nothing
                m_combinedRate = CType(m_rateLime_SodiCalc_Calc, Double)
                m_costArea_SodiCalc = m_costLime_SodiCalc
            ElseIf m_workingpH_CaCl2 < pH_Range2 Then
                ' Within this band the share stays below 1, since pH 6.49 gives 0.96. It is kept at 0
                ' or more, as pH 5.0 gives -0.02.
                m_gypsumPcntMix = (66 * m_workingpH_CaCl2 - 332) / 100
                If m_gypsumPcntMix < 0 Then m_gypsumPcntMix = 0
                m_limePcntMix = 1 - m_gypsumPcntMix
                m_rateLime_SodiCalc = m_rateLime_SodiCalc_Calc * m_limePcntMix
                m_rateGypsum_SodiCalc = m_rateGypsum_SodiCalc_Calc * m_gypsumPcntMix
                m_combinedRate = CType(m_rateLime_SodiCalc + m_rateGypsum_SodiCalc, Double)
                m_costArea_SodiCalc = CType(m_costLime_SodiCalc * m_limePcntMix + m_costGypsum_SodiCalc * m_gypsumPcntMix, Double)
            Else
                ' pH 6.5 and above is all gypsum, with the lime rate as Nothing.
                m_gypsumPcntMix = 1
                m_limePcntMix = 0
                m_rateLime_SodiCalc = Nothing
                m_rateGypsum_SodiCalc = m_rateGypsum_SodiCalc_Calc
                m_combinedRate = CType(m_rateGypsum_SodiCalc_Calc, Double)
                m_costArea_SodiCalc = m_costGypsum_SodiCalc
            End If


        End If

        Return True
    End Function

    ''' <summary>
    ''' Builds the display list: inputs first, then the chosen model name, then a LimeMate and a
    ''' SodiCalc section when each succeeded, then the final rates. Missing values show as "-"
    ''' through PropertyValue.
    ''' </summary>
    Function getProperties() As List(Of EvalModelProperty)
        Dim retval As New List(Of EvalModelProperty)

        retval.Add(New EvalModelProperty("Disp Index", PropertyValue(m_analyteResultDispIndex, "0.00"), Nothing))
        retval.Add(New EvalModelProperty("ESP", PropertyValue(m_analyteResultESP, "0.00"), Nothing))

        retval.Add(New EvalModelProperty("pH (1:5 CaCl2)", PropertyValue(m_analyteResultpH_CaCl2, "0.00"), Nothing))
        retval.Add(New EvalModelProperty("pH (1:5 H2O)", PropertyValue(m_analyteResultpH_H2O, "0.00"), Nothing))

        ' Shows organic carbon as used by the models, so a non-tested value appears when the lab
        ' gave none.
        retval.Add(New EvalModelProperty("OC", PropertyValue(getOCPcnt(), "0.00"), Nothing))

        retval.Add(New EvalModelProperty("eCEC", PropertyValue(m_analyteResulteCEC, "0.00"), Nothing))
        If m_soilTexture Is Nothing Then
            retval.Add(New EvalModelProperty("Soil Texture", "-", Nothing))
        Else
            retval.Add(New EvalModelProperty("Soil Texture", m_soilTexture.Description, Nothing))
            retval.Add(New EvalModelProperty("Clay Percent", m_soilTexture.ClayPercent.ToString("0.00"), Nothing))
        End If

        retval.Add(New EvalModelProperty("EC", PropertyValue(m_analyteResultEC, "0.00"), Nothing))
        retval.Add(New EvalModelProperty("Ex Ca", PropertyValue(m_analyteResultExCa, "0.00"), Nothing))
        retval.Add(New EvalModelProperty("Ex Mg", PropertyValue(m_analyteResultExMg, "0.00"), Nothing))
        retval.Add(New EvalModelProperty("Ex K", PropertyValue(m_analyteResultExK, "0.00"), Nothing))
        retval.Add(New EvalModelProperty("Ex Na", PropertyValue(m_analyteResultExNa, "0.00"), Nothing))
        If Not m_analyteResultExAl Is Nothing Then
            retval.Add(New EvalModelProperty("Ex Al", PropertyValue(m_analyteResultExAl, "0.00"), Nothing))
        Else
            ' Missing Al shows as 0.00, matching its absence from the SodiCalc effective CEC sum.
            retval.Add(New EvalModelProperty("Ex Al", PropertyValue(0.0, "0.00"), Nothing))
        End If

        ' Shows None when doCalculate exited early, even if the sections below are shown from
        ' sub-models that succeeded.
        retval.Add(New EvalModelProperty("SoilAmendment Model:" + m_soilAmendmentsModel.ToString, Nothing, Nothing))

        If m_calcLimeMateOk = True Then
            retval.Add(New EvalModelProperty("", Nothing, Nothing))
            retval.Add(New EvalModelProperty("Calculations - LimeMate", Nothing, Nothing))
            retval.Add(New EvalModelProperty("Calculated pH Buffer Capacity", m_calculatedpHBufferCapacity.ToString("0.00"), Nothing))
            retval.Add(New EvalModelProperty("Calculated Bulk Density", CalculatedBulkDensity().ToString("0.00"), Nothing))
            retval.Add(New EvalModelProperty("Lime Requirement 10cm", m_limeRequirement10cm.ToString("0.00"), Nothing))
            retval.Add(New EvalModelProperty("Lime Requirement Treatment", m_limeRequirementTreatment.ToString("0.00"), Nothing))
            retval.Add(New EvalModelProperty("Lime Rate", PropertyValue(m_rateLime_LimeMate, "0.00"), "kg/ha"))

            retval.Add(New EvalModelProperty("Lime Total Cost", m_limeTotalCost_LimeMate.ToString("0.00"), Nothing))
            retval.Add(New EvalModelProperty("Cost Lime", m_costLime_LimeMate.ToString("0.00"), Nothing))
        End If

        If m_calcSodiCalcOk = True Then
            retval.Add(New EvalModelProperty("", Nothing, Nothing))
            retval.Add(New EvalModelProperty("Calculations - SodiCalc", Nothing, Nothing))
            retval.Add(New EvalModelProperty("EffectiveCEC", m_effectiveCEC.ToString("0.00"), Nothing))
            retval.Add(New EvalModelProperty("Electrochemical Stability Index", m_electrochemicalStabilityIndex.ToString("0.000"), Nothing))

            retval.Add(New EvalModelProperty("Starting ESP", m_startingESP.ToString("0.00"), Nothing))
            retval.Add(New EvalModelProperty("Starting EMP", m_startingEMP.ToString("0.00"), Nothing))
            retval.Add(New EvalModelProperty("Difference ESP", m_differenceESP.ToString("0.00"), Nothing))
            retval.Add(New EvalModelProperty("Difference EMP", m_differenceEMP.ToString("0.00"), Nothing))

            retval.Add(New EvalModelProperty("Estimated Gypsum Efficency", m_estimatedGypsumEfficency.ToString("0.00"), Nothing))
            retval.Add(New EvalModelProperty("Pure Gypsum Rate Na", m_pureGypsumRateNa.ToString("0.00"), Nothing))
            retval.Add(New EvalModelProperty("Pure Gypsum Rate Mg", m_pureGypsumRateMg.ToString("0.00"), Nothing))
            retval.Add(New EvalModelProperty("Pure Gypsum Rate", m_pureGypsumRate.ToString("0.00"), Nothing))

            retval.Add(New EvalModelProperty("Total Lime Rate", m_totalLimeRate.ToString("0.00"), Nothing))
            retval.Add(New EvalModelProperty("Pure Lime Solubility", m_pureLimeSolubility.ToString("0.00"), Nothing))
            retval.Add(New EvalModelProperty("Gypsum Total Cost", m_gypsumTotalCost_SodiCalc.ToString("0.00"), Nothing))

            retval.Add(New EvalModelProperty("Lime Est Efficency", m_estimatedLimeEfficency.ToString("0.00"), Nothing))
            retval.Add(New EvalModelProperty("Lime Total Cost", m_limeTotalCost_SodiCalc.ToString("0.00"), Nothing))

            ' The mix values are fractions between 0 and 1.
            retval.Add(New EvalModelProperty("Gypsum Mix", m_gypsumPcntMix.ToString("0.00"), "%"))
            retval.Add(New EvalModelProperty("Lime Mix", m_limePcntMix.ToString("0.00"), "%"))
            retval.Add(New EvalModelProperty("Combined Rate", m_combinedRate.ToString("0.00"), Nothing))
            retval.Add(New EvalModelProperty("Cost Lime", m_costLime_SodiCalc.ToString("0.00"), Nothing))
            retval.Add(New EvalModelProperty("Cost Gypsum", m_costGypsum_SodiCalc.ToString("0.00"), Nothing))
            retval.Add(New EvalModelProperty("Cost Area", m_costArea_SodiCalc.ToString("0.00"), Nothing))
        End If

        retval.Add(New EvalModelProperty("", Nothing, Nothing))
        retval.Add(New EvalModelProperty("Results", Nothing, Nothing))


        ' Each result row appears only when its rate is set, so a lime-only or gypsum-only
        ' SodiCalc split shows a single SodiCalc row.
        If Not m_rateLime_LimeMate Is Nothing Then
            retval.Add(New EvalModelProperty("Lime Rate (LimeMate)", m_rateLime_LimeMate.Value.ToString("0.00"), "kg/ha"))
        End If
        If Not m_rateLime_SodiCalc Is Nothing Then
            retval.Add(New EvalModelProperty("Lime Rate (SodiCalc)", m_rateLime_SodiCalc.Value.ToString("0.00"), "kg/ha"))
        End If
        If Not m_rateGypsum_SodiCalc Is Nothing Then
            retval.Add(New EvalModelProperty("Gypsum Rate (SodiCalc)", m_rateGypsum_SodiCalc.Value.ToString("0.00"), "kg/ha"))
        End If

        Return retval
    End Function

    ''' <summary>
    ''' Formats a nullable number and gives "-" for Nothing.
    ''' </summary>
    Private Function PropertyValue(ByVal Value As Double?, ByVal Format As String) As String
        If Value Is Nothing Then
            Return "-"
        End If

        Return Value.Value.ToString(Format)
    End Function

    Public ReadOnly Property AnalyteResultDispIndex() As Double?
        Get
            Return m_analyteResultDispIndex
        End Get
    End Property

    Public ReadOnly Property AnalyteResultESP() As Double?
        Get
            Return m_analyteResultESP
        End Get
    End Property

    Public ReadOnly Property DispIndex_ESP() As Double?
        Get
            Return m_dispIndex_ESP
        End Get
    End Property

    Public ReadOnly Property AnalyteResultpH_CaCl2() As Double?
        Get
            Return m_analyteResultpH_CaCl2
        End Get
    End Property

    Public ReadOnly Property AnalyteResultpH_H2O() As Double?
        Get
            Return m_analyteResultpH_H2O
        End Get
    End Property

    ''' <summary>
    ''' Chooses measured CaCl2 or water pH by the recommendation's setting. Neither is derived, so
    ''' it can be Nothing while getpH_CaCl2 has a value.
    ''' </summary>
    Public ReadOnly Property AnalyteResultpH() As Double?
        Get
            If m_localRecommendationSoilMate.getUsepHCaCl2 = True Then
                Return m_analyteResultpH_CaCl2
            Else
                Return m_analyteResultpH_H2O
            End If
        End Get
    End Property

    Public ReadOnly Property pH_CaCl2_H2O_Diff() As Double?
        Get
            Return m_pH_CaCl2_H2O_Diff
        End Get
    End Property

    Public ReadOnly Property AnalyteResultOC() As Double?
        Get
            Return m_analyteResultOC
        End Get
    End Property

    Public ReadOnly Property AnalyteResulteCEC() As Double?
        Get
            Return m_analyteResulteCEC
        End Get
    End Property

    Public ReadOnly Property AnalyteResultEC() As Double?
        Get
            Return m_analyteResultEC
        End Get
    End Property

    Public ReadOnly Property AnalyteResultExCa() As Double?
        Get
            Return m_analyteResultExCa
        End Get
    End Property

    Public ReadOnly Property AnalyteResultExMg() As Double?
        Get
            Return m_analyteResultExMg
        End Get
    End Property

    Public ReadOnly Property AnalyteResultExK() As Double?
        Get
            Return m_analyteResultExK
        End Get
    End Property

    Public ReadOnly Property AnalyteResultExNa() As Double?
        Get
            Return m_analyteResultExNa
        End Get
    End Property

    Public ReadOnly Property AnalyteResultExAl() As Double?
        Get
            Return m_analyteResultExAl
        End Get
    End Property

    Public ReadOnly Property SoilTexture() As SoilMate.Linq.Ref_SoilTexture
        Get
            Return m_soilTexture
        End Get
    End Property

    Public ReadOnly Property SoilAmendmentsModel() As SoilAmendmentsModels
        Get
            Return m_soilAmendmentsModel
        End Get
    End Property

    '----- LimeMate

    Public ReadOnly Property Tc() As Double
        Get
            Return m_tc
        End Get
    End Property

    Public ReadOnly Property CalculatedpHBufferCapacity() As Double
        Get
            Return m_calculatedpHBufferCapacity
        End Get
    End Property

    Public ReadOnly Property LimeRequirement10cm() As Double
        Get
            Return m_limeRequirement10cm
        End Get
    End Property

    Public ReadOnly Property LimeRequirementTreatment() As Double
        Get
            Return m_limeRequirementTreatment
        End Get
    End Property

    Public ReadOnly Property RateLime_LimeMate() As Double?
        Get
            Return m_rateLime_LimeMate
        End Get
    End Property

    Public ReadOnly Property CostLime_LimeMate() As Double
        Get
            Return m_costLime_LimeMate
        End Get
    End Property

    Public ReadOnly Property EffectiveCEC() As Double
        Get
            Return m_effectiveCEC
        End Get
    End Property

    Public ReadOnly Property ElectrochemicalStabilityIndex() As Double
        Get
            Return m_electrochemicalStabilityIndex
        End Get
    End Property

    Public ReadOnly Property StartingESP() As Double
        Get
            Return m_startingESP
        End Get
    End Property

    Public ReadOnly Property StartingEMP() As Double
        Get
            Return m_startingEMP
        End Get
    End Property

    Public ReadOnly Property DifferenceESP() As Double
        Get
            Return m_differenceESP
        End Get
    End Property

    Public ReadOnly Property DifferenceEMP() As Double
        Get
            Return m_differenceEMP
        End Get
    End Property

    Public ReadOnly Property DifferenceESP2() As Double
        Get
            Return m_differenceESP2
        End Get
    End Property

    Public ReadOnly Property DifferenceEMP2() As Double
        Get
            Return m_differenceEMP2
        End Get
    End Property

    Public ReadOnly Property EstimatedGypsumEfficency() As Double
        Get
            Return m_estimatedGypsumEfficency
        End Get
    End Property

    Public ReadOnly Property PureGypsumRateNa() As Double
        Get
            Return m_pureGypsumRateNa
        End Get
    End Property

    Public ReadOnly Property PureGypsumRateMg() As Double
        Get
            Return m_pureGypsumRateMg
        End Get
    End Property

    Public ReadOnly Property PureGypsumRate() As Double
        Get
            Return m_pureGypsumRate
        End Get
    End Property

    Public ReadOnly Property TotalCaRate() As Double
        Get
            Return m_totalCaRate
        End Get
    End Property

    Public ReadOnly Property TotalLimeRate() As Double
        Get
            Return m_totalLimeRate
        End Get
    End Property

    Public ReadOnly Property PureLimeSolubility() As Double
        Get
            Return m_pureLimeSolubility
        End Get
    End Property

    Public ReadOnly Property GypsumTotalCost_SodiCalc() As Double
        Get
            Return m_gypsumTotalCost_SodiCalc
        End Get
    End Property

    Public ReadOnly Property EstimatedLimeEfficency() As Double
        Get
            Return m_estimatedLimeEfficency
        End Get
    End Property

    Public ReadOnly Property LimeTotalCost_SodiCalc() As Double
        Get
            Return m_limeTotalCost_SodiCalc
        End Get
    End Property

    Public ReadOnly Property GypsumPcntMix() As Double
        Get
            Return m_gypsumPcntMix
        End Get
    End Property

    Public ReadOnly Property LimePcntMix() As Double
        Get
            Return m_limePcntMix
        End Get
    End Property

    Public ReadOnly Property CombinedRate() As Double
        Get
            Return m_combinedRate
        End Get
    End Property

    Public ReadOnly Property CostLime_SodiCalc() As Double
        Get
            Return m_costLime_SodiCalc
        End Get
    End Property

    Public ReadOnly Property CostGypsum_SodiCalc() As Double
        Get
            Return m_costGypsum_SodiCalc
        End Get
    End Property

    Public ReadOnly Property CostArea_SodiCalc() As Double
        Get
            Return m_costArea_SodiCalc
        End Get
    End Property

    Public ReadOnly Property RateLime_SodiCalc_Calc() As Double?
        Get
            Return m_rateLime_SodiCalc_Calc
        End Get
    End Property

    Public ReadOnly Property RateGypsum_SodiCalc_Calc() As Double?
        Get
            Return m_rateGypsum_SodiCalc_Calc
        End Get
    End Property

    Public ReadOnly Property RateLime_SodiCalc() As Double?
        Get
            Return m_rateLime_SodiCalc
        End Get
    End Property

    Public ReadOnly Property RateGypsum_SodiCalc() As Double?
        Get
            Return m_rateGypsum_SodiCalc
        End Get
    End Property

    Public ReadOnly Property LimeMateCosting() As LimeMateCosting
        Get
            Return m_limeMateCosting
        End Get
    End Property
    Public ReadOnly Property LimeMateCosting2() As LimeMateCosting
        Get
            Return m_limeMateCosting2
        End Get
    End Property

    ''' <summary>
    ''' Falls linearly with clay percent from 1.632 at no clay. Example: 20% clay gives 1.632 −
    ''' 0.154 = 1.478. Without a texture it is 1.632.
    ''' </summary>
    Public Function CalculatedBulkDensity() As Double
        If m_soilTexture Is Nothing Then
            Return 1.632
        End If


        Return 1.632 - 0.0077 * SoilMate.Data.DataUtil.getNullableDouble(CType(m_soilTexture.ClayPercent, Double), 0)
    End Function

    ''' <summary>
    ''' True only for dispersion/ESP of 6 or more with a pH below 5. The pH may be measured or
    ''' derived, the same test doCalculate applies before honouring the forced LimeMate setting.
    ''' </summary>
    Function CanOverideSodiCalc() As Boolean
        If m_dispIndex_ESP Is Nothing Then
            Return False
        End If

        Dim pH_CaCl2 = getpH_CaCl2()

        If pH_CaCl2 Is Nothing Then
            Return False
        End If

        If m_dispIndex_ESP >= 6 And pH_CaCl2 < 5 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns False when no CaCl2 pH, measured or derived, is available.
    ''' </summary>
    Function CanSelectSodiCalcProduct() As Boolean
        Dim pH_CaCl2 = getpH_CaCl2()

        If pH_CaCl2 Is Nothing Then
            Return False
        End If

        If pH_CaCl2 < 5 And pH_CaCl2 >= pH_Range2 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Proposes a product from the pH bands, but only once doCalculate has chosen SodiCalc, and
    ''' gives Nothing otherwise. Example: pH 4.6 gives Lime, 5.8 gives LimeGypsum and 6.5 gives
    ''' Gypsum.
    ''' </summary>
    Function DefaultSodiCalcProduct() As SoilMate.Recommendation.localRecommendationSoilMate.SodiCalcProducts?
        If Not m_soilAmendmentsModel = SoilAmendmentsModels.SodiCalc Then
            Return Nothing
        End If

        Dim pH_CaCl2 = getpH_CaCl2()

        If pH_CaCl2 Is Nothing Then
            Return Nothing
        ElseIf pH_CaCl2 < 5 Then
            Return SoilMate.Recommendation.localRecommendationSoilMate.SodiCalcProducts.Lime
        ElseIf pH_CaCl2 >= pH_Range2 Then
            Return SoilMate.Recommendation.localRecommendationSoilMate.SodiCalcProducts.Gypsum
        Else
            Return SoilMate.Recommendation.localRecommendationSoilMate.SodiCalcProducts.LimeGypsum
        End If
    End Function

    ''' <summary>
    ''' Uses measured CaCl2 pH first. Otherwise it uses water pH minus the recommendation's
    ''' configured difference, for example 6.0 − 0.8 = 5.2. It returns Nothing when neither pH was
    ''' loaded.
    ''' </summary>
    Function getpH_CaCl2() As Double?
        If Not m_analyteResultpH_CaCl2 Is Nothing Then
            Return m_analyteResultpH_CaCl2
        End If

        If Not m_analyteResultpH_H2O Is Nothing Then
            Return m_analyteResultpH_H2O - CType(m_localRecommendationSoilMate.getpH_CaCl2_H2O_Diff, Double)
        End If

        Return Nothing
    End Function

    Function SoilTextureText() As String
        If m_soilTexture Is Nothing Then
            Return ""
        End If

        Return m_soilTexture.Description
    End Function

    ''' <summary>
    ''' Uses lab organic carbon first, then the recommendation's non-tested value. The Double lab
    ''' value is converted to Decimal here, and LimeMate converts it back.
    ''' </summary>
    Function getOCPcnt() As Decimal?
        If Not m_analyteResultOC Is Nothing Then
            Return m_analyteResultOC
        End If

        If Not m_localRecommendationSoilMate.NonTestedOrganicC Is Nothing Then
            Return m_localRecommendationSoilMate.NonTestedOrganicC
        End If

        Return Nothing
    End Function

End Class


End Namespace
