' Holds a flat set of nullable values read from one LabTestPreloggeds row: planting and harvest
' dates, a low, target and high yield, an applied-preplant amount, several factor, climate and
' location IDs, P and K build-up periods, and four numbered manure slots. The ID constructor
' queries that row through the LINQ data context and copies each column into its field. The
' parameterless constructor leaves every field Nothing for callers to fill through the properties.
' Because every value is Nullable, Nothing means "not supplied" rather than zero, so consumers
' must check HasValue before any arithmetic.
Imports System.Linq
Imports SoilMate.Linq

Namespace Data
Public Class CotNData
    ''' <summary>
    ''' Every field starts as Nothing and keeps that value unless the ID constructor finds a row or
    ''' a setter is called.
    ''' </summary>
    Private _harvestDate As Nullable(Of Date) = Nothing
    Private _plantingDate As Nullable(Of Date) = Nothing
    ''' <summary>
    ''' The low, target and high yields are stored independently; nothing here checks their order,
    ''' so low &lt;= target &lt;= high is not guaranteed by this class.
    ''' </summary>
    Private _targetYieldLow As Nullable(Of Decimal) = Nothing
    Private _targetYield As Nullable(Of Decimal) = Nothing
    Private _targetYieldHigh As Nullable(Of Decimal) = Nothing
    Private _appliedPreplant As Nullable(Of Integer) = Nothing
    Private _productionTypeID As Nullable(Of Integer) = Nothing
    Private _previousCropFactorID As Nullable(Of Integer) = Nothing
    Private _soilTypeFactorID As Nullable(Of Integer) = Nothing
    Private _soilStructureFactorID As Nullable(Of Integer) = Nothing
    Private _greenManureFactorID As Nullable(Of Integer) = Nothing
    ''' <summary>
    ''' The P and K build-up periods are Decimal, not Integer, so fractional periods pass through
    ''' unchanged.
    ''' </summary>
    Private _buildUPPeriodP As Nullable(Of Decimal) = Nothing
    Private _buildUPPeriodK As Nullable(Of Decimal) = Nothing
    Private _climateID As Nullable(Of Integer) = Nothing
    Private _locationID As Nullable(Of Integer) = Nothing
    Private _locationSoilID As Nullable(Of Integer) = Nothing
    ''' <summary>
    ''' PUM1 to PUM4 form four parallel slots, and slot n's type, application and rate all come from
    ''' the PUm n columns of the same row. Keep the three groups indexed alike if a slot is added or
    ''' removed.
    ''' </summary>
    Private _pUM1ManureTypeID As Nullable(Of Integer) = Nothing
    Private _pUM2ManureTypeID As Nullable(Of Integer) = Nothing
    Private _pUM3ManureTypeID As Nullable(Of Integer) = Nothing
    Private _pUM4ManureTypeID As Nullable(Of Integer) = Nothing
    Private _pUM1ManureApplicationID As Nullable(Of Integer) = Nothing
    Private _pUM2ManureApplicationID As Nullable(Of Integer) = Nothing
    Private _pUM3ManureApplicationID As Nullable(Of Integer) = Nothing
    Private _pUM4ManureApplicationID As Nullable(Of Integer) = Nothing
    Private _pUM1ManureRate As Nullable(Of Decimal) = Nothing
    Private _pUM2ManureRate As Nullable(Of Decimal) = Nothing
    Private _pUM3ManureRate As Nullable(Of Decimal) = Nothing
    Private _pUM4ManureRate As Nullable(Of Decimal) = Nothing
    ''' <summary>
    ''' The field initialiser runs before either constructor body, so the ID constructor can query
    ''' this context straight away. Each instance gets its own context on g_connectionString,
    ''' including instances built with the parameterless constructor that never query it.
    ''' </summary>
    Private _smDB As New SoilMate_LinqDataContext(g_connectionString)

    ''' <summary>
    ''' Every property is a plain pass-through: a setter replaces only the in-memory value, with no
    ''' modified flag and no write-back in this class.
    ''' </summary>
    Public Property ClimateID() As Nullable(Of Integer)
        Get
            Return _climateID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _climateID = Value
        End Set
    End Property

    Public Property BuildUpPeriodK() As Nullable(Of Decimal)
        Get
            Return _buildUPPeriodK
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            _buildUPPeriodK = Value
        End Set
    End Property

    Public Property BuildUpPeriodP() As Nullable(Of Decimal)
        Get
            Return _buildUPPeriodP
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            _buildUPPeriodP = Value
        End Set
    End Property

    Public Property GreenManureFactorID() As Nullable(Of Integer)
        Get
            Return _greenManureFactorID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _greenManureFactorID = Value
        End Set
    End Property

    Public Property SoilStructureFactorID() As Nullable(Of Integer)
        Get
            Return _soilStructureFactorID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _soilStructureFactorID = Value
        End Set
    End Property

    Public Property SoilTypeFactorID() As Nullable(Of Integer)
        Get
            Return _soilTypeFactorID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _soilTypeFactorID = Value
        End Set
    End Property

    Public Property PreviousCropFactorID() As Nullable(Of Integer)
        Get
            Return _previousCropFactorID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _previousCropFactorID = Value
        End Set
    End Property

    Public Property ProductionTypeID() As Nullable(Of Integer)
        Get
            Return _productionTypeID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _productionTypeID = Value
        End Set
    End Property

    Public Property HarvestDate() As Nullable(Of Date)
        Get
            Return _harvestDate
        End Get
        Set(ByVal Value As Nullable(Of Date))
            _harvestDate = Value
        End Set
    End Property

    Public Property PlantingDate() As Nullable(Of Date)
        Get
            Return _plantingDate
        End Get
        Set(ByVal Value As Nullable(Of Date))
            _plantingDate = Value
        End Set
    End Property

    Public Property TargetYieldLow() As Nullable(Of Decimal)
        Get
            Return _targetYieldLow
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            _targetYieldLow = Value
        End Set
    End Property

    Public Property TargetYield() As Nullable(Of Decimal)
        Get
            Return _targetYield
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            _targetYield = Value
        End Set
    End Property

    Public Property TargetYieldHigh() As Nullable(Of Decimal)
        Get
            Return _targetYieldHigh
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            _targetYieldHigh = Value
        End Set
    End Property

    Public Property LocationID() As Nullable(Of Integer)
        Get
            Return _locationID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _locationID = Value
        End Set
    End Property

    Public Property LocationSoilID() As Nullable(Of Integer)
        Get
            Return _locationSoilID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _locationSoilID = Value
        End Set
    End Property

    Public Property AppliedPrePlant() As Nullable(Of Integer)
        Get
            Return _appliedPreplant
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _appliedPreplant = Value
        End Set
    End Property

    Public Property PUM1ManureTypeID() As Nullable(Of Integer)
        Get
            Return _pUM1ManureTypeID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _pUM1ManureTypeID = Value
        End Set
    End Property

    Public Property PUM2ManureTypeID() As Nullable(Of Integer)
        Get
            Return _pUM2ManureTypeID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _pUM2ManureTypeID = Value
        End Set
    End Property

    Public Property PUM3ManureTypeID() As Nullable(Of Integer)
        Get
            Return _pUM3ManureTypeID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _pUM3ManureTypeID = Value
        End Set
    End Property

    Public Property PUM4ManureTypeID() As Nullable(Of Integer)
        Get
            Return _pUM4ManureTypeID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _pUM4ManureTypeID = Value
        End Set
    End Property

    Public Property PUM1ManureApplicationID() As Nullable(Of Integer)
        Get
            Return _pUM1ManureApplicationID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _pUM1ManureApplicationID = Value
        End Set
    End Property

    Public Property PUM2ManureApplicationID() As Nullable(Of Integer)
        Get
            Return _pUM2ManureApplicationID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _pUM2ManureApplicationID = Value
        End Set
    End Property

    Public Property PUM3ManureApplicationID() As Nullable(Of Integer)
        Get
            Return _pUM3ManureApplicationID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _pUM3ManureApplicationID = Value
        End Set
    End Property

    Public Property PUM4ManureApplicationID() As Nullable(Of Integer)
        Get
            Return _pUM4ManureApplicationID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _pUM4ManureApplicationID = Value
        End Set
    End Property

    Public Property PUM1ManureRate() As Nullable(Of Decimal)
        Get
            Return _pUM1ManureRate
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            _pUM1ManureRate = Value
        End Set
    End Property

    Public Property PUM2ManureRate() As Nullable(Of Decimal)
        Get
            Return _pUM2ManureRate
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            _pUM2ManureRate = Value
        End Set
    End Property

    Public Property PUM3ManureRate() As Nullable(Of Decimal)
        Get
            Return _pUM3ManureRate
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            _pUM3ManureRate = Value
        End Set
    End Property

    Public Property PUM4ManureRate() As Nullable(Of Decimal)
        Get
            Return _pUM4ManureRate
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            _pUM4ManureRate = Value
        End Set
    End Property

    ''' <summary>
    ''' Leaves every field Nothing, so the object carries values only once callers set them through
    ''' the properties.
    ''' </summary>
    Public Sub New()


    End Sub

    ''' <summary>
    ''' If no LabTestPreloggeds row has this ID, FirstOrDefault yields Nothing and the guard below
    ''' leaves every field Nothing. A missing ID therefore produces an empty object rather than an
    ''' exception, and callers cannot tell it apart from a row whose columns are all null.
    ''' </summary>
    Public Sub New(ByVal pLabTestPreloggedID As Integer)
        ' The query runs when FirstOrDefault is called; if several rows shared the ID, only the
        ' first one returned would be used.
        Dim _dataItem = (From o In _smDB.LabTestPreloggeds
                 Where o.LabTestPreloggedID = pLabTestPreloggedID).FirstOrDefault()

        If Not _dataItem Is Nothing Then
            ' Source and field names differ, for example CottonNAppliedPreplant feeds
            ' _appliedPreplant and the Cotton_ prefixed columns feed the factor IDs and build-up
            ' periods. When adding a column, follow this mapping rather than the spelling.
            _harvestDate = _dataItem.HarvestDate
            _plantingDate = _dataItem.PlantingDate
            _targetYieldLow = _dataItem.TargetYieldLow
            _targetYield = _dataItem.TargetYield
            _targetYieldHigh = _dataItem.TargetYieldHigh
            _appliedPreplant = _dataItem.CottonNAppliedPreplant
            _productionTypeID = _dataItem.Cotton_ProductionTypeID
            _previousCropFactorID = _dataItem.Cotton_PreviousCrop_FactorID
            _soilTypeFactorID = _dataItem.Cotton_SoilType_FactorID
            _soilStructureFactorID = _dataItem.Cotton_SoilStructure_FactorID
            _greenManureFactorID = _dataItem.Cotton_GreenManure_FactorID
            _buildUPPeriodP = _dataItem.Cotton_BuildUp_Period_P
            _buildUPPeriodK = _dataItem.Cotton_BuildUp_Period_K
            _climateID = _dataItem.ClimateID
            _locationID = _dataItem.LocationID
            _locationSoilID = _dataItem.LocationSoilID
            ' Slot numbers line up: the PUm1 columns go to the _pUM1 fields, PUm2 to _pUM2, and so
            ' on through 4.
            _pUM1ManureTypeID = _dataItem.PUm1ManureTypeID
            _pUM2ManureTypeID = _dataItem.PUm2ManureTypeID
            _pUM3ManureTypeID = _dataItem.PUm3ManureTypeID
            _pUM4ManureTypeID = _dataItem.PUm4ManureTypeID
            _pUM1ManureApplicationID = _dataItem.PUm1ManureApplicationID
            _pUM2ManureApplicationID = _dataItem.PUm2ManureApplicationID
            _pUM3ManureApplicationID = _dataItem.PUm3ManureApplicationID
            _pUM4ManureApplicationID = _dataItem.PUm4ManureApplicationID
            _pUM1ManureRate = _dataItem.PUm1ManureRate
            _pUM2ManureRate = _dataItem.PUm2ManureRate
            _pUM3ManureRate = _dataItem.PUm3ManureRate
            _pUM4ManureRate = _dataItem.PUm4ManureRate
        End If

    End Sub

End Class
End Namespace
