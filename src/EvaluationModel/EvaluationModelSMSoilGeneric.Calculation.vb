' Wires the generic soil evaluation model into IEvaluationModel. Both calculateModel and
' getProperties run doCalculate, which calls four steps in order: it loads two lab values, runs
' the generic calculation, builds the fertiliser recommendation, then builds the comments.
' updateAnalyte then writes the resulting P and K values into the scenario. It also pushes the Ca
' and Mg amounts into the evaluation's extra analyte collection, creating those entries when they
' are absent. The shared m_ fields carry the values between these steps, so calculation has to run
' before updateAnalyte or getProperties reads them.
Imports SoilMate.Linq

Namespace EvaluationModel
Partial Public Class EvaluationModelSMSoilGeneric
    Implements IEvaluationModel

    'Lab Core Test Results

    Public Class BarChartReportData
        ''' <summary>
        ''' Desired ranges are stored as display strings such as "12 - 25". Only the first five
        ''' fields and phosphate recovery have initial values; every other field starts as Nothing
        ''' until something assigns it.
        ''' </summary>
        Public DesiredLevel_TEC As String = "12 - 25"
        Public DesiredLevel_CollodialOrganicMatter As String = "4.0 - 6.0"
        Public DesiredLevel_pH_Water As String = "6.0 - 6.5"
        Public DesiredLevel_Nitrogen_kgha As String = "90 - 120"
        Public DesiredLevel_Sulphate_ppm As String = "20 - 30"
        Public DesiredLevel_POlsen_ppm As String
        Public DesiredLevel_PBray2_kgha As String
        Public DesiredLevel_PhospahteRecovery As String = "100"
        Public DesiredLevel_Ca_ppm As String
        Public DesiredLevel_Ca_kgha As String
        Public DesiredLevel_Mg_ppm As String
        Public DesiredLevel_Mg_kgha As String
        Public DesiredLevel_K_ppm As String
        Public DesiredLevel_K_kgha As String
        Public DesiredLevel_Na_ppm As String
        Public DesiredLevel_Na_kgha As String
        Public DesiredLevel_Cl_ppm As String
        Public DesiredLevel_Salinity_dsm As String
        Public DesiredLevel_Co_ppm As String
        Public DesiredLevel_Bo_ppm As String
        Public DesiredLevel_Fe_ppm As String
        Public DesiredLevel_Mn_ppm As String
        Public DesiredLevel_Cu_ppm As String
        Public DesiredLevel_Zn_ppm As String
        Public DesiredLevel_Mo_ppm As String
        Public DesiredLevel_Al_ppm As String
        Public DesiredLevel_CaMg_Ratio As String
        Public DesiredLevel_Ca_BS As String
        Public DesiredLevel_Mg_BS As String
        Public DesiredLevel_K_BS As String
        Public DesiredLevel_Na_BS As String
        Public DesiredLevel_Oth_BS As String
        Public DesiredLevel_ExchH_BS As String
    End Class

    ''' <summary>
    ''' Delegates all work to doCalculate, so an external calculate request goes through the same
    ''' load, calculate and comment pipeline as getProperties.
    ''' </summary>
    Public Sub calculateModel() Implements IEvaluationModel.calculateModel
        Call doCalculate()
    End Sub

    ''' <summary>
    ''' Reads sodium base saturation through the generic lookup model and reads total exchange
    ''' capacity directly. It returns True whatever those lookups yield, so the result never signals
    ''' missing lab data.
    ''' </summary>
    Public Function loadResults() As Boolean Implements IEvaluationModel.loadResults

        'Fetch Lab Results
        m_SodiumBaseSaturation = m_localRecommendationEvaluation.getAnalyteValue(Recommendation.EvalModels.SoilMate_SoilGenericLookup, Recommendation.EvalModelParameters.ExNa_LAB, Nothing)
        m_TotalExchCapacity = m_localRecommendationEvaluation.getAnalyteValue(TOTAL_EXCH_CAPACITY, Nothing)

        Return True
    End Function

    Public Function objectEvalModel() As Object Implements IEvaluationModel.objectEvalModel
        Return Nothing
    End Function

    ''' <summary>
    ''' P and K go to the scenario as whole numbers, with 0 passed as the fallback for a missing
    ''' value. Math.Round uses banker's rounding by default, so 12.6 becomes 13 but 12.5 becomes 12.
    ''' </summary>
    Public Sub updateAnalyte(ByVal analyteUpdateMode As Recommendation.AnalyteUpdateModes) Implements IEvaluationModel.updateAnalyte

        'P 
        If (True) Then
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.SoilMate_SoilGenericLookup, Recommendation.EvalModelParameters.P_RESULT, Nothing, Math.Round(Data.DataUtil.getNullableDouble(m_Generic_P, 0), 0))
        End If


        'K 
        If (True) Then
            m_localRecommendationEvaluationScenario.updateAnalyteEvalModel(analyteUpdateMode, Recommendation.EvalModels.SoilMate_SoilGenericLookup, Recommendation.EvalModelParameters.K_RESULT, Nothing, Math.Round(Data.DataUtil.getNullableDouble(m_Generic_K, 0), 0))
        End If

        Dim la As Recommendation.localRecommendationEvaluationAnalyte

        'Ca
        la = m_localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.getAnalyte(ChemicalAnalyte.CALCIUM)
        ' An existing Ca entry has both amounts overwritten with the calculated deficit, so any
        ' earlier adjustment to it is replaced.
        If (Not la Is Nothing) Then
            la.adjustedApplyAmount = m_Generic_Ca
            la.actualApplyAmount = m_Generic_Ca
        Else
            ' With no Ca entry present, a new one is added and marked non-tested. Its result is
            ' DBNull because no lab value backs it, and its adjusted amount starts equal to its
            ' actual amount.
            la = m_localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.Add
            With la
                .analyteID = ChemicalAnalyte.CALCIUM
                .analyteSource = Recommendation.AnalyteSources.NonTested
                .evalModelIOMode = Recommendation.EvalModelIOModes.IO
                .analyteResult = DBNull.Value
                .actualApplyAmount = m_Generic_Ca
                .adjustedApplyAmount = .actualApplyAmount
            End With
        End If

        'Mg
        la = m_localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.getAnalyte(ChemicalAnalyte.MAGNESIUM)
        ' Mg follows the same overwrite rule as Ca, replacing both the adjusted and the actual
        ' amount.
        If (Not la Is Nothing) Then
            la.adjustedApplyAmount = m_Generic_Mg
            la.actualApplyAmount = m_Generic_Mg
        Else
            ' A new Mg entry is created the same way as a new Ca entry: non-tested, DBNull result,
            ' adjusted amount equal to actual.
            la = m_localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.Add
            With la
                .analyteID = ChemicalAnalyte.MAGNESIUM
                .analyteSource = Recommendation.AnalyteSources.NonTested
                .evalModelIOMode = Recommendation.EvalModelIOModes.IO
                .analyteResult = DBNull.Value
                .actualApplyAmount = m_Generic_Mg
                .adjustedApplyAmount = .actualApplyAmount
            End With
        End If
    End Sub

    Private Sub doCalculate()
        ' loadResults must run first because doCalcGeneric works from the sodium saturation and
        ' exchange capacity it fills in.
        loadResults()

        ' m_calcOK keeps the outcome of the calculation, yet the recommendation and both comment
        ' builders still run whether or not it succeeded.
        m_calcOK = doCalcGeneric()

        calculateFertiliserRecommendation()
        BuildComments()
        BuildReportComments()

    End Sub

    Public Function getProperties() As List(Of EvalModelProperty)
        Dim arr = New List(Of EvalModelProperty)
        ' The model is recalculated on every call, so the listed values always reflect the current
        ' inputs rather than a cached run.
        doCalculate()
        arr.Add(New EvalModelProperty("Desired P (Bray2)", PropertyValue(m_DesiredPBray2, "0.00"), "kg/ha"))
        ' Desired Olsen P is passed through as is, without the two-decimal formatting or the "-"
        ' placeholder applied to the other rows.
        arr.Add(New EvalModelProperty("Desired P (Olsen)", m_DesiredPOlsen, "kg/ha"))
        arr.Add(New EvalModelProperty("P (Bray 2) Deficit", PropertyValue(m_Generic_P, "0.00"), "kg/ha"))
        arr.Add(New EvalModelProperty("Desired Ca", PropertyValue(m_DesiredCa, "0.00"), "kg/ha"))
        arr.Add(New EvalModelProperty("Ca Deficit", PropertyValue(m_Generic_Ca, "0.00"), "kg/ha"))
        arr.Add(New EvalModelProperty("Desired Mg", PropertyValue(m_Desired_Mg, "0.00"), "kg/ha"))
        arr.Add(New EvalModelProperty("Mg Deficit", PropertyValue(m_Generic_Mg, "0.00"), "kg/ha"))
        arr.Add(New EvalModelProperty("Desired K", PropertyValue(m_Desired_K, "0.00"), "kg/ha"))
        arr.Add(New EvalModelProperty("K Deficit", PropertyValue(m_Generic_K, "0.00"), "kg/ha"))
        arr.Add(New EvalModelProperty("Desired Na", PropertyValue(m_DesiredNa, "0.00"), "kg/ha"))
        arr.Add(New EvalModelProperty("Na Deficit", PropertyValue(m_Generic_Na, "0.00"), "kg/ha"))
        arr.Add(New EvalModelProperty("Desired Mg Base Saturation %", PropertyValue(m_Mg_BaseSat_Desired, "0.00"), "%"))
        arr.Add(New EvalModelProperty("Desired K Base Saturation %", PropertyValue(m_K_BaseSat_Desired, "0.00"), "%"))
        Return arr
    End Function
    ''' <summary>
    ''' Formats a nullable value for display. A missing value shows as "-", and a present one uses
    ''' the given format, so 3.5 with "0.00" gives "3.50".
    ''' </summary>
    Private Function PropertyValue(ByVal Value As Double?, ByVal Format As String) As String
        If Value.HasValue Then
            Return Value.Value.ToString(Format)
        Else
            Return "-"
        End If
    End Function

    Public Function SoilTextureText() As String
        ' With no soil texture set, an empty string is returned instead of failing on the
        ' Description lookup.
        If (m_soilTexture Is Nothing) Then
            Return ""
        Else
            Return m_soilTexture.Description
        End If
    End Function

End Class


End Namespace
