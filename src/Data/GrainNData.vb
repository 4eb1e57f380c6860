' Holds the grain nitrogen inputs for one prelogged lab test as nullable values: planting and
' harvest dates, low/target/high ranges for yield, protein and oil, in-crop N, harvest index,
' uptake efficiency, location and soil IDs, and numbered past-crop and manure entries. The
' parameterless constructor leaves every value unset. The integer constructor instead reads one
' LabTestPreloggeds row through the LINQ data context in _smDB and copies its columns into the
' fields. Afterwards callers read or overwrite values only through the properties, and the class
' has no method that writes them back to the database.
Imports SoilMate.Linq

Namespace Data
''' <summary>
''' Every value is Nullable so that an unset input stays distinct from zero or False; HasValue False
''' means the value was never supplied, either by the record or by a caller.
''' </summary>
Public Class GrainNData

    Private _harvestDate As Nullable(Of Date)
    Private _plantingDate As Nullable(Of Date)
    ''' <summary>
    ''' Yield, protein and oil each keep a low, target and high triple. Nothing here checks that low
    ''' &lt;= target &lt;= high, so any order is stored exactly as given.
    ''' </summary>
    Private _targetYieldLow As Nullable(Of Decimal)
    Private _targetYield As Nullable(Of Decimal)
    Private _targetYieldHigh As Nullable(Of Decimal)
    Private _targetProteinLow As Nullable(Of Decimal)
    Private _targetProtein As Nullable(Of Decimal)
    Private _targetProteinHigh As Nullable(Of Decimal)
    ''' <summary>
    ''' Three-state flag: True, False, or Nothing when no value was supplied.
    ''' </summary>
    Private _inCropN As Nullable(Of Boolean)
    Private _harvestIndexAvg As Nullable(Of Decimal)
    Private _uptakeEfficiency As Nullable(Of Decimal)
    ''' <summary>
    ''' Filled from the record's ZaddocksDays column, so a search for one spelling will not find the
    ''' other.
    ''' </summary>
    Private _zaddockDays As Nullable(Of Integer)
    Private _locationID As Nullable(Of Integer)
    Private _locationSoilID As Nullable(Of Integer)
    ''' <summary>
    ''' The PUM fields form parallel sets that share an index: 1 to 3 for past crops, and 1 to 4 for
    ''' manure type, application and rate. There is no fourth past-crop field.
    ''' </summary>
    Private _pUM1PastPaddockCropID As Nullable(Of Integer)          'Previous Crop
    Private _pUM2PastPaddockCropID As Nullable(Of Integer)          'Previous Crop + 1 Year
    Private _pUM3PastPaddockCropID As Nullable(Of Integer)          'Previous Crop + 2 Years
    ''' <summary>
    ''' One manure entry is spread over three fields with the same number (type ID, application ID,
    ''' rate). Each is nullable on its own, so a rate can be present while its type is Nothing.
    ''' </summary>
    Private _pUM1ManureTypeID As Nullable(Of Integer)               'Previous Crop
    Private _pUM2ManureTypeID As Nullable(Of Integer)               'Previous Crop + 1 Year
    Private _pUM3ManureTypeID As Nullable(Of Integer)               'Previous Crop + 2 Years
    Private _pUM4ManureTypeID As Nullable(Of Integer)               'Concurrent
    Private _pUM1ManureApplicationID As Nullable(Of Integer)                         'Previous Crop
    Private _pUM2ManureApplicationID As Nullable(Of Integer)                         'Previous Crop + 1 Year
    Private _pUM3ManureApplicationID As Nullable(Of Integer)                         'Previous Crop + 2 Years
    Private _pUM4ManureApplicationID As Nullable(Of Integer)                         'Concurrent
    Private _pUM1ManureRate As Nullable(Of Decimal)                 'Previous Crop
    Private _pUM2ManureRate As Nullable(Of Decimal)                 'Previous Crop + 1 Year
    Private _pUM3ManureRate As Nullable(Of Decimal)                 'Previous Crop + 2 Years
    Private _pUM4ManureRate As Nullable(Of Decimal)                 'Concurrent
    Private _targetOilLow As Nullable(Of Decimal)
    Private _targetOil As Nullable(Of Decimal)
    Private _targetOilHigh As Nullable(Of Decimal)
    ''' <summary>
    ''' Field initializers run before either constructor body, so every instance builds its own data
    ''' context from g_connectionString, including instances made by the parameterless constructor,
    ''' which never queries it.
    ''' </summary>
    Private _smDB As New SoilMate_LinqDataContext(g_connectionString)

    ''' <summary>
    ''' Plain pass-through with no check against PlantingDate, so a harvest date earlier than
    ''' planting is stored as given.
    ''' </summary>
    Public Property HarvestDate() As Nullable(Of Date)
        Get
            Return Me._harvestDate
        End Get
        Set(ByVal value As Nullable(Of Date))
            Me._harvestDate = value
        End Set
    End Property

    ''' <summary>
    ''' Date? is shorthand for Nullable(Of Date), and a Set without a parameter list uses the
    ''' implicit value parameter, so this behaves exactly like the longer HarvestDate form.
    ''' </summary>
    Public Property PlantingDate As Date?
        Get
            Return _plantingDate
        End Get
        Set
            _plantingDate = value
        End Set
    End Property

    ''' <summary>
    ''' The integer constructor fills this from the record's OverrideNTransferEfficiency column, not
    ''' from a column of the same name.
    ''' </summary>
    Public Property UptakeEfficiency As Decimal?
        Get
            Return _uptakeEfficiency
        End Get
        Set
            _uptakeEfficiency = value
        End Set
    End Property

    Public Property TargetYieldLow() As Nullable(Of Decimal)
        Get
            Return Me._targetYieldLow
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            Me._targetYieldLow = value
        End Set
    End Property

    Public Property TargetYield() As Nullable(Of Decimal)
        Get
            Return Me._targetYield
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            Me._targetYield = value
        End Set
    End Property

    Public Property TargetYieldHigh() As Nullable(Of Decimal)
        Get
            Return Me._targetYieldHigh
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            Me._targetYieldHigh = value
        End Set
    End Property

    Public Property TargetProteinLow() As Nullable(Of Decimal)
        Get
            Return Me._targetProteinLow
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            Me._targetProteinLow = value
        End Set
    End Property

    Public Property TargetProtein() As Nullable(Of Decimal)
        Get
            Return Me._targetProtein
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            Me._targetProtein = value
        End Set
    End Property

    Public Property TargetProteinHigh() As Nullable(Of Decimal)
        Get
            Return Me._targetProteinHigh
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            Me._targetProteinHigh = value
        End Set
    End Property

    ''' <summary>
    ''' Oil targets follow the same low/target/high pattern as yield and protein, but the integer
    ''' constructor does not read them from the record. They stay Nothing until set through these
    ''' properties.
    ''' </summary>
    Public Property TargetOilLow As Decimal?
        Get
            Return _targetOilLow
        End Get
        Set
            _targetOilLow = value
        End Set
    End Property

    Public Property TargetOil As Decimal?
        Get
            Return _targetOil
        End Get
        Set
            _targetOil = value
        End Set
    End Property

    Public Property TargetOilHigh As Decimal?
        Get
            Return _targetOilHigh
        End Get
        Set
            _targetOilHigh = value
        End Set
    End Property

    ''' <summary>
    ''' In a VB If test an unset value behaves as False, so code that tests this directly cannot
    ''' tell unset from an explicit False; check HasValue to separate the two.
    ''' </summary>
    Public Property InCropN() As Nullable(Of Boolean)
        Get
            Return Me._inCropN
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            Me._inCropN = value
        End Set
    End Property

    Public Property HarvestIndexAvg() As Nullable(Of Decimal)
        Get
            Return Me._harvestIndexAvg
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            Me._harvestIndexAvg = value
        End Set
    End Property

    Public Property ZaddockDays() As Nullable(Of Integer)
        Get
            Return Me._zaddockDays
        End Get
        Set(ByVal value As Nullable(Of Integer))
            Me._zaddockDays = value
        End Set
    End Property

    ''' <summary>
    ''' LocationID and LocationSoilID are copied independently, and nothing here checks that the
    ''' soil ID belongs to the location.
    ''' </summary>
    Public Property LocationID() As Nullable(Of Integer)
        Get
            Return Me._locationID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            Me._locationID = value
        End Set
    End Property

    Public Property LocationSoilID() As Nullable(Of Integer)
        Get
            Return Me._locationSoilID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            Me._locationSoilID = value
        End Set
    End Property

    Public Property PUM1PastPaddockCropID() As Nullable(Of Integer)
        Get
            Return Me._pUM1PastPaddockCropID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            Me._pUM1PastPaddockCropID = value
        End Set
    End Property

    Public Property PUM2PastPaddockCropID() As Nullable(Of Integer)
        Get
            Return Me._pUM2PastPaddockCropID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            Me._pUM2PastPaddockCropID = value
        End Set
    End Property

    Public Property PUM3PastPaddockCropID() As Nullable(Of Integer)
        Get
            Return Me._pUM3PastPaddockCropID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            Me._pUM3PastPaddockCropID = value
        End Set
    End Property

    Public Property PUM1ManureTypeID() As Nullable(Of Integer)
        Get
            Return Me._pUM1ManureTypeID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            Me._pUM1ManureTypeID = value
        End Set
    End Property

    Public Property PUM2ManureTypeID() As Nullable(Of Integer)
        Get
            Return Me._pUM2ManureTypeID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            Me._pUM2ManureTypeID = value
        End Set
    End Property

    Public Property PUM3ManureTypeID() As Nullable(Of Integer)
        Get
            Return Me._pUM3ManureTypeID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            Me._pUM3ManureTypeID = value
        End Set
    End Property

    ''' <summary>
    ''' Index 4 exists only for the manure sets; there is no PUM4PastPaddockCropID to pair with it.
    ''' </summary>
    Public Property PUM4ManureTypeID() As Nullable(Of Integer)
        Get
            Return Me._pUM4ManureTypeID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            Me._pUM4ManureTypeID = value
        End Set
    End Property

    Public Property PUM1ManureApplicationID() As Nullable(Of Integer)
        Get
            Return Me._pUM1ManureApplicationID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            Me._pUM1ManureApplicationID = value
        End Set
    End Property

    Public Property PUM2ManureApplicationID() As Nullable(Of Integer)
        Get
            Return Me._pUM2ManureApplicationID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            Me._pUM2ManureApplicationID = value
        End Set
    End Property

    Public Property PUM3ManureApplicationID() As Nullable(Of Integer)
        Get
            Return Me._pUM3ManureApplicationID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            Me._pUM3ManureApplicationID = value
        End Set
    End Property

    Public Property PUM4ManureApplicationID() As Nullable(Of Integer)
        Get
            Return Me._pUM4ManureApplicationID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            Me._pUM4ManureApplicationID = value
        End Set
    End Property

    ''' <summary>
    ''' Rates are stored as given, with no unit conversion or range check.
    ''' </summary>
    Public Property PUM1ManureRate() As Nullable(Of Decimal)
        Get
            Return Me._pUM1ManureRate
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            Me._pUM1ManureRate = value
        End Set
    End Property

    Public Property PUM2ManureRate() As Nullable(Of Decimal)
        Get
            Return Me._pUM2ManureRate
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            Me._pUM2ManureRate = value
        End Set
    End Property

    Public Property PUM3ManureRate() As Nullable(Of Decimal)
        Get
            Return Me._pUM3ManureRate
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            Me._pUM3ManureRate = value
        End Set
    End Property

    Public Property PUM4ManureRate() As Nullable(Of Decimal)
        Get
            Return Me._pUM4ManureRate
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            Me._pUM4ManureRate = value
        End Set
    End Property

    ''' <summary>
    ''' These assignments only restate the default, because Nullable fields already start with no
    ''' value. That is also why the fields not listed here, uptake efficiency and the oil targets,
    ''' are Nothing after this constructor too.
    ''' </summary>
    Public Sub New()
        _harvestDate = Nothing
        _plantingDate = Nothing
        _targetYieldLow = Nothing
        _targetYield = Nothing
        _targetYieldHigh = Nothing
        _targetProteinLow = Nothing
        _targetProtein = Nothing
        _targetProteinHigh = Nothing
        _inCropN = Nothing
        _harvestIndexAvg = Nothing
        _zaddockDays = Nothing
        _locationID = Nothing
        _locationSoilID = Nothing
        _pUM1PastPaddockCropID = Nothing
        _pUM2PastPaddockCropID = Nothing
        _pUM3PastPaddockCropID = Nothing
        _pUM1ManureTypeID = Nothing
        _pUM2ManureTypeID = Nothing
        _pUM3ManureTypeID = Nothing
        _pUM4ManureTypeID = Nothing
        _pUM1ManureApplicationID = Nothing
        _pUM2ManureApplicationID = Nothing
        _pUM3ManureApplicationID = Nothing
        _pUM4ManureApplicationID = Nothing
        _pUM1ManureRate = Nothing
        _pUM2ManureRate = Nothing
        _pUM3ManureRate = Nothing
        _pUM4ManureRate = Nothing
    End Sub

    ''' <summary>
    ''' When no row has the given LabTestPreloggedID, no exception is raised and the instance ends
    ''' up with every value Nothing, the same as the parameterless constructor. Callers can tell a
    ''' missing row from a blank one only by inspecting the values.
    ''' </summary>
    Public Sub New(ByVal pLabTestPreloggedID As Integer)
        ' The query is deferred and runs against the database only when FirstOrDefault is called
        ' below. Take 1 limits the result to a single row even if the ID matched several.
        Dim myLabTestPrelogged = From x In _smDB.LabTestPreloggeds
                                 Where x.LabTestPreloggedID = pLabTestPreloggedID
                                 Select x
                                 Take 1

        Dim thisInstance = myLabTestPrelogged.FirstOrDefault
        ' Columns are copied one-to-one with no conversion or defaulting, so whatever the row
        ' holds passes straight into the fields.
        If Not thisInstance Is Nothing Then
            _harvestDate = thisInstance.HarvestDate
            _plantingDate = thisInstance.PlantingDate
            _targetYieldLow = thisInstance.TargetYieldLow
            _targetYield = thisInstance.TargetYield
            _targetYieldHigh = thisInstance.TargetYieldHigh
            _targetProteinLow = thisInstance.TargetProteinLow
            _targetProtein = thisInstance.TargetProtein
            _targetProteinHigh = thisInstance.TargetProteinHigh
            _inCropN = thisInstance.InCropN
            _harvestIndexAvg = thisInstance.HarvestIndexAvg
            _zaddockDays = thisInstance.ZaddocksDays
            _locationID = thisInstance.LocationID
            _locationSoilID = thisInstance.LocationSoilID
            _pUM1PastPaddockCropID = thisInstance.PUm1PastPaddockCropID
            _pUM2PastPaddockCropID = thisInstance.PUm2PastPaddockCropID
            _pUM3PastPaddockCropID = thisInstance.PUm3PastPaddockCropID
            _pUM1ManureTypeID = thisInstance.PUm1ManureTypeID
            _pUM2ManureTypeID = thisInstance.PUm2ManureTypeID
            _pUM3ManureTypeID = thisInstance.PUm3ManureTypeID
            _pUM4ManureTypeID = thisInstance.PUm4ManureTypeID
            _pUM1ManureApplicationID = thisInstance.PUm1ManureApplicationID
            _pUM2ManureApplicationID = thisInstance.PUm2ManureApplicationID
            _pUM3ManureApplicationID = thisInstance.PUm3ManureApplicationID
            _pUM4ManureApplicationID = thisInstance.PUm4ManureApplicationID
            _pUM1ManureRate = thisInstance.PUm1ManureRate
            _pUM2ManureRate = thisInstance.PUm2ManureRate
            _pUM3ManureRate = thisInstance.PUm3ManureRate
            _pUM4ManureRate = thisInstance.PUm4ManureRate
            _uptakeEfficiency = thisInstance.OverrideNTransferEfficiency
        End If

    End Sub
End Class
End Namespace
