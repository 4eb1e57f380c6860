' Turns one paddock's soil-test results, paddock history, prices and costs into nitrogen,
' phosphorus, potassium and sulphur recommendations. Callers set the inputs through properties,
' some of which clamp bad values, and then read N_REC, P_REC, K_REC or S_REC, which run the whole
' model on demand. Soil indices such as NAVAIL, Pc_B, Ps_B and K_ADJ feed yield-response curves.
' Margin functions price those curves, and grid-search optimisers scan the margins for the most
' profitable rates, storing them in shared fields that the recommendation properties copy. When a
' grain grade is set for a cereal or hay, each yield evaluation also estimates grain protein and
' shifts the price by interpolating the grade's increment table.
Imports SoilMate.Data
Public Class clsBSN
    'Declare public constants
    Public Const NPPULTOPS As Double = 2.75
    Public Const NPPULGRAIN As Double = 5.0
    ''' <summary>
    ''' Legume N percentage used to weight pasture production in RONPASTLY and RONPASTYRB4. The same
    ''' value is the texture threshold in Nc and the default sulphur factor in S_REC.
    ''' </summary>
    Public Const NPPL As Double = 2.5
    ''' <summary>
    ''' Non-legume N percentage, paired with NPPL; the legume share picks the weighting between the
    ''' two.
    ''' </summary>
    Public Const NPPNL As Double = 1.4
    ''' <summary>
    ''' Ceiling on N uptake as a fraction of potential yield in kg. At 3000 kg the uptake curve in
    ''' NPProtein and NPKProtein levels off at 180 kg N.
    ''' </summary>
    Private Const m_Z As Double = 0.06

    'N Offtake
    Private Const m_kNHI As Double = 0.07 'kgN/kg Grain
    ''' <summary>
    ''' Used as the N harvest-index factor in the grain N calculations. It also scales zone in SON,
    ''' scales Ps after a canola year, and scales ZNW in ZNLC.
    ''' </summary>
    Private Const m_NHI As Double = 0.8

    ''' <summary>
    ''' Threshold of 80 that does three jobs: K_LAB at or below it makes P_REC and N_REC use the NPK
    ''' optimiser instead of the NP one, Ks above it makes getNPKIntxnYield ignore applied K, and
    ''' NPKProtein uses it as a baseline K.
    ''' </summary>
    Private Const K_COMPARE As Double = 80.0
    'Declare public enumerations
    Public Enum GrazeTypes As Integer
        Unknown
        Dairy
        Beef
        Lamb
        Wool
    End Enum
    ''' <summary>
    ''' Values follow declaration order from 0, so inserting a member renumbers every later one.
    ''' Most model code sees only the smaller set of types that CropTypeConvert returns.
    ''' </summary>
    Public Enum CropTypes As Integer
        Unknown
        Wheat
        Barley
        Oats
        Lupins
        Canola
        Subclover
        Medic
        Ryegrass
        Lucerne
        Kikuyu
        Serradella
        Tagasaste
        FieldPea
        ChickPea
        FabaBean
        Maize
        Sorghum
        Lentils
        Hay
        Straw
        Other
        VolunteerPasture
        Fallow
        TriticaleOrOats
        RedCanola
        YellowCanola
        Bale_Silage_cut_both_ipb
        Pasture
        OversownPasture
        SeededPasture
    End Enum
    Public Enum Scenarios As Integer
        Scenario_V0
    End Enum
    Private lMONTH_LAB As Integer
    Private lZONE_LAB As Integer
    Private fTEX_LAB As Single
    Private lGRAV_LAB As Integer
    Private dNO3_LAB As Double
    Private dNH4_LAB As Double
    Private dP_LAB As Double
    Private m_UsePBI As Boolean
    Private dFE_LAB As Double
    Private dPRI_LAB As Double
    Private dPBI_LAB As Double
    Private dK_LAB As Double
    Private dOC_LAB As Double
    Private dPH_LAB As Double
    Private dEC_LAB As Double
    Private dS_LAB As Double
    Private dNkg_COST As Double
    Private dPkg_COST As Double
    Private dKkg_COST As Double
    Private dPRICE As Double
    Private fINTRATE As Single
    Private fLOANMONTHS As Single
    Private dOVERHEAD_COSTS As Double
    Private bSUMRAIN As Boolean
    ''' <summary>
    ''' Declared without a type, so it holds an Object. This lets ZNDTPA_LAB store Nothing for a
    ''' missing zinc test, which ZNPER can tell apart from a measured zero.
    ''' </summary>
    Private dZNDTPA_LAB
    Private m_INTENDED_USE As CropTypes
    Private m_USE_LAST_YEAR As CropTypes
    Private m_USE_SEASON_BEFORE_LAST As CropTypes
    Private lGRAZING_ENT As GrazeTypes
    Private dPY_LAB As Double
    Private dPY_ADV As Double
    Private dPU0PLP_ADV As Double
    Private dPU0PLP_LAB As Double
    Private dPAS_PRICE As Double
    Private dPAST_LEG_LY_LAB As Double
    Private dPAST_LEG_LY_ADV As Double
    Private dPAST_LEG_2YR_LAB As Double
    Private dPAST_LEG_2YR_ADV As Double
    Private dOR_PAST_PROD_LY As Double
    Private dPUM2PP_LAB As Double
    Private dPUM2PP_ADV As Double
    Private dPUM1LHI_LAB As Double
    Private dPUM1LHI_ADV As Double
    Private dPUM2LHI_LAB As Double
    Private dPUM2LHI_ADV As Double
    Private dPUM1LY_LAB As Double
    Private dPUM1LY_ADV As Double
    Private dPUM2LY_LAB As Double
    Private dPUM2LY_ADV As Double
    Private dPUM1PP_LAB As Double
    Private dPUM1PP_ADV As Double
    Private dDSE_BEEF As Double
    Private dDSE_DAIRY As Double
    Private dDSE_LAMB As Double
    Private dDSE_SHEEP As Double
    Private dN_REC As Double
    Private dP_REC As Double
    Private dK_REC As Double
    Private dYLD_TARGET As Double
    Private dP_OPTIMAL As Double
    Private dN_OPTIMAL As Double
    Private dK_OPTIMAL As Double
    Private bCALC_FLAG As Boolean
    ''' <summary>
    ''' Declared without a type, so it keeps whatever the caller assigns. DataUtil.isBlank decides
    ''' whether a grade is present.
    ''' </summary>
    Private m_grainGradeID
    Private m_hasGrainGrade As Boolean
    Private m_NSoilAndFert As Double
    Private m_NPIntxnYield As Double
    Private m_NNonLimitingYield As Double
    Private m_PYkg As Double
    Private m_NUptake As Double
    Private m_GN As Double
    Private m_ProteinPerc As Double
    Private m_GrainPrice As Double
    Private m_GrainGradeDeviation As Double
    ''' <summary>
    ''' Protein-to-price increment rows for the current grade, read by column names ProteinPercent
    ''' and Increment. It is Nothing whenever no grade is set.
    ''' </summary>
    Private m_dtGrainGrainIncrement As DataTable
    Private m_NPKIntxnYield As Double
    Private m_NSoil As Double
    Private dS_Rec As Double

    Private m_NRangeStatus As Integer = 0
    Private m_PRangeStatus As Integer = 0
    Private m_KRangeStatus As Integer = 0


    ''' <summary>
    ''' Setting the ID reloads the increment table from the data layer, or clears it when the ID is
    ''' blank. This keeps the table in step with the ID that isGrainGradeCalc tests.
    ''' </summary>
    Public Property GrainGradeID()
        Get
            Return m_grainGradeID
        End Get
        Set(ByVal value)
            m_grainGradeID = value
            m_hasGrainGrade = Not SoilMate.Data.DataUtil.isBlank(m_grainGradeID)
            If m_hasGrainGrade Then
                Dim data As New RALTEVIA_GrainGrade
                m_dtGrainGrainIncrement = data.getGrainGrainIncrement(m_grainGradeID)
                data = Nothing
            Else
                m_dtGrainGrainIncrement = Nothing
            End If
        End Set
    End Property

    ''' <summary>
    ''' Tests the converted intended use, so a crop such as Maize, which maps to Wheat, also takes
    ''' the protein and grade path. NPProtein and NPKProtein rely on this guard before walking the
    ''' increment table, which is Nothing when the ID is blank.
    ''' </summary>
    Public Function isGrainGradeCalc() As Boolean
        If Not DataUtil.isBlank(m_grainGradeID) Then
            Select Case lINTENDED_USE
                Case CropTypes.Wheat, _
                     CropTypes.Barley, _
                     CropTypes.Oats, _
                     CropTypes.Hay
                    Return True
            End Select
        End If
        Return False
    End Function
    ''' <summary>
    ''' This property and those below it expose values cached by the last NPProtein or NPKProtein
    ''' call. Those calls reset them to zero first and leave them zero when no grade calculation
    ''' applies.
    ''' </summary>
    Public ReadOnly Property NSoilAndFert() As Double
        Get
            Return m_NSoilAndFert
        End Get
    End Property
    Public ReadOnly Property NPIntxnYield() As Double
        Get
            Return m_NPIntxnYield
        End Get
    End Property
    Public ReadOnly Property NSoil() As Double
        Get
            Return m_NSoil
        End Get
    End Property
    Public ReadOnly Property NPKIntxnYield() As Double
        Get
            Return m_NPKIntxnYield
        End Get
    End Property
    Public ReadOnly Property NNonLimitingYield() As Double
        Get
            Return m_NNonLimitingYield
        End Get
    End Property

    Public ReadOnly Property PYkg() As Double
        Get
            Return m_PYkg
        End Get
    End Property
    Public ReadOnly Property NUptake() As Double
        Get
            Return m_NUptake
        End Get
    End Property
    Public ReadOnly Property GN() As Double
        Get
            Return m_GN
        End Get
    End Property
    Public ReadOnly Property ProteinPerc() As Double
        Get
            Return m_ProteinPerc
        End Get
    End Property
    Public ReadOnly Property GrainPrice() As Double
        Get
            Return m_GrainPrice
        End Get
    End Property
    Public ReadOnly Property GrainGradeDeviation() As Double
        Get
            Return m_GrainGradeDeviation
        End Get
    End Property

    ''' <summary>
    ''' Every crop branch in the model reads this converted value rather than the raw INTENDED_USE,
    ''' so adding a crop means mapping it in CropTypeConvert.
    ''' </summary>
    Public ReadOnly Property lINTENDED_USE() As CropTypes
        Get
            Return CropTypeConvert(m_INTENDED_USE)
        End Get

    End Property
    Private ReadOnly Property lUSE_LAST_YEAR() As CropTypes
        Get
            Return CropTypeConvert(m_USE_LAST_YEAR)
        End Get
    End Property
    Private ReadOnly Property lUSE_SEASON_BEFORE_LAST() As CropTypes
        Get
            Return CropTypeConvert(m_USE_SEASON_BEFORE_LAST)
        End Get
    End Property

    ''' <summary>
    ''' Collapses the full crop list onto the types the model has curves for. FieldPea, ChickPea,
    ''' FabaBean and Lentils become Lupins; Kikuyu, Tagasaste, Maize, Sorghum, Straw and Other
    ''' become Wheat; Lucerne and Serradella become Subclover. Unknown, TriticaleOrOats, the two
    ''' canola variants, the silage entry and the three pasture entries fall to Unknown.
    ''' </summary>
    Public Shared Function CropTypeConvert(ByVal value As CropTypes) As CropTypes
        Select Case value
            Case CropTypes.Wheat, _
                 CropTypes.Barley, _
                 CropTypes.Oats, _
                 CropTypes.Lupins, _
                 CropTypes.Canola, _
                 CropTypes.Subclover, _
                 CropTypes.Medic, _
                 CropTypes.Ryegrass, _
                 CropTypes.Hay, _
                 CropTypes.VolunteerPasture, _
                 CropTypes.Fallow
                Return value
            Case CropTypes.FieldPea, _
                 CropTypes.ChickPea, _
                 CropTypes.FabaBean, _
                 CropTypes.Lentils
                Return CropTypes.Lupins
            Case CropTypes.Kikuyu, _
                 CropTypes.Tagasaste, _
                 CropTypes.Maize, _
                 CropTypes.Sorghum, _
                 CropTypes.Straw, _
                 CropTypes.Other
                Return CropTypes.Wheat
            Case (CropTypes.Lucerne)
                Return CropTypes.Subclover
            Case CropTypes.Serradella
                Return CropTypes.Subclover
            Case Else
                Return CropTypes.Unknown
        End Select
    End Function
    ''' <summary>
    ''' The raw value is stored even when it maps to Unknown; the dialog only warns. The getter
    ''' returns the raw type, not the converted one.
    ''' </summary>
    Public Property INTENDED_USE() As CropTypes
        Get
            Return m_INTENDED_USE
        End Get
        Set(ByVal Value As CropTypes)
            m_INTENDED_USE = Value
            If lINTENDED_USE = CropTypes.Unknown Then
                MessageBox.Show("Intended Use Crop '" & m_INTENDED_USE.ToString & "' (" & m_INTENDED_USE & ") is not handled by the BSN Model", "SoilMate BSN", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End Set
    End Property
    Public Property USE_LAST_YEAR() As CropTypes
        Get
            Return m_USE_LAST_YEAR
        End Get
        Set(ByVal Value As CropTypes)
            m_USE_LAST_YEAR = Value
            If lUSE_LAST_YEAR = CropTypes.Unknown Then
                MessageBox.Show("Last Year Use Crop '" & m_USE_LAST_YEAR.ToString & "' (" & m_USE_LAST_YEAR & ") is not handled by the BSN Model", "SoilMate BSN", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End Set
    End Property
    Public Property USE_SEASON_BEFORE_LAST() As CropTypes
        Get
            Return m_USE_SEASON_BEFORE_LAST
        End Get
        Set(ByVal Value As CropTypes)
            m_USE_SEASON_BEFORE_LAST = Value
            If lUSE_SEASON_BEFORE_LAST = CropTypes.Unknown Then
                MessageBox.Show("Use Season Before Last Crop '" & m_USE_SEASON_BEFORE_LAST.ToString & "' (" & m_USE_SEASON_BEFORE_LAST & ") is not handled by the BSN Model", "SoilMate BSN", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End Set
    End Property
    Public Property GRAZING_ENT() As GrazeTypes
        Get
            Return lGRAZING_ENT
        End Get
        Set(ByVal Value As GrazeTypes)
            lGRAZING_ENT = Value
        End Set
    End Property
    Public Property EC_LAB() As Double
        Get
            Return dEC_LAB
        End Get
        Set(ByVal Value As Double)
            dEC_LAB = Value
        End Set
    End Property
    ''' <summary>
    ''' Values at or below zero become 0.1 so that Math.Sqrt in PH_ADJ never sees a negative number.
    ''' </summary>
    Public Property FE_LAB() As Double
        Get
            Return dFE_LAB
        End Get
        Set(ByVal value As Double)
            If value <= 0.0 Then
                dFE_LAB = 0.1
            Else
                dFE_LAB = value
            End If
        End Set
    End Property
    Public Property GRAV_LAB() As Integer
        Get
            Return lGRAV_LAB
        End Get
        Set(ByVal Value As Integer)
            lGRAV_LAB = Value
        End Set
    End Property
    Public Property INTRATE() As Single
        Get
            Return fINTRATE
        End Get
        Set(ByVal Value As Single)
            fINTRATE = Value
        End Set
    End Property
    Public Property K_LAB() As Double
        Get
            Return dK_LAB
        End Get
        Set(ByVal Value As Double)
            dK_LAB = Value
        End Set
    End Property
    Public Property LOANMONTHS() As Single
        Get
            Return fLOANMONTHS
        End Get
        Set(ByVal Value As Single)
            fLOANMONTHS = Value
        End Set
    End Property
    Public Property MONTH_LAB() As Integer
        Get
            Return lMONTH_LAB
        End Get
        Set(ByVal Value As Integer)
            lMONTH_LAB = Value
        End Set
    End Property

    Public Property Pkg_COST() As Double
        Get
            Return dPkg_COST
        End Get
        Set(ByVal Value As Double)
            dPkg_COST = Value
        End Set
    End Property

    Public Property Nkg_COST() As Double
        Get
            Return dNkg_COST
        End Get
        Set(ByVal Value As Double)
            dNkg_COST = Value
        End Set
    End Property

    Public Property Kkg_COST() As Double
        Get
            Return dKkg_COST
        End Get
        Set(ByVal Value As Double)
            dKkg_COST = Value
        End Set
    End Property

    Public Property NH4_LAB() As Double
        Get
            Return dNH4_LAB
        End Get
        Set(ByVal Value As Double)
            dNH4_LAB = Value
        End Set
    End Property
    Public Property NO3_LAB() As Double
        Get
            Return dNO3_LAB
        End Get
        Set(ByVal Value As Double)
            dNO3_LAB = Value
        End Set
    End Property
    ''' <summary>
    ''' Only an exact zero is replaced. The 0.01 still rounds to 0.0 in SON, which therefore yields
    ''' no organic-N supply.
    ''' </summary>
    Public Property OC_LAB() As Double
        Get
            Return dOC_LAB
        End Get
        Set(ByVal Value As Double)
            If Value = 0.0 Then
                dOC_LAB = 0.01
            Else
                dOC_LAB = Value
            End If
        End Set
    End Property
    Public Property PH_LAB() As Double
        Get
            Return dPH_LAB
        End Get
        Set(ByVal Value As Double)
            dPH_LAB = Value
        End Set
    End Property
    ''' <summary>
    ''' Values at or below zero become 0.01 so the divisions by dPRICE in PKYield and
    ''' NPKBreakEvenYield stay finite once the property has been set.
    ''' </summary>
    Public Property PRICE() As Double
        Get
            Return dPRICE
        End Get
        Set(ByVal Value As Double)
            If Value <= 0.0 Then
                dPRICE = 0.01
            Else
                dPRICE = Value
            End If
        End Set
    End Property
    Public Property PY_LAB() As Double
        Get
            Return dPY_LAB
        End Get
        Set(ByVal Value As Double)
            dPY_LAB = Value
        End Set
    End Property
    Public Property PY_ADV() As Double
        Get
            Return dPY_ADV
        End Get
        Set(ByVal Value As Double)
            dPY_ADV = Value
        End Set
    End Property

    Public Property PU0PLP_ADV() As Double
        Get
            Return dPU0PLP_ADV
        End Get
        Set(ByVal Value As Double)
            dPU0PLP_ADV = Value
        End Set
    End Property

    Public Property PU0PLP_LAB() As Double
        Get
            Return dPU0PLP_LAB
        End Get
        Set(ByVal Value As Double)
            dPU0PLP_LAB = Value
        End Set
    End Property

    Public Property PAST_LEG_LY_LAB() As Double
        Get
            Return dPAST_LEG_LY_LAB
        End Get
        Set(ByVal Value As Double)
            dPAST_LEG_LY_LAB = Value
        End Set
    End Property
    Public Property PAST_LEG_LY_ADV() As Double
        Get
            Return dPAST_LEG_LY_ADV
        End Get
        Set(ByVal Value As Double)
            dPAST_LEG_LY_ADV = Value
        End Set
    End Property

    Public Property PAST_LEG_2YR_LAB() As Double
        Get
            Return dPAST_LEG_2YR_LAB
        End Get
        Set(ByVal Value As Double)
            dPAST_LEG_2YR_LAB = Value
        End Set
    End Property
    Public Property PAST_LEG_2YR_ADV() As Double
        Get
            Return dPAST_LEG_2YR_ADV
        End Get
        Set(ByVal Value As Double)
            dPAST_LEG_2YR_ADV = Value
        End Set
    End Property

    Public Property PUM2PP_LAB() As Double
        Get
            Return dPUM2PP_LAB
        End Get
        Set(ByVal Value As Double)
            dPUM2PP_LAB = Value
        End Set
    End Property
    Public Property PUM2PP_ADV() As Double
        Get
            Return dPUM2PP_ADV
        End Get
        Set(ByVal Value As Double)
            dPUM2PP_ADV = Value
        End Set
    End Property

    Public Property PUM1LY_LAB() As Double
        Get
            Return dPUM1LY_LAB
        End Get
        Set(ByVal Value As Double)
            dPUM1LY_LAB = Value
        End Set
    End Property
    Public Property PUM1LY_ADV() As Double
        Get
            Return dPUM1LY_ADV
        End Get
        Set(ByVal Value As Double)
            dPUM1LY_ADV = Value
        End Set
    End Property

    Public Property PUM1PP_LAB() As Double
        Get
            Return dPUM1PP_LAB
        End Get
        Set(ByVal Value As Double)
            dPUM1PP_LAB = Value
        End Set
    End Property
    Public Property PUM1PP_ADV() As Double
        Get
            Return dPUM1PP_ADV
        End Get
        Set(ByVal Value As Double)
            dPUM1PP_ADV = Value
        End Set
    End Property

    Public Property PUM2LY_LAB() As Double
        Get
            Return dPUM2LY_LAB
        End Get
        Set(ByVal Value As Double)
            dPUM2LY_LAB = Value
        End Set
    End Property
    Public Property PUM2LY_ADV() As Double
        Get
            Return dPUM2LY_ADV
        End Get
        Set(ByVal Value As Double)
            dPUM2LY_ADV = Value
        End Set
    End Property


    Public Property PUM1LHI_LAB() As Double
        Get
            Return dPUM1LHI_LAB
        End Get
        Set(ByVal Value As Double)
            dPUM1LHI_LAB = Value
        End Set
    End Property
    Public Property PUM1LHI_ADV() As Double
        Get
            Return dPUM1LHI_ADV
        End Get
        Set(ByVal Value As Double)
            dPUM1LHI_ADV = Value
        End Set
    End Property

    Public Property PUM2LHI_LAB() As Double
        Get
            Return dPUM2LHI_LAB
        End Get
        Set(ByVal Value As Double)
            dPUM2LHI_LAB = Value
        End Set
    End Property
    Public Property PUM2LHI_ADV() As Double
        Get
            Return dPUM2LHI_ADV
        End Get
        Set(ByVal Value As Double)
            dPUM2LHI_ADV = Value
        End Set
    End Property

    Public Property DSE_BEEF() As Double
        Get
            Return dDSE_BEEF
        End Get
        Set(ByVal Value As Double)
            dDSE_BEEF = Value
        End Set
    End Property
    Public Property DSE_DAIRY() As Double
        Get
            Return dDSE_DAIRY
        End Get
        Set(ByVal Value As Double)
            dDSE_DAIRY = Value
        End Set
    End Property
    Public Property DSE_LAMB() As Double
        Get
            Return dDSE_LAMB
        End Get
        Set(ByVal Value As Double)
            dDSE_LAMB = Value
        End Set
    End Property
    Public Property DSE_SHEEP() As Double
        Get
            Return dDSE_SHEEP
        End Get
        Set(ByVal Value As Double)
            dDSE_SHEEP = Value
        End Set
    End Property
    ''' <summary>
    ''' Values at or below zero become 0.1, which keeps Math.Pow(dP_LAB, 0.875) in Ps_B real.
    ''' </summary>
    Public Property P_LAB() As Double
        Get
            Return dP_LAB
        End Get
        Set(ByVal Value As Double)
            If Value <= 0.0 Then
                dP_LAB = 0.1
            Else
                dP_LAB = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Negative readings are stored as 0. PSORPSTATUS treats 0 as "no PRI" and falls through to the
    ''' FE_LAB bands.
    ''' </summary>
    Public Property PRI_LAB() As Double
        Get
            Return dPRI_LAB
        End Get
        Set(ByVal Value As Double)
            If Value <= 0.0 Then
                dPRI_LAB = 0.0
            Else
                dPRI_LAB = Value
            End If
        End Set
    End Property
    Public Property UsePBI() As Boolean
        Get
            Return m_UsePBI
        End Get
        Set(ByVal value As Boolean)
            m_UsePBI = value
        End Set
    End Property
    ''' <summary>
    ''' Non-positive readings are stored as 0, which PSORPSTATUS places in its lowest band of 5.
    ''' </summary>
    Public Property PBI_LAB() As Double
        Get
            Return dPBI_LAB
        End Get
        Set(ByVal Value As Double)
            If Value <= 0.0 Then
                dPBI_LAB = 0.0
            Else
                dPBI_LAB = Value
            End If
        End Set
    End Property

    Public Property SUMRAIN() As Boolean
        Get
            Return bSUMRAIN
        End Get
        Set(ByVal Value As Boolean)
            bSUMRAIN = Value
        End Set
    End Property
    Public Property S_LAB() As Double
        Get
            Return dS_LAB
        End Get
        Set(ByVal Value As Double)
            dS_LAB = Value
        End Set
    End Property
    ''' <summary>
    ''' Non-positive texture becomes 1.5. ECCON and CLAYEST match only the exact steps 1, 1.5, 2,
    ''' 2.5 and 3, so 1.5 gives 11.7 and 5 respectively.
    ''' </summary>
    Public Property TEX_LAB() As Single
        Get
            Return fTEX_LAB
        End Get
        Set(ByVal Value As Single)
            If Value <= 0 Then
                fTEX_LAB = 1.5
            Else
                fTEX_LAB = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Zone drives most formulas, such as default yields, OCBCO and S_STATUS. Non-positive input
    ''' becomes zone 3.
    ''' </summary>
    Public Property ZONE_LAB() As Integer
        Get
            Return lZONE_LAB
        End Get
        Set(ByVal Value As Integer)
            If Value <= 0 Then
                lZONE_LAB = 3
            Else
                lZONE_LAB = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Value &amp; "" is empty for both Nothing and an empty string. Either is stored as Nothing,
    ''' so ZNPER's nullable conversion has no value and ZN_STATUS returns Nothing.
    ''' </summary>
    Public Property ZNDTPA_LAB()
        Get
            Return dZNDTPA_LAB
        End Get
        Set(ByVal Value)
            If Value & "" = "" Then
                dZNDTPA_LAB = Nothing
            Else
                dZNDTPA_LAB = Value
            End If
        End Set
    End Property

    Public Property OVERHEAD_COSTS() As Double
        Get
            Return dOVERHEAD_COSTS
        End Get
        Set(ByVal Value As Double)
            dOVERHEAD_COSTS = Value
        End Set
    End Property

    ''' <summary>
    ''' eSTAT is a per-crop sulphur factor, with NPPL for every other type. S_STATUS picks the band
    ''' and multiplies by yield target. For example, wheat (1.8) with status 15 and PY 3.0 gives 1.8
    ''' × 1.5 × 3.0 = 8.1. Status 31 or more gives 0, and crops with a factor of 2 or more use the
    ''' smaller multipliers 0.9, 0.7 and 0.6.
    ''' </summary>
    Public ReadOnly Property S_REC() As Double
        Get
            Dim eSTAT As Double = 0.0
            Dim pbi_rec As Double = 0
            Dim K_REC As Double = 0

            Select Case lINTENDED_USE
                Case CropTypes.Wheat
                    eSTAT = 1.8
                Case CropTypes.Barley
                    eSTAT = 1.3
                Case CropTypes.Oats
                    eSTAT = 1.5
                Case CropTypes.Lupins
                    eSTAT = 2.6
                Case CropTypes.Canola
                    eSTAT = 9.8
                Case Else
                    eSTAT = NPPL
            End Select

            Select Case S_STATUS()
                Case Is < 11
                    If eSTAT < 2.0 Then dS_Rec = eSTAT * 2.0 * PY() Else dS_Rec = eSTAT * 0.9 * PY()
                Case Is < 21
                    If S_STATUS() >= 11 And eSTAT < 2.0 Then dS_Rec = eSTAT * 1.5 * PY() Else dS_Rec = eSTAT * 0.7 * PY()
                Case Is < 31
                    If S_STATUS() >= 21 And eSTAT < 2.0 Then dS_Rec = eSTAT * PY() Else dS_Rec = eSTAT * 0.6 * PY()
                Case Else
                    dS_Rec = 0.0
            End Select
            Return dS_Rec
        End Get
    End Property
    ''' <summary>
    ''' For cereals, canola and hay the value comes from K_REC_CER, which returns the dK_OPTIMAL
    ''' left by the last optimiser run. Reading N_REC or P_REC first, with K_LAB at or below 80,
    ''' fills it via NPK_OPTIMISE. Converted types in neither list return the dK_REC left from the
    ''' previous read.
    ''' </summary>
    Public ReadOnly Property K_REC() As Double
        Get
            Select Case lINTENDED_USE
                Case CropTypes.Wheat, _
             CropTypes.Barley, _
             CropTypes.Oats, _
             CropTypes.Canola, _
             CropTypes.Hay
                    dK_REC = K_REC_CER()
                Case CropTypes.Lupins, _
                    CropTypes.Subclover, _
                    CropTypes.Medic, _
                    CropTypes.Ryegrass, _
                    CropTypes.VolunteerPasture, _
                    CropTypes.Fallow
                    ''''''''''''''''''''''''''''
                    ' Pulses and Pastures UNDER CONSTRUCTION
                    ''''''''''''''''''''''''''''
                    PK_OPTIMISE()
                    dK_REC = dK_OPTIMAL
            End Select
            Return dK_REC
        End Get
    End Property
    ''' <summary>
    ''' K_LAB at or below 80 selects the three-nutrient search; for example K_LAB 60 runs
    ''' NPK_OPTIMISE. dP_OPTIMAL is copied for every type, so an unhandled type returns the value
    ''' left by whichever optimiser ran last.
    ''' </summary>
    Public ReadOnly Property P_REC() As Double
        Get
            Select Case lINTENDED_USE
                Case CropTypes.Wheat, _
            CropTypes.Barley, _
            CropTypes.Oats, _
            CropTypes.Canola, _
            CropTypes.Hay
                    If K_LAB <= K_COMPARE Then
                        NPK_OPTIMISE()
                    Else
                        NP_OPTIMISE()
                    End If
                Case CropTypes.Lupins, _
                     CropTypes.Subclover, _
                     CropTypes.Medic, _
                     CropTypes.Ryegrass, _
                     CropTypes.VolunteerPasture, _
                     CropTypes.Fallow
                    ''''''''''''''''''''''''''''
                    ' Pulses and Pastures UNDER CONSTRUCTION
                    ''''''''''''''''''''''''''''
                    PK_OPTIMISE()
            End Select
            dP_REC = dP_OPTIMAL
            Return dP_REC
        End Get
    End Property
    ''' <summary>
    ''' When overwriteN is True, N_REC returns newN directly and runs no optimisation.
    ''' </summary>
    Private m_overwriteN As Boolean = False
    Private m_newN As Double
    Public Property overwriteN() As Boolean
        Get
            Return m_overwriteN
        End Get
        Set(ByVal value As Boolean)
            m_overwriteN = value
        End Set
    End Property
    Public Property newN() As Double
        Get
            Return m_newN
        End Get
        Set(ByVal value As Double)
            m_newN = value
        End Set
    End Property
    ''' <summary>
    ''' Each read repeats the full optimisation, so reading both N_REC and P_REC does the grid
    ''' search twice. Pulses and pastures get 0.
    ''' </summary>
    Public ReadOnly Property N_REC() As Double
        Get
            If Not m_overwriteN Then
                Select Case lINTENDED_USE
                    Case CropTypes.Wheat, _
                 CropTypes.Barley, _
                 CropTypes.Oats, _
                 CropTypes.Canola, _
                 CropTypes.Hay

                        If K_LAB <= K_COMPARE Then
                            NPK_OPTIMISE()
                        Else
                            NP_OPTIMISE()
                        End If
                        dN_REC = dN_OPTIMAL
                    Case CropTypes.Lupins, _
                         CropTypes.Subclover, _
                         CropTypes.Medic, _
                         CropTypes.Ryegrass, _
                         CropTypes.VolunteerPasture, _
                         CropTypes.Fallow
                        ''''''''''''''''''''''''''''
                        ' Pulses and Pastures UNDER CONSTRUCTION
                        ''''''''''''''''''''''''''''
                        dN_REC = 0.0
                End Select
            Else
                dN_REC = m_newN
            End If
            Return dN_REC
        End Get
    End Property

    Public ReadOnly Property NRangeStatus() As Integer
        Get
            Return m_NRangeStatus
        End Get
    End Property
    Public ReadOnly Property PRangeStatus() As Integer
        Get
            Return m_PRangeStatus
        End Get
    End Property
    Public ReadOnly Property KRangeStatus() As Integer
        Get
            Return m_KRangeStatus
        End Get
    End Property


#Region "BSN Procedures"

    ''' <summary>
    ''' Floors pH at 5.1 − 0.05·√FE. For example, FE 400 gives √400 = 20 and a floor of 4.1, so a
    ''' reading of 3.8 is lifted to 4.1 while 5.5 is kept.
    ''' </summary>
    Public Function PH_ADJ() As Double
        Dim lminPH As Double = 5.1 - 0.05 * Math.Sqrt(dFE_LAB)
        If dPH_LAB < lminPH Then Return lminPH Else Return dPH_LAB
    End Function
    ''' <summary>
    ''' Adds a cubic in sampling month to the lab K. Month 1 adds 16.64 − 11.51 + 2.17 − 0.105 =
    ''' 7.195, so K 80 becomes 87.195. Ryegrass with no PU0PLP_LAB gets a further ×1.1, which gives
    ''' 95.91.
    ''' </summary>
    Public Function K_ADJ() As Double
        Select Case lINTENDED_USE
            Case CropTypes.Ryegrass
                If PU0PLP_LAB = 0 Then
                    Return 1.1 * (dK_LAB + (16.64 - 11.51 * lMONTH_LAB + 2.17 * Math.Pow(lMONTH_LAB, 2.0) - 0.105 * Math.Pow(lMONTH_LAB, 3.0)))
                Else
                    Return (dK_LAB + (16.64 - 11.51 * lMONTH_LAB + 2.17 * Math.Pow(lMONTH_LAB, 2.0) - 0.105 * Math.Pow(lMONTH_LAB, 3.0)))
                End If
            Case Else
                Return dK_LAB + (16.64 - 11.51 * lMONTH_LAB + 2.17 * Math.Pow(lMONTH_LAB, 2.0) - 0.105 * Math.Pow(lMONTH_LAB, 3.0))
        End Select
    End Function
    ''' <summary>
    ''' The UsePBI path uses raw PH_LAB; the other path uses the floored PH_ADJ. For example, K_ADJ
    ''' 100, texture 1.5 and pH 5 give (0.356 + 0.158) × 5.9 ≈ 3.03. That makes the 0.8609 +
    ''' 0.0092·EXCHANGECAT factor in MINN and SON about 0.889.
    ''' </summary>
    Public Function EXCHANGECAT() As Double

        If m_UsePBI Then
            Return (0.002 * Math.Pow(K_ADJ, 1.125) + 0.1 * Math.Pow(fTEX_LAB, 1.125)) * (PH_LAB + 0.9)
        Else
            Return (0.002 * Math.Pow(K_ADJ, 1.125) + 0.1 * Math.Pow(fTEX_LAB, 1.125)) * (PH_ADJ() + 0.9)
        End If
    End Function
    ''' <summary>
    ''' Both mineral N forms are cut by the gravel percentage and scaled by 1.5, with NH4 weighted
    ''' 1.2 against NO3. For example, NH4 2, NO3 10 and no gravel give 15 + 1.2 × 3 = 18.6, times
    ''' about 0.889, which is about 16.5.
    ''' </summary>
    Public Function MINN() As Double
        Dim nl1 As Double
        Dim nl2 As Double
        nl1 = (1.0 - (lGRAV_LAB / 100.0)) * dNH4_LAB * 1.5
        nl2 = (1.0 - (lGRAV_LAB / 100.0)) * dNO3_LAB * 1.5
        Return (nl2 + 1.2 * nl1) * (0.8609 + 0.0092 * EXCHANGECAT())
    End Function
    ''' <summary>
    ''' Fraction of SON that NAVAIL counts as released: 0.03 with the summer-rain flag, otherwise
    ''' 0.02.
    ''' </summary>
    Public Function KSON() As Double
        If bSUMRAIN Then
            Return 0.03
        Else
            Return 0.02
        End If
    End Function
    ''' <summary>
    ''' Organic carbon is rounded to one decimal before the square root. For example, OC 1.0, no
    ''' gravel and zone 3 give 22500 / (11.2 + 0.8 × 3) = 1654, times about 0.889, which is about
    ''' 1470. KSON 0.02 then turns that into roughly 29 in NAVAIL.
    ''' </summary>
    Public Function SON() As Double
        Dim son1 As Double
        Dim son2 As Double
        Dim son3 As Double
        son3 = 10000.0 * Math.Pow(Math.Round(dOC_LAB, 1), 0.5) * 1.5 * 1.5
        son1 = (1.0 - (lGRAV_LAB / 100.0)) * son3
        son2 = 11.2 + (m_NHI * lZONE_LAB)
        Return (son1 * 1.0 / son2) * (0.8609 + 0.0092 * EXCHANGECAT())
    End Function

    ''' <summary>
    ''' Scales the rotation credit RON by texture and zone. Texture 1.5 in zone 3 gives X = −0.257
    ''' and 0.4521 × 3^−0.257 ≈ 0.341.
    ''' </summary>
    Public Function KRON() As Double
        Dim X As Double
        X = -0.343 + 0.0572 * fTEX_LAB
        Return (0.4212 + 0.0206 * fTEX_LAB) * Math.Pow(lZONE_LAB, X)
    End Function

    ''' <summary>
    ''' Sums organic mineralisation, the scaled rotation credit and 70% of mineral N. Nc-based yield
    ''' curves, NDVAL and the protein routines all add fertiliser N to this value.
    ''' </summary>
    Public Function NAVAIL() As Double
        Dim frac_N_avail As Double = 0.7
        Return KSON() * SON() + KRON() * RON() + frac_N_avail * MINN()
    End Function
    ''' <summary>
    ''' "/" is floating division in VB, so zone 3 adds 0.5 and the divisor is 1.33.
    ''' </summary>
    Public Function NDVAL() As Double
        Return NAVAIL() / (0.83 + (lZONE_LAB / 6))
    End Function

    ''' <summary>
    ''' Applies 17·ln(NDVAL) − 53 and clamps the result to 1–40. NDVAL 50 gives 13.5, and an NDVAL
    ''' of 0 gives −Infinity, which clamps to 1.
    ''' </summary>
    Public Function NINDEX() As Double
        Dim value As Double
        value = 17 * Math.Log(NDVAL()) - 53
        Select Case value
            Case Is < 1.0
                Return 1.0
            Case Is > 40.0
                Return 40.0
            Case Else
                Return value
        End Select
    End Function
    ''' <summary>
    ''' Returns dK_OPTIMAL as stored by the most recent NPK_OPTIMISE or PK_OPTIMISE, so an optimiser
    ''' must run before this. The canola and non-canola max-yield curves here are the same ones Ks
    ''' returns.
    ''' </summary>
    Public Function K_REC_CER() As Double
        Dim dBELOW As Double
        Dim dLOWPT As Double
        Dim forwest As Double
        Dim dMAX_YIELD As Double
        Dim dLIM_YIELD As Double
        forwest = 0.9
        dBELOW = 0.0263 - 0.00003 * PY()
        dLOWPT = Kkg_COST * (1.0F + fINTRATE / 100.0F * (fLOANMONTHS / 12.0F)) * forwest

        If dLOWPT <= 0.0 Then
            dLOWPT = 0.01
        End If

        '*****calculate re-optimized yield


        If lINTENDED_USE = CropTypes.Canola Then
            If K_ADJ() > 520.0 Then
                dMAX_YIELD = 392.0
            Else
                dMAX_YIELD = 16.0 + 1.45 * K_ADJ() - 0.0014 * Math.Pow(K_ADJ(), 2)
            End If
        Else
            If K_ADJ() > 500.0 Then
                dMAX_YIELD = 383.0
            Else
                dMAX_YIELD = 8.75 + 1.45 * K_ADJ() - 0.0014 * Math.Pow(K_ADJ(), 2)
            End If

        End If


        dLIM_YIELD = dMAX_YIELD * (1.0 - 0.5 * lGRAV_LAB / 100.0)

        Return dK_OPTIMAL
    End Function

    ''' <summary>
    ''' Converts EC to a saturated-extract basis using exact texture steps. Any texture not listed,
    ''' such as 1.7 or 3.5, gets 4.5.
    ''' </summary>
    Public Function ECCON() As Double
        Dim fret As Double
        fret = 4.5
        Select Case fTEX_LAB
            Case 1.0
                fret = 12.4
            Case 1.5
                fret = 11.7
            Case 2.0
                fret = 8.9
            Case 2.5
                fret = 8.0
            Case 3.0
                fret = 6.9
        End Select
        Return fret
    End Function
    ''' <summary>
    ''' For example, EC 0.5 on texture 2.0 gives 0.5 × 8.9 = 4.45.
    ''' </summary>
    Public Function ECSE() As Double
        Return EC_LAB * ECCON()
    End Function
    ''' <summary>
    ''' EC_STATUS reads this as the upper salinity bound. Converted types with no case leave EC_CRIT
    ''' at 0.
    ''' </summary>
    Public Function EC75() As Double
        'Declaration
        Dim EC_CRIT As Double
        'Does script
        Select Case lINTENDED_USE
            Case CropTypes.Wheat, CropTypes.Hay
                EC_CRIT = 9.5
            Case CropTypes.Barley
                EC_CRIT = 13.0
            Case CropTypes.Oats
                EC_CRIT = 6.3
            Case CropTypes.Lupins
                EC_CRIT = 9.5
            Case CropTypes.Canola
                EC_CRIT = 10.0
            Case CropTypes.Subclover, CropTypes.Ryegrass, CropTypes.VolunteerPasture, CropTypes.Fallow
                EC_CRIT = 6.0
            Case CropTypes.Medic
                EC_CRIT = 4.5
        End Select
        Return EC_CRIT
    End Function

    ''' <summary>
    ''' Lower salinity bound read by EC_STATUS; each crop's value is below its EC75 value.
    ''' </summary>
    Public Function EC100() As Double
        'Declaration
        Dim EC_CRIT As Double
        'Does script
        Select Case lINTENDED_USE
            Case CropTypes.Wheat, CropTypes.Hay
                EC_CRIT = 6.0
            Case CropTypes.Barley
                EC_CRIT = 8.0
            Case CropTypes.Oats
                EC_CRIT = 5.0
            Case CropTypes.Lupins
                EC_CRIT = 4.0
            Case CropTypes.Canola
                EC_CRIT = 6.0
            Case CropTypes.Subclover, CropTypes.Ryegrass, CropTypes.VolunteerPasture, CropTypes.Fallow
                EC_CRIT = 2.0
            Case CropTypes.Medic
                EC_CRIT = 3.0
        End Select
        Return EC_CRIT
    End Function
    ''' <summary>
    ''' For example, with wheat an ECSE of 4.45 is at or below 6, giving 25; 8 gives 35; and 10
    ''' gives 45. Unhandled types have both bounds at 0, so any positive ECSE gives 45.
    ''' </summary>
    Public Function EC_STATUS() As Integer

        Dim salinity_effective As Double
        salinity_effective = ECSE()

        Select Case salinity_effective
            Case Is <= EC100()
                Return 25
            Case Is <= EC75()
                Return 35
            Case Else
                Return 45
        End Select
    End Function
    ''' <summary>
    ''' For example, OC 1.0 in zone 3 gives 1.0 × 20.0 = 20.
    ''' </summary>
    Public Function OCSTAT() As Double
        Return OC_LAB * OCBCO()
    End Function
    ''' <summary>
    ''' Zones above 5, and any other value, use 6.2.
    ''' </summary>
    Public Function OCBCO() As Double
        Select Case lZONE_LAB
            Case 1
                Return 23.6
            Case 2
                Return 21.7
            Case 3
                Return 20.0
            Case 4
                Return 13.1
            Case 5
                Return 7.6
            Case Else
                Return 6.2
        End Select
    End Function
    ''' <summary>
    ''' Ratings above 20 become 25, so OC 1.2 in zone 3 (24) reports 25 while 1.0 (20) reports 20.
    ''' </summary>
    Public Function OC_STATUS() As Double

        Dim oc_stat As Double
        oc_stat = OCSTAT()
        If oc_stat > 20.0 Then
            Return 25.0
        Else
            Return OCSTAT()
        End If
    End Function
    ''' <summary>
    ''' The product of P buffering and soil-P supply, scaled down as zone rises; PINDEX takes its
    ''' log.
    ''' </summary>
    Public Function VALPD() As Double
        Return Pc_B() * Ps_B() * 12.0 / (lZONE_LAB + 10)
    End Function
    ''' <summary>
    ''' Applies 10 + 14·ln(VALPD) and clamps the result to 1–40. VALPD 2 gives 19.7. A negative
    ''' VALPD makes Log return NaN, which the explicit test maps to 1, and zero gives −Infinity,
    ''' which clamps to 1.
    ''' </summary>
    Public Function PINDEX() As Double

        'Declaration
        Dim PSOR As Double
        Dim VALOUT As Double
        'Does script
        VALOUT = 10.0 + 14.0 * (Math.Log(VALPD()))

        If Double.IsNaN(VALOUT) Then
            Return 1
        Else
            Select Case VALOUT
                Case Is < 1.0
                    Return 1.0
                Case Is > 40.0
                    Return 40.0
                Case Else
                    Return VALOUT
            End Select
        End If
    End Function

    ''' <summary>
    ''' With UsePBI, PBI bands decide. Otherwise a positive PRI decides, and a PRI of 0 defers to
    ''' the FE bands. For example, PRI 0 with FE 400 gives 25.
    ''' </summary>
    Public Function PSORPSTATUS() As Double
        If m_UsePBI Then
            Dim pbiDbl As Double = dPBI_LAB
            Select Case pbiDbl
                Case Is > 40
                    Return 35
                Case Is > 18
                    Return 25
                Case Is > 11
                    Return 15
                Case Else
                    Return 5
            End Select
        Else
            Dim PRIDbl As Double = dPRI_LAB
            Select Case PRIDbl
                Case Is > 15
                    Return 35
                Case Is > 5
                    Return 25
                Case Is > 2
                    Return 15
                Case Is > 0
                    Return 5
            End Select
            Dim dFE As Double = dFE_LAB

            Select Case dFE
                Case Is > 600
                    Return 35
                Case Is > 300
                    Return 25
                Case Is > 150
                    Return 15
                Case Else
                    Return 5
            End Select
        End If

    End Function

    ''' <summary>
    ''' Each gravel percent removes 0.75% of the organic carbon, so 20% gravel keeps 85%.
    ''' </summary>
    Public Function OC_ADJ() As Double
        Return dOC_LAB * (1.0 - (0.0075 * lGRAV_LAB))
    End Function

    ''' <summary>
    ''' Assigning to the function name sets the return value. With PBI, canola and pasture types use
    ''' a steeper log curve than cereals; for example, a cereal with PBI 100 gives 0.1654 − 0.016 ×
    ''' 4.605 ≈ 0.092. Without PBI, pH 5, OC 1, no gravel and FE 400 give √(7.9 / 600) ≈ 0.115.
    ''' </summary>
    Function Pc_B() As Double
        'Declaration
        Dim pbi_rec As Double
        Dim pc_b_value As Double
        'Does script
        If m_UsePBI Then
            Select Case lINTENDED_USE
                Case CropTypes.Canola, CropTypes.Subclover, CropTypes.Medic, CropTypes.Ryegrass, CropTypes.VolunteerPasture, CropTypes.Fallow
                    Pc_B = -0.0256 * Math.Log(dPBI_LAB) + 0.2492
                Case Else
                    Pc_B = 0.1654 - (0.016 * Math.Log(dPBI_LAB))
            End Select

        Else
            Pc_B = Math.Sqrt((PH_ADJ() + 0.9 + (2 * OC_ADJ())) / (200 + dFE_LAB))
        End If
    End Function
    ''' <summary>
    ''' The K buffering value that KINDEX turns into an index; it rises with K_ADJ to the power 1.5.
    ''' </summary>
    Public Function KDVAL() As Double
        Return 0.01 * K_ADJ() * Math.Sqrt(K_ADJ()) * (5 - fTEX_LAB) * Math.Sqrt(fTEX_LAB / (5.667 + 1.111 * (lZONE_LAB ^ 2)))
    End Function
    ''' <summary>
    ''' Applies 9.7·ln(KDVAL) and clamps the result to 1–40, the same clamp that NINDEX and PINDEX
    ''' use.
    ''' </summary>
    Public Function KINDEX() As Double
        Dim ktempdval As Double

        ktempdval = 9.7 * Math.Log(KDVAL())

        Select Case ktempdval
            Case Is < 1
                Return 1.0
            Case Is > 40
                Return 40.0
            Case Else
                Return ktempdval
        End Select
    End Function
    ''' <summary>
    ''' Soil P to the power 0.875, times a pH quadratic, times the gravel fraction. For example, P
    ''' 20 at pH 5 (no PBI) gives 13.75 × 2 × 0.751 ≈ 20.6.
    ''' </summary>
    Public Function Ps_B() As Double
        If m_UsePBI Then
            Return Math.Pow(dP_LAB, 0.875) * 2 * (0.385 * (PH_LAB - 2.4) - 0.037 * ((PH_LAB - 2.4) ^ 2)) * (1.0 - (lGRAV_LAB / 100.0))
        Else
            Return Math.Pow(dP_LAB, 0.875) * 2 * (0.385 * (PH_ADJ() - 2.4) - 0.037 * ((PH_ADJ() - 2.4) ^ 2)) * (1.0 - (lGRAV_LAB / 100.0))
        End If
    End Function

    'PLANT AVAILABLE PHOSPHORUS

    'first function calculates PY(yield target) depending on whether the producer has provided the database with an advanced value
    Public Function PY() As Double
        ' A non-zero advanced value wins; otherwise a lab value of at least 0.01 is used, and
        ' otherwise default_py. Cereals are then scaled ×1.1 and hay ×0.45. For example, wheat in
        ' zone 3 with no inputs gives 2.584 × 1.1 = 2.842, which is why Nc1 and Pc_1 divide by 1.1
        ' again.
        Dim dYield As Double
        If dPY_ADV = 0 Then
            If dPY_LAB < 0.01 Then
                dYield = default_py()
            Else
                dYield = dPY_LAB
            End If
        Else
            dYield = dPY_ADV
        End If
        Select Case lINTENDED_USE
            Case CropTypes.Wheat, CropTypes.Barley, CropTypes.Oats
                dYield = dYield * 1.1
            Case CropTypes.Hay
                dYield = dYield * 0.45
        End Select

        Return dYield
    End Function

    'second function calculates PY (yield target) for pulses,
    '# the function asks the producer for an advanced value before using the database default value for yield targets

    Public Function PYM2() As Double
        Dim PY As Double
        If dPUM2LY_ADV = 0 Then
            If dPUM2LY_LAB < 0.01 Then
                PY = default_pulse_yld()
            Else
                PY = dPUM2LY_LAB
            End If
        Else
            PY = dPUM2LY_ADV
        End If

        Return PY
    End Function
    ''' <summary>
    ''' Rating is linear up to 30, then a flatter line, capped at 40. The two lines meet near 30:
    ''' zone 3 at S 15 gives 2 × 15 = 30 and 25.714 + 0.2857 × 15 ≈ 30. S 20 gives 31.43. Because
    ''' the function returns Integer, that becomes 31.
    ''' </summary>
    Public Function S_STATUS() As Integer
        Dim divid As Double
        Dim slope2 As Double
        Dim slope1 As Double
        Select Case lZONE_LAB
            Case 1
                divid = 27.5
                slope1 = 3.1034
                slope2 = 0.25
            Case 2
                divid = 26.842
                slope1 = 2.4464
                slope2 = 0.2632
            Case 3, 4, 5
                divid = 25.714
                slope1 = 2.0
                slope2 = 0.2857
            Case Else
                divid = 22.759
                slope1 = 1.4286
                slope2 = 0.3448
        End Select

        Dim s_status_rating As Double

        If (slope1 * dS_LAB) <= 30 Then
            s_status_rating = slope1 * dS_LAB
        Else
            s_status_rating = divid + (slope2 * dS_LAB)
        End If
        If s_status_rating > 40 Then
            Return 40
        Else
            Return s_status_rating
        End If

    End Function

    ' MILK YIELD RESPONSE POINT CALCULATES THE EXPECTED MILK YIELD LOST BETWEEN ONE AND TWO YEARS AGO DUE TO LEGUMES PRESENT
    Public Function RONPASTYRB4() As Double
        ' Production times the legume-weighted N percentage, converted to kg. For example, 4 t
        ' with 50% legume gives 4 × (0.0125 + 0.007) × 1000 = 78.
        Return PAST_PROD_2YR() * (PAST_LEG_2YR() / 100.0 * NPPL / 100 + (100.0 - PAST_LEG_2YR()) / 100.0 * NPPNL / 100) * 1000
    End Function

    ' RON CALCULATES EXPECTED MILK YIELD LOSS FOR LAST YEAR DUE TO PRESENCE OF LEGUMES
    Public Function RONPASTLY() As Double
        Return PAST_PROD_LY() * (PAST_LEG_LY() / 100.0 * NPPL / 100.0 + (100.0 - PAST_LEG_LY()) / 100 * NPPNL / 100) * 1000
    End Function

    ''' <summary>
    ''' Other converted types fall out of the Select, and the function returns 0.0.
    ''' </summary>
    Public Function default_py() As Double
        Select Case lINTENDED_USE
            Case CropTypes.Wheat, CropTypes.Barley, CropTypes.Oats, CropTypes.Hay
                Return 1.558 + 0.342 * lZONE_LAB
            Case CropTypes.Lupins
                Return 0.6 + 0.3 * lZONE_LAB
            Case CropTypes.Canola
                Return (1.558 + 0.342 * lZONE_LAB) / 2
            Case CropTypes.Subclover, CropTypes.Medic, CropTypes.Ryegrass, CropTypes.VolunteerPasture, CropTypes.Fallow
                Return 2.0116 * Math.Exp(0.2378 * lZONE_LAB)
        End Select
    End Function


    Public Function default_pulse_yld() As Double
        Return 0.2 * (2 + lZONE_LAB)
    End Function

    ''' <summary>
    ''' The value 2 has no case of its own in M1LHI and M2LHI, so the default harvest index is 0.25.
    ''' </summary>
    Public Function DEFLHI() As Double
        DEFLHI = 2
    End Function

    ''' <summary>
    ''' Zone 3 gives 2.425 + 0.175 × 9 = 4.0; the two-year default below uses the same formula.
    ''' </summary>
    Public Function default_past_prod_ly() As Double
        Return 2.425 + 0.175 * lZONE_LAB ^ 2
    End Function
    Public Function default_past_prod_2yr() As Double
        Return 2.425 + 0.175 * lZONE_LAB ^ 2
    End Function
    ''' <summary>
    ''' The first term estimates N in pulse residue from yield divided by harvest index; the second
    ''' removes 5% of yield. For example, yield 1.0 at harvest index 0.25 gives 4 × 27.5 − 50 = 60.
    ''' </summary>
    Public Function RONPULSEM1() As Double
        Dim PETDIF As Double
        Dim YLOSS2 As Double
        Dim YLOSS1 As Double

        YLOSS2 = PULSE_YLD() * 5.0 / 100.0 * 1000.0
        PETDIF = PULSE_YLD() / M1LHI()
        YLOSS1 = PETDIF * NPPULTOPS / 100.0 * 1000.0
        Return YLOSS1 - YLOSS2
    End Function

    ''' <summary>
    ''' Same calculation as RONPULSEM1, using the season-before-last yield and harvest index.
    ''' </summary>
    Public Function RONPULSEM2() As Double
        Dim PETDIF As Double
        Dim YLOSS2 As Double
        Dim YLOSS1 As Double


        PETDIF = PYM2() / M2LHI()
        YLOSS2 = PYM2() * 5.0 / 100.0 * 1000.0
        YLOSS1 = PETDIF * NPPULTOPS / 100.0 * 1000.0
        Return YLOSS1 - YLOSS2
    End Function
    ''' <summary>
    ''' Cereals, hay, canola and Unknown credit nothing. Lupins, and the pulses mapped to them, use
    ''' RONPULSEM1. All remaining types, Fallow included, use the pasture formula.
    ''' </summary>
    Public Function RONLASTYR() As Double
        'LAST YEAR
        'Variables
        Dim LASTYR As Double
        Dim PRY As Double
        Dim PRSR As Double
        Dim UNC_LASTYR As Double

        LASTYR = 0.0
        Select Case lUSE_LAST_YEAR
            Case CropTypes.Unknown, CropTypes.Wheat, _
                 CropTypes.Barley, _
                 CropTypes.Oats, _
                 CropTypes.Hay
                Return LASTYR
            Case CropTypes.Lupins
                Return RONPULSEM1()
            Case CropTypes.Canola
                Return LASTYR
            Case Else
                'PASTURE
                Return RONPASTLY()
        End Select

    End Function

    ' MILK YIELD RESPONSE POINT CALCULATES THE EXPECTED MILK YIELD LOST TWO YEARS AGO DUE TO LEGUMES PRESENT
    Public Function RONYRB4DIS() As Double

        'YRB4DIS
        'Variables
        Dim YRB4DIS As Double
        Dim UNC_YR2YR As Double

        YRB4DIS = 0.0
        Dim SB4DIS As Double
        Select Case lUSE_SEASON_BEFORE_LAST
            Case CropTypes.Unknown, CropTypes.Wheat, _
                 CropTypes.Barley, _
                 CropTypes.Oats
                SB4DIS = YRB4DIS
            Case CropTypes.Lupins
                ' Pulse response
                SB4DIS = RONPULSEM2()
            Case CropTypes.Canola
                SB4DIS = YRB4DIS
            Case Else
                'PASTURE
                SB4DIS = RONPASTYRB4()
        End Select
        Select Case lUSE_LAST_YEAR
            Case CropTypes.Unknown, CropTypes.Wheat, _
                 CropTypes.Barley, _
                 CropTypes.Oats
                Return SB4DIS * 0.33
            Case CropTypes.Lupins
                Return SB4DIS * 0.5
            Case CropTypes.Canola
                Return SB4DIS * 0.33
            Case Else
                'PASTURE
                Return SB4DIS * 0.67
        End Select
    End Function
    ''' <summary>
    ''' Total rotation N credit; KRON scales it inside NAVAIL.
    ''' </summary>
    Public Function RON() As Double

        Return RONLASTYR() + RONYRB4DIS()

    End Function
    ''' <summary>
    ''' Used only by the three-nutrient curve for cereals. For example, PY 4.4 gives 4.0 after
    ''' undoing the ×1.1, so value = 60.2 and the result is 60.2 / 4.4 / 1000 ≈ 0.0137. PY 3.3 gives
    ''' 3.0 and keeps 61.86.
    ''' </summary>
    Public Function Nc1() As Double

        Dim value As Double
        value = 0
        If PY() / 1.1 > 3 Then
            value = -0.6 * (PY() / 1.1) + 62.6 ' NOTE / 1.1 is needed in BSN
        Else
            value = 61.86
        End If
        Select Case lINTENDED_USE
            Case CropTypes.Wheat, CropTypes.Barley, CropTypes.Oats
                If TEX_LAB > 2.5 Then
                    Return value / PY() / 1000 + 1 / (PY() * 40)
                Else
                    Return value / PY() / 1000
                End If
            Case Else
                Return 0
        End Select

    End Function
    ''' <summary>
    ''' N curvature shared by the NP curve and the non-limiting yields. For example, wheat with PY
    ''' 2.842 on texture 1.5 gives 0.0218; texture above 2.5 adds 1/(40·PY).
    ''' </summary>
    Public Function Nc() As Double
        Select Case lINTENDED_USE
            Case CropTypes.Wheat, _
            CropTypes.Barley, _
            CropTypes.Oats, _
            CropTypes.Hay
                If TEX_LAB > NPPL Then
                    Return 61.86 / PY() / 1000 + 1 / (PY() * 40)
                Else
                    Return 61.86 / PY() / 1000
                End If
            Case CropTypes.Canola
                Return 37.76 / PY() / 1000

            Case Else
                Return 0
        End Select
    End Function
    ''' <summary>
    ''' P curvature for the three-nutrient curve. Cereals use a cubic in unscaled yield for the
    ''' extra term F; canola and hay use 5 above 2 t and 7 otherwise. Every other type gives 0.
    ''' </summary>
    Public Function Pc_1() As Double
        Select Case lINTENDED_USE
            Case CropTypes.Wheat, _
                 CropTypes.Barley, _
                 CropTypes.Oats
                'CURVE FOR CEREALS
                Dim F As Double
                F = -0.1187 * Math.Pow(PY() / 1.1, 3) + 1.4663 * Math.Pow(PY() / 1.1, 2) - 7.043 * (PY() / 1.1) + 15.585
                Return Pc_B() * 12.25 / (1.5 * PY() + F)

            Case CropTypes.Canola, CropTypes.Hay
                Dim F As Double
                F = 0.0
                If PY() > 2 Then
                    F = 5.0
                Else
                    F = 7.0
                End If
                Return Pc_B() * 12.25 / (1.5 * PY() + F)
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Fixed-offset P curvature used by the NP curves and by the K-unlimited branch of
    ''' getNPKIntxnYield.
    ''' </summary>
    Public Function Pc() As Double

        ' Fertiliser P Avail from Fertiliser and Soil
        Return Pc_B() * 12.25 / (1.5 * PY() + 10.0)
    End Function

    ''' <summary>
    ''' Soil-P supply added to applied P in the response curves. After a canola year it is scaled by
    ''' 0.8 for cereals and hay; pulses and pastures get 0 here.
    ''' </summary>
    Function Ps() As Double

        Select Case lINTENDED_USE
            Case CropTypes.Wheat, CropTypes.Barley, CropTypes.Oats, CropTypes.Hay
                'CURVE FOR CEREALS

                If lUSE_LAST_YEAR = CropTypes.Canola Then
                    Return m_NHI * Ps_B()
                Else
                    Return Ps_B()
                End If
            Case CropTypes.Canola
                Return Ps_B()
            Case Else
                'CURVE FOR ALL OTHER CROPS/PASTURES/PULSES
                Return 0
        End Select
    End Function

    ' Fn_NPIResp
    Private Function NPIntxnReturns(ByVal NValue As Double, ByVal PValue As Double, ByRef Price As Double) As Double
        Dim Decay As Double
        Dim cc As Double
        Dim ss As Double
        Dim pp As Double
        Decay = Nc()
        cc = Pc()
        ss = Ps()
        Price = dPRICE
        If isGrainGradeCalc() Then
            NPProtein(NValue, PValue)
            Price = Price + m_GrainGradeDeviation
        End If
        Return Price * PY() * (1.0 - Math.Exp(-cc / (1.0 - Math.Exp(-Decay * (NValue + NAVAIL()))) * (PValue + ss))) * (1.0 - Math.Exp(-Decay * (NValue + NAVAIL())))


    End Function

    ''' <summary>
    ''' Fertiliser costs carry simple interest over the loan period. For example, N at 1.5 per kg,
    ''' 8% and 6 months gives 1.5 × 1.04 = 1.56. P cost is also scaled by Pc_B to the power 0.25.
    ''' The 0 passed for Price only feeds a temporary.
    ''' </summary>
    Public Function NPMargin(ByVal NValue As Double, ByVal PValue As Double) As Double
        Dim pc_b_f As Double
        Dim kgPp As Double
        Dim kgNp As Double
        Dim Npm As Double
        Dim NPM2 As Double

        pc_b_f = Math.Pow(Pc_B(), 0.25)

        kgNp = Nkg_COST * (1.0F + (fINTRATE / 100.0F * (fLOANMONTHS / 12.0F)))
        kgPp = Pkg_COST * (1.0F + (fINTRATE / 100.0F * (fLOANMONTHS / 12.0F))) * pc_b_f
        'MARGIN CALC
        NPM2 = NValue * kgNp + PValue * kgPp + dOVERHEAD_COSTS
        Return NPIntxnReturns(NValue, PValue, 0) - NPM2

    End Function
    ''' <summary>
    ''' Pastures and lupins have their own P and K curves; for other types PKReturn stays 0 and the
    ''' margin is just minus the cost. Gravel sets QC, which is then stored in an Integer, so 10%
    ''' gives 3.33, rounded to 3, and adds 20/3 to the K intercept.
    ''' </summary>
    Public Function PKMargin(ByVal PValue As Double, ByVal KValue As Double) As Double
        Dim PKReturn As Double
        Dim pc_b_f As Double
        Dim kgKp As Double
        Dim kgPp As Double
        Dim NPM As Double
        Dim Npm2 As Double
        Dim pbo As Double
        Dim pmax As Double
        Dim Qval As Double
        Dim Qmult As Double
        Dim kbo As Double
        Dim kmax As Double
        Dim kinter As Double
        Dim pc_ As Double
        Dim ps_ As Double
        Dim QC As Integer

        pc_b_f = Math.Pow(Pc_B(), 0.25)
        kgKp = Kkg_COST * (1.0F + (fINTRATE / 100.0F * (fLOANMONTHS / 12.0F)))
        kgPp = Pkg_COST * (1.0F + (fINTRATE / 100.0F * (fLOANMONTHS / 12.0F))) * pc_b_f
        'MARGIN CALC
        Select Case lINTENDED_USE
            Case CropTypes.Subclover, CropTypes.Medic, CropTypes.Ryegrass, CropTypes.VolunteerPasture, CropTypes.Fallow

                pbo = 0.0302 - 0.0002 * PU0PLP() + 0.000002 * Math.Pow(PU0PLP(), 2)
                Qmult = 0.6 - 0.03 * lZONE_LAB + 0.01 * lZONE_LAB ^ 2
                If lGRAV_LAB < 4 Then
                    QC = 1
                Else
                    QC = lGRAV_LAB / 3.0
                End If

                kinter = -125.0 + 47.0 * Math.Log(K_ADJ()) + 20.0 / QC

                ' Flooring the intercept keeps the K response from starting near zero. For
                ' example, K_ADJ 10 with QC 1 gives −125 + 108.2 + 20 = 3.2, which is raised to
                ' 10.
                If kinter < 10.0 Then kinter = 10.0
                pmax = Pc_B() * 100.0 / (PU0PLP() + 125.0) * 15.5 / (PY() + 10.0)
                ps_ = Ps_B() * (3.0 / pmax + 60.0) / (PU0PLP() + 75.0)
                'K CALC
                'INCLUDES ADJUSTMENT Of KP
                kgKp = kgKp * Qmult
                'CROSSVALIDATION MODEL
                'get exp return with k
                PKReturn = dPRICE * (((PY() - (PY() * Math.Exp(-pmax * (ps_ + PValue)))) * (PY() - (PY() * Math.Exp(-pbo * (kinter + KValue))))) / PY())
            Case CropTypes.Lupins

                pbo = 0.0263 - 0.00003 * PY()
                Qmult = 0.9
                If K_ADJ() > 520.0 Then
                    kinter = 376.0
                Else
                    kinter = 1.45 * K_ADJ() - 0.0014 * (Math.Pow(K_ADJ(), 2))
                End If
                kgKp = kgKp * Qmult
                pc_ = Pc_B() * 6.125 / (1.5 * PY() + 10.0)
                ' Soil-P supply for lupins comes from Ps_B less a term that grows as P buffering
                ' falls.
                ps_ = Ps_B() * NPPL - 4.0 / Math.Sqrt(Pc_B()) - NPPL
                'get exp return with k
                PKReturn = dPRICE * (((PY() - PY() * Math.Exp(-pc_ * (ps_ + PValue))) * (PY() - PY() * Math.Exp(-pbo * (kinter + KValue)))) / PY())

        End Select

        NPM = PValue * kgPp + KValue * kgKp + dOVERHEAD_COSTS

        Return PKReturn - NPM

    End Function
    ''' <summary>
    ''' Dividing returns by the price used, grade deviation included, leaves yield in tonnes.
    ''' </summary>
    Public Function NPYield(ByVal NValue As Double, ByVal PValue As Double) As Double
        Dim maxPrice As Double
        Dim IntxnYield As Double = NPIntxnReturns(NValue, PValue, maxPrice)
        Return IntxnYield / maxPrice
    End Function
    ''' <summary>
    ''' Same curves as PKMargin without costs. Any type other than pasture or lupins leaves the
    ''' function result at 0.
    ''' </summary>
    Public Function PKYield(ByVal PValue As Double, ByVal KValue As Double) As Double
        Dim maxPrice As Double
        Dim pbo As Double
        Dim pmax As Double
        Dim kinter As Double
        Dim pc_ As Double
        Dim ps_ As Double
        Dim QC As Integer

        Select Case lINTENDED_USE
            Case CropTypes.Subclover, CropTypes.Medic, CropTypes.Ryegrass, CropTypes.VolunteerPasture, CropTypes.Fallow

                pbo = 0.0131 + 0.0002 * PU0PLP()
                If lGRAV_LAB < 4 Then
                    QC = 1
                Else
                    QC = lGRAV_LAB / 3.0
                End If

                kinter = -125.0 + 47.0 * Math.Log(K_ADJ()) + 20.0 / QC

                If kinter < 10.0 Then kinter = 10.0
                pmax = Pc_B() * 100.0 / (PU0PLP() + 125.0) * 15.5 / (PY() + 10.0)
                ps_ = Ps_B() * (3.0 / pmax + 60.0) / (PU0PLP() + 75.0)
                'get exp return with k
                maxPrice = dPRICE * (((PY() - (PY() * Math.Exp(-pmax * (ps_ + PValue)))) * (PY() - (PY() * Math.Exp(-pbo * (kinter + KValue))))) / PY())
                If dPRICE = 0 Then
                    PKYield = 0
                Else
                    PKYield = maxPrice / dPRICE
                End If

            Case CropTypes.Lupins

                pbo = 0.0263 - 0.00003 * PY()
                If K_ADJ() > 520.0 Then
                    kinter = 376.0
                Else
                    kinter = 1.45 * K_ADJ() - 0.0014 * (Math.Pow(K_ADJ(), 2))
                End If
                pc_ = Pc_B() * 6.125 / (1.5 * PY() + 10.0)
                ps_ = Ps_B() * NPPL - 4.0 / Math.Sqrt(Pc_B()) - NPPL
                'get exp return with k
                maxPrice = dPRICE * (((PY() - PY() * Math.Exp(-pc_ * (ps_ + PValue))) * (PY() - PY() * Math.Exp(-pbo * (kinter + KValue)))) / PY())
                PKYield = maxPrice / dPRICE
        End Select
    End Function
    ''' <summary>
    ''' Estimates grain protein at the given N and P rates, then sets the grade's price deviation.
    ''' m_PYkg is the yield in kg with N raised by 300, treated as N-unlimited; PY cancels out of
    ''' its formula. The uptake term equals yield × m_Z × tanh(N / (m_Z·yield)). For example, N 100
    ''' with 3000 kg gives 90.8 kg uptake and 50.7 kg grain N, which is 10.3% protein at 2.5 t.
    ''' </summary>
    Public Function NPProtein(ByVal NValue As Double, ByVal PValue As Double) As Double
        m_NSoilAndFert = 0
        m_NPIntxnYield = 0
        m_NNonLimitingYield = 0
        m_PYkg = 0
        m_NUptake = 0
        m_GN = 0
        m_ProteinPerc = 0
        m_GrainGradeDeviation = 0

        ' Besides skipping non-grade crops, this guard keeps the loop below from touching the
        ' increment table, which is Nothing when no grade is set.
        If Not isGrainGradeCalc() Then Return 0

        Dim Decay As Double
        Dim cc As Double
        Dim ss As Double
        Dim pp As Double

        Decay = Nc()
        cc = Pc()
        ss = Ps()

        m_NSoilAndFert = NAVAIL() + NValue
        m_NPIntxnYield = PY() * (1.0 - Math.Exp(-cc / (1.0 - Math.Exp(-Decay * (m_NSoilAndFert))) * (PValue + ss))) * (1.0 - Math.Exp(-Decay * (m_NSoilAndFert)))
        m_NNonLimitingYield = PY() * (1.0 - Math.Exp(-cc / (1.0 - Math.Exp(-Decay * (m_NSoilAndFert + 300))) * (PValue + ss))) * (1.0 - Math.Exp(-Decay * (m_NSoilAndFert + 300)))
        m_PYkg = (m_NNonLimitingYield / PY()) * 1000 * PY()

        'grain protein calculation###########################################
        'N offtake
        m_NUptake = m_PYkg * m_Z * ((Math.Exp(2 * (m_NSoilAndFert / m_Z / m_PYkg)) - 1) / (Math.Exp(2 * (m_NSoilAndFert / m_Z / m_PYkg)) + 1))
        m_GN = m_NUptake * m_NHI * (m_kNHI * m_PYkg / (m_kNHI * m_PYkg + m_NUptake))
        m_ProteinPerc = (m_GN / (m_NPIntxnYield * 1000)) * 507

        Select Case lINTENDED_USE
            Case CropTypes.Barley, CropTypes.Oats
                m_ProteinPerc = m_ProteinPerc * 1.18
        End Select
        Dim drLow As DataRow = Nothing
        Dim drHigh As DataRow = Nothing
        ' Walks the rows in table order until one reaches the protein figure, so the rows are
        ' taken as ascending by ProteinPercent. drLow ends on the row just below and drHigh on the
        ' row reached, or Nothing when the walk runs off the end.
        For Each dr As DataRow In m_dtGrainGrainIncrement.Rows
            drHigh = dr
            If drHigh("ProteinPercent") >= m_ProteinPerc Then
                Exit For
            End If
            drLow = drHigh
            drHigh = Nothing
        Next
        ' An empty table gives 0; protein below the first row takes its increment, and protein
        ' above the last row takes the last increment. Otherwise the increment is interpolated
        ' linearly: rows (10, −5) and (12, 0) at 11% give −2.5.
        If drLow Is Nothing And drHigh Is Nothing Then
            m_GrainGradeDeviation = 0
        ElseIf drLow Is Nothing Then
            m_GrainGradeDeviation = drHigh("Increment")
        ElseIf drHigh Is Nothing Then
            m_GrainGradeDeviation = drLow("Increment")
        Else
            m_GrainGradeDeviation = drLow("Increment") + (((m_ProteinPerc - drLow("ProteinPercent")) * (drHigh("Increment") - drLow("Increment"))) / (drHigh("ProteinPercent") - drLow("ProteinPercent")))
        End If
        Return m_ProteinPerc
    End Function
    ''' <summary>
    ''' A coarse pass tries N 0–1000 and P 0–100 in steps of 10 (1111 margins). A fine pass then
    ''' searches ±10 in steps of 1 around the best point (441 margins). Strict "&gt;" keeps the
    ''' first maximum found, so ties go to the lower rate.
    ''' </summary>
    Public Sub NP_OPTIMISE()

        'Declaration
        Dim cn As Integer
        Dim cp As Integer
        Dim cnp As Integer
        Dim cpp As Integer
        Dim NPm_v As Double
        Dim LASTNPM As Double
        Dim Klim As Boolean
        'Does script
        LASTNPM = -1000000
        Klim = False


        For cn = 0 To 1000 Step 10
            For cp = 0 To 100 Step 10
                NPm_v = NPMargin(cn, cp)
                If NPm_v > LASTNPM Then
                    LASTNPM = NPm_v
                    dN_OPTIMAL = cn
                    dP_OPTIMAL = cp
                    Klim = True
                End If
            Next
        Next

        ' The fine grid is centred at 10 or more so it never starts below zero. A coarse best of 0
        ' is searched over 0–20.
        If dN_OPTIMAL < 10.0 Then
            cnp = 10
        Else
            cnp = dN_OPTIMAL
        End If
        If dP_OPTIMAL < 10.0 Then
            cpp = 10
        Else
            cpp = dP_OPTIMAL
        End If

        LASTNPM = -1000000
        For cn = cnp - 10 To cnp + 10
            For cp = cpp - 10 To cpp + 10
                NPm_v = NPMargin(cn, cp)
                If NPm_v > LASTNPM Then
                    LASTNPM = NPm_v
                    dN_OPTIMAL = cn
                    dP_OPTIMAL = cp
                End If
            Next
        Next
        ' Klim becomes True as soon as any margin beats the −1,000,000 start value; only if none
        ' does are both rates reset to 0.
        If Klim = False Then
            dN_OPTIMAL = 0
            dP_OPTIMAL = 0
        End If
    End Sub
    ''' <summary>
    ''' The outer variable cp carries the K rate (0–1000) and ck the P rate (0–100), matching
    ''' PKMargin's (PValue, KValue) order. Results go to dK_OPTIMAL and dP_OPTIMAL, which K_REC and
    ''' P_REC copy.
    ''' </summary>
    Public Sub PK_OPTIMISE()

        'Declaration
        Dim cp As Integer
        Dim ck As Integer
        Dim cpk As Integer
        Dim ckp As Integer
        Dim PKm_v As Double
        Dim LASTPKM As Double
        Dim Plim As Boolean
        'Does script
        LASTPKM = -1000000
        Plim = False


        For cp = 0 To 1000 Step 10
            For ck = 0 To 100 Step 10
                PKm_v = PKMargin(ck, cp)
                If PKm_v > LASTPKM Then
                    LASTPKM = PKm_v
                    dK_OPTIMAL = cp
                    dP_OPTIMAL = ck
                    Plim = True
                End If
            Next
        Next

        If dK_OPTIMAL < 10.0 Then
            cpk = 10
        Else
            cpk = dK_OPTIMAL
        End If
        If dP_OPTIMAL < 10.0 Then
            ckp = 10
        Else
            ckp = dP_OPTIMAL
        End If

        LASTPKM = -1000000
        For cp = cpk - 10 To cpk + 10
            For ck = ckp - 10 To ckp + 10
                PKm_v = PKMargin(ck, cp)
                If PKm_v > LASTPKM Then
                    LASTPKM = PKm_v
                    dK_OPTIMAL = cp
                    dP_OPTIMAL = ck
                End If
            Next
        Next
        If Plim = False Then
            dK_OPTIMAL = 0
            dP_OPTIMAL = 0
        End If
    End Sub


    ''' <summary>
    ''' A non-zero advanced value overrides the lab value; zero means none was given. The
    ''' legume-percentage functions below follow the same rule.
    ''' </summary>
    Public Function PU0PLP() As Double

        If dPU0PLP_ADV = 0 Then
            Return dPU0PLP_LAB
        Else
            Return dPU0PLP_ADV
        End If


    End Function
    Public Function PAST_LEG_LY() As Double
        'ALLOWS USER TO PROVIDE AND ADVANCED VALUE FOR LEGUME % 1 YEAR AGO
        Dim dLegLY As Double
        If dPAST_LEG_LY_ADV = 0 Then
            dLegLY = dPAST_LEG_LY_LAB
        Else
            dLegLY = dPAST_LEG_LY_ADV
        End If
        Return dLegLY
    End Function

    Public Function PAST_LEG_2YR() As Double
        'ALLOWS USER TO PROVIDE AND ADVANCED VALUE FOR LEGUME % 2 YEARS AGO
        Dim dLeg2YR As Double
        If dPAST_LEG_2YR_ADV = 0 Then
            dLeg2YR = dPAST_LEG_2YR_LAB
        Else
            dLeg2YR = dPAST_LEG_2YR_ADV
        End If
        Return dLeg2YR
    End Function


    '  FIRST ONE CHECKS IF ADVANCED FOR A VALUE IS PROVIDED BY USER, OTHERWISE NEXT ONE ACCEPTS IT
    Public Function PAST_PROD_LY() As Double
        'ALLOWS USER TO PROVIDE AND ADVANCED VALUE FOR PASTURE (TOTAL FORAGE)
        'PRODUCTION 1 YEAR AGO
        If dPUM1PP_ADV = 0 Then
            If dPUM1PP_LAB < 0.01 Then
                Return default_past_prod_ly()
            Else
                Return dPUM1PP_LAB
            End If
        Else
            Return dPUM1PP_ADV
        End If

    End Function


    Public Function PAST_PROD_2YR() As Double
        'ALLOWS USER TO PROVIDE AND ADVANCED VALUE FOR PASTURE (TOTAL FORAGE)
        'PRODUCTION 2 YEAR AGO
        If dPUM2PP_ADV = 0 Then
            If dPUM2PP_LAB < 0.01 Then
                Return default_past_prod_2yr()
            Else
                Return dPUM2PP_LAB
            End If
        Else
            Return dPUM2PP_ADV
        End If

    End Function

    '  2 ONE CHECKS IF ADVANCED FOR A VALUE IS PROVIDED BY USER, OTHERWISE NEXT ONE ACCEPTS IT
    Public Function PULSE_YLD() As Double
        Dim dPulseYld As Double
        ' ALLOWS USER TO PROVIDE AND ADVANCED VALUE FOR PULSE YIELD LAST YEAR
        If dPUM1LY_ADV = 0 Then
            If dPUM1LY_LAB < 0.01 Then
                dPulseYld = default_pulse_yld()
            Else
                dPulseYld = dPUM1LY_LAB
            End If
        Else
            dPulseYld = dPUM1LY_ADV
        End If
        Return dPulseYld
    End Function

    ''' <summary>
    ''' The harvest-index class goes into a Long, so fractional input is rounded: 2.6 becomes class
    ''' 3, which gives 0.3. A result of 0 or less uses DEFLHI. Classes other than 1 and 3 give 0.25.
    ''' </summary>
    Public Function M1LHI() As Double 'Lagged Harvest Index
        'Variable Formatting
        Dim HARV As Double
        Dim lHARV As Long
        If dPUM1LHI_ADV = 0 Then
            lHARV = dPUM1LHI_LAB
        Else
            lHARV = dPUM1LHI_ADV
        End If
        If lHARV < 0.01 Then
            lHARV = DEFLHI()
        End If
        Select Case lHARV
            Case 1
                HARV = 0.2
            Case 3
                HARV = 0.3
            Case Else
                HARV = 0.25
        End Select
        Return HARV
    End Function


    ''' <summary>
    ''' Same mapping as M1LHI, for the season before last.
    ''' </summary>
    Public Function M2LHI() As Double 'Lagged Harvest Index
        Dim HARV As Double
        Dim lHARV As Long

        If dPUM2LHI_ADV = 0 Then
            lHARV = dPUM2LHI_LAB
        Else
            lHARV = dPUM2LHI_ADV
        End If
        If lHARV < 0.01 Then
            lHARV = DEFLHI()
        End If
        Select Case lHARV

            Case 1
                HARV = 0.2
            Case 3
                HARV = 0.3
            Case Else
                HARV = 0.25
        End Select
        Return HARV
    End Function

    ''' <summary>
    ''' Wool value rises with zone: zones below 4 give zone + 4 (zone 2 gives 6), zone 4 gives 8 and
    ''' higher zones give 9. An Unknown enterprise gives 0.
    ''' </summary>
    Public Function DOLL_PER_DSE() As Double
        Dim SHEEP_PRICE As Double
        Dim dDollars As Double
        'Variable Formatting
        Select Case lGRAZING_ENT
            Case GrazeTypes.Dairy
                dDollars = 35.0
            Case GrazeTypes.Beef
                dDollars = 21.0
            Case GrazeTypes.Lamb
                dDollars = 20.0
            Case GrazeTypes.Wool

                Select Case lZONE_LAB
                    Case Is < 4
                        dDollars = lZONE_LAB + 4
                    Case 4
                        dDollars = 8.0
                    Case Is > 4
                        dDollars = 9.0
                End Select
        End Select

        Return dDollars
    End Function


    ''' <summary>
    ''' Zones below 9 use LHS1. This reads the lab PU0PLP directly, not the PU0PLP function. For
    ''' example, zone 3 with PU0PLP_LAB 0 gives 2.9 × (0.1 + 0.0597 + 0.0726) ≈ 0.674.
    ''' </summary>
    Public Function DM_REQ() As Double
        Dim dDmReq As Double
        Dim LHS1 As Double
        Dim LHS3 As Double
        Dim LHS2 As Double
        'Get pasture stats
        LHS1 = 2.9 * (((lZONE_LAB + 3) / (55.0 + (dPU0PLP_LAB + 25.0) / 5.0)) + (3.0 / (44.0 + (dPU0PLP_LAB + 25.0) / 4.0)) + ((6 - lZONE_LAB) / (33.0 + (dPU0PLP_LAB + 25.0) / 3.0)))
        LHS2 = 2.9 * (((lZONE_LAB + 3) / (55.0 + (dPU0PLP_LAB + 25.0) / 5.0)) + ((9 - lZONE_LAB) / (44.0 + (dPU0PLP_LAB + 25.0) / 4.0)))
        If lZONE_LAB < 9 Then
            dDmReq = LHS1
        Else
            dDmReq = LHS2
        End If

        Return dDmReq
    End Function
    ''' <summary>
    ''' Maps exact texture steps to a clay percentage; textures not listed get 55.
    ''' </summary>
    Public Function CLAYEST() As Double

        Dim dClay As Double
        Select Case fTEX_LAB
            Case 1
                dClay = 2.0
            Case 1.5
                dClay = 5.0
            Case 2
                dClay = 20.0
            Case 2.5
                dClay = 30.0
            Case 3
                dClay = 40.0
            Case Else
                dClay = 55.0
        End Select
        Return dClay
    End Function
    'DO FOR WEST
    Public Function ZNW() As Double

        Return 0.04 + (0.019 * dPH_LAB) + (0.003 * CLAYEST()) + (0.004 * OC_LAB)

    End Function

    Public Function ZNSUB() As Double
        ZNSUB = 0.034 * dPH_LAB + (0.006 * CLAYEST() - 0.019)
    End Function
    ''' <summary>
    ''' Divides DTPA zinc by a crop-group critical value: ZNW for cereals and hay, ZNLC for lupins
    ''' and canola, and ZNSUB for everything else. A missing test stays Nothing through to
    ''' ZN_STATUS.
    ''' </summary>
    Public Function ZNPER() As Nullable(Of Double)
        'Declaration
        Dim dENZ As Double
        Dim dblZNDTPA As Nullable(Of Double) = CType(ZNDTPA_LAB, Nullable(Of Double))
        'Does script
        If dblZNDTPA.HasValue Then
            Select Case lINTENDED_USE
                Case CropTypes.Wheat _
                    , CropTypes.Barley _
                    , CropTypes.Oats _
                    , CropTypes.Hay
                    dENZ = dblZNDTPA.Value / ZNW()
                    '#current scaling from base of 0.036 ppm
                Case CropTypes.Lupins _
                    , CropTypes.Canola
                    dENZ = dblZNDTPA.Value / ZNLC()
                    '# scaling for legumes and canola from base of 0.36 ppm
                Case Else
                    '#this is pasture
                    dENZ = dblZNDTPA.Value / ZNSUB()
                    '# scaling from base of 0.34 ug/g for subterranean clover

            End Select
            Return dENZ
        Else
            Return Nothing

        End If


    End Function
    Public Function ZNLC() As Double
        ZNLC = m_NHI * ZNW()
    End Function

    ''' <summary>
    ''' The quadratic reaches 40 at a ratio of 3 (70 − 30), where the cap takes over, so the rating
    ''' is continuous. A ratio of 1 gives 20.
    ''' </summary>
    Public Function ZN_STATUS() As Nullable(Of Double)

        Dim dZN_status As Nullable(Of Double)

        Dim dblZNPER As Nullable(Of Double) = ZNPER()
        If dblZNPER.HasValue Then
            If dblZNPER > 3 Then dZN_status = 40 Else dZN_status = 23.333 * dblZNPER - 3.3333 * (dblZNPER ^ 2)
            Return dZN_status

        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' K curvature; PY 3 gives 0.0262.
    ''' </summary>
    Public Function Kc() As Double

        Return 0.0263 - 0.00003 * PY()

    End Function

    ''' <summary>
    ''' K supply intercept for the three-nutrient curve, reduced by half the gravel fraction. For
    ''' example, non-canola with K_ADJ 100 gives 8.75 + 145 − 14 = 139.75, and 20% gravel gives
    ''' 125.8. A value above 80 makes getNPKIntxnYield treat K as non-limiting.
    ''' </summary>
    Public Function Ks() As Double

        Dim K_CURVE As Double
        Dim LOWPT As Double
        Dim forwest As Double
        Dim MAX_YIELD As Double

        forwest = 0.9
        K_CURVE = 0.0263 - 0.00003 * PY()
        LOWPT = Kkg_COST * (1.0F + fINTRATE / 100.0F * (fLOANMONTHS / 12.0F)) * forwest

        If LOWPT <= 0.0 Then
            LOWPT = 0.01
        End If

        '*****calculate re-optimized yield


        If lINTENDED_USE = CropTypes.Canola Then
            If K_ADJ() > 520.0 Then
                MAX_YIELD = 392.0
            Else
                MAX_YIELD = 16.0 + 1.45 * K_ADJ() - 0.0014 * Math.Pow(K_ADJ(), 2.0)
            End If
        Else
            If K_ADJ() > 500.0 Then
                MAX_YIELD = 383.0
            Else
                MAX_YIELD = 8.75 + 1.45 * K_ADJ() - 0.0014 * Math.Pow(K_ADJ(), 2.0)
            End If
        End If

        Return MAX_YIELD * (1.0 - 0.5 * lGRAV_LAB / 100.0)

    End Function

    ' Next Version of NPK model
    Private Function NPKIntxnReturns(ByVal NValue As Double, ByVal PValue As Double, ByVal KValue As Double, ByRef Price As Double) As Double
        Price = dPRICE
        Dim Decay As Double
        Dim cc As Double
        Dim ck As Double
        Dim ss As Double
        Dim irat As Double
        Dim pp As Double

        Decay = Nc()
        cc = Pc()
        ck = Kc()
        irat = Ks()
        ss = Ps()
        Dim SOIL_N As Double
        SOIL_N = NAVAIL()
        m_NSoil = SOIL_N


        If isGrainGradeCalc() Then
            NPKProtein(NValue, PValue, KValue)
            Price = Price + m_GrainGradeDeviation

        End If

        Return Price * getNPKIntxnYield(NValue, PValue, KValue)

    End Function

    ''' <summary>
    ''' Same interest treatment as NPMargin, with K cost multiplied by a fixed 0.9.
    ''' </summary>
    Public Function NPKMargin(ByVal NValue As Double, ByVal PValue As Double, ByVal KValue As Double) As Double
        Dim pc_b_f As Double
        Dim kgN As Double
        Dim kgP As Double
        Dim kgK As Double
        Dim qMult As Double
        Dim NPKM As Double

        pc_b_f = Math.Pow(Pc_B(), 0.25)
        qMult = 0.9

        kgN = Nkg_COST * (1.0F + ((fINTRATE / 100.0F) * (fLOANMONTHS / 12.0F)))
        kgP = Pkg_COST * (1.0F + ((fINTRATE / 100.0F) * (fLOANMONTHS / 12.0F))) * pc_b_f
        kgK = Kkg_COST * (1.0F + ((fINTRATE / 100.0F) * (fLOANMONTHS / 12.0F))) * qMult

        NPKM = NValue * kgN + PValue * kgP + (KValue * kgK) + dOVERHEAD_COSTS

        Return NPKIntxnReturns(NValue, PValue, KValue, 0) - NPKM
    End Function

    ''' <summary>
    ''' Returns yield in tonnes by dividing out the price used, grade deviation included.
    ''' </summary>
    Public Function NPKYield(ByVal NValue As Double, ByVal PValue As Double, ByVal KValue As Double) As Double
        Dim maxPrice As Double
        Dim IntxnYield As Double = NPKIntxnReturns(NValue, PValue, KValue, maxPrice)
        Return IntxnYield / maxPrice
    End Function

    ''' <summary>
    ''' Evaluates a margin and discards it; the calculation still updates the cached fields m_NSoil
    ''' and m_NPKIntxnYield, and the protein fields too when a grade applies.
    ''' </summary>
    Public Sub NPKMarginTest(ByVal NValue As Double, ByVal PValue As Double, ByVal KValue As Double)
        NPKMargin(NValue, PValue, KValue)

    End Sub
    ''' <summary>
    ''' Yield needed to cover fertiliser and overhead costs. For example, a cost of 300 at a price
    ''' of 250 needs 1.2 t. Cereals add the deviation from the last protein calculation. Other types
    ''' fall out of the Select and return 0.
    ''' </summary>
    Public Function NPKBreakEvenYield(ByVal NValue As Double, ByVal PValue As Double, ByVal KValue As Double) As Double
        Dim pc_b_f As Double
        Dim kgN As Double
        Dim kgP As Double
        Dim kgK As Double
        Dim qMult As Double
        Dim NPKM As Double

        pc_b_f = Math.Pow(Pc_B(), 0.25)
        qMult = 0.9
        kgN = Nkg_COST * (1.0F + ((fINTRATE / 100.0F) * (fLOANMONTHS / 12.0F)))
        kgP = Pkg_COST * (1.0F + ((fINTRATE / 100.0F) * (fLOANMONTHS / 12.0F))) * pc_b_f
        kgK = Kkg_COST * (1.0F + ((fINTRATE / 100.0F) * (fLOANMONTHS / 12.0F))) * qMult
        Select Case lINTENDED_USE
            Case CropTypes.Wheat, CropTypes.Barley, CropTypes.Oats
                If (dPRICE + m_GrainGradeDeviation) = 0 Then Return 0
                Return ((NValue * kgN) + (PValue * kgP) + (KValue * kgK) + dOVERHEAD_COSTS) / (dPRICE + m_GrainGradeDeviation)
            Case CropTypes.Canola, CropTypes.Hay
                If dPRICE = 0 Then Return 0
                Return (NValue * kgN + PValue * kgP + KValue * kgK + dOVERHEAD_COSTS) / dPRICE
        End Select
    End Function
    ''' <summary>
    ''' Mirrors NPProtein using the three-nutrient yield. m_NSoil is set from NAVAIL before
    ''' getNPKIntxnYield reads it. The non-limiting yield raises N by 300 above soil plus
    ''' fertiliser.
    ''' </summary>
    Public Function NPKProtein(ByVal NValue As Double, ByVal PValue As Double, ByVal KValue As Double) As Double
        m_NSoil = 0
        m_NPKIntxnYield = 0
        m_NNonLimitingYield = 0
        m_PYkg = 0
        m_NUptake = 0
        m_GN = 0
        m_ProteinPerc = 0
        m_GrainGradeDeviation = 0
        If Not isGrainGradeCalc() Then Return 0


        Dim Decay As Double
        Dim cc As Double
        Dim ck As Double
        Dim ss As Double
        Dim irat As Double
        Dim pp As Double


        Decay = Nc()
        cc = Pc()
        ss = Ps()
        ck = Kc()
        irat = Ks()


        'SOIL N AVAILABLE
        m_NSoil = NAVAIL()

        'Yield, Protein and GrainGradeDeviation *****************************************************************************
        Select Case lINTENDED_USE
            Case CropTypes.Wheat, CropTypes.Barley, _
                    CropTypes.Oats
                Dim w As Integer = 383
                Dim LIM_YIELD As Double = 0
                Dim MAX_YIELD As Double = 0
                Dim kAdj As Double = 0
                kAdj = K_COMPARE + (16.64 - 11.51 * MONTH_LAB + 2.17 * (MONTH_LAB ^ 2) - 0.105 * (MONTH_LAB ^ 3))
                Dim dGrav As Double = 1.0 - 0.5 * GRAV_LAB / 100.0
                If kAdj > 500.0 Then
                    LIM_YIELD = w * dGrav
                Else
                    LIM_YIELD = (8.75 + 1.45 * kAdj - 0.0014 * (kAdj ^ 2)) * dGrav
                End If

            Case CropTypes.Canola

                Dim SEAS As Double = 0
                Dim PBAC As Double = 0
                Dim kadv As Double = 0
                Dim t As Double = 0
                Dim MAX_YIELD As Double = 0


                SEAS = 1.0 - Math.Exp(-Kc() * (KValue + irat))
                PBAC = NValue + NAVAIL()
                m_NSoil = NAVAIL()
                kadv = K_COMPARE + (16.64 - 11.51 * MONTH_LAB + 2.17 * (MONTH_LAB ^ 2) - 0.105 * (MONTH_LAB ^ 3))
                t = 1 - 0.5 * GRAV_LAB / 100
                If kadv > 520.0 Then
                    MAX_YIELD = 392
                Else
                    MAX_YIELD = 16 + 1.45 * kadv - 0.0014 * (kadv ^ 2)
                End If

            Case CropTypes.Hay
                Dim PBAC As Double = 0
                Dim classc As Double = 0
                Dim kadv As Double = 0
                Dim MAX_YIELD As Double = 0

                PBAC = NValue + NAVAIL()
                m_NSoil = NAVAIL()
                kadv = K_COMPARE + (16.64 - 11.51 * MONTH_LAB + 2.17 * (MONTH_LAB ^ 2) - 0.105 * (MONTH_LAB ^ 3))
                classc = 1.0 - 0.5 * GRAV_LAB / 100.0
                If kadv > 500.0 Then
                    MAX_YIELD = 383.0

                Else

                    MAX_YIELD = 8.75 + 1.45 * kadv - 0.0014 * (kadv ^ 2)

                End If
        End Select

        'Yield As Function of N,P and K
        m_NPKIntxnYield = getNPKIntxnYield(NValue, PValue, KValue)
        ' The extra 300 kg N makes this the N-unlimited yield that the uptake ceiling is based on.
        m_NNonLimitingYield = PY() * (1.0 - Math.Exp(-cc / (1.0 - Math.Exp(-Decay * (m_NSoil + NValue + 300.0))) * (PValue + ss))) * (1.0 - Math.Exp(-Decay * (m_NSoil + NValue + 300.0)))

        m_PYkg = (m_NNonLimitingYield / PY()) * 1000 * PY()

        'Grain Protein Calculations**************************************************************************************
        'N offtake
        m_NUptake = m_PYkg * m_Z * ((Math.Exp(2 * ((m_NSoil + NValue) / m_Z / m_PYkg)) - 1) / (Math.Exp(2 * ((m_NSoil + NValue) / m_Z / m_PYkg)) + 1))
        m_GN = m_NUptake * m_NHI * (m_kNHI * m_PYkg / (m_kNHI * m_PYkg + m_NUptake))
        m_ProteinPerc = (m_GN / (m_NPKIntxnYield * 1000)) * 507

        Select Case lINTENDED_USE
            Case CropTypes.Barley, CropTypes.Oats
                m_ProteinPerc = m_ProteinPerc * 1.18
        End Select

        '*******************************************************************************************************************

        Dim drLow As DataRow = Nothing
        Dim drHigh As DataRow = Nothing
        ' Same ascending walk and interpolation of the increment table as in NPProtein.
        For Each dr As DataRow In m_dtGrainGrainIncrement.Rows
            drHigh = dr
            If drHigh("ProteinPercent") >= m_ProteinPerc Then
                Exit For
            End If
            drLow = drHigh
            drHigh = Nothing
        Next

        If drLow Is Nothing And drHigh Is Nothing Then
            m_GrainGradeDeviation = 0
        ElseIf drLow Is Nothing Then
            m_GrainGradeDeviation = drHigh("Increment")
        ElseIf drHigh Is Nothing Then
            m_GrainGradeDeviation = drLow("Increment")
        Else
            m_GrainGradeDeviation = drLow("Increment") + (((m_ProteinPerc - drLow("ProteinPercent")) * (drHigh("Increment") - drLow("Increment"))) / (drHigh("ProteinPercent") - drLow("ProteinPercent")))
        End If
        Return m_ProteinPerc

    End Function


    ''' <summary>
    ''' Three-nutrient version of the two-stage grid: 101 × 11 × 11 = 12221 coarse margins, then 21³
    ''' = 9261 fine ones. Each margin recomputes NAVAIL and the curves, so this is the slowest call
    ''' in the class.
    ''' </summary>
    Public Sub NPK_OPTIMISE()
        'Declaration
        Dim cn As Integer
        Dim cp As Integer
        Dim ck As Integer
        Dim cnp As Integer
        Dim cpp As Integer
        Dim ckp As Integer
        Dim NPm_v As Double
        Dim LASTNPM As Double
        Dim Klim As Boolean
        'Does script
        LASTNPM = -1000000
        Klim = False


        For cn = 0 To 1000 Step 10
            For cp = 0 To 100 Step 10
                For ck = 0 To 100 Step 10
                    NPm_v = NPKMargin(cn, cp, ck)
                    If NPm_v > LASTNPM Then
                        LASTNPM = NPm_v
                        dN_OPTIMAL = cn
                        dP_OPTIMAL = cp
                        dK_OPTIMAL = ck
                        If Klim = False Then Klim = True
                    End If
                Next
            Next
        Next


        If dN_OPTIMAL < 10.0 Then
            cnp = 10
        Else
            cnp = dN_OPTIMAL
        End If
        If dP_OPTIMAL < 10.0 Then
            cpp = 10
        Else
            cpp = dP_OPTIMAL
        End If
        If dK_OPTIMAL < 10.0 Then
            ckp = 10
        Else
            ckp = dK_OPTIMAL
        End If

        LASTNPM = -1000000
        For cn = cnp - 10 To cnp + 10
            For cp = cpp - 10 To cpp + 10
                For ck = ckp - 10 To ckp + 10
                    NPm_v = NPKMargin(cn, cp, ck)
                    If NPm_v > LASTNPM Then
                        LASTNPM = NPm_v
                        dN_OPTIMAL = cn
                        dP_OPTIMAL = cp
                        dK_OPTIMAL = ck
                    End If
                Next
            Next
        Next

        If Not Klim Then
            dN_OPTIMAL = 0
            dP_OPTIMAL = 0
            dK_OPTIMAL = 0
        End If
    End Sub
    ''' <summary>
    ''' For cereals, canola and hay, writes the yield into m_NPKIntxnYield and returns it; other
    ''' types return the field unchanged. When Ks exceeds 80, applied K is ignored and the NP curve
    ''' is used with Ps_B. Otherwise the K factor 1 − e^(−Kc·(K+Ks)) multiplies the yield and
    ''' divides both the N and P curvatures, so a K shortage also weakens the N and P responses.
    ''' </summary>
    Private Function getNPKIntxnYield(ByVal NValue As Double, ByVal PValue As Double, ByVal KValue As Double) As Double
        Dim Decay As Double
        Dim cc As Double
        Dim ck As Double
        Dim ss As Double
        Dim irat As Double
        Dim pp As Double
        Dim dWwwc_1 As Double
        Dim dBrun1 As Double

        Decay = Nc()
        cc = Pc()
        ss = Ps()
        ck = Kc()
        irat = Ks()

        dWwwc_1 = Pc_1()
        dBrun1 = Nc1()
        Select Case lINTENDED_USE
            Case CropTypes.Wheat, CropTypes.Barley, CropTypes.Oats
                If irat > K_COMPARE Then
                    KValue = 0
                    m_NPKIntxnYield = PY() * (1.0 - Math.Exp(-cc / (1.0 - Math.Exp(-Decay * (NValue + m_NSoil))) * (PValue + Ps_B()))) * (1.0 - Math.Exp(-Decay * (NValue + m_NSoil)))
                Else
                    m_NPKIntxnYield = PY() * (1.0 - Math.Exp(-dWwwc_1 / ((1.0 - Math.Exp(-dBrun1 * (m_NSoil + NValue))) * (1.0 - Math.Exp(-ck * (KValue + irat)))) * (PValue + ss))) * (1.0 - Math.Exp(-dBrun1 / (1.0 - Math.Exp(-ck * (KValue + irat))) * (m_NSoil + NValue))) * (1.0 - Math.Exp(-ck * (KValue + irat)))
                End If
            Case CropTypes.Canola, CropTypes.Hay
                ' The canola and hay branch refreshes m_NSoil itself, so it does not depend on a
                ' caller setting it first.
                m_NSoil = NAVAIL()
                If irat > K_COMPARE Then
                    KValue = 0
                    m_NPKIntxnYield = PY() * (1.0 - Math.Exp(-cc / (1.0 - Math.Exp(-Decay * (NValue + m_NSoil))) * (PValue + Ps_B()))) * (1.0 - Math.Exp(-Decay * (NValue + m_NSoil)))
                Else
                    m_NPKIntxnYield = PY() * (1.0 - Math.Exp(-dWwwc_1 / ((1.0 - Math.Exp(-Decay * (NAVAIL() + NValue))) * (1.0 - Math.Exp(-ck * (irat + KValue)))) * (ss + PValue))) * (1.0 - Math.Exp(-Decay / (1.0 - Math.Exp(-ck * (irat + KValue))) * (NAVAIL() + NValue))) * (1.0 - Math.Exp(-ck * (KValue + irat)))

                End If
        End Select
        Return m_NPKIntxnYield

    End Function
#End Region
End Class
