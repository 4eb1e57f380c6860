Imports SoilMate.Data.PurchaseOrder

Imports SoilMate.Data
Imports SoilMate.Data.Librarys
Imports SoilMate.Entity.PurchaseOrder

Partial Public Class frmEvaluationParameter2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created in a field initializer, which runs before the constructor body, so
    ''' g_connectionString must already be set before this form is constructed. Each form instance
    ''' opens its own data context.
    ''' </summary>
    Private _smDB As New Linq.SoilMate_LinqDataContext(g_connectionString)

    Private dsEvaluationParameter As DataSet

    Private m_dataUtil As New DataUtil()

    'Arable Specific : BuildUpPeriod
    Public Property HarvestDate As Date? = Nothing
    Public Property PlantingDate As Date? = Nothing

    Public Property TargetYieldLow As Decimal? = Nothing
    Public Property TargetYield As Decimal? = Nothing
    Public Property TargetYieldHigh As Decimal? = Nothing

    Public Property TargetProteinLow As Decimal? = Nothing
    Public Property TargetProtein As Decimal? = Nothing
    Public Property TargetProteinHigh As Decimal? = Nothing
    Public Property InCropN As Boolean? = Nothing

    Public Property HarvestIndexAvg As Decimal? = Nothing

    Public Property UptakeEfficiency As Decimal? = Nothing
    Public Property ZaddockDays As Integer? = Nothing

    Public Property LocationID As Integer? = Nothing
    Public Property LocationSoilID As Integer? = Nothing

    ''' <summary>
    ''' Numbered slots: there are three past-crop entries and four manure entries. Each manure slot
    ''' has its own type, application method and rate, all sharing the same number.
    ''' </summary>
    Public Property PUM1PastPaddockCropID As Integer? = Nothing
    Public Property PUM2PastPaddockCropID As Integer? = Nothing
    Public Property PUM3PastPaddockCropID As Integer? = Nothing
    Public Property PUM1ManureTypeID As Integer? = Nothing
    Public Property PUM2ManureTypeID As Integer? = Nothing
    Public Property PUM3ManureTypeID As Integer? = Nothing
    Public Property PUM4ManureTypeID As Integer? = Nothing
    Public Property PUM1ManureApplicationID As Integer? = Nothing
    Public Property PUM2ManureApplicationID As Integer? = Nothing
    Public Property PUM3ManureApplicationID As Integer? = Nothing
    Public Property PUM4ManureApplicationID As Integer? = Nothing
    Public Property PUM1ManureRate As Decimal? = Nothing
    Public Property PUM2ManureRate As Decimal? = Nothing
    Public Property PUM3ManureRate As Decimal? = Nothing
    Public Property PUM4ManureRate As Decimal? = Nothing
    Public Property AppliedPreplant As Integer? = Nothing


    'Arable Specific : PreviousCrop
    Public Property ProductionTypeID As Integer? = Nothing
    Public Property PreviousCropFactorID As Integer? = Nothing
    Public Property PoilTypeFactorID As Integer? = Nothing
    Public Property PoilStructureFactorID As Integer? = Nothing
    Public Property GreenManureFactorID As Integer? = Nothing
    Public Property BuildUPPeriodP As Decimal? = Nothing
    Public Property BuildUPPeriodK As Decimal? = Nothing

    Public Property ClimateID As Integer? = Nothing

    Public Property DistrictID As Integer? = Nothing
    Public Property DistrictYieldPotential As Decimal? = Nothing


    'Cereals
    Public Property AvgBlockYield As Decimal? = Nothing
    Public Property AdjustedYieldPotential As Decimal? = Nothing
    Public Property NonTestedNitricK As Decimal? = Nothing

    Public Property CropClassID As Integer? = Nothing

    'Pasture
    Public Property PlantTypeID As Integer? = Nothing
    Public Property LegumeCropID As Integer? = Nothing

    Public Property CropHarvested As Boolean? = Nothing
    Public Property DryMasssRateID As Integer? = Nothing
    Public Property Irrigation As Boolean? = Nothing
    Public Property IrrigationVolume As Decimal? = Nothing

    Public Property NConcentration As Decimal? = Nothing
    Public Property NEstimate As Decimal? = Nothing

    Public Property SConcentration As Decimal? = Nothing
    Public Property SEstimate As Decimal? = Nothing

    Public Property KConcentration As Decimal? = Nothing
    Public Property KEstimate As Decimal? = Nothing


    ''' <summary>
    ''' The application rate is kept as a Double here, while the other quantities in this form use
    ''' Decimal. Convert it explicitly when combining it with those values.
    ''' </summary>
    Public Property MillByProductID As Integer? = Nothing
    Public Property MillByProductAppRate As Double? = Nothing
    Public Property MillByProductAppRateN As Double?
    Public Property MillByProductAppRatePK As Double?
    Public Property MillByProductApYear As Integer?

    Public Property POItem As PurchaseOrderItem
        Get
            Return mPOItem
        End Get
        Set(ByVal value As PurchaseOrderItem)
            mPOItem = value
        End Set
    End Property

    ''' <summary>
    ''' The property is nullable but the backing field is a plain Integer. The getter therefore
    ''' never returns Nothing, and it returns 0 until a value has been set.
    ''' </summary>
    Public Property TradingNameID As Integer?
        Get
            Return m_tradingNameID
        End Get
        Set(ByVal value As Integer?)
            ' Reading .Value on an empty Integer? throws InvalidOperationException. Callers must
            ' pass a real ID here and never Nothing.
            m_tradingNameID = value.Value
        End Set
    End Property

    ''' <summary>
    ''' InitializeComponent runs first so the designer controls exist before any of the fields below
    ''' are touched. The Location starts as a new empty instance rather than Nothing.
    ''' </summary>
    Public Sub New(ByVal EvaluationModelID As Integer, ByVal EvaluationID As Integer, ByVal pPOItem As PurchaseOrderItem)
        InitializeComponent()
        m_evalModelID = EvaluationModelID
        m_location = New Data.Location
        m_evaluationID = EvaluationID
        ' The item passed in becomes the backing value of POItem, so reading POItem straight after
        ' construction returns this same item.
        mPOItem = pPOItem
    End Sub

End Class
