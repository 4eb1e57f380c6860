' Builds the per-recommendation soil input record: nullable public fields hold the user's values,
' and each get... property pairs a field with its Default constant through
' getNullableDecimal/getNullableBoolean/getNullableInteger. Lookup methods load each reference
' table once per instance through m_dataUtil, set a primary key on it, and find rows by ID,
' handing back zeros when the ID or row is absent. InitSoilAdjustments seeds the soil adjustment
' fields from the current adviser's latest matching saved recommendation, and ClearSoilAdjustments
' blanks the same fields. displayLabResults fills a grid with one row per analyte: the prelogged
' test in column 1, then one column per associated test, with column-1 values taken from the live
' evaluation when it has them.
Imports C1.Win.C1FlexGrid
Imports SoilMate.Linq
Imports SoilMate.Data.DataUtil
Namespace Recommendation
''' <summary>
''' Most public fields are Nullable so that an unset value can be told apart from zero and left to
''' the matching get... property to resolve.
''' </summary>
Public Class localRecommendationSoilMate

#Region " Instance Fields "

    Public RecommendationSoilMateID As Int32
    Public LabTestPreloggedID As Int32
    Public LocationID As Int32?
    Public LocationSoilID As Int32?
    Public SampleDate As DateTime?
    Public PlantingDate As DateTime?
    Public HarvestDate As DateTime?
    Public SampleDepthFrom As Decimal?
    Public SampleDepthTo As Decimal?
    Public BulkDensity As Decimal?
    Public TargetYield As Decimal?
    Public TargetProtein As Decimal?
    Public PUm1PastPaddockCropID As Integer?
    Public PUm2PastPaddockCropID As Integer?
    Public PUm3PastPaddockCropID As Integer?
    Public PUm1ManureTypeID As Integer?
    Public PUm1ManureApplicationID As Integer?
    Public PUm1ManureRate As Decimal?
    Public PUm2ManureTypeID As Integer?
    Public PUm2ManureApplicationID As Integer?
    Public PUm2ManureRate As Decimal?
    Public PUm3ManureTypeID As Integer?
    Public PUm3ManureApplicationID As Integer?
    Public PUm3ManureRate As Decimal?
    Public PUm4ManureTypeID As Integer?
    Public PUm4ManureApplicationID As Integer?
    Public PUm4ManureRate As Decimal?
    Public NonTestedOrganicC As Decimal?
    Public OverrideNTransferEfficiency As Decimal?
    Public CottonCropTypeID As Integer?
    Public CottonCompactionFactorID As Integer?
    Public CottonNAppliedPreplant As Integer?
    Public Comments As String

#Region " Soil Adjust "

    Public SoilTextureID As Integer?
    Public OverwriteSoilTexture As Boolean

    Public TargetpH As Decimal?
    ''' <summary>
    ''' Base target pH on the CaCl2 scale; getTargetpH adds the CaCl2/H2O difference to it when the
    ''' water scale is in use.
    ''' </summary>
    Public Const DefaultTargetpH As Decimal = 5.2
    ''' <summary>
    ''' Amount added to a CaCl2 pH to express it on the water scale; InitSoilAdjustments sets it
    ''' from the current test's own two pH readings rather than copying it.
    ''' </summary>
    Public pH_CaCl2_H2O_Diff As Decimal?
    Public Const DefaultpH_CaCl2_H2O_Diff As Decimal = 0.5
    Public UsepHCaCl2 As Boolean?
    Public Const DefaultUsepHCaCl2 As Boolean = True
    ''' <summary>
    ''' InitSoilAdjustments and ClearSoilAdjustments both reset this to Nothing, so
    ''' getForceCalcLimeMate yields False unless it is set after them.
    ''' </summary>
    Public ForceCalcLimeMate As Boolean?
    Public Const DefaultForceCalcLimeMate As Boolean = False
    Public LimeEffectiveNeutralisingValue As Decimal?
    Public Const DefaultLimeEffectiveNeutralisingValue As Decimal = 85.0
    ''' <summary>
    ''' Stored as the enum but read back through getNullableInteger and then checked against the
    ''' defined members in getSodiCalcProduct.
    ''' </summary>
    Public SodiCalcProduct As SodiCalcProducts?
    Public Const DefaultSodiCalcProduct As SodiCalcProducts = SodiCalcProducts.Gypsum
    Public BaseESP As Decimal?
    Public Const DefaultBaseESP As Decimal = 6.0
    Public BaseEMP As Decimal?
    Public Const DefaultBaseEMP As Decimal = 30.0
    Public GypsumPurity As Decimal?
    Public Const DefaultGypsumPurity As Decimal = 80.0
    Public GypsumProductCost As Decimal?
    Public Const DefaultGypsumProductCost As Decimal = 50.0
    Public GypsumDeliveryCost As Decimal?
    Public Const DefaultGypsumDeliveryCost As Decimal = 30.0
    Public GypsumSpreadCost As Decimal?
    Public Const DefaultGypsumSpreadCost As Decimal = 10.0
    Public GypsumBlendCost As Decimal?
    Public Const DefaultGypsumBlendCost As Decimal = 0.0
    Public SoilAdjustmentComments As String

#Region " Option 1 "

    ''' <summary>
    ''' Option 1 and Option 2 are parallel sets of five percent/NV ranges plus costs; each field is
    ''' copied by InitSoilAdjustments and blanked by ClearSoilAdjustments, so a field added here
    ''' needs adding to both.
    ''' </summary>
    Public Lime_ProductName As String
    Public Lime_Range1Pcnt As Decimal?
    Public Lime_Range2Pcnt As Decimal?
    Public Lime_Range3Pcnt As Decimal?
    Public Lime_Range4Pcnt As Decimal?
    Public Lime_Range5Pcnt As Decimal?
    Public Lime_Range1NV As Decimal?
    Public Lime_Range2NV As Decimal?
    Public Lime_Range3NV As Decimal?
    Public Lime_Range4NV As Decimal?
    Public Lime_Range5NV As Decimal?

    Public LimeProductCost As Decimal?
    Public Const DefaultLimeProductCost As Decimal = 50.0
    Public LimeDeliveryCost As Decimal?
    Public Const DefaultLimeDeliveryCost As Decimal = 30.0
    Public LimeSpreadCost As Decimal?
    Public Const DefaultLimeSpreadCost As Decimal = 10.0

#End Region

#Region " Option 2 "

    Public Lime_ProductName2 As String
    Public Lime_Range1Pcnt2 As Decimal?
    Public Lime_Range2Pcnt2 As Decimal?
    Public Lime_Range3Pcnt2 As Decimal?
    Public Lime_Range4Pcnt2 As Decimal?
    Public Lime_Range5Pcnt2 As Decimal?
    Public Lime_Range1NV2 As Decimal?
    Public Lime_Range2NV2 As Decimal?
    Public Lime_Range3NV2 As Decimal?
    Public Lime_Range4NV2 As Decimal?
    Public Lime_Range5NV2 As Decimal?

    Public LimeProductCost2 As Decimal?
    Public Const DefaultLimeProductCost2 As Decimal = 50.0
    Public LimeDeliveryCost2 As Decimal?
    Public Const DefaultLimeDeliveryCost2 As Decimal = 30.0
    Public LimeSpreadCost2 As Decimal?
    Public Const DefaultLimeSpreadCost2 As Decimal = 10.0

#End Region

#End Region

    'Sugar
    Public Sugar_DistrictID As Integer?
    Public Sugar_DefaultYieldPotential As Decimal?
    Public Sugar_AverageBlockYield As Decimal?
    Public Sugar_AdjustedYieldPotential As Decimal?
    Public Sugar_CropClassID As Integer?
    Public Sugar_PlantTypeID As Integer?
    Public Sugar_LegumeCropID As Integer?
    ''' <summary>
    ''' Initialised to False rather than Nothing, so a new instance starts with a value here instead
    ''' of an unset one.
    ''' </summary>
    Public Sugar_Harvested As Boolean? = False
    Public Sugar_DryMass_RateID As Integer?
    Public Sugar_Irrigation As Boolean? = False
    Public Sugar_IrrigationVolume As Decimal?
    Public Sugar_NConcentration As Decimal?
    Public Sugar_SConcentration As Decimal?
    Public Sugar_KConcentration As Decimal?
    Public Sugar_NEstimate As Decimal?
    Public Sugar_SEstimate As Decimal?
    Public Sugar_KEstimate As Decimal?
    Public Sugar_MillByProductID As Integer?
    Public Sugar_MillByProductRate As Decimal?

    Public NonTestedNitricK As Decimal?
    Public UpdateRecommendation As Boolean = False
    Public MakeRatoonProductsSame As Boolean = False

    Public TargetYieldLow As Decimal?
    Public TargetProteinLow As Decimal?
    Public TargetYieldHigh As Decimal?
    Public TargetProteinHigh As Decimal?
    Public OverrideNTransferEfficiencyLow As Decimal?
    Public OverrideNTransferEfficiencyHigh As Decimal?

    Public HarvestIndexAvg As Decimal?
    Public InCropN As Boolean?
    Public ZaddocksDays As Integer?
    Public DepthWeighting As Decimal?

    Public Cotton_PreviousCrop_FactorID As Integer?
    Public Cotton_ProductionTypeID As Integer?
    Public Cotton_SoilStructure_FactorID As Integer?
    Public Cotton_SoilType_FactorID As Integer?
    Public Cotton_GreenManure_FactorID As Integer?
    Public Cotton_BuildUp_Period_P As Decimal?
    Public Cotton_BuildUp_Period_K As Decimal?

    Public ClimateID As Integer?

    'SoilMate 4
    Public SodiumBaseSatPct As Decimal?
    Public ExchHPct As Decimal?
    'SoilMate 4.5
    Public GenericParamD01 As Decimal?
    Public GenericParamD02 As Decimal?
    Public GenericParamD03 As Decimal?
    Public GenericParamD04 As Decimal?
    Public GenericParamD05 As Decimal?
    Public GenericParamI01 As Integer?
    Public GenericParamI02 As Integer?
    Public GenericParamI03 As Integer?
    Public RunNModel As Boolean?

    'SoilMate 5
    Public AboveGroundDM As Decimal?
    Public AboveGroundDMLow As Decimal?
    Public AboveGroundDMHigh As Decimal?
    Public targetOilLow As Decimal?
    Public targetOil As Decimal?
    Public targetOilHigh As Decimal?

    Public NonTestedECEC As Decimal?
    Public ClayType As Integer?

    ''' <summary>
    ''' Parent recommendation; its first evaluation supplies the column-1 values in
    ''' displayLabResults.
    ''' </summary>
    Private m_localRecommendation As localRecommendation
    Private m_localRecommendationSoilMateAssociatedCollection As localRecommendationSoilMateAssociatedCollection
    ''' <summary>
    ''' The four DataTables below start as Nothing and are each filled on first use by the matching
    ''' lookup method, then reused for the life of this instance, so later database changes are not
    ''' seen.
    ''' </summary>
    Private m_dtLocationPastPaddockCrop As DataTable
    Private m_dtManureType As DataTable
    Private m_dtManureApplication As DataTable
    Private m_dtLocationSoil As DataTable
    ''' <summary>
    ''' Loaded lazily by getLabTestPrelogged; the LabTestID, Barcode and sample-depth properties all
    ''' read through it.
    ''' </summary>
    Private m_labTestPrelogged As Data.LabTestPrelogged
    Private m_dataUtil As New Data.DataUtil
    Private m_SampleDepthFromPrelogged As Decimal?
    Private m_SampleDepthToPrelogged As Decimal?

#End Region

    ''' <summary>
    ''' With TargetpH unset, the value handed to getNullableDecimal depends on the scale: CaCl2 in
    ''' use gives 5.2; water in use with a difference of 0.5 gives 5.2 + 0.5 = 5.7. So the result is
    ''' on whichever scale getUsepHCaCl2 selects.
    ''' </summary>
    Public ReadOnly Property getTargetpH As Decimal
        Get
            Dim value As Decimal
            If getUsepHCaCl2 Then
                value = DefaultTargetpH
            Else
                value = DefaultTargetpH + getpH_CaCl2_H2O_Diff
            End If
            Return getNullableDecimal(TargetpH, value)
        End Get
    End Property
    ''' <summary>
    ''' Converts getTargetpH to the CaCl2 scale: if CaCl2 is in use it is already there; otherwise
    ''' the difference is subtracted, e.g. 5.7 - 0.5 = 5.2.
    ''' </summary>
    Public ReadOnly Property getTargetpH_CaCl2 As Decimal
        Get
            If getUsepHCaCl2 Then
                Return getTargetpH
            Else
                Return getTargetpH - getpH_CaCl2_H2O_Diff
            End If
        End Get
    End Property
    Public ReadOnly Property getpH_CaCl2_H2O_Diff As Decimal
        Get
            Return getNullableDecimal(pH_CaCl2_H2O_Diff, DefaultpH_CaCl2_H2O_Diff)
        End Get
    End Property
    Public ReadOnly Property getUsepHCaCl2 As Boolean
        Get
            Return getNullableBoolean(UsepHCaCl2, True)
        End Get
    End Property
    Public ReadOnly Property getUsepHCaCl2Text As String
        Get
            If getUsepHCaCl2 Then Return "CaCl2"
            Return "H2O"
        End Get
    End Property
    Public ReadOnly Property getLimeEffectiveNeutralisingValue As Decimal
        Get
            Return getNullableDecimal(LimeEffectiveNeutralisingValue, DefaultLimeEffectiveNeutralisingValue)
        End Get
    End Property
    Public ReadOnly Property getBaseESP As Decimal
        Get
            Return getNullableDecimal(BaseESP, DefaultBaseESP)
        End Get
    End Property
    Public ReadOnly Property getBaseEMP As Decimal
        Get
            Return getNullableDecimal(BaseEMP, DefaultBaseEMP)
        End Get
    End Property
    Public ReadOnly Property getGypsumPurity As Decimal
        Get
            Return getNullableDecimal(GypsumPurity, DefaultGypsumPurity)
        End Get
    End Property
    Public ReadOnly Property getGypsumProductCost As Decimal
        Get
            Return getNullableDecimal(GypsumProductCost, DefaultGypsumProductCost)
        End Get
    End Property
    Public ReadOnly Property getGypsumDeliveryCost As Decimal
        Get
            Return getNullableDecimal(GypsumDeliveryCost, DefaultGypsumDeliveryCost)
        End Get
    End Property
    Public ReadOnly Property getGypsumSpreadCost As Decimal
        Get
            Return getNullableDecimal(GypsumSpreadCost, DefaultGypsumSpreadCost)
        End Get
    End Property
    Public ReadOnly Property getGypsumBlendCost As Decimal
        Get
            Return getNullableDecimal(GypsumBlendCost, DefaultGypsumBlendCost)
        End Get
    End Property
    ''' <summary>
    ''' Sum of the four gypsum cost parts; with no overrides 50 + 30 + 10 + 0 = 90.
    ''' </summary>
    Public ReadOnly Property getGypsumTotalCost As Decimal
        Get
            Return getGypsumProductCost + getGypsumDeliveryCost + getGypsumSpreadCost + getGypsumBlendCost
        End Get
    End Property
    Public ReadOnly Property getLimeProductCost As Decimal
        Get
            Return getNullableDecimal(LimeProductCost, DefaultLimeProductCost)
        End Get
    End Property
    Public ReadOnly Property getLimeDeliveryCost As Decimal
        Get
            Return getNullableDecimal(LimeDeliveryCost, DefaultLimeDeliveryCost)
        End Get
    End Property
    Public ReadOnly Property getLimeSpreadCost As Decimal
        Get
            Return getNullableDecimal(LimeSpreadCost, DefaultLimeSpreadCost)
        End Get
    End Property
    ''' <summary>
    ''' Sum of the three option-1 lime cost parts; with no overrides 50 + 30 + 10 = 90. Option 2 has
    ''' its own total below.
    ''' </summary>
    Public ReadOnly Property getLimeTotalCost As Decimal
        Get
            Return getLimeProductCost + getLimeDeliveryCost + getLimeSpreadCost
        End Get
    End Property

    Public ReadOnly Property getLimeProductCost2 As Decimal
        Get
            Return getNullableDecimal(LimeProductCost2, DefaultLimeProductCost2)
        End Get
    End Property
    Public ReadOnly Property getLimeDeliveryCost2 As Decimal
        Get
            Return getNullableDecimal(LimeDeliveryCost2, DefaultLimeDeliveryCost2)
        End Get
    End Property
    Public ReadOnly Property getLimeSpreadCost2 As Decimal
        Get
            Return getNullableDecimal(LimeSpreadCost2, DefaultLimeSpreadCost2)
        End Get
    End Property
    Public ReadOnly Property getLimeTotalCost2 As Decimal
        Get
            Return getLimeProductCost2 + getLimeDeliveryCost2 + getLimeSpreadCost2
        End Get
    End Property
    Public ReadOnly Property getForceCalcLimeMate As Boolean
        Get
            Return getNullableBoolean(ForceCalcLimeMate, False)
        End Get
    End Property
    ''' <summary>
    ''' Any integer outside the enum's 1 to 3 range, such as 0 or 4, is replaced by Gypsum, so
    ''' callers only ever get a defined member.
    ''' </summary>
    Public ReadOnly Property getSodiCalcProduct As SodiCalcProducts
        Get
            Dim value As SodiCalcProducts = getNullableInteger(SodiCalcProduct, DefaultSodiCalcProduct)
            If Not [Enum].IsDefined(GetType(SodiCalcProducts), value) Then value = DefaultSodiCalcProduct
            Return value
        End Get
    End Property

    ''' <summary>
    ''' The associated collection is built from the same parent recommendation, so both share one
    ''' source for the tests listed in displayLabResults.
    ''' </summary>
    Public Sub New(ByVal localRecommendation As localRecommendation)
        m_localRecommendation = localRecommendation
        m_localRecommendationSoilMateAssociatedCollection = New localRecommendationSoilMateAssociatedCollection(m_localRecommendation)
    End Sub

    Public ReadOnly Property localRecommendationSoilMateAssociatedCollection() As localRecommendationSoilMateAssociatedCollection
        Get
            Return m_localRecommendationSoilMateAssociatedCollection
        End Get
    End Property

    ''' <summary>
    ''' Returns 0 when LocationID or the crop is unset, when no row matches the composite key
    ''' (LocationID, PastPaddockCropID), or when CreditYear is outside 1 to 3. The column is chosen
    ''' by year: CreditYear 2 reads "M2RotationCreditN".
    ''' </summary>
    Public Function getRotationCredit(ByVal PastPaddockCropID As Integer?,
                                                      ByVal CreditYear As Integer) As Double
        If Not LocationID.HasValue Then Return 0.0
        If Not PastPaddockCropID.HasValue Then Return 0.0

        If m_dtLocationPastPaddockCrop Is Nothing Then
            m_dtLocationPastPaddockCrop = m_dataUtil.getData("LocationPastPaddockCrop", "", 0)
            ' The two-column primary key is what lets Rows.Find look up by location and crop
            ' together; Find needs a primary key set.
            m_dtLocationPastPaddockCrop.PrimaryKey = New DataColumn() {m_dtLocationPastPaddockCrop.Columns("LocationID"), _
                                           m_dtLocationPastPaddockCrop.Columns("PastPaddockCropID")}
        End If

        Dim dr As DataRow
        dr = m_dtLocationPastPaddockCrop.Rows.Find(New Object() {LocationID.Value, PastPaddockCropID.Value})
        If dr Is Nothing Then Return 0.0
        Select Case CreditYear
            Case 1, 2, 3
                Return CDbl(dr("M" & CStr(CreditYear) & "RotationCreditN"))
        End Select
        Return 0.0
    End Function

    ''' <summary>
    ''' Both outputs are zeroed first, so a blank ID or unknown type leaves 0 and 0. A found row
    ''' always sets DMAnalysisPercentN, but Decay is read only for DecayYear 1 to 4 (e.g. 3 reads
    ''' "M3Decay") and stays 0 for any other year.
    ''' </summary>
    Public Sub getManureType(ByVal ManureTypeID As Object,
                         ByVal DecayYear As Integer,
                         ByRef DMAnalysisPercentN As Double,
                         ByRef Decay As Double)
        DMAnalysisPercentN = 0
        Decay = 0
        If isBlank(ManureTypeID) Then Return
        If m_dtManureType Is Nothing Then
            m_dtManureType = m_dataUtil.getData("Ref_ManureType", "", 0)
            m_dtManureType.PrimaryKey = New DataColumn() {m_dtManureType.Columns("ManureTypeID")}
        End If

        Dim dr As DataRow
        dr = m_dtManureType.Rows.Find(New Object() {ManureTypeID})
        If dr Is Nothing Then Exit Sub
        DMAnalysisPercentN = CDbl(dr("DMAnalysisPercentN"))
        Select Case DecayYear
            Case 1, 2, 3, 4
                Decay = CDbl(dr("M" & CStr(DecayYear) & "Decay"))
        End Select
    End Sub

    ''' <summary>
    ''' ApplicationIndexN is zeroed first and stays 0 for a blank ID or an ID with no row in
    ''' Ref_ManureApplication.
    ''' </summary>
    Public Sub getManureApplication(ByVal ManureApplicationID As Object,
                                    ByRef ApplicationIndexN As Double)
        ApplicationIndexN = 0
        If isBlank(ManureApplicationID) Then Return
        If m_dtManureApplication Is Nothing Then
            m_dtManureApplication = m_dataUtil.getData("Ref_ManureApplication", "", 0)
            m_dtManureApplication.PrimaryKey = New DataColumn() {m_dtManureApplication.Columns("ManureApplicationID")}
        End If

        Dim dr As DataRow
        dr = m_dtManureApplication.Rows.Find(New Object() {ManureApplicationID})
        If dr Is Nothing Then Return
        ApplicationIndexN = CDbl(dr("ApplicationIndexN"))
    End Sub

    ''' <summary>
    ''' Uses this record's LocationSoilID. When it is unset, the method returns without touching the
    ''' ByRef arguments, so they keep whatever the caller passed in, unlike the overload below,
    ''' which zeroes them.
    ''' </summary>
    Public Sub getLocationSoil(ByRef SoilCNRatio As Decimal,
                               ByRef AnnualNMineralisation As Decimal,
                               ByRef StartingOrganicC As Decimal,
                               ByRef StartingOrganicN As Decimal)
        If Not LocationSoilID.HasValue Then Exit Sub
        getLocationSoil(LocationSoilID.Value, SoilCNRatio, AnnualNMineralisation, StartingOrganicC, StartingOrganicN)
    End Sub

    ''' <summary>
    ''' All four outputs are zeroed before the lookup, so an unknown LocationSoilID yields four
    ''' zeros rather than the caller's prior values.
    ''' </summary>
    Public Sub getLocationSoil(ByVal LocationSoilID As Integer,
                               ByRef SoilCNRatio As Decimal,
                               ByRef AnnualNMineralisation As Decimal,
                               ByRef StartingOrganicC As Decimal,
                               ByRef StartingOrganicN As Decimal)
        SoilCNRatio = 0
        AnnualNMineralisation = 0
        StartingOrganicC = 0
        StartingOrganicN = 0
        If m_dtLocationSoil Is Nothing Then
            m_dtLocationSoil = m_dataUtil.getData("LocationSoil", "", 0)
            m_dtLocationSoil.PrimaryKey = New DataColumn() {m_dtLocationSoil.Columns("LocationSoilID")}
        End If

        Dim dr As DataRow
        dr = m_dtLocationSoil.Rows.Find(New Object() {LocationSoilID})
        If dr Is Nothing Then Exit Sub
        SoilCNRatio = CDec(dr("SoilCNRatio"))
        AnnualNMineralisation = CDec(dr("AnnualNMineralisation"))
        StartingOrganicC = CDec(dr("StartingOrganicC"))
        StartingOrganicN = CDec(dr("StartingOrganicN"))
    End Sub

    ''' <summary>
    ''' Each read triggers the lazy load of the prelogged record; Value is taken without a HasValue
    ''' check.
    ''' </summary>
    Public ReadOnly Property LabTestID As Int64
        Get
            getLabTestPrelogged()
            Return m_labTestPrelogged.LabTestID.Value
        End Get
    End Property
    Public ReadOnly Property SampleDepthFrom_Prelogged As Decimal?
        Get
            getLabTestPrelogged()
            Return m_labTestPrelogged.SampleDepthFrom
        End Get
    End Property
    Public ReadOnly Property SampleDepthTo_Prelogged As Decimal?
        Get
            getLabTestPrelogged()
            Return m_labTestPrelogged.SampleDepthTo
        End Get
    End Property
    Public ReadOnly Property Barcode As String
        Get
            getLabTestPrelogged()
            Return m_labTestPrelogged.Barcode
        End Get
    End Property
    ''' <summary>
    ''' Loads only on the first call; the LabTestPreloggedID in effect at that moment decides the
    ''' record, and a later change to that field does not reload it.
    ''' </summary>
    Private Sub getLabTestPrelogged()
        If m_labTestPrelogged Is Nothing Then
            m_labTestPrelogged = New Data.LabTestPrelogged(Data.LabTestPrelogged.ListModes.Prelogged)
            m_labTestPrelogged.loadDetail(Data.EditModes.Edit, LabTestPreloggedID)
        End If
    End Sub

    ''' <summary>
    ''' Picks the source row from recommendations by the current adviser with status ID 2 whose
    ''' TargetpH and LimeEffectiveNeutralisingValue are both set, taking the highest
    ''' RecommendationID and, within it, the lowest Sequence. With no such row every soil adjustment
    ''' field is cleared.
    ''' </summary>
    Public Sub InitSoilAdjustments()
        Dim db As New SoilMate_LinqDataContext(g_connectionString)
        Dim lastRecommendationSoilMate As RecommendationSoilMate = _
            (From RecommendationSoilMate In db.RecommendationSoilMates _
                Where Not RecommendationSoilMate.TargetpH Is Nothing _
                    AndAlso Not RecommendationSoilMate.LimeEffectiveNeutralisingValue Is Nothing _
                    AndAlso RecommendationSoilMate.Recommendation.AdviserID = g_currentUserAdviserID _
                    AndAlso RecommendationSoilMate.Recommendation.RecommendationStatusID = 2 _
                    Order By RecommendationSoilMate.RecommendationID Descending, RecommendationSoilMate.Sequence).FirstOrDefault()
        If lastRecommendationSoilMate Is Nothing Then
            ClearSoilAdjustments()
        Else
            TargetpH = lastRecommendationSoilMate.TargetpH
            ' Reads the first result for analyte IDs 3 and 4 of this record's own lab test; each
            ' use of the LabTestID property loads the prelogged record if it is not loaded yet.
            Dim pHCaCl2 As Double? = (From x In db.LabTestAnalytes Where x.LabTestID = LabTestID AndAlso x.AnalyteID = 3 Select x.ResultValue).FirstOrDefault()
            Dim pHH2O As Double? = (From x In db.LabTestAnalytes Where x.LabTestID = LabTestID AndAlso x.AnalyteID = 4 Select x.ResultValue).FirstOrDefault()
            ' A missing reading counts as 0, so the difference is then just the other reading:
            ' water 6.1 and CaCl2 5.4 give 0.7, but water 6.1 with no CaCl2 gives 6.1.
            If Not pHCaCl2.HasValue Then pHCaCl2 = 0
            If Not pHH2O.HasValue Then pHH2O = 0
            pH_CaCl2_H2O_Diff = pHH2O - pHCaCl2
            UsepHCaCl2 = lastRecommendationSoilMate.UsepHCaCl2
            ' Not copied from the previous recommendation; left unset so the get... property
            ' decides.
            ForceCalcLimeMate = Nothing
            LimeEffectiveNeutralisingValue = lastRecommendationSoilMate.LimeEffectiveNeutralisingValue
            SodiCalcProduct = Nothing
            BaseESP = lastRecommendationSoilMate.BaseESP
            BaseEMP = lastRecommendationSoilMate.BaseEMP
            GypsumPurity = lastRecommendationSoilMate.GypsumPurity
            GypsumProductCost = lastRecommendationSoilMate.GypsumProductCost
            GypsumDeliveryCost = lastRecommendationSoilMate.GypsumDeliveryCost
            GypsumSpreadCost = lastRecommendationSoilMate.GypsumSpreadCost
            GypsumBlendCost = lastRecommendationSoilMate.GypsumBlendCost
            SoilAdjustmentComments = lastRecommendationSoilMate.SoilAdjustmentComments
            Lime_ProductName = lastRecommendationSoilMate.Lime_ProductName
            Lime_Range1Pcnt = lastRecommendationSoilMate.Lime_Range1Pcnt
            Lime_Range2Pcnt = lastRecommendationSoilMate.Lime_Range2Pcnt
            Lime_Range3Pcnt = lastRecommendationSoilMate.Lime_Range3Pcnt
            Lime_Range4Pcnt = lastRecommendationSoilMate.Lime_Range4Pcnt
            Lime_Range5Pcnt = lastRecommendationSoilMate.Lime_Range5Pcnt
            Lime_Range1NV = lastRecommendationSoilMate.Lime_Range1NV
            Lime_Range2NV = lastRecommendationSoilMate.Lime_Range2NV
            Lime_Range3NV = lastRecommendationSoilMate.Lime_Range3NV
            Lime_Range4NV = lastRecommendationSoilMate.Lime_Range4NV
            Lime_Range5NV = lastRecommendationSoilMate.Lime_Range5NV
            LimeProductCost = lastRecommendationSoilMate.LimeProductCost
            LimeDeliveryCost = lastRecommendationSoilMate.LimeDeliveryCost
            LimeSpreadCost = lastRecommendationSoilMate.LimeSpreadCost
            Lime_ProductName2 = lastRecommendationSoilMate.Lime_ProductName2
            Lime_Range1Pcnt2 = lastRecommendationSoilMate.Lime_Range1Pcnt2
            Lime_Range2Pcnt2 = lastRecommendationSoilMate.Lime_Range2Pcnt2
            Lime_Range3Pcnt2 = lastRecommendationSoilMate.Lime_Range3Pcnt2
            Lime_Range4Pcnt2 = lastRecommendationSoilMate.Lime_Range4Pcnt2
            Lime_Range5Pcnt2 = lastRecommendationSoilMate.Lime_Range5Pcnt2
            Lime_Range1NV2 = lastRecommendationSoilMate.Lime_Range1NV2
            Lime_Range2NV2 = lastRecommendationSoilMate.Lime_Range2NV2
            Lime_Range3NV2 = lastRecommendationSoilMate.Lime_Range3NV2
            Lime_Range4NV2 = lastRecommendationSoilMate.Lime_Range4NV2
            Lime_Range5NV2 = lastRecommendationSoilMate.Lime_Range5NV2
            LimeProductCost2 = lastRecommendationSoilMate.LimeProductCost2
            LimeDeliveryCost2 = lastRecommendationSoilMate.LimeDeliveryCost2
            LimeSpreadCost2 = lastRecommendationSoilMate.LimeSpreadCost2
        End If

    End Sub
    ''' <summary>
    ''' Setting every soil adjustment field to Nothing makes each get... property fall back to its
    ''' Default constant or computed value.
    ''' </summary>
    Public Sub ClearSoilAdjustments()
        TargetpH = Nothing
        pH_CaCl2_H2O_Diff = Nothing
        UsepHCaCl2 = Nothing
        ForceCalcLimeMate = Nothing
        LimeEffectiveNeutralisingValue = Nothing
        SodiCalcProduct = Nothing
        BaseESP = Nothing
        BaseEMP = Nothing
        GypsumPurity = Nothing
        GypsumProductCost = Nothing
        GypsumDeliveryCost = Nothing
        GypsumSpreadCost = Nothing
        GypsumBlendCost = Nothing
        SoilAdjustmentComments = Nothing
        Lime_ProductName = Nothing
        Lime_Range1Pcnt = Nothing
        Lime_Range2Pcnt = Nothing
        Lime_Range3Pcnt = Nothing
        Lime_Range4Pcnt = Nothing
        Lime_Range5Pcnt = Nothing
        Lime_Range1NV = Nothing
        Lime_Range2NV = Nothing
        Lime_Range3NV = Nothing
        Lime_Range4NV = Nothing
        Lime_Range5NV = Nothing
        LimeProductCost = Nothing
        LimeDeliveryCost = Nothing
        LimeSpreadCost = Nothing
        Lime_ProductName2 = Nothing
        Lime_Range1Pcnt2 = Nothing
        Lime_Range2Pcnt2 = Nothing
        Lime_Range3Pcnt2 = Nothing
        Lime_Range4Pcnt2 = Nothing
        Lime_Range5Pcnt2 = Nothing
        Lime_Range1NV2 = Nothing
        Lime_Range2NV2 = Nothing
        Lime_Range3NV2 = Nothing
        Lime_Range4NV2 = Nothing
        Lime_Range5NV2 = Nothing
        LimeProductCost2 = Nothing
        LimeDeliveryCost2 = Nothing
        LimeSpreadCost2 = Nothing
    End Sub

    ''' <summary>
    ''' The numeric values matter: getSodiCalcProduct checks stored integers against this set.
    ''' </summary>
    Public Enum SodiCalcProducts
        Gypsum = 1
        Lime = 2
        LimeGypsum = 3
    End Enum

    ''' <summary>
    ''' Column 0 holds analyte names, column 1 the prelogged test, and columns 2 onward the
    ''' associated tests, hence Count + 2.
    ''' </summary>
    Public Sub displayLabResults(ByVal grid_LabResults As C1FlexGrid)

        Dim labTestColumns As New Dictionary(Of Int32, Int32)

        ' Setting both counts to 0 first discards all earlier rows, columns and formatting before
        ' the grid is rebuilt.
        grid_LabResults.Rows.Count = 0
        grid_LabResults.Cols.Count = 0
        grid_LabResults.Cols.Count = Me.localRecommendationSoilMateAssociatedCollection.Count + 2
        grid_LabResults.Rows.Count = 1
        grid_LabResults.Rows.Fixed = 1

        ' Integer division spreads the client width over at most 7 columns: width 700 with 4
        ' columns gives 175 each, while 10 columns still divide by 7, giving 100. The result is
        ' never below 5.
        Dim colWidth As Integer = Math.Max(5, grid_LabResults.ClientSize.Width \ Math.Min(7, grid_LabResults.Cols.Count))
        grid_LabResults(0, 0) = "Analyte"
        ' The name column is 20 narrower than the others but at least 20 wide.
        grid_LabResults.Cols(0).WidthDisplay = Math.Max(20, colWidth - 20)

        Dim i As Integer = 1
        ' labTestColumns maps each LabTestID to its grid column. CInt needs the ID to fit in Int32.
        labTestColumns.Add(CInt(LabTestID), i)
        grid_LabResults(0, i) = Barcode
        For Each x As localRecommendationSoilMateAssociated In localRecommendationSoilMateAssociatedCollection
            i += 1
            Try
                ' If a LabTestID is already in labTestColumns, Add throws. That column keeps an empty header,
                ' and the test's results go to the column it was first mapped to. i still
                ' advances, so later columns stay in collection order.
                labTestColumns.Add(CInt(x.LabTestID), i)
                grid_LabResults(0, i) = x.Barcode
            Catch ex As Exception
                'dont care
            End Try
        Next

        For i = 1 To grid_LabResults.Cols.Count - 1
            With grid_LabResults.Cols(i)
                .WidthDisplay = colWidth
                .TextAlignFixed = TextAlignEnum.RightCenter
            End With
        Next

        Dim db As New SoilMate_LinqDataContext(g_connectionString)
        ' Ordering by the analyte's display order and then its ID groups every result for one
        ' analyte together, which the row-building loop below needs.
        Dim labTestAnalytes As List(Of LabTestAnalyte) = (From LabTestAnalyte In db.LabTestAnalytes _
                Where labTestColumns.Keys.Contains(LabTestAnalyte.LabTestID) _
                Order By LabTestAnalyte.Ref_Analyte.AnalyteOrder, LabTestAnalyte.AnalyteID).ToList()

        ' row tracks the last AnalyteID seen, not a grid row; starting at -1 makes the first
        ' result open a new row.
        Dim row As Int32 = -1
        Dim numFormat As String = ""
        Dim outstandingCalcSourceFound As Boolean = False
        Dim Analyte As localRecommendationEvaluationAnalyte
        Dim txt As String
        For Each dr As LabTestAnalyte In labTestAnalytes
            If row <> dr.AnalyteID Then
                row = dr.AnalyteID
                ' i is reused here as the grid row index of the current analyte; it is not updated
                ' for later results of the same analyte, so they land on that row.
                i = grid_LabResults.Rows.Count
                grid_LabResults.Rows.Count += 1
                grid_LabResults(i, 0) = dr.Ref_Analyte.Description
                Dim RoundTo As Integer = dr.Ref_Analyte.ReportDecimalPlaces
                numFormat = "#,##0"
                ' ReportDecimalPlaces sets the format: 2 gives "#,##0.00", 0 or less gives
                ' "#,##0".
                If RoundTo > 0 Then numFormat = numFormat & "." & StrDup(RoundTo, "0")
            End If
            ' The query only returns tests whose IDs are keys of labTestColumns, so this lookup always finds
            ' a column.
            Dim j As Int32 = labTestColumns.Item(dr.LabTestID)
            txt = ""
            Analyte = Nothing
            If j = 1 Then 'First column always current version
                ' Column 1 shows the live evaluation's value for this analyte, so edits not yet
                ' saved to the database appear there.
                Analyte = m_localRecommendation.localRecommendationEvaluationCollection(0).Extra.localRecommendationEvaluationAnalyteCollection.getAnalyte(dr.AnalyteID)
                If Not Analyte Is Nothing Then
                    ' The result is compared as text with 9999999; that value or DBNull shows "-",
                    ' anything else is formatted with numFormat.
                    If (Analyte.analyteResult & "") = 9999999.0R.ToString() Or Analyte.analyteResult Is DBNull.Value Then
                        txt = "-"
                    Else
                        txt = Format(Analyte.analyteResult, numFormat)
                    End If
                End If
            End If
            ' Used for every column other than 1, and for column 1 when the evaluation has no
            ' entry for the analyte.
            If Analyte Is Nothing Then
                If dr.ResultValue.HasValue Then
                    ' A stored value of 9999999 is shown as "-"; a row with no numeric value shows
                    ' its ResultText instead.
                    If dr.ResultValue.ToString() = 9999999.0R.ToString() Then
                        txt = "-"
                    Else
                        txt = dr.ResultValue.Value.ToString(numFormat)
                    End If
                Else
                    txt = dr.ResultText
                End If
            End If
            grid_LabResults(i, j) = txt
        Next
    End Sub


End Class
End Namespace
