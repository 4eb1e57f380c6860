' Feeds one soil-test scenario into a clsBSN calculator and writes its results back to the
' scenario. loadResults copies into private fields the sample details, paddock history for the
' current and two previous years, prices and lab analyte values from the scenario's evaluation,
' and mirrors the history into public adv fields that callers may edit. calculateModelDetail then
' pushes those fields into the clsBSN instance and puts defaults where history or target yield is
' zero. updateAnalyte reads the calculator's indexes, statuses and recommendations and records
' them against the scenario through updateAnalyteEvalModel. Until loadResults runs, the fields
' hold their zero or Nothing defaults.
Imports SoilMate.Recommendation
Imports SoilMate.frmtemp
Imports SoilMate.Data

Namespace EvaluationModel
Public Class EvaluationModelCSBPBNSSoil
    Implements IEvaluationModel
#Region "Locals"

#Region "Sample Details"
    ''' <summary>
    ''' Set once by the constructor; loading, calculation and result recording all go through this
    ''' scenario and its evaluation.
    ''' </summary>
    Dim m_localRecommendationEvaluationScenario As localRecommendationEvaluationScenario

    ''' <summary>
    ''' Values as loaded by loadResults. calculateModelDetail sends the sample and analyte fields
    ''' from here, but takes paddock history from the public adv copies.
    ''' </summary>
    Dim m_SampleMonth As Integer
    Dim m_RALTEVIAZoneID As Long
    Dim m_SampleDepthFrom, m_SampleDepthTo As Object
    Dim m_RALTEVIASoilTextureID As Long
    Dim m_GravelPercent As Double
    Dim m_SoilColour As String

#End Region

#Region "Bacre Crop"
    Dim m_PU0BacreCropID As Long
    Dim m_PUm1BacreCropID As Long
    Dim m_PUm2BacreCropID As Long

    Dim m_PU0PastureGrazingUseID As Long
    Dim m_PUm1PastureProduction As Double
    Dim m_PUm2PastureProduction As Double

    Dim m_PUm1LupinHIID As Long
    Dim m_PUm2LupinHIID As Long

    Dim m_PUm1PastureLegumePercent As Double
    Dim m_PUm2PastureLegumePercent As Double
    Dim m_PU0CropTargetYield As Double
    Dim m_PU0PastureLegumePercent As Double

    Dim m_PUm1LupinYield As Double
    Dim m_PUm2LupinYield As Double

#End Region


#Region "Analyte Values"
    Dim m_AnalyteResultNO3 As Double
    Dim m_AnalyteResultNH4 As Double
    Dim m_AnalyteResultP As Double
    Dim m_AnalyteResultK As Double
    Dim m_AnalyteResultOC As Double
    Dim m_AnalyteResultpH As Double
    Dim m_AnalyteResultEC As Double
    Dim m_AnalyteResultS As Double
    Dim m_AnalyteResultFe As Double
    ''' <summary>
    ''' Kept nullable so that a missing result differs from zero. PBI presence chooses between the
    ''' PBI path and the PRI-and-Fe path, and ZnDTPA is only recorded when it was measured.
    ''' </summary>
    Dim m_AnalyteResultPRI As Nullable(Of Double)
    Dim m_AnalyteResultPBI As Nullable(Of Double)
    Dim m_AnalyteResultZNDTPA As Nullable(Of Double)

#End Region

#End Region

#Region "Global"

#Region "Bacre Crop"
    ''' <summary>
    ''' Public copies of the history fields. loadResults sets them and calculateModelDetail reads
    ''' them, replacing zero or out-of-range values with defaults, so a caller can change them
    ''' between those two calls.
    ''' </summary>
    Public advPU0BacreCropID As Long
    Public advPUm1BacreCropID As Long
    Public advPUm2BacreCropID As Long

    Public advPU0PastureGrazingUseID As Long
    Public advPUm1PastureProduction As Double
    Public advPUm2PastureProduction As Double

    Public advPUm1LupinHIID As Long
    Public advPUm2LupinHIID As Long

    Public advPUm1PastureLegumePercent As Double
    Public advPUm2PastureLegumePercent As Double
    Public advPU0CropTargetYield As Double
    Public advPU0PastureLegumePercent As Double

    Public advPUm1LupinYield As Double
    Public advPUm2LupinYield As Double

#End Region

    Public advor_pastv As Double

#Region "Price adjustment"
    ''' <summary>
    ''' Filled by loadResults only when the evaluation has an EvaluationModelParameter; otherwise
    ''' they keep earlier values (zero on a new instance). They are passed unchanged to the
    ''' calculator.
    ''' </summary>
    Public EvaluationModelParameterID As Integer

    Public NkgCost As Double
    Public PkgCost As Double
    Public KkgCost As Double
    Public Price As Double
    Public InterestRate As Double
    Public LoanMonths As Double
    Public OverheadCosts As Double
    Public SummerRain As Boolean
    ''' <summary>
    ''' With no As clause this field is typed Object; loadResults leaves it Nothing when the
    ''' evaluation has no grain grade.
    ''' </summary>
    Public GrainGradeID



#End Region

#Region "Temporary file"
    ''' <summary>
    ''' tempTargetYield replaces the scenario's target yield when calculateModelDetail runs with
    ''' useTemp True, and a zero here is replaced by the calculator's default.
    ''' </summary>
    Public tempTargetYield As Double
    Public tempTargetProtein As Double
    Public tempEfficencyIndex As Integer
    Public tempEfficency As Double
    Public tempP_REC As Double


#End Region


#End Region

#Region "Properties"

    Public ReadOnly Property localRecommendationEvaluationScenario() As localRecommendationEvaluationScenario
        Get
            Return m_localRecommendationEvaluationScenario
        End Get
    End Property

#Region "AnalyteResults"

    Public ReadOnly Property AnalyteResultNO3() As Double
        Get
            Return m_AnalyteResultNO3
        End Get
    End Property

    Public ReadOnly Property AnalyteResultNH4() As Double
        Get
            Return m_AnalyteResultNH4
        End Get
    End Property

    Public ReadOnly Property AnalyteResultP() As Double
        Get
            Return m_AnalyteResultP
        End Get
    End Property

    Public ReadOnly Property AnalyteResultK() As Double
        Get
            Return m_AnalyteResultK
        End Get
    End Property


    Public ReadOnly Property AnalyteResultOC() As Double
        Get
            Return m_AnalyteResultOC
        End Get
    End Property

    Public ReadOnly Property AnalyteResultFe() As Double
        Get
            Return m_AnalyteResultFe
        End Get
    End Property


    Public ReadOnly Property AnalyteResultpH() As Double
        Get
            Return m_AnalyteResultpH
        End Get
    End Property

    Public ReadOnly Property AnalyteResultEC() As Double
        Get
            Return m_AnalyteResultEC
        End Get
    End Property

    Public ReadOnly Property AnalyteResultS() As Double
        Get
            Return m_AnalyteResultS
        End Get
    End Property

    ''' <summary>
    ''' Gives 0 when PRI is missing, so a caller needing to tell absence from a true zero has to
    ''' check the nullable source path instead.
    ''' </summary>
    Public ReadOnly Property AnalyteResultPRI() As Double
        Get
            Return DataUtil.getNullableDouble(m_AnalyteResultPRI, 0)
        End Get
    End Property

    ''' <summary>
    ''' True when PBI was measured; calculation and result recording then take the PBI branch
    ''' instead of PRI and Fe.
    ''' </summary>
    Public ReadOnly Property UsePBI As Boolean
        Get
            Return m_AnalyteResultPBI.HasValue
        End Get
    End Property

    Public ReadOnly Property AnalyteResultPBI() As Double
        Get
            Return DataUtil.getNullableDouble(m_AnalyteResultPBI, 0)
        End Get
    End Property

    Public ReadOnly Property AnalyteResultZNDTPA() As Nullable(Of Double)
        Get
            Return m_AnalyteResultZNDTPA
        End Get
    End Property

#End Region

#End Region

#Region "Property Data Values"
    ''' <summary>
    ''' Month and reference lookups go through the shared DataUtil instance, using the IDs stored by
    ''' loadResults.
    ''' </summary>
    Public Function SampleMonthText() As String
        Return m_dataUtil.getMonth(m_SampleMonth)
    End Function

    Public Function ZoneText() As String
        Return m_dataUtil.getRefText("Ref_RALTEVIAZone", m_RALTEVIAZoneID)
    End Function

    Public Function SoilTextureText() As String
        Return m_dataUtil.getRefText("Ref_RALTEVIASoilTexture", m_RALTEVIASoilTextureID)
    End Function

    ''' <summary>
    ''' Sent as GRAV_LAB on the next calculation; a later loadResults overwrites any value set here.
    ''' </summary>
    Public Property GravelPercent() As Double
        Get
            Return m_GravelPercent
        End Get
        Set(ByVal value As Double)
            m_GravelPercent = value
        End Set
    End Property


#End Region

    ''' <summary>
    ''' The calculator that receives every input and supplies every result; objectEvalModel and
    ''' CSBPBNSSoil hand out this same instance.
    ''' </summary>
    Dim m_CSBPBNSSoil As New clsBSN

    ''' <summary>
    ''' Only stores the scenario; nothing is read until loadResults is called.
    ''' </summary>
    Public Sub New(ByVal localRecommendationEvaluationScenario As localRecommendationEvaluationScenario)
        m_localRecommendationEvaluationScenario = localRecommendationEvaluationScenario
    End Sub

    ''' <summary>
    ''' Passes False, so the scenario's own target yield is used rather than tempTargetYield.
    ''' </summary>
    Public Sub calculateModel() Implements IEvaluationModel.calculateModel
        calculateModelDetail(False)
    End Sub

    Dim m_dataUtil As New DataUtil

    ''' <summary>
    ''' Copies the loaded and adv fields onto the calculator's input properties in one pass. A zero
    ''' in target yield, pasture production or lupin yield, or a lupin harvest index outside 1 to 3,
    ''' is replaced by a calculator default or by 2. For pasture production and lupin yield the
    ''' input has already been sent, so only the public field changes. For harvest index and target
    ''' yield the corrected value is the one sent.
    ''' </summary>
    Public Sub calculateModelDetail(ByVal useTemp As Boolean)
        ' Any failing assignment shows a message and execution resumes at the next statement, so
        ' the remaining inputs are still set; several bad values give several messages.
        On Error GoTo L2
        With m_CSBPBNSSoil

            '-------Detail yrs
            .INTENDED_USE = advPU0BacreCropID

            .USE_LAST_YEAR = advPUm1BacreCropID
            .USE_SEASON_BEFORE_LAST = advPUm2BacreCropID

            .GRAZING_ENT = advPU0PastureGrazingUseID
            '-------sample
            .MONTH_LAB = m_SampleMonth

            .ZONE_LAB = m_RALTEVIAZoneID

            ' "/" is floating-point division, so ID 6 sends 3 and an odd ID such as 5 sends 2.5.
            .TEX_LAB = (m_RALTEVIASoilTextureID / 2)

            .GRAV_LAB = m_GravelPercent

            '------analyte results
            .NO3_LAB = m_AnalyteResultNO3
            .NH4_LAB = m_AnalyteResultNH4
            .P_LAB = m_AnalyteResultP
            .K_LAB = m_AnalyteResultK
            .OC_LAB = m_AnalyteResultOC

            .PH_LAB = m_AnalyteResultpH
            .EC_LAB = m_AnalyteResultEC
            .S_LAB = m_AnalyteResultS

            ' With PBI present only PBI_LAB is set. Otherwise PRI (0 if missing) and Fe are sent,
            ' so Fe reaches the calculator only on the PRI path.
            If m_AnalyteResultPBI.HasValue Then
                .PBI_LAB = m_AnalyteResultPBI

                .UsePBI = True
            Else
                .PRI_LAB = DataUtil.getNullableDouble(m_AnalyteResultPRI, 0)

                .FE_LAB = m_AnalyteResultFe
                .UsePBI = False
            End If
            .ZNDTPA_LAB = DataUtil.NullableDoubleToNull(m_AnalyteResultZNDTPA)
            '-----------Year -1
            .PUM1PP_LAB = advPUm1PastureProduction
            .PUM1PP_ADV = 0
      
            ' PUM1PP_LAB keeps the zero, for which clsBSN's PAST_PROD_LY takes the same default
            ' itself, so this call already uses it. Here the default replaces the public field.
            ' Format to "0.00" and back rounds it to two decimals, e.g. 1.234 becomes 1.23, using
            ' the current culture.
            If advPUm1PastureProduction = 0 Then
                advPUm1PastureProduction = Format(.default_past_prod_ly, "0.00")
            End If

            '------------------Year -2
            .PUM2PP_LAB = advPUm2PastureProduction
            .PUM2PP_ADV = 0
      
            ' PUM2PP_LAB was already sent with the zero; only the public field takes the rounded
            ' default, as for year -1.
            If advPUm2PastureProduction = 0 Then
                advPUm2PastureProduction = Format(.default_past_prod_2yr, "0.00")
            End If

            '------------------Pulse Harvest Index

            Select Case advPUm1LupinHIID
                ' Any value outside 1 to 3, including the 0 that loadResults stores for a missing
                ' index, becomes 2 in the public field before it is sent, e.g. 0 sends 2.
                Case 1, 2, 3
                Case Else
                    advPUm1LupinHIID = 2
            End Select

            .PUM1LHI_LAB = advPUm1LupinHIID
            .PUM1LHI_ADV = 0

            Select Case advPUm2LupinHIID
                Case 1, 2, 3
                Case Else
                    advPUm2LupinHIID = 2
            End Select
            .PUM2LHI_LAB = advPUm2LupinHIID
            .PUM2LHI_ADV = 0

            .PAST_LEG_LY_LAB = advPUm1PastureLegumePercent
            .PAST_LEG_LY_ADV = 0
            .PAST_LEG_2YR_LAB = advPUm2PastureLegumePercent
            .PAST_LEG_2YR_ADV = 0

            ' In both branches a zero yield is replaced by default_py and sent again. The temp
            ' branch rounds it to two decimals first, e.g. 2.456 becomes 2.46.
            If useTemp Then
                .PY_LAB = tempTargetYield
                .PY_ADV = 0
                If tempTargetYield = 0 Then
                    tempTargetYield = Format(.default_py, "0.00")
                    .PY_LAB = tempTargetYield
                End If
            Else
                .PY_LAB = m_localRecommendationEvaluationScenario.targetYield
                .PY_ADV = 0
                ' Here the unrounded default is written back into the scenario itself, so later
                ' use of targetYield sees it.
                If m_localRecommendationEvaluationScenario.targetYield = 0 Then
                    m_localRecommendationEvaluationScenario.targetYield = .default_py
                    .PY_LAB = m_localRecommendationEvaluationScenario.targetYield
                End If
            End If

            .PU0PLP_LAB = advPU0PastureLegumePercent
            .PU0PLP_ADV = 0
            .PUM1LY_LAB = advPUm1LupinYield
            .PUM1LY_ADV = 0
            ' PUM1LY_LAB was sent before this check, so only the public field gets the rounded
            ' default; the same holds for year -2 below.
            If advPUm1LupinYield = 0 Then
                advPUm1LupinYield = Format(.default_pulse_yld, "0.00")
            End If

            .PUM2LY_LAB = advPUm2LupinYield
            .PUM2LY_ADV = 0
            If advPUm2LupinYield = 0 Then
                advPUm2LupinYield = Format(.default_pulse_yld, "0.00")
            End If
            '*******************
            .Nkg_COST = NkgCost
            .Pkg_COST = PkgCost
            .Kkg_COST = KkgCost
            .PRICE = Price
            .INTRATE = InterestRate
            .LOANMONTHS = LoanMonths
            .OVERHEAD_COSTS = OverheadCosts
            .SUMRAIN = SummerRain
            .GrainGradeID = GrainGradeID
        End With
        ' Keeps the normal path from running into the error handler below.
        Exit Sub
L2:
        MsgBox("Unacceptable Data - PFN")
        Resume Next
    End Sub


    ''' <summary>
    ''' Gathers the scenario's adjusted apply amounts, takes N, P, K and S recommendations from the
    ''' calculator or from the ryegrass link, and records each index, status and amount against the
    ''' scenario. It reads results from the calculator, so it depends on the inputs set by
    ''' calculateModelDetail.
    ''' </summary>
    Public Sub updateAnalyte(ByVal analyteUpdateMode As AnalyteUpdateModes) Implements IEvaluationModel.updateAnalyte
        'override P and K from Evaluation Analytes

        Dim P_Rec, N_Rec, S_Rec, K_Rec As Nullable(Of Double)
        ' Analyte IDs 8, 19, 24 and 11 feed N, P, K and S. If several entries share an ID, the
        ' last one with a non-DBNull amount wins, and missing IDs leave the value empty.
        For Each ela As localRecommendationEvaluationAnalyte In localRecommendationEvaluationScenario.localRecommendationEvaluationAnalyteCollection
            Select Case ela.analyteID
                Case 8
                    If ela.adjustedApplyAmount IsNot DBNull.Value Then N_Rec = ela.adjustedApplyAmount

                Case 19
                    If ela.adjustedApplyAmount IsNot DBNull.Value Then P_Rec = ela.adjustedApplyAmount

                Case 24
                    If ela.adjustedApplyAmount IsNot DBNull.Value Then K_Rec = ela.adjustedApplyAmount
                Case 11
                    ' A DBNull amount leaves S_Rec empty rather than assigning it, as for N, P and K.
                    If ela.adjustedApplyAmount IsNot DBNull.Value Then S_Rec = ela.adjustedApplyAmount
            End Select
        Next

        Dim P As Nullable(Of Double)
        ' An empty P_Rec makes this Nullable comparison Nothing, which If treats as false, so the
        ' calculator's P_REC is taken. K, N and S below follow the same rule.
        If P_Rec = m_CSBPBNSSoil.P_REC Then
            P = P_Rec
        Else
            P = m_CSBPBNSSoil.P_REC
        End If

        Dim K As Nullable(Of Double)
        If K_Rec = m_CSBPBNSSoil.K_REC Then
            K = K_Rec

        Else
            K = m_CSBPBNSSoil.K_REC
        End If


        Dim N As Nullable(Of Double)
        Dim S As Nullable(Of Double)

        ' When a ryegrass link exists, its N and S totals take the place of both the calculator's
        ' N_REC and S_REC and the scenario amounts.
        If localRecommendationEvaluationScenario.RyegrassNSLink Is Nothing Then

            If N_Rec = m_CSBPBNSSoil.N_REC Then
                N = N_Rec
            Else
                N = m_CSBPBNSSoil.N_REC
            End If


            If S_Rec = m_CSBPBNSSoil.S_REC Then
                S = S_Rec
            Else
                S = m_CSBPBNSSoil.S_REC
            End If
        Else

            N = localRecommendationEvaluationScenario.RyegrassNSLink.NRecommendationTotal
            S = localRecommendationEvaluationScenario.RyegrassNSLink.SRecommendationTotal
        End If


        With localRecommendationEvaluationScenario
            ' Each call records one parameter for this model; those given Nothing pass no index or
            ' status, and only the N, P, K and S results also carry a recommended amount.
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_BNSModel_V2, EvalModelParameters.Fertiliser_N, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_BNSModel_V2, EvalModelParameters.Fertiliser_P, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_BNSModel_V2, EvalModelParameters.N_RESULT, m_CSBPBNSSoil.NINDEX, N)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_BNSModel_V2, EvalModelParameters.Fertiliser_K, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_BNSModel_V2, EvalModelParameters.P_RESULT, m_CSBPBNSSoil.PINDEX, P)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_BNSModel_V2, EvalModelParameters.Fertiliser_S, Nothing)
            ' K is rounded to a whole number through Format and CDbl, e.g. 37.6 becomes 38.
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_BNSModel_V2, EvalModelParameters.K_RESULT, m_CSBPBNSSoil.KINDEX, CDbl(Format(K, "0")))
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_BNSModel_V2, EvalModelParameters.OC_STATUS, m_CSBPBNSSoil.OC_STATUS)

            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_BNSModel_V2, EvalModelParameters.EC_RESULT, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_BNSModel_V2, EvalModelParameters.EC_STATUS, m_CSBPBNSSoil.EC_STATUS)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_BNSModel_V2, EvalModelParameters.EC_STATUS_ORP, m_CSBPBNSSoil.PSORPSTATUS)

            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_BNSModel_V2, EvalModelParameters.pH_STATUS, Nothing)
            .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_BNSModel_V2, EvalModelParameters.S_RESULT, m_CSBPBNSSoil.S_STATUS, S)

            ' Matches the calculation's branch: a PBI result when PBI was measured, otherwise a
            ' PRI result, plus P_REQ_TOLER only when PRI itself was present.
            If m_AnalyteResultPBI.HasValue Then
                .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_BNSModel_V2, EvalModelParameters.PBI_RESULT, Nothing)

            Else
                .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_BNSModel_V2, EvalModelParameters.PRI_RESULT, Nothing)
                If m_AnalyteResultPRI.HasValue Then
                    .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_BNSModel_V2, EvalModelParameters.P_REQ_TOLER, Nothing)
                End If
            End If

            If m_AnalyteResultZNDTPA.HasValue Then
                .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_BNSModel_V2, EvalModelParameters.ZNDTPA_RESULT, Nothing)
            End If

            ' Zinc status is recorded only when the calculator returns a value.
            Dim ZN_STATUS As Nullable(Of Double) = m_CSBPBNSSoil.ZN_STATUS()
            If ZN_STATUS.HasValue Then
                .updateAnalyteEvalModel(analyteUpdateMode, EvalModels.RALTEVIA_BNSModel_V2, EvalModelParameters.ZN_STATUS, ZN_STATUS)
            End If

        End With

    End Sub


    ''' <summary>
    ''' Hands out the live calculator rather than a copy of its state, so changes made through it
    ''' affect later updateAnalyte calls.
    ''' </summary>
    Public Function objectEvalModel() As Object Implements IEvaluationModel.objectEvalModel
        Return m_CSBPBNSSoil
    End Function

    Public ReadOnly Property CSBPBNSSoil() As clsBSN
        Get
            Return m_CSBPBNSSoil
        End Get
    End Property

    ''' <summary>
    ''' Reads the evaluation's lab test, history, prices and analytes into the fields. Any exception
    ''' returns False and leaves the fields that were set before the failure in place. The history
    ''' ID fields are copied to the adv fields, replacing any earlier edits to them.
    ''' </summary>
    Public Function loadResults() As Boolean Implements IEvaluationModel.loadResults


        Try

            With localRecommendationEvaluationScenario.localRecommendationEvaluation
                Dim el As Data.LabTest = .LabTest

                Dim ets As Data.LabTestRALTEVIASoil = .LabTest.labTestRALTEVIASoil
                m_SampleMonth = .LabTestGroup.SampleMonth
                m_RALTEVIAZoneID = el.labTestRALTEVIA.RALTEVIAZoneID


                m_PU0BacreCropID = .getCSBPBNSSoilCropID
                advPU0BacreCropID = m_PU0BacreCropID
                m_PU0CropTargetYield = m_localRecommendationEvaluationScenario.targetYield

                m_SampleDepthFrom = ets.SampleDepthFrom
                m_SampleDepthTo = ets.SampleDepthTo

                m_PU0PastureGrazingUseID = DataUtil.convLong(ets.PU0PastureGrazingUseID, 0)
                advPU0PastureGrazingUseID = m_PU0PastureGrazingUseID
                m_PU0PastureLegumePercent = DataUtil.convDouble(ets.PU0PastureLegumePercent, 0)


                ' When item 1 already has a model of this type, its adv value for the previous
                ' year's crop wins wherever it differs from the lab test. Otherwise the lab test
                ' value is used. Legume percent for year -1 and the crop for year -2 follow the
                ' same rule. Other history values always come from the lab test.
                If .Item(1).EvaluationModelCSBPBNSSoil IsNot Nothing Then

                    If .Item(1).EvaluationModelCSBPBNSSoil.advPUm1BacreCropID <> getBacreCropID(ets.PUm1BacreCropID) Then

                        m_PUm1BacreCropID = .Item(1).EvaluationModelCSBPBNSSoil.advPUm1BacreCropID
                    Else
                        m_PUm1BacreCropID = getBacreCropID(ets.PUm1BacreCropID)
                    End If
                    Dim PU_m1_past As Double = 0
                    ' A value that cannot be assigned as Double, such as DBNull, leaves 0, which
                    ' is then compared with the other model's value.
                    Try
                        PU_m1_past = ets.PUm1PastureLegumePercent
                    Catch ex As Exception

                    End Try
                    If .Item(1).EvaluationModelCSBPBNSSoil.advPUm1PastureLegumePercent <> PU_m1_past Then
                        m_PUm1PastureLegumePercent = .Item(1).EvaluationModelCSBPBNSSoil.advPUm1PastureLegumePercent
                    Else
                        m_PUm1PastureLegumePercent = PU_m1_past
                    End If
                Else
                    m_PUm1BacreCropID = getBacreCropID(ets.PUm1BacreCropID)
                    m_PUm1PastureLegumePercent = DataUtil.convDouble(ets.PUm1PastureLegumePercent, 0)
                End If

                advPUm1BacreCropID = m_PUm1BacreCropID
                m_PUm1LupinYield = DataUtil.convDouble(ets.PUm1LupinYield, 0)
                m_PUm1LupinHIID = DataUtil.convLong(ets.PUm1LupinHIID, 0)
                m_PUm1PastureProduction = DataUtil.convDouble(ets.PUm1PastureProduction, 0)
                If .Item(1).EvaluationModelCSBPBNSSoil IsNot Nothing Then
                    If .Item(1).EvaluationModelCSBPBNSSoil.advPUm2BacreCropID <> getBacreCropID(ets.PUm2BacreCropID) Then
                        m_PUm2BacreCropID = .Item(1).EvaluationModelCSBPBNSSoil.advPUm2BacreCropID
                    Else
                        m_PUm2BacreCropID = getBacreCropID(ets.PUm2BacreCropID)
                    End If

                Else
                    m_PUm2BacreCropID = getBacreCropID(ets.PUm2BacreCropID)

                End If

                advPUm2BacreCropID = m_PUm2BacreCropID
                m_PUm2LupinYield = DataUtil.convDouble(ets.PUm2LupinYield, 0)
                m_PUm2LupinHIID = DataUtil.convLong(ets.PUm2LupinHIID, 0)
                m_PUm2PastureProduction = DataUtil.convDouble(ets.PUm2PastureProduction, 0)
                m_PUm2PastureLegumePercent = DataUtil.convDouble(ets.PUm2PastureLegumePercent, 0)
                m_GravelPercent = DataUtil.convDouble(ets.GravelPercent, 0)

                m_RALTEVIASoilTextureID = DataUtil.convLong(ets.RALTEVIASoilTextureID, 0)
                m_SoilColour = ets.SoilColour

                ' These adv copies are what calculateModelDetail reads and may overwrite with
                ' defaults; the m_ fields keep the loaded values.
                advPU0CropTargetYield = m_PU0CropTargetYield
                advPUm1LupinYield = m_PUm1LupinYield
                advPUm2LupinYield = m_PUm2LupinYield
                advPUm1LupinHIID = m_PUm1LupinHIID
                advPUm2LupinHIID = m_PUm2LupinHIID
                advPU0PastureLegumePercent = m_PU0PastureLegumePercent
                advPUm1PastureLegumePercent = m_PUm1PastureLegumePercent
                advPUm2PastureLegumePercent = m_PUm2PastureLegumePercent
                advPUm1PastureProduction = m_PUm1PastureProduction
                advPUm2PastureProduction = m_PUm2PastureProduction

                If m_localRecommendationEvaluationScenario.localRecommendationEvaluation.EvaluationModelParameter IsNot Nothing Then
                    With m_localRecommendationEvaluationScenario.localRecommendationEvaluation.EvaluationModelParameter
                        NkgCost = DataUtil.convDouble(.NkgCost, 0)
                        PkgCost = DataUtil.convDouble(.PkgCost, 0)
                        KkgCost = DataUtil.convDouble(.KkgCost, 0)
                        Price = DataUtil.convDouble(.Price, 0)
                        InterestRate = DataUtil.convDouble(.InterestRate, 0)
                        LoanMonths = DataUtil.convDouble(.LoanMonths, 0)
                        OverheadCosts = DataUtil.convDouble(.OverheadCosts, 0)
                        SummerRain = .SummerRain
                        If m_localRecommendationEvaluationScenario.localRecommendationEvaluation.GrainGrade Is Nothing Then
                            GrainGradeID = Nothing
                        Else
                            GrainGradeID = m_localRecommendationEvaluationScenario.localRecommendationEvaluation.GrainGrade.ID
                        End If


                    End With
                End If

                'load lab tests
                m_AnalyteResultNO3 = getAnalyteValueDouble(EvalModelParameters.NO3_LAB)
                m_AnalyteResultNH4 = getAnalyteValueDouble(EvalModelParameters.NH4_LAB)
                m_AnalyteResultP = getAnalyteValueDouble(EvalModelParameters.P_LAB)
                m_AnalyteResultK = getAnalyteValueDouble(EvalModelParameters.K_LAB)
                m_AnalyteResultOC = getAnalyteValueDouble(EvalModelParameters.OC_LAB)
                m_AnalyteResultFe = getAnalyteValueDouble(EvalModelParameters.Fe_LAB)
                m_AnalyteResultpH = getAnalyteValueDouble(EvalModelParameters.pH_LAB)
                m_AnalyteResultEC = getAnalyteValueDouble(EvalModelParameters.EC_LAB)
                m_AnalyteResultS = getAnalyteValueDouble(EvalModelParameters.S_LAB)
                ' Kept nullable, unlike the analytes above, which become 0 when missing, so later
                ' code can test whether PRI, PBI and ZnDTPA were measured.
                m_AnalyteResultPRI = getAnalyteValue(EvalModelParameters.PRI_LAB)
                m_AnalyteResultPBI = getAnalyteValue(EvalModelParameters.PBI_LAB)
                m_AnalyteResultZNDTPA = getAnalyteValue(EvalModelParameters.ZnDTPA_LAB)

            End With


        Catch ex As Exception
            Return False
        End Try


        Return True

    End Function


    ''' <summary>
    ''' A value CLng cannot convert, such as DBNull, becomes crop ID 1.
    ''' </summary>
    Private Function getBacreCropID(ByVal BacreCropID As Object) As Long
        Try
            Return CLng(BacreCropID)
        Catch

            Return 1
        End Try

    End Function

    Private Function getAnalyteValueDouble(ByVal evalModelParameter As EvalModelParameters) As Double
        Return DataUtil.getNullableDouble(getAnalyteValue(evalModelParameter), 0)
    End Function

    ''' <summary>
    ''' Any exception from the lookup gives Nothing, so a failed lookup looks the same as a missing
    ''' analyte, and getAnalyteValueDouble turns either into 0.
    ''' </summary>
    Private Function getAnalyteValue(ByVal evalModelParameter As EvalModelParameters) As Nullable(Of Double)
        Try
            Return localRecommendationEvaluationScenario.localRecommendationEvaluation.getAnalyteValue(EvalModels.RALTEVIA_BNSModel_V2, evalModelParameter, Nothing)
        Catch
            Return Nothing
        End Try
    End Function

End Class
End Namespace
