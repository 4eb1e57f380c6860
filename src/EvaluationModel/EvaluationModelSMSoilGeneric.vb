' Holds the state of a soil evaluation for one recommendation scenario. It defines public integer
' codes for analytes and for low, optimum and high status. It keeps cached nullable measurements
' and derived values, per-nutrient comment strings, and calculated requirement amounts, which
' callers read through read-only properties. The constructor walks from the scenario to its
' evaluation, recommendation and SoilMate record, then looks up the soil texture by the
' evaluation's texture ID. Callers may also set the Generic_ values, the desired Bray2 and
' base-saturation targets and the base-fertiliser list. getAnalyteStatus turns a result and an
' inclusive optimum range into one of the three status codes.
Option Explicit On

Imports SoilMate.Recommendation
Imports SoilMate.Linq

Namespace EvaluationModel

    Partial Public Class EvaluationModelSMSoilGeneric
        Implements IEvaluationModel

        ''' <summary>
        ''' Fixed integer codes that are compared by value and are not quantities. BORON and
        ''' B_ANALYTEID both equal 46, so anything keyed on the number treats the two names as the
        ''' same entry.
        ''' </summary>
        Public Const TOTAL_EXCH_CAPACITY As Integer = 380
        Public Const COLLOIDAL_ORGANIC_MATTER As Integer = 400
        Public Const PH_WATER As Integer = 3
        Public Const NITROGEN As Integer = 401
        Public Const SULPHATES As Integer = 9
        Public Const POLSEN As Integer = 14
        Public Const P_BRAY2 As Integer = 406
        Public Const P_DESIRED As Integer = 382
        Public Const P_FOUND As Integer = 383
        Public Const P_RECOVERY As Integer = 402
        Public Const CALCIUM As Integer = 384
        Public Const CA_DESIRED As Integer = 415
        Public Const CA_FOUND As Integer = 416
        Public Const MAGNESIUM As Integer = 386
        Public Const MG_DESIRED As Integer = 417
        Public Const MG_FOUND As Integer = 418
        Public Const POTASSIUM As Integer = 388
        Public Const K_DESIRED As Integer = 419
        Public Const K_FOUND As Integer = 420
        Public Const SODIUM As Integer = 403
        Public Const CHLORIDES As Integer = 35
        Public Const SALINITY As Integer = 36
        Public Const COBALT As Integer = 398
        Public Const BORON As Integer = 46
        Public Const IRON As Integer = 410
        Public Const MANGANESE As Integer = 411
        Public Const COPPER As Integer = 412
        Public Const ZINC As Integer = 413
        Public Const MOLYBDENUM As Integer = 399
        Public Const ALUMINIUM As Integer = 414
        ''' <summary>
        ''' Ratio, base-saturation and range codes share the same numeric space as the analyte codes
        ''' above, so each value must stay distinct from every other code it could be looked up
        ''' alongside.
        ''' </summary>
        Public Const CA_MG_RATIO As Integer = 63
        Public Const CA_BASE_SAT As Integer = 302
        Public Const MG_BASE_SAT As Integer = 303
        Public Const K_BASE_SAT As Integer = 304
        Public Const NA_BASE_SAT As Integer = 305
        Public Const OTH_BASE_SAT As Integer = 394
        Public Const EXCH_H As Integer = 395
        Public Const CA_6070 As Integer = 390
        Public Const K_25 As Integer = 392
        Public Const MG_1020 As Integer = 391
        Public Const NA_0530 As Integer = 393

        ''' <summary>
        ''' PHOSPHORUS, NUTRIENT_CA and NUTRIENT_MG hold different numbers from CALCIUM (384) and
        ''' MAGNESIUM (386), so the two groups cannot be swapped for one another.
        ''' </summary>
        Public Const PBSES_ANALYTEID As Integer = 12
        Public Const PCOLWELL_ANALYTEID As Integer = 13
        Public Const B_ANALYTEID As Integer = 46
        Public Const PHOSPHORUS As Integer = 19
        Public Const NUTRIENT_CA As Integer = 27
        Public Const NUTRIENT_MG As Integer = 30

        '' Analyte Status Constants
        Public Const STATUS_OPTIMUM As Integer = 5
        ''' <summary>
        ''' getAnalyteStatus returns one of these three codes; none of them is 0.
        ''' </summary>
        Public Const STATUS_LOW As Integer = 9
        Public Const STATUS_HIGH As Integer = 14


        ''' <summary>
        ''' Field initialisers run before the constructor body, so each instance opens this context
        ''' as soon as it is created. The constructor itself queries through a separate local
        ''' context instead.
        ''' </summary>
        Public _smDB As New SoilMate_LinqDataContext(g_connectionString)

        ''' <summary>
        ''' The four scenario-chain references are assigned once, in the public constructor, and are
        ''' not reassigned anywhere in this code.
        ''' </summary>
        Private m_localRecommendationEvaluationScenario As localRecommendationEvaluationScenario
        Private m_localRecommendation As localRecommendation
        Private m_localRecommendationSoilMate As localRecommendationSoilMate
        Private m_localRecommendationEvaluation As localRecommendationEvaluation
        ''' <summary>
        ''' Stays Nothing when the evaluation has no texture ID or when no texture row matches that
        ''' ID.
        ''' </summary>
        Private m_soilTexture As Ref_SoilTexture = Nothing

        ''' <summary>
        ''' These calculator fields have no initial instance, so they are Nothing until something
        ''' assigns them.
        ''' </summary>
        Private m_N_Calculator As NitrogenCalculator
        Private m_P_Calculator As PhosphorusCalculator
        Private m_K_Calculator As PotassiumCalculator
        Private m_S_Calculator As SulfurCalculator

        Private m_calcOK As Boolean '' Set this to false to indicate that calculations cannot be performed

        ''' <summary>
        ''' Nothing means the value has not been set. VB's lifted arithmetic on a Nothing Double?
        ''' yields Nothing rather than zero, so a missing input carries through any sum or product
        ''' built from it.
        ''' </summary>
        Private m_SodiumBaseSaturation As Double?
        Private m_ExchangeableHydrogen As Double?
        Private m_TotalExchCapacity As Double?
        Private m_BaseSaturation_Ca As Double?

        Private m_Cation_Ca As Double?
        Private m_Cation_Mg As Double?
        Private m_Cation_K As Double?

        Private m_Pie_Ca As Double?
        Private m_Pie_Mg As Double?
        Private m_Pie_K As Double?

        Private m_Desired_Mg As Double?
        Private m_Desired_K As Double?

        Private m_P_Calculated As Double?
        Private m_Ca_Calculated As Double?
        Private m_Mg_Calculated As Double?
        Private m_K_Calculated As Double?


        Private m_Generic_N As Double?
        Private m_Generic_P As Double?
        Private m_Generic_K As Double?
        Private m_Generic_Mg As Double?
        Private m_Generic_Ca As Double?
        Private m_Generic_Na As Double?

        Private m_DesiredPBray2 As Double?
        ''' <summary>
        ''' Unlike the other desired values, this one is a String that starts as "", not a nullable
        ''' number.
        ''' </summary>
        Private m_DesiredPOlsen As String = ""
        Private m_DesiredCa As Double?
        Private m_DesiredNa As Double?
        Private m_FoundBray2 As Double?

        Private m_Mg_BaseSat_Desired As Double?
        Private m_K_BaseSat_Desired As Double?


        ''' <summary>
        ''' Created fresh in the public constructor, so each evaluation has its own chart data.
        ''' </summary>
        Private m_BarChartData As BarChartReportData
        ''' <summary>
        ''' Starts as an empty list. It becomes Nothing only if a caller assigns Nothing through
        ''' BaseFertiliserCollection.
        ''' </summary>
        Private m_baseFertilserCollection As List(Of GenericBaseFertiliser) = New List(Of GenericBaseFertiliser)

        ''' <summary>
        ''' Both rates start as Nothing, unlike the calcReq fields below, which start at 0.
        ''' </summary>
        Private _limeRate, m_gypsumRate As Double?
        Private _strComments As String = ""
        Private m_isLime As Boolean = False
        Private m_isDolomite As Boolean = False

        ''' <summary>
        ''' Nullable Decimals that start at 0 rather than Nothing, so their CalcReq_ properties
        ''' report 0 before any calculation has run.
        ''' </summary>
        Private m_calcReq_B As Decimal? = 0
        Private m_calcReq_Fe As Decimal? = 0
        Private m_calcReq_Mn As Decimal? = 0
        Private m_calcReq_Cu As Decimal? = 0
        Private m_calcReq_Zn As Decimal? = 0

        Private m_calcReq_DAP As Decimal? = 0
        Private m_calcReq_SuperPhosphate As Decimal? = 0
        Private m_calcReq_MagnesiumOxide As Decimal? = 0
        Private m_calcReq_Dolomite As Decimal? = 0
        Private m_calcReq_MuriateOfPotash As Decimal? = 0
        Private m_calcReq_SulphateOfPotash As Decimal? = 0
        Private m_calcReq_Lime As Decimal? = 0

        ''' <summary>
        ''' Every per-analyte comment starts as an empty string, so the Comment_ properties never
        ''' return Nothing unless a field is later set to it.
        ''' </summary>
        Private m_Comment_TEC As String = ""
        Private m_Comment_pH As String = ""
        Private m_Comment_OM As String = ""
        Private m_Comment_N As String = ""
        Private m_Comment_S As String = ""
        Private m_Comment_POlsen As String = ""
        Private m_Comment_P As String = ""
        Private m_Comment_Ca As String = ""
        Private m_Comment_Mg As String = ""
        Private m_Comment_K As String = ""
        Private m_Comment_Na As String = ""
        Private m_Comment_BS_Ca As String = ""
        Private m_Comment_BS_Mg As String = ""
        Private m_Comment_BS_K As String = ""
        Private m_Comment_BS_Na As String = ""
        Private m_Comment_BS_Oth As String = ""
        Private m_Comment_BS_H As String = ""
        Private m_Comment_Al As String = ""
        Private m_Comment_Co As String = ""
        Private m_Comment_EC As String = ""
        Private m_Comment_Chl As String = ""
        Private m_Comment_B As String = ""
        Private m_Comment_Fe As String = ""
        Private m_Comment_Mn As String = ""
        Private m_Comment_Cu As String = ""
        Private m_Comment_Zn As String = ""
        Private m_Comment_Mo As String = ""

        ''' <summary>
        ''' The private parameterless constructor stops outside code from creating an instance
        ''' without a scenario to draw data from.
        ''' </summary>
        Private Sub New()

        End Sub

        ''' <summary>
        ''' Follows the scenario to its evaluation, then to the recommendation, then to the SoilMate
        ''' record, keeping each reference. It then resolves the soil texture and creates empty
        ''' chart data.
        ''' </summary>
        Public Sub New(ByVal localRecommendationEvaluationScenario As localRecommendationEvaluationScenario)
            m_localRecommendationEvaluationScenario = localRecommendationEvaluationScenario
            ' Each link is read from the previous one, so if the scenario or any intermediate link
            ' is Nothing, member access throws a NullReferenceException here or on the next lines.
            m_localRecommendationEvaluation = m_localRecommendationEvaluationScenario.localRecommendationEvaluation

            m_localRecommendation = m_localRecommendationEvaluation.localRecommendation
            m_localRecommendationSoilMate = m_localRecommendation.localRecommendationSoilMate

            ' The instance starts flagged as unable to calculate.
            m_calcOK = False

            ' This local context is separate from the _smDB field, so the texture entity fetched
            ' below is tracked by this local context rather than by _smDB.
            Dim smDB As New SoilMate_LinqDataContext(g_connectionString)

            Dim textureID As Integer? = m_localRecommendationEvaluation.SoilTextureID()
            If (textureID.HasValue) Then
                ' FirstOrDefault gives Nothing when no row has the ID. For example, a texture ID
                ' of 7 with no row 7 leaves m_soilTexture as Nothing rather than throwing.
                m_soilTexture = (From t In smDB.Ref_SoilTextures Where t.SoilTextureID = textureID.Value).FirstOrDefault()
            Else
                m_soilTexture = Nothing
            End If
            m_BarChartData = New BarChartReportData

        End Sub

        ''' <summary>
        ''' Each Comment_ property is read-only and returns its backing string unchanged. The value
        ''' is "" until the field is assigned.
        ''' </summary>
        Public ReadOnly Property Comment_TEC() As String
            Get
                Return m_Comment_TEC
            End Get
        End Property

        Public ReadOnly Property Comment_pH() As String
            Get
                Return m_Comment_pH
            End Get
        End Property

        Public ReadOnly Property Comment_OM() As String
            Get
                Return m_Comment_OM
            End Get
        End Property

        Public ReadOnly Property Comment_N() As String
            Get
                Return m_Comment_N
            End Get
        End Property

        Public ReadOnly Property Comment_S() As String
            Get
                Return m_Comment_S
            End Get
        End Property

        Public ReadOnly Property Comment_POlsen() As String
            Get
                Return m_Comment_POlsen
            End Get
        End Property

        Public ReadOnly Property Comment_P() As String
            Get
                Return m_Comment_P
            End Get
        End Property

        Public ReadOnly Property Comment_Ca() As String
            Get
                Return m_Comment_Ca
            End Get
        End Property

        Public ReadOnly Property Comment_Mg() As String
            Get
                Return m_Comment_Mg
            End Get
        End Property

        Public ReadOnly Property Comment_K() As String
            Get
                Return m_Comment_K
            End Get
        End Property

        Public ReadOnly Property Comment_Na() As String
            Get
                Return m_Comment_Na
            End Get
        End Property

        Public ReadOnly Property Comment_BS_Ca() As String
            Get
                Return m_Comment_BS_Ca
            End Get
        End Property

        Public ReadOnly Property Comment_BS_Mg() As String
            Get
                Return m_Comment_BS_Mg
            End Get
        End Property

        Public ReadOnly Property Comment_BS_K() As String
            Get
                Return m_Comment_BS_K
            End Get
        End Property

        Public ReadOnly Property Comment_BS_Na() As String
            Get
                Return m_Comment_BS_Na
            End Get
        End Property

        Public ReadOnly Property Comment_BS_Oth() As String
            Get
                Return m_Comment_BS_Oth
            End Get
        End Property

        Public ReadOnly Property Comment_BS_H() As String
            Get
                Return m_Comment_BS_H
            End Get
        End Property

        Public ReadOnly Property Comment_Al() As String
            Get
                Return m_Comment_Al
            End Get
        End Property

        Public ReadOnly Property Comment_Co() As String
            Get
                Return m_Comment_Co
            End Get
        End Property

        Public ReadOnly Property Comment_EC() As String
            Get
                Return m_Comment_EC
            End Get
        End Property

        Public ReadOnly Property Comment_Chl() As String
            Get
                Return m_Comment_Chl
            End Get
        End Property

        Public ReadOnly Property Comment_B() As String
            Get
                Return m_Comment_B
            End Get
        End Property

        Public ReadOnly Property Comment_Fe() As String
            Get
                Return m_Comment_Fe
            End Get
        End Property

        Public ReadOnly Property Comment_Mn() As String
            Get
                Return m_Comment_Mn
            End Get
        End Property

        Public ReadOnly Property Comment_Cu() As String
            Get
                Return m_Comment_Cu
            End Get
        End Property

        Public ReadOnly Property Comment_Zn() As String
            Get
                Return m_Comment_Zn
            End Get
        End Property

        Public ReadOnly Property Comment_Mo() As String
            Get
                Return m_Comment_Mo
            End Get
        End Property

        ''' <summary>
        ''' The getter returns the live list reference, so callers who add or remove items change
        ''' this instance's collection directly. The setter replaces the reference outright.
        ''' </summary>
        Public Property BaseFertiliserCollection() As List(Of GenericBaseFertiliser)
            Get
                Return m_baseFertilserCollection
            End Get
            Set(ByVal value As List(Of GenericBaseFertiliser))
                m_baseFertilserCollection = value
            End Set
        End Property

        ''' <summary>
        ''' Each CalcReq_ getter converts the stored Decimal? to Double? on return. Nothing stays
        ''' Nothing, and the initial 0 comes back as 0.0.
        ''' </summary>
        Public ReadOnly Property CalcReq_B() As Double?
            Get
                Return m_calcReq_B
            End Get
        End Property

        Public ReadOnly Property CalcReq_Mn() As Double?
            Get
                Return m_calcReq_Mn
            End Get
        End Property

        Public ReadOnly Property CalcReq_Cu() As Double?
            Get
                Return m_calcReq_Cu
            End Get
        End Property

        Public ReadOnly Property CalcReq_Fe() As Double?
            Get
                Return m_calcReq_Fe
            End Get
        End Property

        Public ReadOnly Property CalcReq_Zn() As Double?
            Get
                Return m_calcReq_Zn
            End Get
        End Property

        ''' <summary>
        ''' Fertiliser requirement getters follow the same Decimal? to Double? conversion as the
        ''' trace-element ones above.
        ''' </summary>
        Public ReadOnly Property CalcReq_DAP() As Double?
            Get
                Return m_calcReq_DAP
            End Get
        End Property

        Public ReadOnly Property CalcReq_SuperPhosphate() As Double?
            Get
                Return m_calcReq_SuperPhosphate
            End Get
        End Property

        Public ReadOnly Property CalcReq_MagnesiumOxide() As Double?
            Get
                Return m_calcReq_MagnesiumOxide
            End Get
        End Property

        Public ReadOnly Property CalcReq_Dolomite() As Double?
            Get
                Return m_calcReq_Dolomite
            End Get
        End Property

        Public ReadOnly Property CalcReq_MuriateOfPotash() As Double?
            Get
                Return m_calcReq_MuriateOfPotash
            End Get
        End Property

        Public ReadOnly Property CalcReq_SulphateOfPotash() As Double?
            Get
                Return m_calcReq_SulphateOfPotash
            End Get
        End Property

        Public ReadOnly Property CalcReq_Lime() As Double?
            Get
                Return m_calcReq_Lime
            End Get
        End Property

        ''' <summary>
        ''' Free-text comments for the evaluation as a whole, separate from the per-analyte Comment_
        ''' strings. The value is "" until set.
        ''' </summary>
        Public Property Comments() As String
            Get
                Return _strComments
            End Get
            Set(ByVal value As String)
                _strComments = value
            End Set
        End Property

        ''' <summary>
        ''' Both flags default to False and are exposed read-only.
        ''' </summary>
        Public ReadOnly Property isLime() As Boolean
            Get
                Return m_isLime
            End Get
        End Property

        Public ReadOnly Property isDolomite() As Boolean
            Get
                Return m_isDolomite
            End Get
        End Property

        ''' <summary>
        ''' The Generic_ properties pass values straight through to their fields with no checks, so
        ''' callers may store Nothing or any number.
        ''' </summary>
        Public Property Generic_N() As Double?
            Get
                Return m_Generic_N
            End Get
            Set(ByVal value As Double?)
                m_Generic_N = value
            End Set
        End Property

        Public Property Generic_P() As Double?
            Get
                Return m_Generic_P
            End Get
            Set(ByVal value As Double?)
                m_Generic_P = value
            End Set
        End Property

        Public Property Generic_K() As Double?
            Get
                Return m_Generic_K
            End Get
            Set(ByVal value As Double?)
                m_Generic_K = value
            End Set
        End Property

        Public Property Generic_Ca() As Double?
            Get
                Return m_Generic_Ca
            End Get
            Set(ByVal value As Double?)
                m_Generic_Ca = value
            End Set
        End Property

        Public Property Generic_Mg() As Double?
            Get
                Return m_Generic_Mg
            End Get
            Set(ByVal value As Double?)
                m_Generic_Mg = value
            End Set
        End Property

        Public Property Generic_Na() As Double?
            Get
                Return m_Generic_Na
            End Get
            Set(ByVal value As Double?)
                m_Generic_Na = value
            End Set
        End Property

        ''' <summary>
        ''' Desired Bray2 value, settable from outside. It is separate from the String-typed desired
        ''' Olsen value, which has no property here.
        ''' </summary>
        Public Property DesiredPBray2() As Double?
            Get
                Return m_DesiredPBray2
            End Get
            Set(ByVal value As Double?)
                m_DesiredPBray2 = value
            End Set
        End Property

        ''' <summary>
        ''' Desired_Mg_BaseSat and Desired_K_BaseSat read and write the fields named
        ''' m_Mg_BaseSat_Desired and m_K_BaseSat_Desired, not m_Desired_Mg or m_Desired_K.
        ''' </summary>
        Public Property Desired_Mg_BaseSat() As Double?
            Get
                Return m_Mg_BaseSat_Desired
            End Get
            Set(ByVal value As Double?)
                m_Mg_BaseSat_Desired = value
            End Set
        End Property

        Public Property Desired_K_BaseSat() As Double?
            Get
                Return m_K_BaseSat_Desired
            End Get
            Set(ByVal value As Double?)
                m_K_BaseSat_Desired = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing until the rate field is assigned, so callers must handle a missing rate rather
        ''' than assume 0.
        ''' </summary>
        Public ReadOnly Property LimeRate() As Double?
            Get
                Return _limeRate
            End Get
        End Property

        Public ReadOnly Property GypsumRate() As Double?
            Get
                Return m_gypsumRate
            End Get
        End Property

        ''' <summary>
        ''' Classifies a result against an inclusive optimum range. For example, with optMin 20 and
        ''' optMax 40, a result of 40 gives STATUS_OPTIMUM, 19.9 gives STATUS_LOW and 40.1 gives
        ''' STATUS_HIGH.
        ''' </summary>
        Private Function getAnalyteStatus(ByVal analyteResult As Decimal, ByVal optMin As Decimal, ByVal optMax As Decimal) As Integer?
            Dim status As Integer = 0

            ' Both bounds are inclusive. And does not short-circuit, so both comparisons always
            ' run, which is harmless here because both are plain Decimal compares.
            If analyteResult >= optMin And analyteResult <= optMax Then
                status = STATUS_OPTIMUM
            ElseIf analyteResult < optMin Then
                status = STATUS_LOW
            ElseIf analyteResult > optMax Then
                status = STATUS_HIGH
            End If

            ' The three branches cover every result that fails the range test, so the initial 0 is
            ' never returned. Even when optMin exceeds optMax, a result falls into LOW or HIGH,
            ' and the Integer? return always holds a value.
            getAnalyteStatus = status
        End Function

    End Class


End Namespace
