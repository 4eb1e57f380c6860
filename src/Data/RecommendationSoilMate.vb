Imports SoilMate.SoilMateService
Namespace Data
''' <summary>
''' The soil-test record of a recommendation, holding crop targets, past paddock use and manure,
''' lime, gypsum, cotton and sugar inputs. The setters mark the object dirty, and records are
''' loaded, added, updated and deleted through stored procedures keyed on RecommendationSoilMateID.
''' </summary>
Public Class RecommendationSoilMate
    Inherits Explorer

    ''' <summary>
    ''' RecommendationID is the only key column. It starts at 1, so the default value 0 is not a
    ''' defined member and is rejected.
    ''' </summary>
    Public Enum KeyCols
        ''' <summary>
        ''' Any member added here also needs its own Case in addDetail, or addDetail throws
        ''' InvalidKeyColumnException for it even though KeyColumn accepts it as a defined member.
        ''' </summary>
        RecommendationID = 1
    End Enum

    ''' <summary>
    ''' The enum form of the key, used only by addDetail's Select Case. The list query uses the
    ''' string copy in m_keyColumn instead, and KeyColumn writes both together so the two stay in
    ''' step.
    ''' </summary>
    Private m_keyCol As KeyCols
    ''' <summary>
    ''' The list is ordered by Sequence ascending, and getListRows passes these two fields to every
    ''' query.
    ''' </summary>
    Protected m_sortColumn As String = "Sequence"
    ''' <summary>
    ''' Nothing in this class changes these two fields after construction, because updateSortColumn
    ''' has an empty body, so every list query sorts by Sequence ascending.
    ''' </summary>
    Protected m_sortSequence As SortSequences = SortSequences.Ascending

    ''' <summary>
    ''' Row key. loadDetail and mergeDetail set it from nodeID, and getDetail uses it to find the
    ''' row. updateDetail sends it as the input key in Edit mode and, in Add mode, replaces it with
    ''' the value of the output parameter.
    ''' </summary>
    Protected m_recommendationSoilMateID As Integer
    ''' <summary>
    ''' Parent key. In Add mode addDetail copies it from m_keyID. mergeDetail takes it from its
    ''' RecommendationID argument. getDetail reads it from the row with a direct cast, so a database
    ''' null there fails the load.
    ''' </summary>
    Protected m_recommendationID As Integer
    ''' <summary>
    ''' A plain Integer with no null state. addDetail resets it to 0, and it is the column the list
    ''' view is sorted on.
    ''' </summary>
    Protected m_sequence As Integer
    ''' <summary>
    ''' A plain Integer like Sequence. Its property spells it m_labtestPreloggedID, and because VB
    ''' identifiers are case-insensitive that is this same field.
    ''' </summary>
    Protected m_labTestPreloggedID As Integer
    ''' <summary>
    ''' From here most fields are Nullable, and Nothing means the record holds no value. getDetail
    ''' fills them through the DataUtil conversion helper that matches each type, and updateDetail
    ''' passes them through the matching ...ToNull helper before sending.
    ''' </summary>
    Protected m_locationID As Nullable(Of Integer)
    Protected m_locationSoilID As Nullable(Of Integer)
    ''' <summary>
    ''' The three dates are sent as SqlDbType.DateTime, so a time-of-day part held in the value is
    ''' passed to the procedure along with the date.
    ''' </summary>
    Protected m_sampleDate As Nullable(Of Date)
    Protected m_plantingDate As Nullable(Of Date)
    Protected m_harvestDate As Nullable(Of Date)
    ''' <summary>
    ''' Sample depth range, sent as Decimal parameters at indexes 9 and 10. validateDetail accepts
    ''' every record, so no ordering between From and To is enforced in this class.
    ''' </summary>
    Protected m_sampleDepthFrom As Nullable(Of Decimal)
    Protected m_sampleDepthTo As Nullable(Of Decimal)
    Protected m_bulkDensity As Nullable(Of Decimal)
    ''' <summary>
    ''' The middle value of a Low, middle and High trio. The Low and High fields are declared
    ''' further down, and each of the three is read, reset and saved as its own column. mergeDetail
    ''' sets only this middle one.
    ''' </summary>
    Protected m_targetYield As Nullable(Of Decimal)
    Protected m_targetProtein As Nullable(Of Decimal)
    ''' <summary>
    ''' Three numbered past paddock crop slots. Each is its own column and parameter, and any of
    ''' them may be Nothing independently of the others.
    ''' </summary>
    Protected m_pUm1PastPaddockCropID As Nullable(Of Integer)
    Protected m_pUm2PastPaddockCropID As Nullable(Of Integer)
    Protected m_pUm3PastPaddockCropID As Nullable(Of Integer)
    ''' <summary>
    ''' Four numbered manure slots, each made of a type, an application and a rate. The slots are
    ''' independent, so a rate can be held and saved with no type set.
    ''' </summary>
    Protected m_pUm1ManureTypeID As Nullable(Of Integer)
    Protected m_pUm1ManureApplicationID As Nullable(Of Integer)
    Protected m_pUm1ManureRate As Nullable(Of Decimal)
    Protected m_pUm2ManureTypeID As Nullable(Of Integer)
    Protected m_pUm2ManureApplicationID As Nullable(Of Integer)
    Protected m_pUm2ManureRate As Nullable(Of Decimal)
    Protected m_pUm3ManureTypeID As Nullable(Of Integer)
    Protected m_pUm3ManureApplicationID As Nullable(Of Integer)
    Protected m_pUm3ManureRate As Nullable(Of Decimal)
    Protected m_pUm4ManureTypeID As Nullable(Of Integer)
    Protected m_pUm4ManureApplicationID As Nullable(Of Integer)
    Protected m_pUm4ManureRate As Nullable(Of Decimal)
    ''' <summary>
    ''' Declared with lower-case decimal. VB keywords are case-insensitive, so this is the same
    ''' Decimal type as the other fields.
    ''' </summary>
    Protected m_nonTestedOrganicC As Nullable(Of decimal)
    ''' <summary>
    ''' The middle override value. Its Low and High partners are separate fields saved at indexes
    ''' 103 and 104, and mergeDetail assigns only this one.
    ''' </summary>
    Protected m_overrideNTransferEfficiency As Nullable(Of Decimal)
    ''' <summary>
    ''' Cotton crop type and compaction factor IDs, both read with convToNullableInteger and sent as
    ''' SqlDbType.Int at indexes 31 and 32.
    ''' </summary>
    Protected m_cottonCropTypeID As Nullable(Of Integer)
    Protected m_cottonCompactionFactorID As Nullable(Of Integer)
    ''' <summary>
    ''' Held as an Integer, unlike most amounts in this class, and sent as SqlDbType.Int at index
    ''' 33.
    ''' </summary>
    Protected m_cottonNAppliedPreplant As Nullable(Of Integer)
    ''' <summary>
    ''' Free text. The property compares it with VB string equality, and updateDetail passes it
    ''' through stringToNull as an unsized VarChar.
    ''' </summary>
    Protected m_comments As String
    Protected m_soilTextureID As Nullable(Of Integer)
    Protected m_overwriteSoilTexture As Boolean
    ''' <summary>
    ''' The target pH and the difference value below are Decimal inputs saved at indexes 37 and 38.
    ''' </summary>
    Protected m_targetpH As Nullable(Of Decimal)
    Protected m_pH_CaCl2_H2O_Diff As Nullable(Of Decimal)
    ''' <summary>
    ''' A three-state flag, True, False or Nothing. addDetail starts it at Nothing, not False, and
    ''' it is saved as a bit at index 39.
    ''' </summary>
    Protected m_usepHCaCl2 As Nullable(Of Boolean)
    Protected m_forceCalcLimeMate As Nullable(Of Boolean)
    ''' <summary>
    ''' Read, reset and merged with the other lime inputs, and saved as a Decimal at index 41.
    ''' </summary>
    Protected m_limeEffectiveNeutralisingValue As Nullable(Of Decimal)
    Protected m_sodiCalcProductID As Nullable(Of Integer)
    ''' <summary>
    ''' The base ESP and EMP values are saved next to each other at indexes 43 and 44.
    ''' </summary>
    Protected m_baseESP As Nullable(Of Decimal)
    Protected m_baseEMP As Nullable(Of Decimal)
    ''' <summary>
    ''' Gypsum purity and four cost components, saved in order at indexes 45 to 49.
    ''' </summary>
    Protected m_gypsumPurity As Nullable(Of Decimal)
    Protected m_gypsumProductCost As Nullable(Of Decimal)
    Protected m_gypsumDeliveryCost As Nullable(Of Decimal)
    Protected m_gypsumSpreadCost As Nullable(Of Decimal)
    Protected m_gypsumBlendCost As Nullable(Of Decimal)
    Protected m_soilAdjustmentComments As String
    ''' <summary>
    ''' First lime product: a name, five Pcnt values, five NV values and three costs. A second
    ''' product with the same shape follows, its names ending in 2.
    ''' </summary>
    Protected m_lime_ProductName As String
    Protected m_lime_Range1Pcnt As Nullable(Of Decimal)
    Protected m_lime_Range2Pcnt As Nullable(Of Decimal)
    Protected m_lime_Range3Pcnt As Nullable(Of Decimal)
    Protected m_lime_Range4Pcnt As Nullable(Of Decimal)
    Protected m_lime_Range5Pcnt As Nullable(Of Decimal)
    Protected m_lime_Range1NV As Nullable(Of Decimal)
    Protected m_lime_Range2NV As Nullable(Of Decimal)
    Protected m_lime_Range3NV As Nullable(Of Decimal)
    Protected m_lime_Range4NV As Nullable(Of Decimal)
    Protected m_lime_Range5NV As Nullable(Of Decimal)
    Protected m_limeProductCost As Nullable(Of Decimal)
    Protected m_limeDeliveryCost As Nullable(Of Decimal)
    Protected m_limeSpreadCost As Nullable(Of Decimal)
    ''' <summary>
    ''' Second lime product, field for field the same shape as the first, saved at indexes 65 to 78
    ''' directly after the first product's 51 to 64.
    ''' </summary>
    Protected m_lime_ProductName2 As String
    Protected m_lime_Range1Pcnt2 As Nullable(Of Decimal)
    Protected m_lime_Range2Pcnt2 As Nullable(Of Decimal)
    Protected m_lime_Range3Pcnt2 As Nullable(Of Decimal)
    Protected m_lime_Range4Pcnt2 As Nullable(Of Decimal)
    Protected m_lime_Range5Pcnt2 As Nullable(Of Decimal)
    Protected m_lime_Range1NV2 As Nullable(Of Decimal)
    Protected m_lime_Range2NV2 As Nullable(Of Decimal)
    Protected m_lime_Range3NV2 As Nullable(Of Decimal)
    Protected m_lime_Range4NV2 As Nullable(Of Decimal)
    Protected m_lime_Range5NV2 As Nullable(Of Decimal)
    Protected m_limeProductCost2 As Nullable(Of Decimal)
    Protected m_limeDeliveryCost2 As Nullable(Of Decimal)
    Protected m_limeSpreadCost2 As Nullable(Of Decimal)

    ''' <summary>
    ''' Sugar fields carry an m_Sugar_ prefix, but their properties drop it, and several column and
    ''' parameter names differ again. getDetail, updateDetail and mergeDetail each spell out the
    ''' column names, so a rename has to be made in all three.
    ''' </summary>
    Protected m_Sugar_DistrictID As Nullable(Of Integer)
    ''' <summary>
    ''' Exposed by the DistrictYieldPotential property and stored in the DistrictYieldPotential
    ''' column and parameter.
    ''' </summary>
    Protected m_Sugar_DefaultYieldPotential As Nullable(Of Decimal)
    Protected m_Sugar_AverageBlockYield As Nullable(Of Decimal)
    Protected m_Sugar_AdjustedYieldPotential As Nullable(Of Decimal)
    Protected m_Sugar_CropClassID As Nullable(Of Integer)
    Protected m_Sugar_PlantTypeID As Nullable(Of Integer)
    Protected m_Sugar_LegumeCropID As Nullable(Of Integer)
    ''' <summary>
    ''' Starts False rather than Nothing, so a fresh instance carries a value for this flag.
    ''' </summary>
    Protected m_Sugar_Harvested As Nullable(Of Boolean) = False
    ''' <summary>
    ''' Read from Sugar_DryMass_RateID and sent at index 88.
    ''' </summary>
    Protected m_Sugar_DryMass_RateID As Nullable(Of Integer)
    ''' <summary>
    ''' Starts False rather than Nothing, like Harvested.
    ''' </summary>
    Protected m_Sugar_Irrigation As Nullable(Of Boolean) = False
    ''' <summary>
    ''' The irrigation volume and the N, S and K concentration and estimate values below are Decimal
    ''' inputs saved at indexes 90 to 96.
    ''' </summary>
    Protected m_Sugar_IrrigationVolume As Nullable(Of Decimal)
    Protected m_Sugar_NConcentration As Nullable(Of Decimal)
    Protected m_Sugar_SConcentration As Nullable(Of Decimal)
    Protected m_Sugar_KConcentration As Nullable(Of Decimal)
    Protected m_Sugar_NEstimate As Nullable(Of Decimal)
    Protected m_Sugar_SEstimate As Nullable(Of Decimal)
    Protected m_Sugar_KEstimate As Nullable(Of Decimal)
    ''' <summary>
    ''' The mill by-product ID and its rate. The rate is stored in the Sugar_MillByProduct_AppRate
    ''' column.
    ''' </summary>
    Protected m_Sugar_MillByProductID As Nullable(Of Integer)
    Protected m_Sugar_MillByProductRate As Nullable(Of Decimal)
    ''' <summary>
    ''' Declared with the sugar fields, but sent at index 83 between the sugar yield values and the
    ''' crop class, and kept outside the Sugar region of properties.
    ''' </summary>
    Protected m_NonTestedNitricK As Nullable(Of Decimal)

    ''' <summary>
    ''' Low partners of TargetYield, TargetProtein and OverrideNTransferEfficiency. They are saved
    ''' at indexes 99, 101 and 103, and mergeDetail leaves them as they were.
    ''' </summary>
    Protected m_targetYieldLow As Nullable(Of Decimal)
    Protected m_targetProteinLow As Nullable(Of Decimal)
    Protected m_overrideNTransferEfficiencyLow As Nullable(Of Decimal)

    ''' <summary>
    ''' High partners of the same three values, saved at indexes 100, 102 and 104.
    ''' </summary>
    Protected m_targetYieldHigh As Nullable(Of Decimal)
    Protected m_targetProteinHigh As Nullable(Of Decimal)
    Protected m_overrideNTransferEfficiencyHigh As Nullable(Of Decimal)

    ''' <summary>
    ''' Read as a Decimal and saved at index 105.
    ''' </summary>
    Protected m_harvestIndexAvg As Nullable(Of Decimal)
    ''' <summary>
    ''' addDetail starts it at False, not Nothing. getDetail reads it through a Decimal conversion,
    ''' and it is saved as a bit at index 106.
    ''' </summary>
    Protected m_inCropN As Nullable(Of Boolean)

    ''' <summary>
    ''' A day count held as an Integer, read with convToNullableInteger and sent as SqlDbType.Int at
    ''' index 107.
    ''' </summary>
    Protected m_ZaddocksDays As Nullable(Of Integer)
    ''' <summary>
    ''' The one numeric input that addDetail starts at 1. It is saved as a Decimal at index 108.
    ''' </summary>
    Protected m_DepthWeighting As Nullable(Of Decimal)
    ''' <summary>
    ''' Declared with the fields at the top, while the other Cotton Calculator fields are declared
    ''' inside that region beside their properties.
    ''' </summary>
    Protected m_cottonPreviousCropFactorID As Nullable(Of Integer)

    ''' <summary>
    ''' Oil target trio, reset to Nothing by addDetail, saved at indexes 131 to 133, and not set by
    ''' mergeDetail.
    ''' </summary>
    Protected m_targetOilLow As Nullable(Of Decimal)
    Protected m_targetOil As Nullable(Of Decimal)
    Protected m_targetOilHigh As Nullable(Of Decimal)
    ''' <summary>
    ''' The non-tested ECEC value and the clay type are the last two Add parameters, at indexes 134
    ''' and 135.
    ''' </summary>
    Protected m_NonTestedECEC As Nullable(Of Decimal)
    Protected m_ClayType As Nullable(Of Integer)


    ''' <summary>
    ''' Leaves m_keyCol at 0, which no KeyCols member uses, so addDetail throws
    ''' InvalidKeyColumnException until KeyColumn is called.
    ''' </summary>
    Public Sub New()
        m_keyCol = Nothing
        ' InitialisePopupMenuItems has an empty body, so this call sets nothing up.
        InitialisePopupMenuItems()
    End Sub

    ''' <summary>
    ''' Validates and sets the key before anything else, so a bad KeyCol throws before the menu
    ''' items are set up.
    ''' </summary>
    Public Sub New(KeyCol As KeyCols, ByVal KeyID As Long)
        ' If KeyColumn throws, the constructor fails with it and no object is produced.
        KeyColumn(KeyCol, KeyID)
        InitialisePopupMenuItems()
    End Sub
    ''' <summary>
    ''' Sets which column and value the list and new records are keyed on. KeyCol must be a defined
    ''' KeyCols member, otherwise InvalidKeyColumnException is thrown and nothing changes.
    ''' </summary>
    Public Sub KeyColumn(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
        ' IsDefined checks the underlying numeric value. For example, 0 and CType(5, KeyCols) both
        ' fail here, while 1 passes.
        If Not System.Enum.IsDefined(GetType(KeyCols), KeyCol) Then
            ' The exception carries the rejected value. m_keyCol, m_keyColumn and m_keyID keep
            ' whatever they held before the call.
            Throw New InvalidKeyColumnException(KeyCol)
        End If
        ' Stored so addDetail can switch on the enum. The string form below feeds the list query.
        m_keyCol = KeyCol
        ' The enum name doubles as the database column name. KeyColumn(KeyCols.RecommendationID,
        ' 42) makes the list query filter on RecommendationID = 42.
        m_keyColumn = KeyCol.ToString
        ' KeyID is kept as a Long. addDetail narrows it to Integer later.
        m_keyID = KeyID
    End Sub

    ''' <summary>
    ''' Empty. Both constructors call it after any key has been set.
    ''' </summary>
    Private Sub InitialisePopupMenuItems()
    End Sub

    ''' <summary>
    ''' Stays 0 for a new record until updateDetail in Add mode stores the ID returned by the
    ''' procedure.
    ''' </summary>
    Public Overrides ReadOnly Property ID() As Integer
        Get
            ' Before any load this is 0. After loadDetail or mergeDetail it is the nodeID passed
            ' in, and after a successful Add it is the key returned by the procedure.
            Return m_recommendationSoilMateID
        End Get
    End Property

    ''' <summary>
    ''' Every setter marks the record modified only when the value actually changes, so assigning
    ''' the current value again leaves m_modified untouched.
    ''' </summary>
    Public Property RecommendationID() As Integer
        Get
            ' Setters assign only the field and m_modified. Nothing here is written to the
            ' database until updateDetail runs.
            Return m_recommendationID
        End Get
        Set(ByVal Value As Integer)
            ' Worked case: with m_recommendationID at 7, setting 7 leaves m_modified as it was,
            ' while setting 8 stores 8 and sets m_modified to True. No setter ever clears the
            ' flag. Only addDetail and getDetail reset it.
            If m_recommendationID <> Value Then
                m_recommendationID = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Changing Sequence changes this record's place in the list, since the list view is ordered by
    ''' the Sequence column.
    ''' </summary>
    Public Property Sequence() As Integer
        Get
            Return m_sequence
        End Get
        Set(ByVal Value As Integer)
            If m_sequence <> Value Then
                m_sequence = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property LabTestPreloggedID() As Integer
        Get
            ' The spelling differs only in case, so this reads m_labTestPreloggedID.
            Return m_labtestPreloggedID
        End Get
        Set(ByVal Value As Integer)
            If m_labtestPreloggedID <> Value Then
                m_labtestPreloggedID = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Nullable values are compared through DataUtil helpers so that a Nothing-to-Nothing
    ''' assignment does not count as a change.
    ''' </summary>
    Public Property LocationID() As Nullable(Of Integer)
        Get
            Return m_locationID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            ' The field is replaced and the record marked only when compareNullableInteger does
            ' not report the stored and new values as equal.
            If Not DataUtil.compareNullableInteger(m_locationID, Value) Then
                m_locationID = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same change rule as LocationID, applied to the location soil ID.
    ''' </summary>
    Public Property LocationSoilID() As Nullable(Of Integer)
        Get
            Return m_locationSoilID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareNullableInteger(m_locationSoilID, Value) Then
                m_locationSoilID = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Dates use compareNullableDate, so reassigning an unchanged date leaves m_modified untouched.
    ''' </summary>
    Public Property SampleDate() As Nullable(Of Date)
        Get
            Return m_sampleDate
        End Get
        Set(ByVal Value As Nullable(Of Date))
            If Not DataUtil.compareNullableDate(m_sampleDate, Value) Then
                m_sampleDate = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property PlantingDate() As Nullable(Of Date)
        Get
            Return m_plantingDate
        End Get
        Set(ByVal Value As Nullable(Of Date))
            If Not DataUtil.compareNullableDate(m_plantingDate, Value) Then
                m_plantingDate = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property HarvestDate() As Nullable(Of Date)
        Get
            Return m_harvestDate
        End Get
        Set(ByVal Value As Nullable(Of Date))
            If Not DataUtil.compareNullableDate(m_harvestDate, Value) Then
                m_harvestDate = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Decimal inputs use compareNullableDecimal for the same change test.
    ''' </summary>
    Public Property SampleDepthFrom() As Nullable(Of Decimal)
        Get
            Return m_sampleDepthFrom
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_sampleDepthFrom, Value) Then
                m_sampleDepthFrom = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property SampleDepthTo() As Nullable(Of Decimal)
        Get
            Return m_sampleDepthTo
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_sampleDepthTo, Value) Then
                m_sampleDepthTo = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property BulkDensity() As Nullable(Of Decimal)
        Get
            Return m_bulkDensity
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_bulkDensity, Value) Then
                m_bulkDensity = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' TargetYield is the middle value. TargetYieldLow and TargetYieldHigh are set through their
    ''' own properties and are not derived from it.
    ''' </summary>
    Public Property TargetYield() As Nullable(Of Decimal)
        Get
            Return m_targetYield
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_targetYield, Value) Then
                m_targetYield = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property TargetProtein() As Nullable(Of Decimal)
        Get
            Return m_targetProtein
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_targetProtein, Value) Then
                m_targetProtein = Value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Low and High values are independent properties. No code here keeps Low at or below the
    ''' middle value or High at or above it.
    ''' </summary>
    Public Property TargetYieldLow() As Nullable(Of Decimal)
        Get
            Return m_targetYieldLow
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_targetYieldLow, Value) Then
                m_targetYieldLow = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property TargetProteinLow() As Nullable(Of Decimal)
        Get
            Return m_targetProteinLow
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_targetProteinLow, Value) Then
                m_targetProteinLow = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property TargetYieldHigh() As Nullable(Of Decimal)
        Get
            Return m_targetYieldHigh
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_targetYieldHigh, Value) Then
                m_targetYieldHigh = Value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' The oil trio follows the same Low, middle and High pattern as the yield and protein targets.
    ''' </summary>
    Public Property TargetOilLow As Nullable(Of Decimal)
        Get
            Return m_targetOilLow
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_targetOilLow, Value) Then
                m_targetOilLow = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property TargetOil As Nullable(Of Decimal)
        Get
            Return m_targetOil
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_targetOil, Value) Then
                m_targetOil = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property TargetOilHigh As Nullable(Of Decimal)
        Get
            Return m_targetOilHigh
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_targetOilHigh, Value) Then
                m_targetOilHigh = Value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' The harvest index average has no Low or High partner.
    ''' </summary>
    Public Property HarvestIndexAvg() As Nullable(Of Decimal)
        Get
            Return m_harvestIndexAvg
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_harvestIndexAvg, Value) Then
                m_harvestIndexAvg = Value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean flags use compareNullableBoolean, so Nothing, False and True are told apart by that
    ''' helper.
    ''' </summary>
    Public Property InCropN() As Nullable(Of Boolean)
        Get
            Return m_inCropN
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            If Not DataUtil.compareNullableBoolean(m_inCropN, Value) Then
                m_inCropN = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property TargetProteinHigh() As Nullable(Of Decimal)
        Get
            Return m_targetProteinHigh
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_targetProteinHigh, Value) Then
                m_targetProteinHigh = Value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Whole days, held as an Integer and saved at index 107.
    ''' </summary>
    Public Property ZaddocksDays() As Nullable(Of Integer)
        Get
            Return m_ZaddocksDays
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareNullableDecimal(m_ZaddocksDays, Value) Then
                m_ZaddocksDays = Value
                m_modified = True
            End If
        End Set
    End Property


    ''' <summary>
    ''' A new record starts at 1, but a row loaded from the database can carry Nothing here if the
    ''' stored column is null.
    ''' </summary>
    Public Property DepthWeighting() As Nullable(Of Decimal)
        Get
            Return m_DepthWeighting
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_DepthWeighting, Value) Then
                m_DepthWeighting = Value
                m_modified = True
            End If
        End Set
    End Property


#Region "Cotton Calculator"

    ''' <summary>
    ''' Every property in the Cotton Calculator region, and the ones that follow up to ClayType's
    ''' neighbours, tests for change with DataUtil.compareObject. The setter stores the value and
    ''' marks the record only when that helper reports a difference.
    ''' </summary>
    Public Property Cotton_PreviousCrop_FactorID() As Nullable(Of Integer)
        Get
            Return m_cottonPreviousCropFactorID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareObject(m_cottonPreviousCropFactorID, Value) Then
                m_cottonPreviousCropFactorID = Value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Declared beside its property instead of at the top. addDetail, getDetail and updateDetail
    ''' still cover it, with the save at index 110.
    ''' </summary>
    Protected m_cottonProductionTypeID As Nullable(Of Integer)
    Public Property Cotton_ProductionTypeID() As Nullable(Of Integer)
        Get
            Return m_cottonProductionTypeID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareObject(m_cottonProductionTypeID, Value) Then
                m_cottonProductionTypeID = Value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Soil structure factor ID, saved at index 111.
    ''' </summary>
    Protected m_cottonSoilStructureFactorID As Nullable(Of Integer)
    Public Property Cotton_SoilStructure_FactorID() As Nullable(Of Integer)
        Get
            Return m_cottonSoilStructureFactorID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareObject(m_cottonSoilStructureFactorID, Value) Then
                m_cottonSoilStructureFactorID = Value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Soil type factor ID, saved at index 112.
    ''' </summary>
    Protected m_cottonSoilTypeFactorID As Nullable(Of Integer)
    Public Property Cotton_SoilType_FactorID() As Nullable(Of Integer)
        Get
            Return m_cottonSoilTypeFactorID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareObject(m_cottonSoilTypeFactorID, Value) Then
                m_cottonSoilTypeFactorID = Value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Green manure factor ID, saved at index 113.
    ''' </summary>
    Protected m_cottonGreenManureFactorID As Nullable(Of Integer)
    Public Property Cotton_GreenManure_FactorID() As Nullable(Of Integer)
        Get
            Return m_cottonGreenManureFactorID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareObject(m_cottonGreenManureFactorID, Value) Then
                m_cottonGreenManureFactorID = Value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' The P and K build-up periods are Decimals saved at indexes 114 and 115. getDetail reads
    ''' both, and mergeDetail leaves both as they were.
    ''' </summary>
    Protected m_cottonBuildUpPeriod_P As Nullable(Of Decimal)
    Public Property Cotton_BuildUp_Period_P() As Nullable(Of Decimal)
        Get
            Return m_cottonBuildUpPeriod_P
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareObject(m_cottonBuildUpPeriod_P, Value) Then
                m_cottonBuildUpPeriod_P = Value
                m_modified = True
            End If
        End Set
    End Property

    Protected m_cottonBuildUpPeriod_K As Nullable(Of Decimal)
    Public Property Cotton_BuildUp_Period_K() As Nullable(Of Decimal)
        Get
            Return m_cottonBuildUpPeriod_K
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareObject(m_cottonBuildUpPeriod_K, Value) Then
                m_cottonBuildUpPeriod_K = Value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Climate ID, reset by addDetail and saved at index 116.
    ''' </summary>
    Protected m_climateID As Nullable(Of Integer)
    Public Property ClimateID() As Nullable(Of Integer)
        Get
            Return m_climateID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareObject(m_climateID, Value) Then
                m_climateID = Value
                m_modified = True
            End If
        End Set
    End Property

#End Region
    ''' <summary>
    ''' Saved as a Decimal at index 117 and reset to Nothing by addDetail. mergeDetail does not
    ''' assign it.
    ''' </summary>
    Protected m_sodiumBaseSatPct As Nullable(Of Decimal)
    Public Property SodiumBaseSatPct() As Nullable(Of Decimal)
        Get
            Return m_sodiumBaseSatPct
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareObject(m_sodiumBaseSatPct, Value) Then
                m_sodiumBaseSatPct = Value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Saved as a Decimal at index 118, next to SodiumBaseSatPct.
    ''' </summary>
    Protected m_exchHPct As Nullable(Of Decimal)
    Public Property ExchHPct() As Nullable(Of Decimal)
        Get
            Return m_exchHPct
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareObject(m_exchHPct, Value) Then
                m_exchHPct = Value
                m_modified = True
            End If
        End Set
    End Property

#Region "Generic Parameters"
    ''' <summary>
    ''' Five Decimal and three Integer slots that this class only loads, resets and saves, at
    ''' indexes 119 to 126. mergeDetail leaves them unchanged, so an Edit merge keeps their stored
    ''' values.
    ''' </summary>
    Protected m_GenericParamD01 As Nullable(Of Decimal)
    Protected m_GenericParamD02 As Nullable(Of Decimal)
    Protected m_GenericParamD03 As Nullable(Of Decimal)
    Protected m_GenericParamD04 As Nullable(Of Decimal)
    Protected m_GenericParamD05 As Nullable(Of Decimal)
    Protected m_GenericParamI01 As Nullable(Of Integer)
    Protected m_GenericParamI02 As Nullable(Of Integer)
    Protected m_GenericParamI03 As Nullable(Of Integer)


    ''' <summary>
    ''' Each generic property follows the same compareObject change rule as the Cotton Calculator
    ''' properties.
    ''' </summary>
    Public Property GenericParamD01() As Nullable(Of Decimal)
        Get
            Return m_GenericParamD01
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareObject(m_GenericParamD01, Value) Then
                m_GenericParamD01 = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property GenericParamD02() As Nullable(Of Decimal)
        Get
            Return m_GenericParamD02
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareObject(m_GenericParamD02, Value) Then
                m_GenericParamD02 = Value
                m_modified = True
            End If
        End Set
    End Property


    Public Property GenericParamD03() As Nullable(Of Decimal)
        Get
            Return m_GenericParamD03
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareObject(m_GenericParamD03, Value) Then
                m_GenericParamD03 = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property GenericParamD04() As Nullable(Of Decimal)
        Get
            Return m_GenericParamD04
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareObject(m_GenericParamD04, Value) Then
                m_GenericParamD04 = Value
                m_modified = True
            End If
        End Set
    End Property


    Public Property GenericParamD05() As Nullable(Of Decimal)
        Get
            Return m_GenericParamD05
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareObject(m_GenericParamD05, Value) Then
                m_GenericParamD05 = Value
                m_modified = True
            End If
        End Set
    End Property


    ''' <summary>
    ''' The Integer generic slots are sent as SqlDbType.Int, and the D slots as Decimal.
    ''' </summary>
    Public Property GenericParamI01() As Nullable(Of Integer)
        Get
            Return m_GenericParamI01
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareObject(m_GenericParamI01, Value) Then
                m_GenericParamI01 = Value
                m_modified = True
            End If
        End Set
    End Property


    Public Property GenericParamI02() As Nullable(Of Integer)
        Get
            Return m_GenericParamI02
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareObject(m_GenericParamI02, Value) Then
                m_GenericParamI02 = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property GenericParamI03() As Nullable(Of Integer)
        Get
            Return m_GenericParamI03
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareObject(m_GenericParamI03, Value) Then
                m_GenericParamI03 = Value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Declared inside the Generic Parameters region, but it is a flag saved as a bit at index 127.
    ''' </summary>
    Protected m_RunNModel As Nullable(Of Boolean)
    Public Property RunNModel() As Nullable(Of Boolean)
        Get
            Return m_RunNModel
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            If Not DataUtil.compareObject(m_RunNModel, Value) Then
                m_RunNModel = Value
                m_modified = True
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Above-ground dry matter, with Low and High partners below, saved at indexes 128 to 130.
    ''' </summary>
    Protected m_AboveGroundDM As Nullable(Of Decimal)
    Public Property AboveGroundDM() As Nullable(Of Decimal)
        Get
            Return m_AboveGroundDM
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareObject(m_AboveGroundDM, Value) Then
                m_AboveGroundDM = Value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Low partner. addDetail resets it with the middle value, and mergeDetail leaves it
    ''' unchanged.
    ''' </summary>
    Protected m_AboveGroundDMLow As Nullable(Of Decimal)
    Public Property AboveGroundDMLow() As Nullable(Of Decimal)
        Get
            Return m_AboveGroundDMLow
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareObject(m_AboveGroundDMLow, Value) Then
                m_AboveGroundDMLow = Value
                m_modified = True
            End If
        End Set
    End Property

    Protected m_AboveGroundDMHigh As Nullable(Of Decimal)
    Public Property AboveGroundDMHigh() As Nullable(Of Decimal)
        Get
            Return m_AboveGroundDMHigh
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareObject(m_AboveGroundDMHigh, Value) Then
                m_AboveGroundDMHigh = Value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Past paddock crop slot 1. Slots 2 and 3 follow with the same change rule, and all three are
    ''' saved at indexes 14 to 16.
    ''' </summary>
    Public Property PUm1PastPaddockCropID() As Nullable(Of Integer)
        Get
            Return m_pUm1PastPaddockCropID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareNullableInteger(m_pUm1PastPaddockCropID, Value) Then
                m_pUm1PastPaddockCropID = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property PUm2PastPaddockCropID() As Nullable(Of Integer)
        Get
            Return m_pUm2PastPaddockCropID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareNullableInteger(m_pUm2PastPaddockCropID, Value) Then
                m_pUm2PastPaddockCropID = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property PUm3PastPaddockCropID() As Nullable(Of Integer)
        Get
            Return m_pUm3PastPaddockCropID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareNullableInteger(m_pUm3PastPaddockCropID, Value) Then
                m_pUm3PastPaddockCropID = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Manure slot 1. Each of the four slots has a type, an application and a rate property, saved
    ''' in that order from index 17.
    ''' </summary>
    Public Property PUm1ManureTypeID() As Nullable(Of Integer)
        Get
            Return m_pUm1ManureTypeID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareNullableInteger(m_pUm1ManureTypeID, Value) Then
                m_pUm1ManureTypeID = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property PUm1ManureApplicationID() As Nullable(Of Integer)
        Get
            Return m_pUm1ManureApplicationID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareNullableInteger(m_pUm1ManureApplicationID, Value) Then
                m_pUm1ManureApplicationID = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Manure rates are Decimals, while the type and application values are Integer IDs.
    ''' </summary>
    Public Property PUm1ManureRate() As Nullable(Of Decimal)
        Get
            Return m_pUm1ManureRate
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_pUm1ManureRate, Value) Then
                m_pUm1ManureRate = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property PUm2ManureTypeID() As Nullable(Of Integer)
        Get
            Return m_pUm2ManureTypeID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareNullableInteger(m_pUm2ManureTypeID, Value) Then
                m_pUm2ManureTypeID = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property PUm2ManureApplicationID() As Nullable(Of Integer)
        Get
            Return m_pUm2ManureApplicationID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareNullableInteger(m_pUm2ManureApplicationID, Value) Then
                m_pUm2ManureApplicationID = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property PUm2ManureRate() As Nullable(Of Decimal)
        Get
            Return m_pUm2ManureRate
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_pUm2ManureRate, Value) Then
                m_pUm2ManureRate = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property PUm3ManureTypeID() As Nullable(Of Integer)
        Get
            Return m_pUm3ManureTypeID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareNullableInteger(m_pUm3ManureTypeID, Value) Then
                m_pUm3ManureTypeID = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property PUm3ManureApplicationID() As Nullable(Of Integer)
        Get
            Return m_pUm3ManureApplicationID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareNullableInteger(m_pUm3ManureApplicationID, Value) Then
                m_pUm3ManureApplicationID = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property PUm3ManureRate() As Nullable(Of Decimal)
        Get
            Return m_pUm3ManureRate
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_pUm3ManureRate, Value) Then
                m_pUm3ManureRate = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property PUm4ManureTypeID() As Nullable(Of Integer)
        Get
            Return m_pUm4ManureTypeID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareNullableInteger(m_pUm4ManureTypeID, Value) Then
                m_pUm4ManureTypeID = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property PUm4ManureApplicationID() As Nullable(Of Integer)
        Get
            Return m_pUm4ManureApplicationID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareNullableInteger(m_pUm4ManureApplicationID, Value) Then
                m_pUm4ManureApplicationID = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property PUm4ManureRate() As Nullable(Of Decimal)
        Get
            Return m_pUm4ManureRate
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_pUm4ManureRate, Value) Then
                m_pUm4ManureRate = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Saved at index 29 and merged from the document's NonTestedOrganicC when specified.
    ''' </summary>
    Public Property NonTestedOrganicC() As Nullable(Of Decimal)
        Get
            Return m_nonTestedOrganicC
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_nonTestedOrganicC, Value) Then
                m_nonTestedOrganicC = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' The middle override value is merged from the document, while its Low and High partners below
    ''' are not.
    ''' </summary>
    Public Property OverrideNTransferEfficiency() As Nullable(Of Decimal)
        Get
            Return m_overrideNTransferEfficiency
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_overrideNTransferEfficiency, Value) Then
                m_overrideNTransferEfficiency = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property OverrideNTransferEfficiencyLow() As Nullable(Of Decimal)
        Get
            Return m_overrideNTransferEfficiencyLow
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_overrideNTransferEfficiencyLow, Value) Then
                m_overrideNTransferEfficiencyLow = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property OverrideNTransferEfficiencyHigh() As Nullable(Of Decimal)
        Get
            Return m_overrideNTransferEfficiencyHigh
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_overrideNTransferEfficiencyHigh, Value) Then
                m_overrideNTransferEfficiencyHigh = Value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' The cotton crop type, compaction factor and N applied preplant use the typed integer helper,
    ''' not compareObject like the Cotton Calculator region.
    ''' </summary>
    Public Property CottonCropTypeID() As Nullable(Of Integer)
        Get
            Return m_cottonCropTypeID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareNullableInteger(m_cottonCropTypeID, Value) Then
                m_cottonCropTypeID = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property CottonCompactionFactorID() As Nullable(Of Integer)
        Get
            Return m_cottonCompactionFactorID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareNullableInteger(m_cottonCompactionFactorID, Value) Then
                m_cottonCompactionFactorID = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property CottonNAppliedPreplant() As Nullable(Of Integer)
        Get
            Return m_cottonNAppliedPreplant
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareNullableInteger(m_cottonNAppliedPreplant, Value) Then
                m_cottonNAppliedPreplant = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property Comments() As String
        Get
            Return m_comments
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing and "" as equal, so setting "" over Nothing
            ' neither changes the field nor marks the record modified.
            If m_comments <> Value Then
                ' Nothing and "" compare equal, so switching between them does not happen through
                ' this setter once either is held.
                m_comments = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Soil texture ID, paired with the OverwriteSoilTexture flag below and saved at index 35.
    ''' </summary>
    Public Property SoilTextureID() As Nullable(Of Integer)
        Get
            Return m_soilTextureID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareNullableInteger(m_soilTextureID, Value) Then
                m_soilTextureID = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' A plain Boolean, not nullable. It is saved as a bit and is always sent to the procedure.
    ''' </summary>
    Public Property OverwriteSoilTexture() As Boolean
        Get
            Return m_overwriteSoilTexture
        End Get
        Set(ByVal Value As Boolean)
            ' A plain inequality is enough here, because a non-nullable Boolean has no Nothing
            ' state to compare.
            If m_overwriteSoilTexture <> Value Then
                m_overwriteSoilTexture = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Target pH, saved as a Decimal at index 37.
    ''' </summary>
    Public Property TargetpH() As Nullable(Of Decimal)
        Get
            Return m_targetpH
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_targetpH, Value) Then
                m_targetpH = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Saved at index 38. The property name carries the underscores of the column name.
    ''' </summary>
    Public Property pH_CaCl2_H2O_Diff() As Nullable(Of Decimal)
        Get
            Return m_pH_CaCl2_H2O_Diff
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_pH_CaCl2_H2O_Diff, Value) Then
                m_pH_CaCl2_H2O_Diff = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Saved as a bit at index 39, and read back with convToNullableBoolean.
    ''' </summary>
    Public Property UsepHCaCl2() As Nullable(Of Boolean)
        Get
            Return m_usepHCaCl2
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            If Not DataUtil.compareNullableBoolean(m_usepHCaCl2, Value) Then
                m_usepHCaCl2 = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Saved as a bit at index 40. addDetail starts it at Nothing.
    ''' </summary>
    Public Property ForceCalcLimeMate() As Nullable(Of Boolean)
        Get
            Return m_forceCalcLimeMate
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            If Not DataUtil.compareNullableBoolean(m_forceCalcLimeMate, Value) Then
                m_forceCalcLimeMate = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Saved as a Decimal at index 41.
    ''' </summary>
    Public Property LimeEffectiveNeutralisingValue() As Nullable(Of Decimal)
        Get
            Return m_limeEffectiveNeutralisingValue
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_limeEffectiveNeutralisingValue, Value) Then
                m_limeEffectiveNeutralisingValue = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Saved as an Int at index 42.
    ''' </summary>
    Public Property SodiCalcProductID() As Nullable(Of Integer)
        Get
            Return m_sodiCalcProductID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareNullableInteger(m_sodiCalcProductID, Value) Then
                m_sodiCalcProductID = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property BaseESP() As Nullable(Of Decimal)
        Get
            Return m_baseESP
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_baseESP, Value) Then
                m_baseESP = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property BaseEMP() As Nullable(Of Decimal)
        Get
            Return m_baseEMP
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_baseEMP, Value) Then
                m_baseEMP = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' The gypsum purity and cost properties map one to one onto the gypsum parameters at indexes
    ''' 45 to 49.
    ''' </summary>
    Public Property GypsumPurity() As Nullable(Of Decimal)
        Get
            Return m_gypsumPurity
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_gypsumPurity, Value) Then
                m_gypsumPurity = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property GypsumProductCost() As Nullable(Of Decimal)
        Get
            Return m_gypsumProductCost
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_gypsumProductCost, Value) Then
                m_gypsumProductCost = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property GypsumDeliveryCost() As Nullable(Of Decimal)
        Get
            Return m_gypsumDeliveryCost
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_gypsumDeliveryCost, Value) Then
                m_gypsumDeliveryCost = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property GypsumSpreadCost() As Nullable(Of Decimal)
        Get
            Return m_gypsumSpreadCost
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_gypsumSpreadCost, Value) Then
                m_gypsumSpreadCost = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property GypsumBlendCost() As Nullable(Of Decimal)
        Get
            Return m_gypsumBlendCost
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_gypsumBlendCost, Value) Then
                m_gypsumBlendCost = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same string rule as Comments: Nothing and "" count as equal, so neither marks the record.
    ''' </summary>
    Public Property SoilAdjustmentComments() As String
        Get
            Return m_soilAdjustmentComments
        End Get
        Set(ByVal Value As String)
            If m_soilAdjustmentComments <> Value Then
                m_soilAdjustmentComments = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' The product name is sent with an extra size argument of 100, unlike the unsized comment
    ''' strings.
    ''' </summary>
    Public Property Lime_ProductName() As String
        Get
            Return m_lime_ProductName
        End Get
        Set(ByVal Value As String)
            If m_lime_ProductName <> Value Then
                m_lime_ProductName = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Range values are numbered 1 to 5. Each Pcnt has an NV counterpart with the same number, and
    ''' all ten are separate Decimal parameters at indexes 52 to 61.
    ''' </summary>
    Public Property Lime_Range1Pcnt() As Nullable(Of Decimal)
        Get
            Return m_lime_Range1Pcnt
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_lime_Range1Pcnt, Value) Then
                m_lime_Range1Pcnt = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property Lime_Range2Pcnt() As Nullable(Of Decimal)
        Get
            Return m_lime_Range2Pcnt
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_lime_Range2Pcnt, Value) Then
                m_lime_Range2Pcnt = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property Lime_Range3Pcnt() As Nullable(Of Decimal)
        Get
            Return m_lime_Range3Pcnt
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_lime_Range3Pcnt, Value) Then
                m_lime_Range3Pcnt = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property Lime_Range4Pcnt() As Nullable(Of Decimal)
        Get
            Return m_lime_Range4Pcnt
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_lime_Range4Pcnt, Value) Then
                m_lime_Range4Pcnt = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property Lime_Range5Pcnt() As Nullable(Of Decimal)
        Get
            Return m_lime_Range5Pcnt
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_lime_Range5Pcnt, Value) Then
                m_lime_Range5Pcnt = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property Lime_Range1NV() As Nullable(Of Decimal)
        Get
            Return m_lime_Range1NV
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_lime_Range1NV, Value) Then
                m_lime_Range1NV = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property Lime_Range2NV() As Nullable(Of Decimal)
        Get
            Return m_lime_Range2NV
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_lime_Range2NV, Value) Then
                m_lime_Range2NV = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property Lime_Range3NV() As Nullable(Of Decimal)
        Get
            Return m_lime_Range3NV
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_lime_Range3NV, Value) Then
                m_lime_Range3NV = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property Lime_Range4NV() As Nullable(Of Decimal)
        Get
            Return m_lime_Range4NV
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_lime_Range4NV, Value) Then
                m_lime_Range4NV = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property Lime_Range5NV() As Nullable(Of Decimal)
        Get
            Return m_lime_Range5NV
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_lime_Range5NV, Value) Then
                m_lime_Range5NV = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' The three costs of the first lime product go to indexes 62 to 64.
    ''' </summary>
    Public Property LimeProductCost() As Nullable(Of Decimal)
        Get
            Return m_limeProductCost
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_limeProductCost, Value) Then
                m_limeProductCost = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property LimeDeliveryCost() As Nullable(Of Decimal)
        Get
            Return m_limeDeliveryCost
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_limeDeliveryCost, Value) Then
                m_limeDeliveryCost = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property LimeSpreadCost() As Nullable(Of Decimal)
        Get
            Return m_limeSpreadCost
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_limeSpreadCost, Value) Then
                m_limeSpreadCost = Value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Second product name, sent with the same size argument of 100 as the first, at index 65.
    ''' </summary>
    Public Property Lime_ProductName2() As String
        Get
            Return m_lime_ProductName2
        End Get
        Set(ByVal Value As String)
            If m_lime_ProductName2 <> Value Then
                m_lime_ProductName2 = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' The second product's Pcnt and NV values mirror the first product's and go to indexes 66 to
    ''' 75.
    ''' </summary>
    Public Property Lime_Range1Pcnt2() As Nullable(Of Decimal)
        Get
            Return m_lime_Range1Pcnt2
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_lime_Range1Pcnt2, Value) Then
                m_lime_Range1Pcnt2 = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property Lime_Range2Pcnt2() As Nullable(Of Decimal)
        Get
            Return m_lime_Range2Pcnt2
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_lime_Range2Pcnt2, Value) Then
                m_lime_Range2Pcnt2 = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property Lime_Range3Pcnt2() As Nullable(Of Decimal)
        Get
            Return m_lime_Range3Pcnt2
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_lime_Range3Pcnt2, Value) Then
                m_lime_Range3Pcnt2 = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property Lime_Range4Pcnt2() As Nullable(Of Decimal)
        Get
            Return m_lime_Range4Pcnt2
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_lime_Range4Pcnt2, Value) Then
                m_lime_Range4Pcnt2 = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property Lime_Range5Pcnt2() As Nullable(Of Decimal)
        Get
            Return m_lime_Range5Pcnt2
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_lime_Range5Pcnt2, Value) Then
                m_lime_Range5Pcnt2 = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property Lime_Range1NV2() As Nullable(Of Decimal)
        Get
            Return m_lime_Range1NV2
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_lime_Range1NV2, Value) Then
                m_lime_Range1NV2 = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property Lime_Range2NV2() As Nullable(Of Decimal)
        Get
            Return m_lime_Range2NV2
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_lime_Range2NV2, Value) Then
                m_lime_Range2NV2 = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property Lime_Range3NV2() As Nullable(Of Decimal)
        Get
            Return m_lime_Range3NV2
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_lime_Range3NV2, Value) Then
                m_lime_Range3NV2 = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property Lime_Range4NV2() As Nullable(Of Decimal)
        Get
            Return m_lime_Range4NV2
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_lime_Range4NV2, Value) Then
                m_lime_Range4NV2 = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property Lime_Range5NV2() As Nullable(Of Decimal)
        Get
            Return m_lime_Range5NV2
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_lime_Range5NV2, Value) Then
                m_lime_Range5NV2 = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' The second product's costs go to indexes 76 to 78, the last slots before the sugar
    ''' parameters.
    ''' </summary>
    Public Property LimeProductCost2() As Nullable(Of Decimal)
        Get
            Return m_limeProductCost2
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_limeProductCost2, Value) Then
                m_limeProductCost2 = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property LimeDeliveryCost2() As Nullable(Of Decimal)
        Get
            Return m_limeDeliveryCost2
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_limeDeliveryCost2, Value) Then
                m_limeDeliveryCost2 = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property LimeSpreadCost2() As Nullable(Of Decimal)
        Get
            Return m_limeSpreadCost2
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_limeSpreadCost2, Value) Then
                m_limeSpreadCost2 = Value
                m_modified = True
            End If
        End Set
    End Property


#Region "Sugar Properties"

    ''' <summary>
    ''' The property drops the Sugar_ prefix of its field. The column and parameter are also named
    ''' DistrictID.
    ''' </summary>
    Public Property DistrictID() As Nullable(Of Integer)
        Get
            Return m_Sugar_DistrictID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Not DataUtil.compareNullableInteger(m_Sugar_DistrictID, value) Then
                m_Sugar_DistrictID = value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' The property is named DistrictYieldPotential, and the field it reads and writes is
    ''' m_Sugar_DefaultYieldPotential.
    ''' </summary>
    Public Property DistrictYieldPotential() As Nullable(Of Decimal)
        Get
            Return m_Sugar_DefaultYieldPotential
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_Sugar_DefaultYieldPotential, value) Then
                m_Sugar_DefaultYieldPotential = value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column and parameter behind this property are named AvgBlockYield.
    ''' </summary>
    Public Property AverageBlockYield() As Nullable(Of Decimal)
        Get
            Return m_Sugar_AverageBlockYield
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_Sugar_AverageBlockYield, value) Then
                m_Sugar_AverageBlockYield = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property AdjustedYieldPotential() As Nullable(Of Decimal)
        Get
            Return m_Sugar_AdjustedYieldPotential
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_Sugar_AdjustedYieldPotential, value) Then
                m_Sugar_AdjustedYieldPotential = value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' The crop class, plant type and legume crop IDs keep the Sugar_ prefix in their column names,
    ''' though the properties drop it.
    ''' </summary>
    Public Property CropClassID() As Nullable(Of Integer)
        Get
            Return m_Sugar_CropClassID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Not DataUtil.compareNullableInteger(m_Sugar_CropClassID, value) Then
                m_Sugar_CropClassID = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property PlantTypeID() As Nullable(Of Integer)
        Get
            Return m_Sugar_PlantTypeID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Not DataUtil.compareNullableInteger(m_Sugar_PlantTypeID, value) Then
                m_Sugar_PlantTypeID = value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Backed by m_Sugar_Harvested, which a new instance starts at False. It is stored in the
    ''' LegumeCropHarvested column and parameter.
    ''' </summary>
    Public Property Harvested() As Nullable(Of Boolean)
        Get
            Return m_Sugar_Harvested
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            If Not DataUtil.compareNullableBoolean(m_Sugar_Harvested, value) Then
                m_Sugar_Harvested = value
                m_modified = True
            End If
        End Set
    End Property


    Public Property LegumeCropID() As Nullable(Of Integer)
        Get
            Return m_Sugar_LegumeCropID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Not DataUtil.compareNullableInteger(m_Sugar_LegumeCropID, value) Then
                m_Sugar_LegumeCropID = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property DryMass_RateID() As Nullable(Of Integer)
        Get
            Return m_Sugar_DryMass_RateID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Not DataUtil.compareNullableInteger(m_Sugar_DryMass_RateID, value) Then
                m_Sugar_DryMass_RateID = value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' A new instance starts at False. It is saved as a bit at index 89, next to the irrigation
    ''' volume.
    ''' </summary>
    Public Property Irrigation() As Nullable(Of Boolean)
        Get
            Return m_Sugar_Irrigation
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            If Not DataUtil.compareNullableBoolean(m_Sugar_Irrigation, value) Then
                m_Sugar_Irrigation = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property IrrigationVolume() As Nullable(Of Decimal)
        Get
            Return m_Sugar_IrrigationVolume
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_Sugar_IrrigationVolume, value) Then
                m_Sugar_IrrigationVolume = value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' The N, S and K concentrations and estimates are six separate Decimals. Nothing here derives
    ''' an estimate from a concentration.
    ''' </summary>
    Public Property N_Concentration() As Nullable(Of Decimal)
        Get
            Return m_Sugar_NConcentration
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_Sugar_NConcentration, value) Then
                m_Sugar_NConcentration = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property S_Concentration() As Nullable(Of Decimal)
        Get
            Return m_Sugar_SConcentration
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_Sugar_SConcentration, value) Then
                m_Sugar_SConcentration = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property K_Concentration() As Nullable(Of Decimal)
        Get
            Return m_Sugar_KConcentration
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_Sugar_KConcentration, value) Then
                m_Sugar_KConcentration = value
                m_modified = True
            End If
        End Set
    End Property


    Public Property N_Estimate() As Nullable(Of Decimal)
        Get
            Return m_Sugar_NEstimate
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_Sugar_NEstimate, value) Then
                m_Sugar_NEstimate = value
                m_modified = True
            End If
        End Set
    End Property


    Public Property S_Estimate() As Nullable(Of Decimal)
        Get
            Return m_Sugar_SEstimate
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_Sugar_SEstimate, value) Then
                m_Sugar_SEstimate = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property K_Estimate() As Nullable(Of Decimal)
        Get
            Return m_Sugar_KEstimate
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_Sugar_KEstimate, value) Then
                m_Sugar_KEstimate = value
                m_modified = True
            End If
        End Set
    End Property


    ''' <summary>
    ''' Read from the Sugar_MillByProductID column and sent at index 97.
    ''' </summary>
    Public Property MillByProductID() As Nullable(Of Integer)
        Get
            Return m_Sugar_MillByProductID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Not DataUtil.compareNullableDecimal(m_Sugar_MillByProductID, value) Then
                m_Sugar_MillByProductID = value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored in the Sugar_MillByProduct_AppRate column, which is also the parameter name.
    ''' </summary>
    Public Property MillByProductRate() As Nullable(Of Decimal)
        Get
            Return m_Sugar_MillByProductRate
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_Sugar_MillByProductRate, value) Then
                m_Sugar_MillByProductRate = value
                m_modified = True
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Saved at index 83 and merged from the document when specified.
    ''' </summary>
    Public Property NonTestedNitricK() As Nullable(Of Decimal)
        Get
            Return m_NonTestedNitricK
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_NonTestedNitricK, Value) Then
                m_NonTestedNitricK = Value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Saved as a Decimal at index 134. mergeDetail does not assign it.
    ''' </summary>
    Public Property NonTestedECEC() As Nullable(Of Decimal)
        Get
            Return m_NonTestedECEC
        End Get
        Set(ByVal Value As Nullable(Of Decimal))
            If Not DataUtil.compareNullableDecimal(m_NonTestedECEC, Value) Then
                m_NonTestedECEC = Value
                m_modified = True
            End If
        End Set
    End Property


    ''' <summary>
    ''' An Integer despite its name. It is read with convToNullableInteger and saved at index 135,
    ''' the last Add parameter.
    ''' </summary>
    Public Property ClayType() As Nullable(Of Integer)
        Get
            Return m_ClayType
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            If Not DataUtil.compareNullableInteger(m_ClayType, Value) Then
                m_ClayType = Value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' No detail form is provided for this node.
    ''' </summary>
    Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As System.Windows.Forms.Form
        ' Callers asking this node for a detail form always receive Nothing.
        Return Nothing
    End Function

    ''' <summary>
    ''' Sets the mode and the row ID before loading. In Add mode nodeID is stored, but a successful
    ''' save replaces it with the ID the Add procedure returns.
    ''' </summary>
    Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
        ' The mode is stored before the Select, so a refused mode stays in m_editMode, and a later
        ' updateDetail call also fails through its own Case Else.
        Me.m_editMode = editMode
        ' nodeID is a Long narrowed into an Integer field, so an ID above Integer.MaxValue raises
        ' an OverflowException.
        m_recommendationSoilMateID = nodeID
        Select Case m_editMode
            ' addDetail does not touch m_recommendationSoilMateID, so until the save ID returns
            ' the nodeID passed in.
            Case EditModes.Add : Return addDetail()
            ' getDetail looks up the row by the ID stored just above.
            Case EditModes.Edit : Return getDetail()
            Case Else
                ' Any other mode, for example a view-only mode, is refused with an error instead
                ' of loading.
                m_lastError = "Undefined edit mode: " + m_editMode.ToString
                ' False with m_lastError set. The fields keep whatever they held before the call.
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Prepares a blank record under the recommendation named by KeyColumn. Nothing is written
    ''' until updateDetail runs.
    ''' </summary>
    Private Function addDetail() As Boolean

        ' An empty key column means KeyColumn was never called, so there is no recommendation to
        ' attach the new record to.
        If m_keyColumn = "" Then
            ' 0 is passed because no key column has been chosen yet.
            Throw New InvalidKeyColumnException(0)

        Else
            ' Reached only when m_keyColumn has been set, which in this class happens only inside
            ' KeyColumn.
            Select Case m_keyCol
                ' m_keyID is a Long and m_recommendationID an Integer, so a key above
                ' Integer.MaxValue raises an OverflowException here.
                Case KeyCols.RecommendationID : m_recommendationID = m_keyID
                ' Reached when m_keyCol is 0, as the parameterless constructor leaves it.
                Case Else : Throw New InvalidKeyColumnException(m_keyCol)
            End Select

        End If

        ' The fields below are assigned directly rather than through the properties, so no change
        ' test runs. A reused instance sheds the values of a previously loaded row for each field
        ' listed.
        m_sequence = 0
        ' Sequence and the prelogged lab test ID are plain Integers, so 0 stands in for no value.
        m_labTestPreloggedID = 0
        ' The location and soil IDs start as Nothing and are saved as nulls unless set before
        ' updateDetail.
        m_locationID = Nothing
        m_locationSoilID = Nothing

        m_sampleDate = Nothing
        m_plantingDate = Nothing
        m_harvestDate = Nothing
        m_sampleDepthFrom = Nothing
        m_sampleDepthTo = Nothing
        m_bulkDensity = Nothing
        ' The target trios start empty. The middle and the Low and High values are reset together.
        m_targetYield = Nothing
        m_targetProtein = Nothing

        m_targetYieldLow = Nothing
        m_targetProteinLow = Nothing

        m_targetYieldHigh = Nothing
        m_targetProteinHigh = Nothing

        ' The harvest index average starts empty.
        m_harvestIndexAvg = Nothing
        ' InCropN starts False rather than Nothing.
        m_inCropN = False

        ' Cotton Calculator factor IDs and the climate ID start empty.
        m_cottonPreviousCropFactorID = Nothing
        m_cottonProductionTypeID = Nothing
        m_cottonSoilStructureFactorID = Nothing
        m_cottonSoilTypeFactorID = Nothing
        m_cottonGreenManureFactorID = Nothing
        m_climateID = Nothing
        ' Sodium base saturation and exchangeable H start empty.
        m_sodiumBaseSatPct = Nothing
        m_exchHPct = Nothing

        ' All eight generic slots start empty.
        m_GenericParamD01 = Nothing
        m_GenericParamD02 = Nothing
        m_GenericParamD03 = Nothing
        m_GenericParamD04 = Nothing
        m_GenericParamD05 = Nothing
        m_GenericParamI01 = Nothing
        m_GenericParamI02 = Nothing
        m_GenericParamI03 = Nothing


        ' The N model flag starts as Nothing, unlike InCropN just above.
        m_RunNModel = Nothing
        ' The dry matter trio starts empty.
        m_AboveGroundDM = Nothing

        m_AboveGroundDMLow = Nothing
        m_AboveGroundDMHigh = Nothing

        ' The three past crop slots and the four manure slots start empty.
        m_pUm1PastPaddockCropID = Nothing
        m_pUm2PastPaddockCropID = Nothing
        m_pUm3PastPaddockCropID = Nothing
        m_pUm1ManureTypeID = Nothing
        m_pUm1ManureApplicationID = Nothing
        m_pUm1ManureRate = Nothing
        m_pUm2ManureTypeID = Nothing
        m_pUm2ManureApplicationID = Nothing
        m_pUm2ManureRate = Nothing
        m_pUm3ManureTypeID = Nothing
        m_pUm3ManureApplicationID = Nothing
        m_pUm3ManureRate = Nothing
        m_pUm4ManureTypeID = Nothing
        m_pUm4ManureApplicationID = Nothing
        m_pUm4ManureRate = Nothing
        ' A new record has no row version until it is saved.
        m_updateVer = Nothing
        ' Organic C and the three N transfer overrides start empty.
        m_nonTestedOrganicC = Nothing
        m_overrideNTransferEfficiency = Nothing
        m_overrideNTransferEfficiencyLow = Nothing
        m_overrideNTransferEfficiencyHigh = Nothing



        ' The day count starts empty.
        m_ZaddocksDays = Nothing
        ' DepthWeighting is the one numeric input that starts with a value, 1. The other numeric
        ' inputs reset here start as Nothing.
        m_DepthWeighting = 1
        ' The cotton crop type, compaction factor, N applied and comments start empty.
        m_cottonCropTypeID = Nothing
        m_cottonCompactionFactorID = Nothing
        m_cottonNAppliedPreplant = Nothing
        m_comments = Nothing
        m_soilTextureID = Nothing
        ' OverwriteSoilTexture is a plain Boolean and cannot be Nothing, so it starts False.
        m_overwriteSoilTexture = False
        ' pH inputs start empty.
        m_targetpH = Nothing
        m_pH_CaCl2_H2O_Diff = Nothing

        ' UsepHCaCl2 and ForceCalcLimeMate start as Nothing, not False, unlike InCropN and
        ' OverwriteSoilTexture.
        m_usepHCaCl2 = Nothing
        m_forceCalcLimeMate = Nothing
        ' The lime neutralising value, the SodiCalc product, the base ESP and EMP, and the gypsum
        ' values start empty.
        m_limeEffectiveNeutralisingValue = Nothing
        m_sodiCalcProductID = Nothing
        m_baseESP = Nothing
        m_baseEMP = Nothing
        m_gypsumPurity = Nothing
        m_gypsumProductCost = Nothing
        m_gypsumDeliveryCost = Nothing
        m_gypsumSpreadCost = Nothing
        m_gypsumBlendCost = Nothing
        ' The soil adjustment comment and both lime product names start as Nothing strings.
        m_soilAdjustmentComments = Nothing
        m_lime_ProductName = Nothing
        ' Every Pcnt, NV and cost of the first lime product starts empty.
        m_lime_Range1Pcnt = Nothing
        m_lime_Range2Pcnt = Nothing
        m_lime_Range3Pcnt = Nothing
        m_lime_Range4Pcnt = Nothing
        m_lime_Range5Pcnt = Nothing
        m_lime_Range1NV = Nothing
        m_lime_Range2NV = Nothing
        m_lime_Range3NV = Nothing
        m_lime_Range4NV = Nothing
        m_lime_Range5NV = Nothing
        m_limeProductCost = Nothing
        m_limeDeliveryCost = Nothing
        m_limeSpreadCost = Nothing
        m_lime_ProductName2 = Nothing
        ' Every Pcnt, NV and cost of the second lime product starts empty.
        m_lime_Range1Pcnt2 = Nothing
        m_lime_Range2Pcnt2 = Nothing
        m_lime_Range3Pcnt2 = Nothing
        m_lime_Range4Pcnt2 = Nothing
        m_lime_Range5Pcnt2 = Nothing
        m_lime_Range1NV2 = Nothing
        m_lime_Range2NV2 = Nothing
        m_lime_Range3NV2 = Nothing
        m_lime_Range4NV2 = Nothing
        m_lime_Range5NV2 = Nothing
        m_limeProductCost2 = Nothing
        m_limeDeliveryCost2 = Nothing
        m_limeSpreadCost2 = Nothing
        ' The oil trio, the ECEC and the clay type start empty.
        m_targetOilLow = Nothing
        m_targetOil = Nothing
        m_targetOilHigh = Nothing
        m_NonTestedECEC = Nothing
        m_ClayType = Nothing
        ' The fields were assigned directly, bypassing the setters, so the dirty flag is cleared
        ' here to make the blank record count as unchanged.
        m_modified = False

        ' addDetail has no failure return. Its only failure path is the InvalidKeyColumnException
        ' thrown above, which reaches the caller of loadDetail.
        Return True

    End Function
    ''' <summary>
    ''' Used by loadDetail in Edit mode and by mergeDetail before it applies a document in Edit
    ''' mode. It returns True only after every column below has been copied and m_modified cleared.
    ''' Otherwise m_lastError holds the reason.
    ''' </summary>
    Private Function getDetail() As Boolean
        ' Reads the RecommendationSoilMate row whose RecommendationSoilMateID matches the ID set
        ' by loadDetail or mergeDetail.
        Dim data As DataTable = m_dataUtil.getData("RecommendationSoilMate", _
                                                   "RecommendationSoilMateID", _
                                                   m_recommendationSoilMateID)
        ' A Nothing result means the query itself failed, and the data layer's error is passed on.
        If data Is Nothing Then
            ' Assigning the function name sets the return value. Execution then falls through to
            ' End Function without a Return.
            m_lastError = m_dataUtil.lastError
            getDetail = False
        Else
            ' Zero rows and duplicate rows both fail. Only exactly one matching row is loaded.
            If data.Rows.Count <> 1 Then
                ' Worked case: a missing row gives the message "Unexpected number of records
                ' returned 0", and two matching rows give the same text ending in 2.
                m_lastError = "Unexpected number of records returned " + data.Rows.Count.ToString
                getDetail = False
            Else

                ' Only the first and only row is read. The DataTable is not kept after this
                ' method.
                Dim row As DataRow = data.Rows(0)
                ' Fields are assigned one by one, so a failure part way through leaves the earlier
                ' fields already overwritten with the new row's values and the later ones
                ' unchanged.
                Try
                    ' RecommendationID, Sequence, LabTestPreloggedID and OverwriteSoilTexture are
                    ' cast directly. A NULL in any of these columns throws, and the Catch below
                    ' reports it as an invalid column.
                    m_recommendationID = row.Item("RecommendationID")
                    ' A direct cast like RecommendationID. A value that cannot convert to Integer
                    ' also lands in the Catch.
                    m_sequence = row.Item("Sequence")
                    m_labTestPreloggedID = row.Item("LabTestPreloggedID")
                    ' Nullable columns go through the DataUtil conversion helper matched to the
                    ' field's type.
                    m_locationID = DataUtil.convToNullableInteger(row.Item("LocationID"))
                    m_locationSoilID = DataUtil.convToNullableInteger(row.Item("LocationSoilID"))
                    m_sampleDate = DataUtil.convToNullableDate(row.Item("SampleDate"))
                    m_plantingDate = DataUtil.convToNullableDate(row.Item("PlantingDate"))
                    m_harvestDate = DataUtil.convToNullableDate(row.Item("HarvestDate"))
                    m_sampleDepthFrom = DataUtil.convToNullableDecimal(row.Item("SampleDepthFrom"))
                    m_sampleDepthTo = DataUtil.convToNullableDecimal(row.Item("SampleDepthTo"))
                    m_bulkDensity = DataUtil.convToNullableDecimal(row.Item("BulkDensity"))
                    ' The middle yield and protein targets are read before their Low and High
                    ' partners.
                    m_targetYield = DataUtil.convToNullableDecimal(row.Item("TargetYield"))
                    m_targetProtein = DataUtil.convToNullableDecimal(row.Item("TargetProtein"))


                    m_targetYieldLow = DataUtil.convToNullableDecimal(row.Item("TargetYieldLow"))
                    m_targetProteinLow = DataUtil.convToNullableDecimal(row.Item("TargetProteinLow"))

                    m_targetYieldHigh = DataUtil.convToNullableDecimal(row.Item("TargetYieldHigh"))
                    m_targetProteinHigh = DataUtil.convToNullableDecimal(row.Item("TargetProteinHigh"))

                    m_harvestIndexAvg = DataUtil.convToNullableDecimal(row.Item("HarvestIndexAvg"))
                    ' The column is converted through Decimal and then to Boolean?. 0 becomes
                    ' False, any other number becomes True, and a null result stays Nothing.
                    m_inCropN = CType(DataUtil.convToNullableDecimal(row.Item("InCropN")), Boolean?)


                    ' A stored null gives whatever convToNullableDecimal returns, not the 1 a new
                    ' record gets from addDetail.
                    m_DepthWeighting = DataUtil.convToNullableDecimal(row.Item("DepthWeighting"))

                    ' The Cotton Calculator columns carry underscores in their names, for example
                    ' Cotton_PreviousCrop_FactorID.
                    m_cottonPreviousCropFactorID = DataUtil.convToNullableInteger(row.Item("Cotton_PreviousCrop_FactorID"))
                    m_cottonProductionTypeID = DataUtil.convToNullableInteger(row.Item("Cotton_ProductionTypeID"))
                    m_cottonSoilStructureFactorID = DataUtil.convToNullableInteger(row.Item("Cotton_SoilStructure_FactorID"))
                    m_cottonSoilTypeFactorID = DataUtil.convToNullableInteger(row.Item("Cotton_SoilType_FactorID"))
                    m_cottonGreenManureFactorID = DataUtil.convToNullableInteger(row.Item("Cotton_GreenManure_FactorID"))
                    m_cottonBuildUpPeriod_P = DataUtil.convToNullableDecimal(row.Item("Cotton_BuildUp_Period_P"))
                    m_cottonBuildUpPeriod_K = DataUtil.convToNullableDecimal(row.Item("Cotton_BuildUp_Period_K"))
                    m_climateID = DataUtil.convToNullableInteger(row.Item("ClimateID"))

                    m_sodiumBaseSatPct = DataUtil.convToNullableDouble(row.Item("SodiumBaseSatPct"))
                    m_exchHPct = DataUtil.convToNullableDouble(row.Item("ExchHPct"))

                    m_GenericParamD01 = DataUtil.convToNullableDecimal(row.Item("GenericParamD01"))
                    m_GenericParamD02 = DataUtil.convToNullableDecimal(row.Item("GenericParamD02"))
                    m_GenericParamD03 = DataUtil.convToNullableDecimal(row.Item("GenericParamD03"))
                    m_GenericParamD04 = DataUtil.convToNullableDecimal(row.Item("GenericParamD04"))
                    m_GenericParamD05 = DataUtil.convToNullableDecimal(row.Item("GenericParamD05"))
                    m_GenericParamI01 = DataUtil.convToNullableInteger(row.Item("GenericParamI01"))
                    m_GenericParamI02 = DataUtil.convToNullableInteger(row.Item("GenericParamI02"))
                    m_GenericParamI03 = DataUtil.convToNullableInteger(row.Item("GenericParamI03"))


                    ' Same pattern through Integer: 0 becomes False, any non-zero value becomes
                    ' True, and Nothing stays Nothing.
                    m_RunNModel = CType(DataUtil.convToNullableInteger(row.Item("RunNModel")), Boolean?)

                    ' The dry matter trio is read in middle, Low, High order.
                    m_AboveGroundDM = DataUtil.convToNullableDecimal(row.Item("AboveGroundDM"))


                    m_AboveGroundDMLow = DataUtil.convToNullableDecimal(row.Item("AboveGroundDMLow"))
                    m_AboveGroundDMHigh = DataUtil.convToNullableDecimal(row.Item("AboveGroundDMHigh"))

                    ' Manure and past crop columns use the same PUm names as the properties.
                    m_pUm1PastPaddockCropID = DataUtil.convToNullableInteger(row.Item("PUm1PastPaddockCropID"))
                    m_pUm2PastPaddockCropID = DataUtil.convToNullableInteger(row.Item("PUm2PastPaddockCropID"))
                    m_pUm3PastPaddockCropID = DataUtil.convToNullableInteger(row.Item("PUm3PastPaddockCropID"))
                    m_pUm1ManureTypeID = DataUtil.convToNullableInteger(row.Item("PUm1ManureTypeID"))
                    m_pUm1ManureApplicationID = DataUtil.convToNullableInteger(row.Item("PUm1ManureApplicationID"))
                    m_pUm1ManureRate = DataUtil.convToNullableDecimal(row.Item("PUm1ManureRate"))
                    m_pUm2ManureTypeID = DataUtil.convToNullableInteger(row.Item("PUm2ManureTypeID"))
                    m_pUm2ManureApplicationID = DataUtil.convToNullableInteger(row.Item("PUm2ManureApplicationID"))
                    m_pUm2ManureRate = DataUtil.convToNullableDecimal(row.Item("PUm2ManureRate"))
                    m_pUm3ManureTypeID = DataUtil.convToNullableInteger(row.Item("PUm3ManureTypeID"))
                    m_pUm3ManureApplicationID = DataUtil.convToNullableInteger(row.Item("PUm3ManureApplicationID"))
                    m_pUm3ManureRate = DataUtil.convToNullableDecimal(row.Item("PUm3ManureRate"))
                    m_pUm4ManureTypeID = DataUtil.convToNullableInteger(row.Item("PUm4ManureTypeID"))
                    m_pUm4ManureApplicationID = DataUtil.convToNullableInteger(row.Item("PUm4ManureApplicationID"))
                    m_pUm4ManureRate = DataUtil.convToNullableDecimal(row.Item("PUm4ManureRate"))
                    ' UpdateVer is kept exactly as read, because updateDetail sends it back in
                    ' Edit mode.
                    m_updateVer = row.Item("UpdateVer")
                    ' Organic C and the three N transfer override values.
                    m_nonTestedOrganicC = DataUtil.convToNullableDecimal(row.Item("NonTestedOrganicC"))
                    m_overrideNTransferEfficiency = DataUtil.convToNullableDecimal(row.Item("OverrideNTransferEfficiency"))
                    m_overrideNTransferEfficiencyLow = DataUtil.convToNullableDecimal(row.Item("OverrideNTransferEfficiencyLow"))
                    m_overrideNTransferEfficiencyHigh = DataUtil.convToNullableDecimal(row.Item("OverrideNTransferEfficiencyHigh"))


                    ' The day count is read with the integer helper.
                    m_ZaddocksDays = DataUtil.convToNullableInteger(row.Item("ZaddocksDays"))

                    m_cottonCropTypeID = DataUtil.convToNullableInteger(row.Item("CottonCropTypeID"))

                    m_cottonCompactionFactorID = DataUtil.convToNullableInteger(row.Item("CottonCompactionFactorID"))
                    m_cottonNAppliedPreplant = DataUtil.convToNullableInteger(row.Item("CottonNAppliedPreplant"))
                    ' String columns go through convNullToNothing, the only conversion used for
                    ' text here.
                    m_comments = DataUtil.convNullToNothing(row.Item("Comments"))
                    m_soilTextureID = DataUtil.convToNullableInteger(row.Item("SoilTextureID"))
                    m_overwriteSoilTexture = row.Item("OverwriteSoilTexture")
                    m_targetpH = DataUtil.convToNullableDecimal(row.Item("TargetpH"))
                    m_pH_CaCl2_H2O_Diff = DataUtil.convToNullableDecimal(row.Item("pH_CaCl2_H2O_Diff"))
                    ' These two flags use convToNullableBoolean directly, unlike InCropN and
                    ' RunNModel, which go through a number first.
                    m_usepHCaCl2 = DataUtil.convToNullableBoolean(row.Item("UsepHCaCl2"))
                    m_forceCalcLimeMate = DataUtil.convToNullableBoolean(row.Item("ForceCalcLimeMate"))
                    m_limeEffectiveNeutralisingValue = DataUtil.convToNullableDecimal(row.Item("LimeEffectiveNeutralisingValue"))
                    m_sodiCalcProductID = DataUtil.convToNullableInteger(row.Item("SodiCalcProductID"))
                    m_baseESP = DataUtil.convToNullableDecimal(row.Item("BaseESP"))
                    m_baseEMP = DataUtil.convToNullableDecimal(row.Item("BaseEMP"))
                    m_gypsumPurity = DataUtil.convToNullableDecimal(row.Item("GypsumPurity"))
                    m_gypsumProductCost = DataUtil.convToNullableDecimal(row.Item("GypsumProductCost"))
                    m_gypsumDeliveryCost = DataUtil.convToNullableDecimal(row.Item("GypsumDeliveryCost"))
                    m_gypsumSpreadCost = DataUtil.convToNullableDecimal(row.Item("GypsumSpreadCost"))
                    m_gypsumBlendCost = DataUtil.convToNullableDecimal(row.Item("GypsumBlendCost"))
                    m_soilAdjustmentComments = DataUtil.convNullToNothing(row.Item("SoilAdjustmentComments"))
                    ' The first lime product's name, five Pcnt and NV pairs, and costs.
                    m_lime_ProductName = DataUtil.convNullToNothing(row.Item("Lime_ProductName"))
                    m_lime_Range1Pcnt = DataUtil.convToNullableDecimal(row.Item("Lime_Range1Pcnt"))
                    m_lime_Range2Pcnt = DataUtil.convToNullableDecimal(row.Item("Lime_Range2Pcnt"))
                    m_lime_Range3Pcnt = DataUtil.convToNullableDecimal(row.Item("Lime_Range3Pcnt"))
                    m_lime_Range4Pcnt = DataUtil.convToNullableDecimal(row.Item("Lime_Range4Pcnt"))
                    m_lime_Range5Pcnt = DataUtil.convToNullableDecimal(row.Item("Lime_Range5Pcnt"))
                    m_lime_Range1NV = DataUtil.convToNullableDecimal(row.Item("Lime_Range1NV"))
                    m_lime_Range2NV = DataUtil.convToNullableDecimal(row.Item("Lime_Range2NV"))
                    m_lime_Range3NV = DataUtil.convToNullableDecimal(row.Item("Lime_Range3NV"))
                    m_lime_Range4NV = DataUtil.convToNullableDecimal(row.Item("Lime_Range4NV"))
                    m_lime_Range5NV = DataUtil.convToNullableDecimal(row.Item("Lime_Range5NV"))
                    m_limeProductCost = DataUtil.convToNullableDecimal(row.Item("LimeProductCost"))
                    m_limeDeliveryCost = DataUtil.convToNullableDecimal(row.Item("LimeDeliveryCost"))
                    m_limeSpreadCost = DataUtil.convToNullableDecimal(row.Item("LimeSpreadCost"))
                    ' The second lime product, read column for column like the first.
                    m_lime_ProductName2 = DataUtil.convNullToNothing(row.Item("Lime_ProductName2"))
                    m_lime_Range1Pcnt2 = DataUtil.convToNullableDecimal(row.Item("Lime_Range1Pcnt2"))
                    m_lime_Range2Pcnt2 = DataUtil.convToNullableDecimal(row.Item("Lime_Range2Pcnt2"))
                    m_lime_Range3Pcnt2 = DataUtil.convToNullableDecimal(row.Item("Lime_Range3Pcnt2"))
                    m_lime_Range4Pcnt2 = DataUtil.convToNullableDecimal(row.Item("Lime_Range4Pcnt2"))
                    m_lime_Range5Pcnt2 = DataUtil.convToNullableDecimal(row.Item("Lime_Range5Pcnt2"))
                    m_lime_Range1NV2 = DataUtil.convToNullableDecimal(row.Item("Lime_Range1NV2"))
                    m_lime_Range2NV2 = DataUtil.convToNullableDecimal(row.Item("Lime_Range2NV2"))
                    m_lime_Range3NV2 = DataUtil.convToNullableDecimal(row.Item("Lime_Range3NV2"))
                    m_lime_Range4NV2 = DataUtil.convToNullableDecimal(row.Item("Lime_Range4NV2"))
                    m_lime_Range5NV2 = DataUtil.convToNullableDecimal(row.Item("Lime_Range5NV2"))
                    m_limeProductCost2 = DataUtil.convToNullableDecimal(row.Item("LimeProductCost2"))
                    m_limeDeliveryCost2 = DataUtil.convToNullableDecimal(row.Item("LimeDeliveryCost2"))
                    m_limeSpreadCost2 = DataUtil.convToNullableDecimal(row.Item("LimeSpreadCost2"))

                    ' The oil trio, the ECEC and the clay type.
                    m_targetOilLow = DataUtil.convToNullableDecimal(row.Item("TargetOilLow"))
                    m_targetOil = DataUtil.convToNullableDecimal(row.Item("TargetOil"))
                    m_targetOilHigh = DataUtil.convToNullableDecimal(row.Item("TargetOilHigh"))

                    m_NonTestedECEC = DataUtil.convToNullableDecimal(row.Item("NonTestedECEC"))
                    m_ClayType = DataUtil.convToNullableInteger(row.Item("ClayType"))

                    ' From here the sugar columns are read. Several names differ from the
                    ' properties: DistrictYieldPotential, AvgBlockYield, LegumeCropHarvested and
                    ' Sugar_MillByProduct_AppRate.
                    m_Sugar_DistrictID = DataUtil.convToNullableInteger(row.Item("DistrictID"))
                    m_Sugar_DefaultYieldPotential = DataUtil.convToNullableDecimal(row.Item("DistrictYieldPotential"))
                    ' The column name is AvgBlockYield, and the field is
                    ' m_Sugar_AverageBlockYield.
                    m_Sugar_AverageBlockYield = DataUtil.convToNullableDecimal(row.Item("AvgBlockYield"))
                    m_Sugar_AdjustedYieldPotential = DataUtil.convToNullableDecimal(row.Item("AdjustedYieldPotential"))
                    m_Sugar_CropClassID = DataUtil.convToNullableInteger(row.Item("Sugar_CropClassID"))
                    m_Sugar_PlantTypeID = DataUtil.convToNullableInteger(row.Item("Sugar_PlantTypeID"))
                    m_Sugar_LegumeCropID = DataUtil.convToNullableInteger(row.Item("Sugar_LegumeCropID"))
                    ' The column name is LegumeCropHarvested. It fills the field behind the
                    ' Harvested property.
                    m_Sugar_Harvested = DataUtil.convToNullableBoolean(row.Item("LegumeCropHarvested"))
                    m_Sugar_DryMass_RateID = DataUtil.convToNullableInteger(row.Item("Sugar_DryMass_RateID"))
                    m_Sugar_Irrigation = DataUtil.convToNullableBoolean(row.Item("Irrigation"))
                    m_Sugar_IrrigationVolume = DataUtil.convToNullableDecimal(row.Item("IrrigationVolume"))
                    m_Sugar_NConcentration = DataUtil.convToNullableDecimal(row.Item("N_Concentration"))
                    m_Sugar_SConcentration = DataUtil.convToNullableDecimal(row.Item("S_Concentration"))
                    m_Sugar_KConcentration = DataUtil.convToNullableDecimal(row.Item("K_Concentration"))
                    m_Sugar_NEstimate = DataUtil.convToNullableDecimal(row.Item("N_Estimate"))
                    m_Sugar_SEstimate = DataUtil.convToNullableDecimal(row.Item("S_Estimate"))
                    m_Sugar_KEstimate = DataUtil.convToNullableDecimal(row.Item("K_Estimate"))
                    m_Sugar_MillByProductID = DataUtil.convToNullableInteger(row.Item("Sugar_MillByProductID"))
                    ' The rate column carries an AppRate suffix that the field and property do
                    ' not.
                    m_Sugar_MillByProductRate = DataUtil.convToNullableDecimal(row.Item("Sugar_MillByProduct_AppRate"))
                    ' Read after the sugar columns, although it is saved among them at index 83.
                    m_NonTestedNitricK = DataUtil.convToNullableDecimal(row.Item("NonTestedNitricK"))

                    ' The load clears the dirty flag, so only property changes made after loading
                    ' count as edits.
                    m_modified = False

                    ' The Return inside the Try ends the method before the Catch is considered.
                    Return True

                Catch ex As Exception
                    ' A column missing from the table or view, or a value that cannot be
                    ' converted, ends up here. The load then returns False with the column error
                    ' text.
                    m_lastError = "Invalid column - " + ex.Message
                    ' No rethrow, so a load failure surfaces to the caller only as False.
                    Return False
                End Try

            End If

        End If

    End Function

    ''' <summary>
    ''' Saves the current field values through the Add or Edit stored procedure, chosen by
    ''' m_editMode. Any mode other than Add or Edit returns False before a parameter is built.
    ''' m_modified is not checked here, so an unchanged record is still written.
    ''' </summary>
    Public Overrides Function updateDetail(Optional ByVal transaction As SqlClient.SqlTransaction = Nothing) As Boolean

        ' Every path that reaches the procedure call has set it, because the Case Else returns
        ' first.
        Dim procName As String
        ' Holds an upper bound for the array, not a count, as the comment before the array
        ' explains.
        Dim paramCount As Integer

        ' The mode is checked before validateDetail runs, so an invalid mode reports the mode
        ' error rather than a validation result.
        Select Case m_editMode
            Case EditModes.Add
                procName = "sp_RecommendationSoilMate_Add"
                ' Highest parameter index for Add, with slots 0 to 135. Keep it one below the Edit
                ' count, because only Edit sends @UpdateVer.
                paramCount = 135


            Case EditModes.Edit
                procName = "sp_RecommendationSoilMate_Update"
                ' Highest parameter index for Edit, one more than Add for the @UpdateVer slot at
                ' index 136.
                paramCount = 136


            Case Else
                m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                Return False
        End Select
        ' validateDetail returns True in every case, so this check never stops a save as the code
        ' stands.
        If Not validateDetail() Then
            Return False
        End If

        ' VB arrays take an upper bound, not a length, so this allocates paramCount + 1 slots. For
        ' Add, 135 gives indexes 0 to 135, which is 136 parameters and all of them are filled. For
        ' Edit, 136 gives 0 to 136, and the extra slot 136 holds @UpdateVer. A new parameter needs
        ' a new index and both counts raised by one, or the array has an empty or missing slot.
        Dim sqlParameters(paramCount) As SqlClient.SqlParameter
        ' The key parameter is kept in its own variable so the Add branch can read p0.Value after
        ' the procedure has run.
        Dim p0 As SqlClient.SqlParameter = Nothing
        Select Case m_editMode
            Case EditModes.Add
                ' In Add mode the key is an output parameter. The procedure supplies the new ID,
                ' and it is read from p0 once the call succeeds.
                p0 = DataUtil.AddNewSQLParameter("@RecommendationSoilMateID", _
                                                             SqlDbType.Int, _
                                                             ParameterDirection.Output)
            Case EditModes.Edit
                ' In Edit mode the key is an input and names the row to update.
                p0 = DataUtil.AddNewSQLParameter("@RecommendationSoilMateID", _
                                                m_recommendationSoilMateID, _
                                                SqlDbType.Int)
        End Select
        ' Slot 0 holds the key in both modes. Only its direction and value differ.
        sqlParameters(0) = p0
        ' The parent key, sent as a plain Int with no null conversion.
        sqlParameters(1) = DataUtil.AddNewSQLParameter("@RecommendationID", _
                                                     m_recommendationID, _
                                                     SqlDbType.Int)

        ' Sequence and the prelogged lab test ID are plain Integers, so 0 goes out as 0, not null.
        sqlParameters(2) = DataUtil.AddNewSQLParameter("@Sequence", _
                                                     m_sequence, _
                                                     SqlDbType.Int)
        sqlParameters(3) = DataUtil.AddNewSQLParameter("@LabTestPreloggedID", _
                                                     m_labTestPreloggedID, _
                                                     SqlDbType.Int)
        ' From here nullable values pass through ...ToNull helpers chosen by type: Int, Date,
        ' Decimal and Bool.
        sqlParameters(4) = DataUtil.AddNewSQLParameter("@LocationID", _
                                                     DataUtil.NullableIntToNull(m_locationID), _
                                                     SqlDbType.Int)
        sqlParameters(5) = DataUtil.AddNewSQLParameter("@LocationSoilID", _
                                                     DataUtil.NullableIntToNull(m_locationSoilID), _
                                                     SqlDbType.Int)
        ' The three dates are sent as SqlDbType.DateTime at indexes 6 to 8.
        sqlParameters(6) = DataUtil.AddNewSQLParameter("@SampleDate", _
                                                     DataUtil.NullableDateToNull(m_sampleDate), _
                                                     SqlDbType.DateTime)
        sqlParameters(7) = DataUtil.AddNewSQLParameter("@PlantingDate", _
                                                     DataUtil.NullableDateToNull(m_plantingDate), _
                                                     SqlDbType.DateTime)
        sqlParameters(8) = DataUtil.AddNewSQLParameter("@HarvestDate", _
                                                     DataUtil.NullableDateToNull(m_harvestDate), _
                                                     SqlDbType.DateTime)
        ' Every Decimal parameter in this method passes the same 18 and 2 after the type.
        sqlParameters(9) = DataUtil.AddNewSQLParameter("@SampleDepthFrom", _
                                                     DataUtil.NullableDecimalToNull(m_sampleDepthFrom), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(10) = DataUtil.AddNewSQLParameter("@SampleDepthTo", _
                                                     DataUtil.NullableDecimalToNull(m_sampleDepthTo), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(11) = DataUtil.AddNewSQLParameter("@BulkDensity", _
                                                    DataUtil.NullableDecimalToNull(m_bulkDensity), _
                                                    SqlDbType.Decimal, 18, 2)


        sqlParameters(12) = DataUtil.AddNewSQLParameter("@TargetYield", _
                                                      DataUtil.NullableDecimalToNull(m_targetYield), _
                                                      SqlDbType.Decimal, 18, 2)

        sqlParameters(13) = DataUtil.AddNewSQLParameter("@TargetProtein", _
                                                      DataUtil.NullableDecimalToNull(m_targetProtein), _
                                                      SqlDbType.Decimal, 18, 2)

        ' The past crop slots go to indexes 14 to 16, then the four manure slots from 17 to 28 in
        ' type, application, rate order.
        sqlParameters(14) = DataUtil.AddNewSQLParameter("@PUm1PastPaddockCropID", _
                                                     DataUtil.NullableIntToNull(m_pUm1PastPaddockCropID), _
                                                     SqlDbType.Int)
        sqlParameters(15) = DataUtil.AddNewSQLParameter("@PUm2PastPaddockCropID", _
                                                     DataUtil.NullableIntToNull(m_pUm2PastPaddockCropID), _
                                                     SqlDbType.Int)
        sqlParameters(16) = DataUtil.AddNewSQLParameter("@PUm3PastPaddockCropID", _
                                                     DataUtil.NullableIntToNull(m_pUm3PastPaddockCropID), _
                                                     SqlDbType.Int)
        sqlParameters(17) = DataUtil.AddNewSQLParameter("@PUm1ManureTypeID", _
                                                     DataUtil.NullableIntToNull(m_pUm1ManureTypeID), _
                                                     SqlDbType.Int)
        sqlParameters(18) = DataUtil.AddNewSQLParameter("@PUm1ManureApplicationID", _
                                                     DataUtil.NullableIntToNull(m_pUm1ManureApplicationID), _
                                                     SqlDbType.Int)
        sqlParameters(19) = DataUtil.AddNewSQLParameter("@PUm1ManureRate", _
                                                     DataUtil.NullableDecimalToNull(m_pUm1ManureRate), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(20) = DataUtil.AddNewSQLParameter("@PUm2ManureTypeID", _
                                                     DataUtil.NullableIntToNull(m_pUm2ManureTypeID), _
                                                     SqlDbType.Int)
        sqlParameters(21) = DataUtil.AddNewSQLParameter("@PUm2ManureApplicationID", _
                                                     DataUtil.NullableIntToNull(m_pUm2ManureApplicationID), _
                                                     SqlDbType.Int)
        sqlParameters(22) = DataUtil.AddNewSQLParameter("@PUm2ManureRate", _
                                                     DataUtil.NullableDecimalToNull(m_pUm2ManureRate), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(23) = DataUtil.AddNewSQLParameter("@PUm3ManureTypeID", _
                                                     DataUtil.NullableIntToNull(m_pUm3ManureTypeID), _
                                                     SqlDbType.Int)
        sqlParameters(24) = DataUtil.AddNewSQLParameter("@PUm3ManureApplicationID", _
                                                     DataUtil.NullableIntToNull(m_pUm3ManureApplicationID), _
                                                     SqlDbType.Int)
        sqlParameters(25) = DataUtil.AddNewSQLParameter("@PUm3ManureRate", _
                                                     DataUtil.NullableDecimalToNull(m_pUm3ManureRate), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(26) = DataUtil.AddNewSQLParameter("@PUm4ManureTypeID", _
                                                     DataUtil.NullableIntToNull(m_pUm4ManureTypeID), _
                                                     SqlDbType.Int)
        sqlParameters(27) = DataUtil.AddNewSQLParameter("@PUm4ManureApplicationID", _
                                                     DataUtil.NullableIntToNull(m_pUm4ManureApplicationID), _
                                                     SqlDbType.Int)
        sqlParameters(28) = DataUtil.AddNewSQLParameter("@PUm4ManureRate", _
                                                     DataUtil.NullableDecimalToNull(m_pUm4ManureRate), _
                                                     SqlDbType.Decimal, 18, 2)
        ' Organic C and the middle N transfer override. Their Low and High partners come later, at
        ' 103 and 104.
        sqlParameters(29) = DataUtil.AddNewSQLParameter("@NonTestedOrganicC", _
                                                     DataUtil.NullableDecimalToNull(m_nonTestedOrganicC), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(30) = DataUtil.AddNewSQLParameter("@OverrideNTransferEfficiency", _
                                                     DataUtil.NullableDecimalToNull(m_overrideNTransferEfficiency), _
                                                     SqlDbType.Decimal, 18, 2)
        ' The three cotton values from the top of the class go to indexes 31 to 33. The Cotton
        ' Calculator region's values go later, from 109.
        sqlParameters(31) = DataUtil.AddNewSQLParameter("@CottonCropTypeID", _
                                                     DataUtil.NullableIntToNull(m_cottonCropTypeID), _
                                                     SqlDbType.Int)
        sqlParameters(32) = DataUtil.AddNewSQLParameter("@CottonCompactionFactorID", _
                                                     DataUtil.NullableIntToNull(m_cottonCompactionFactorID), _
                                                     SqlDbType.Int)
        sqlParameters(33) = DataUtil.AddNewSQLParameter("@CottonNAppliedPreplant", _
                                                     DataUtil.NullableIntToNull(m_cottonNAppliedPreplant), _
                                                     SqlDbType.Int)
        ' Strings pass through stringToNull before being sent, in the same way the nullable
        ' numbers pass through their ...ToNull helpers.
        sqlParameters(34) = DataUtil.AddNewSQLParameter("@Comments", _
                                                     DataUtil.stringToNull(m_comments), _
                                                     SqlDbType.VarChar)
        ' The soil texture ID and the plain Boolean flag sit side by side at 35 and 36.
        sqlParameters(35) = DataUtil.AddNewSQLParameter("@SoilTextureID", _
                                                     DataUtil.NullableIntToNull(m_soilTextureID), _
                                                     SqlDbType.Int)
        ' Sent as the Boolean itself with no null conversion, since the field cannot be Nothing.
        sqlParameters(36) = DataUtil.AddNewSQLParameter("@OverwriteSoilTexture", _
                                                     m_overwriteSoilTexture, _
                                                     SqlDbType.Bit)
        sqlParameters(37) = DataUtil.AddNewSQLParameter("@TargetpH", _
                                                     DataUtil.NullableDecimalToNull(m_targetpH), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(38) = DataUtil.AddNewSQLParameter("@pH_CaCl2_H2O_Diff", _
                                                     DataUtil.NullableDecimalToNull(m_pH_CaCl2_H2O_Diff), _
                                                     SqlDbType.Decimal, 18, 2)
        ' Nullable flags go through NullableBoolToNull and SqlDbType.Bit.
        sqlParameters(39) = DataUtil.AddNewSQLParameter("@UsepHCaCl2", _
                                                     DataUtil.NullableBoolToNull(m_usepHCaCl2), _
                                                     SqlDbType.Bit)
        sqlParameters(40) = DataUtil.AddNewSQLParameter("@ForceCalcLimeMate", _
                                                     DataUtil.NullableBoolToNull(m_forceCalcLimeMate), _
                                                     SqlDbType.Bit)
        ' Lime neutralising value, SodiCalc product and the base ESP and EMP take indexes 41 to
        ' 44.
        sqlParameters(41) = DataUtil.AddNewSQLParameter("@LimeEffectiveNeutralisingValue", _
                                                     DataUtil.NullableDecimalToNull(m_limeEffectiveNeutralisingValue), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(42) = DataUtil.AddNewSQLParameter("@SodiCalcProductID", _
                                                     DataUtil.NullableIntToNull(m_sodiCalcProductID), _
                                                     SqlDbType.Int)
        sqlParameters(43) = DataUtil.AddNewSQLParameter("@BaseESP", _
                                                     DataUtil.NullableDecimalToNull(m_baseESP), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(44) = DataUtil.AddNewSQLParameter("@BaseEMP", _
                                                     DataUtil.NullableDecimalToNull(m_baseEMP), _
                                                     SqlDbType.Decimal, 18, 2)
        ' The gypsum purity and costs take indexes 45 to 49.
        sqlParameters(45) = DataUtil.AddNewSQLParameter("@GypsumPurity", _
                                                     DataUtil.NullableDecimalToNull(m_gypsumPurity), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(46) = DataUtil.AddNewSQLParameter("@GypsumProductCost", _
                                                     DataUtil.NullableDecimalToNull(m_gypsumProductCost), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(47) = DataUtil.AddNewSQLParameter("@GypsumDeliveryCost", _
                                                     DataUtil.NullableDecimalToNull(m_gypsumDeliveryCost), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(48) = DataUtil.AddNewSQLParameter("@GypsumSpreadCost", _
                                                     DataUtil.NullableDecimalToNull(m_gypsumSpreadCost), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(49) = DataUtil.AddNewSQLParameter("@GypsumBlendCost", _
                                                     DataUtil.NullableDecimalToNull(m_gypsumBlendCost), _
                                                     SqlDbType.Decimal, 18, 2)
        ' Sent as VarChar with no size argument, unlike the product names, which pass 100.
        sqlParameters(50) = DataUtil.AddNewSQLParameter("@SoilAdjustmentComments", _
                                                     DataUtil.stringToNull(m_soilAdjustmentComments), _
                                                     SqlDbType.VarChar)
        ' The first lime product begins here at 51, with its name followed by the range values and
        ' costs.
        sqlParameters(51) = DataUtil.AddNewSQLParameter("@Lime_ProductName", _
                                                     DataUtil.stringToNull(m_lime_ProductName), _
                                                     SqlDbType.VarChar, 100)
        ' Pcnt values for ranges 1 to 5 come first at 52 to 56, then the NV values at 57 to 61.
        sqlParameters(52) = DataUtil.AddNewSQLParameter("@Lime_Range1Pcnt", _
                                                     DataUtil.NullableDecimalToNull(m_lime_Range1Pcnt), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(53) = DataUtil.AddNewSQLParameter("@Lime_Range2Pcnt", _
                                                     DataUtil.NullableDecimalToNull(m_lime_Range2Pcnt), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(54) = DataUtil.AddNewSQLParameter("@Lime_Range3Pcnt", _
                                                     DataUtil.NullableDecimalToNull(m_lime_Range3Pcnt), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(55) = DataUtil.AddNewSQLParameter("@Lime_Range4Pcnt", _
                                                     DataUtil.NullableDecimalToNull(m_lime_Range4Pcnt), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(56) = DataUtil.AddNewSQLParameter("@Lime_Range5Pcnt", _
                                                     DataUtil.NullableDecimalToNull(m_lime_Range5Pcnt), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(57) = DataUtil.AddNewSQLParameter("@Lime_Range1NV", _
                                                     DataUtil.NullableDecimalToNull(m_lime_Range1NV), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(58) = DataUtil.AddNewSQLParameter("@Lime_Range2NV", _
                                                     DataUtil.NullableDecimalToNull(m_lime_Range2NV), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(59) = DataUtil.AddNewSQLParameter("@Lime_Range3NV", _
                                                     DataUtil.NullableDecimalToNull(m_lime_Range3NV), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(60) = DataUtil.AddNewSQLParameter("@Lime_Range4NV", _
                                                     DataUtil.NullableDecimalToNull(m_lime_Range4NV), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(61) = DataUtil.AddNewSQLParameter("@Lime_Range5NV", _
                                                     DataUtil.NullableDecimalToNull(m_lime_Range5NV), _
                                                     SqlDbType.Decimal, 18, 2)
        ' The first product's three costs end at index 64.
        sqlParameters(62) = DataUtil.AddNewSQLParameter("@LimeProductCost", _
                                                     DataUtil.NullableDecimalToNull(m_limeProductCost), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(63) = DataUtil.AddNewSQLParameter("@LimeDeliveryCost", _
                                                     DataUtil.NullableDecimalToNull(m_limeDeliveryCost), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(64) = DataUtil.AddNewSQLParameter("@LimeSpreadCost", _
                                                     DataUtil.NullableDecimalToNull(m_limeSpreadCost), _
                                                     SqlDbType.Decimal, 18, 2)
        ' The second product repeats the same order from index 65.
        sqlParameters(65) = DataUtil.AddNewSQLParameter("@Lime_ProductName2", _
                                                     DataUtil.stringToNull(m_lime_ProductName2), _
                                                     SqlDbType.VarChar, 100)
        sqlParameters(66) = DataUtil.AddNewSQLParameter("@Lime_Range1Pcnt2", _
                                                     DataUtil.NullableDecimalToNull(m_lime_Range1Pcnt2), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(67) = DataUtil.AddNewSQLParameter("@Lime_Range2Pcnt2", _
                                                     DataUtil.NullableDecimalToNull(m_lime_Range2Pcnt2), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(68) = DataUtil.AddNewSQLParameter("@Lime_Range3Pcnt2", _
                                                     DataUtil.NullableDecimalToNull(m_lime_Range3Pcnt2), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(69) = DataUtil.AddNewSQLParameter("@Lime_Range4Pcnt2", _
                                                     DataUtil.NullableDecimalToNull(m_lime_Range4Pcnt2), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(70) = DataUtil.AddNewSQLParameter("@Lime_Range5Pcnt2", _
                                                     DataUtil.NullableDecimalToNull(m_lime_Range5Pcnt2), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(71) = DataUtil.AddNewSQLParameter("@Lime_Range1NV2", _
                                                     DataUtil.NullableDecimalToNull(m_lime_Range1NV2), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(72) = DataUtil.AddNewSQLParameter("@Lime_Range2NV2", _
                                                     DataUtil.NullableDecimalToNull(m_lime_Range2NV2), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(73) = DataUtil.AddNewSQLParameter("@Lime_Range3NV2", _
                                                     DataUtil.NullableDecimalToNull(m_lime_Range3NV2), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(74) = DataUtil.AddNewSQLParameter("@Lime_Range4NV2", _
                                                     DataUtil.NullableDecimalToNull(m_lime_Range4NV2), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(75) = DataUtil.AddNewSQLParameter("@Lime_Range5NV2", _
                                                     DataUtil.NullableDecimalToNull(m_lime_Range5NV2), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(76) = DataUtil.AddNewSQLParameter("@LimeProductCost2", _
                                                     DataUtil.NullableDecimalToNull(m_limeProductCost2), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(77) = DataUtil.AddNewSQLParameter("@LimeDeliveryCost2", _
                                                     DataUtil.NullableDecimalToNull(m_limeDeliveryCost2), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(78) = DataUtil.AddNewSQLParameter("@LimeSpreadCost2", _
                                                     DataUtil.NullableDecimalToNull(m_limeSpreadCost2), _
                                                     SqlDbType.Decimal, 18, 2)

        ' Sugar fields are sent under the procedure's parameter names, several of which differ
        ' from the property names. Rename both sides together.
        sqlParameters(79) = DataUtil.AddNewSQLParameter("@DistrictID", _
                                                     DataUtil.NullableIntToNull(m_Sugar_DistrictID), _
                                                     SqlDbType.Int)
        ' The field is m_Sugar_DefaultYieldPotential, sent under the DistrictYieldPotential name.
        sqlParameters(80) = DataUtil.AddNewSQLParameter("@DistrictYieldPotential", _
                                                     DataUtil.NullableDecimalToNull(m_Sugar_DefaultYieldPotential), _
                                                     SqlDbType.Decimal, 18, 2)
        ' The field is m_Sugar_AverageBlockYield, sent as @AvgBlockYield.
        sqlParameters(81) = DataUtil.AddNewSQLParameter("@AvgBlockYield", _
                                                     DataUtil.NullableDecimalToNull(m_Sugar_AverageBlockYield), _
                                                     SqlDbType.Decimal, 18, 2)

        sqlParameters(82) = DataUtil.AddNewSQLParameter("@AdjustedYieldPotential", _
                                                     DataUtil.NullableDecimalToNull(m_Sugar_AdjustedYieldPotential), _
                                                     SqlDbType.Decimal, 18, 2)

        ' Sent in the middle of the sugar parameters, although it is not a Sugar_ field.
        sqlParameters(83) = DataUtil.AddNewSQLParameter("@NonTestedNitricK", _
                                                       DataUtil.NullableDecimalToNull(m_NonTestedNitricK), _
                                                       SqlDbType.Decimal, 18, 2)

        sqlParameters(84) = DataUtil.AddNewSQLParameter("@Sugar_CropClassID", _
                                                      DataUtil.NullableIntToNull(m_Sugar_CropClassID), _
                                                      SqlDbType.Int)

        sqlParameters(85) = DataUtil.AddNewSQLParameter("@Sugar_PlantTypeID", _
                                                     DataUtil.NullableIntToNull(m_Sugar_PlantTypeID), _
                                                     SqlDbType.Int)

        sqlParameters(86) = DataUtil.AddNewSQLParameter("@Sugar_LegumeCropID", _
                                                     DataUtil.NullableIntToNull(m_Sugar_LegumeCropID), _
                                                     SqlDbType.Int)

        ' The field behind the Harvested property, sent as @LegumeCropHarvested.
        sqlParameters(87) = DataUtil.AddNewSQLParameter("@LegumeCropHarvested", _
                                                        DataUtil.NullableBoolToNull(m_Sugar_Harvested), _
                                                        SqlDbType.Bit)

        sqlParameters(88) = DataUtil.AddNewSQLParameter("@Sugar_DryMass_RateID", _
                                                     DataUtil.NullableIntToNull(m_Sugar_DryMass_RateID), _
                                                     SqlDbType.Int)

        sqlParameters(89) = DataUtil.AddNewSQLParameter("@Irrigation", _
                                                        DataUtil.NullableBoolToNull(m_Sugar_Irrigation), _
                                                        SqlDbType.Bit)

        sqlParameters(90) = DataUtil.AddNewSQLParameter("@IrrigationVolume", _
                                                    DataUtil.NullableDecimalToNull(m_Sugar_IrrigationVolume), _
                                                    SqlDbType.Decimal, 18, 2)

        ' N, S and K are each sent as a concentration followed by its estimate, at indexes 91 to
        ' 96.
        sqlParameters(91) = DataUtil.AddNewSQLParameter("@N_Concentration", _
                                            DataUtil.NullableDecimalToNull(m_Sugar_NConcentration), _
                                            SqlDbType.Decimal, 18, 2)
        sqlParameters(92) = DataUtil.AddNewSQLParameter("@N_Estimate", _
                                    DataUtil.NullableDecimalToNull(m_Sugar_NEstimate), _
                                    SqlDbType.Decimal, 18, 2)


        sqlParameters(93) = DataUtil.AddNewSQLParameter("@S_Concentration", _
                                            DataUtil.NullableDecimalToNull(m_Sugar_SConcentration), _
                                            SqlDbType.Decimal, 18, 2)
        sqlParameters(94) = DataUtil.AddNewSQLParameter("@S_Estimate", _
                                    DataUtil.NullableDecimalToNull(m_Sugar_SEstimate), _
                                    SqlDbType.Decimal, 18, 2)

        sqlParameters(95) = DataUtil.AddNewSQLParameter("@K_Concentration", _
                                            DataUtil.NullableDecimalToNull(m_Sugar_KConcentration), _
                                            SqlDbType.Decimal, 18, 2)
        sqlParameters(96) = DataUtil.AddNewSQLParameter("@K_Estimate", _
                                    DataUtil.NullableDecimalToNull(m_Sugar_KEstimate), _
                                    SqlDbType.Decimal, 18, 2)

        sqlParameters(97) = DataUtil.AddNewSQLParameter("@Sugar_MillByProductID", _
                                    DataUtil.NullableIntToNull(m_Sugar_MillByProductID), _
                                    SqlDbType.Int)

        ' The rate field goes out as @Sugar_MillByProduct_AppRate.
        sqlParameters(98) = DataUtil.AddNewSQLParameter("@Sugar_MillByProduct_AppRate", _
                            DataUtil.NullableDecimalToNull(m_Sugar_MillByProductRate), _
                            SqlDbType.Decimal, 18, 2)

        ' The Low and High targets follow the sugar block. Yield goes first, at 99 and 100, then
        ' protein at 101 and 102.
        sqlParameters(99) = DataUtil.AddNewSQLParameter("@TargetYieldLow", _
                        DataUtil.NullableDecimalToNull(m_targetYieldLow), _
                        SqlDbType.Decimal, 18, 2)

        sqlParameters(100) = DataUtil.AddNewSQLParameter("@TargetYieldHigh", _
                DataUtil.NullableDecimalToNull(m_targetYieldHigh), _
                SqlDbType.Decimal, 18, 2)

        sqlParameters(101) = DataUtil.AddNewSQLParameter("@TargetProteinLow", _
                DataUtil.NullableDecimalToNull(m_targetProteinLow), _
                SqlDbType.Decimal, 18, 2)

        sqlParameters(102) = DataUtil.AddNewSQLParameter("@TargetProteinHigh", _
                DataUtil.NullableDecimalToNull(m_targetProteinHigh), _
                SqlDbType.Decimal, 18, 2)


        ' The Low and High N transfer overrides, at 103 and 104.
        sqlParameters(103) = DataUtil.AddNewSQLParameter("@OverrideNTransferEfficiencyLow", _
                    DataUtil.NullableDecimalToNull(m_overrideNTransferEfficiencyLow), _
                    SqlDbType.Decimal, 18, 2)

        sqlParameters(104) = DataUtil.AddNewSQLParameter("@OverrideNTransferEfficiencyHigh", _
                DataUtil.NullableDecimalToNull(m_overrideNTransferEfficiencyHigh), _
                SqlDbType.Decimal, 18, 2)


        ' The harvest index average and the InCropN flag, at 105 and 106.
        sqlParameters(105) = DataUtil.AddNewSQLParameter("@HarvestIndexAvg", _
                       DataUtil.NullableDecimalToNull(m_harvestIndexAvg), _
                       SqlDbType.Decimal, 18, 2)
        sqlParameters(106) = DataUtil.AddNewSQLParameter("@InCropN", _
                       DataUtil.NullableBoolToNull(m_inCropN), _
                       SqlDbType.Bit)

        ' The day count and the depth weighting, at 107 and 108.
        sqlParameters(107) = DataUtil.AddNewSQLParameter("@ZaddocksDays", _
                DataUtil.NullableIntToNull(m_ZaddocksDays), _
                SqlDbType.Int)

        sqlParameters(108) = DataUtil.AddNewSQLParameter("@DepthWeighting", _
                        DataUtil.NullableDecimalToNull(m_DepthWeighting), _
                        SqlDbType.Decimal, 18, 2)


        ' The Cotton Calculator values, indexes 109 to 115, in the order their properties are
        ' declared.
        sqlParameters(109) = DataUtil.AddNewSQLParameter("@Cotton_PreviousCrop_FactorID", _
                                                      DataUtil.NullableIntToNull(m_cottonPreviousCropFactorID), _
                                                      SqlDbType.Int)
        sqlParameters(110) = DataUtil.AddNewSQLParameter("@Cotton_ProductionTypeID", _
                                                     DataUtil.NullableIntToNull(m_cottonProductionTypeID), _
                                                     SqlDbType.Int)
        sqlParameters(111) = DataUtil.AddNewSQLParameter("@Cotton_SoilStructure_FactorID", _
                                                     DataUtil.NullableIntToNull(m_cottonSoilStructureFactorID), _
                                                     SqlDbType.Int)
        sqlParameters(112) = DataUtil.AddNewSQLParameter("@Cotton_SoilType_FactorID", _
                                                     DataUtil.NullableIntToNull(m_cottonSoilTypeFactorID), _
                                                     SqlDbType.Int)
        sqlParameters(113) = DataUtil.AddNewSQLParameter("@Cotton_GreenManure_FactorID", _
                                                     DataUtil.NullableIntToNull(m_cottonGreenManureFactorID), _
                                                     SqlDbType.Int)
        sqlParameters(114) = DataUtil.AddNewSQLParameter("@Cotton_BuildUp_Period_P", _
                                                     DataUtil.NullableDecimalToNull(m_cottonBuildUpPeriod_P), _
                                                     SqlDbType.Decimal, 18, 2)
        sqlParameters(115) = DataUtil.AddNewSQLParameter("@Cotton_BuildUp_Period_K", _
                                                     DataUtil.NullableDecimalToNull(m_cottonBuildUpPeriod_K), _
                                                     SqlDbType.Decimal, 18, 2)
        ' The climate ID closes the Cotton Calculator group at 116.
        sqlParameters(116) = DataUtil.AddNewSQLParameter("@ClimateID", _
                                                    DataUtil.NullableIntToNull(m_climateID), _
                                                    SqlDbType.Int)


        ' Sodium base saturation and exchangeable H, at 117 and 118.
        sqlParameters(117) = DataUtil.AddNewSQLParameter("@SodiumBaseSatPct", _
                                            DataUtil.NullableDecimalToNull(m_sodiumBaseSatPct), _
                                            SqlDbType.Decimal, 18, 2)
        sqlParameters(118) = DataUtil.AddNewSQLParameter("@ExchHPct", _
                                    DataUtil.NullableDecimalToNull(m_exchHPct), _
                                    SqlDbType.Decimal, 18, 2)

        ' The generic slots follow at 119 to 126, the five Decimals before the three Integers.
        sqlParameters(119) = DataUtil.AddNewSQLParameter("@GenericParamD01", _
                DataUtil.NullableDecimalToNull(m_GenericParamD01), _
                SqlDbType.Decimal, 18, 2)
        sqlParameters(120) = DataUtil.AddNewSQLParameter("@GenericParamD02", _
                DataUtil.NullableDecimalToNull(m_GenericParamD02), _
                SqlDbType.Decimal, 18, 2)
        sqlParameters(121) = DataUtil.AddNewSQLParameter("@GenericParamD03", _
                DataUtil.NullableDecimalToNull(m_GenericParamD03), _
                SqlDbType.Decimal, 18, 2)
        sqlParameters(122) = DataUtil.AddNewSQLParameter("@GenericParamD04", _
                DataUtil.NullableDecimalToNull(m_GenericParamD04), _
                SqlDbType.Decimal, 18, 2)
        sqlParameters(123) = DataUtil.AddNewSQLParameter("@GenericParamD05", _
                DataUtil.NullableDecimalToNull(m_GenericParamD05), _
                SqlDbType.Decimal, 18, 2)
        sqlParameters(124) = DataUtil.AddNewSQLParameter("@GenericParamI01", _
                DataUtil.NullableIntToNull(m_GenericParamI01), _
                SqlDbType.Int)
        sqlParameters(125) = DataUtil.AddNewSQLParameter("@GenericParamI02", _
                DataUtil.NullableIntToNull(m_GenericParamI02), _
                SqlDbType.Int)
        sqlParameters(126) = DataUtil.AddNewSQLParameter("@GenericParamI03", _
                DataUtil.NullableIntToNull(m_GenericParamI03), _
                SqlDbType.Int)


        ' The N model flag is sent as a bit, at 127.
        sqlParameters(127) = DataUtil.AddNewSQLParameter("@RunNModel", _
                                                        DataUtil.NullableBoolToNull(m_RunNModel), _
                                                        SqlDbType.Bit)

        ' The dry matter trio takes 128 to 130, middle first.
        sqlParameters(128) = DataUtil.AddNewSQLParameter("@AboveGroundDM", _
                                                    DataUtil.NullableDecimalToNull(m_AboveGroundDM), _
                                                    SqlDbType.Decimal, 18, 2)


        sqlParameters(129) = DataUtil.AddNewSQLParameter("@AboveGroundDMLow", _
                                                        DataUtil.NullableDecimalToNull(m_AboveGroundDMLow), _
                                                        SqlDbType.Decimal, 18, 2)
        sqlParameters(130) = DataUtil.AddNewSQLParameter("@AboveGroundDMHigh", _
                                                    DataUtil.NullableDecimalToNull(m_AboveGroundDMHigh), _
                                                    SqlDbType.Decimal, 18, 2)

        ' The oil trio takes 131 to 133, Low first.
        sqlParameters(131) = DataUtil.AddNewSQLParameter("@TargetOilLow", _
                                        DataUtil.NullableDecimalToNull(m_targetOilLow), _
                                        SqlDbType.Decimal, 18, 2)
        sqlParameters(132) = DataUtil.AddNewSQLParameter("@TargetOil", _
                                    DataUtil.NullableDecimalToNull(m_targetOil), _
                                    SqlDbType.Decimal, 18, 2)
        sqlParameters(133) = DataUtil.AddNewSQLParameter("@TargetOilHigh", _
                                DataUtil.NullableDecimalToNull(m_targetOilHigh), _
                                SqlDbType.Decimal, 18, 2)


        ' The ECEC value, at 134.
        sqlParameters(134) = DataUtil.AddNewSQLParameter("@NonTestedECEC", _
                                                                    DataUtil.NullableDecimalToNull(m_NonTestedECEC), _
                                                                    SqlDbType.Decimal, 18, 2)

        ' Index 135 is the last slot Add fills. It matches the Add paramCount, so the Add array
        ' has no empty slot.
        sqlParameters(135) = DataUtil.AddNewSQLParameter("@ClayType", _
                                        DataUtil.NullableIntToNull(m_ClayType), _
                                        SqlDbType.Int)

        ' Only Edit sends the row version read by getDetail. Add leaves it out, since a row that
        ' does not exist yet has none.
        Select Case m_editMode
            ' In Add mode no Case matches, and slot 136 does not exist because the Add array stops
            ' at 135.
            Case EditModes.Edit
                ' Sent as Timestamp, the same raw value getDetail read from UpdateVer, so it goes
                ' back to the update procedure unchanged.
                sqlParameters(136) = DataUtil.AddNewSQLParameter("@UpdateVer", _
                                                                 m_updateVer, _
                                                                 SqlDbType.Timestamp)

        End Select

        ' Only the procedure call is inside this Try. An exception raised while the parameters
        ' above are built goes straight to the caller.
        Try

            ' p0.Value is read only when executeSP reports success. On failure
            ' m_recommendationSoilMateID keeps its earlier value, and m_lastError carries the data
            ' layer's message.
            If m_dataUtil.executeSP(procName, sqlParameters, transaction) Then
                ' Only Add reads back a value. Edit keeps the ID it already had.
                Select Case m_editMode
                    Case EditModes.Add
                        ' get new recommendationSoilMateID
                        m_recommendationSoilMateID = p0.Value

                End Select
                ' On success m_modified is left as it was. Neither mode clears it here.
                Return True
            Else
                ' The data layer's error replaces m_lastError.
                m_lastError = m_dataUtil.lastError
                Return False
            End If

        Catch ex As Exception
            ' Any exception from the call becomes a False return with the message in m_lastError.
            ' Nothing is rethrown.
            m_lastError = ex.Message
            ' Exceptions from the call and from reading p0.Value are both reported this way.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The only check updateDetail runs before building parameters. A rule added here can stop a
    ''' save by returning False with m_lastError set.
    ''' </summary>
    Private Function validateDetail() As Boolean

        ' No field is inspected, so every record passes.
        Return True
    End Function

    ''' <summary>
    ''' Deletes a batch of records by ID, running one procedure call per ID inside the caller's
    ''' transaction, if one is given.
    ''' </summary>
    Public Overrides Function deleteDetail(ByVal IDCollection As System.Collections.Generic.List(Of Integer), Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean

        ' An upper bound of 1 gives two slots, one for the row key and one for the force flag.
        Dim sqlParameters(1) As SqlClient.SqlParameter
        ' Every ID is validated before any delete runs, so a failed check deletes nothing.
        For Each recommendationSoilMateID In IDCollection
            ' validateDeleteDetail accepts every ID, so this loop always completes as the code
            ' stands.
            If Not validateDeleteDetail(recommendationSoilMateID) Then
                Return False
            End If
        Next
        ' A failing delete returns at once. Rows already deleted in this loop stay deleted unless
        ' the caller's transaction is rolled back, and the deletion notice below is not sent.
        For Each recommendationSoilMateID In IDCollection

            ' Fresh parameter objects are made for each ID, because an ADO.NET SqlParameter cannot
            ' be added to a second command's collection while a first one holds it.
            ReDim sqlParameters(1)
            ' The SqlParameter constructor with a name and a value infers the type from the boxed
            ' Integer.
            sqlParameters(0) = New SqlClient.SqlParameter("@RecommendationSoilMateID", recommendationSoilMateID)
            ' Deletes are always requested without the force option.
            sqlParameters(1) = New SqlClient.SqlParameter("@ForceDelete", False)

            ' Each ID is a separate procedure call. With no transaction, each delete stands on its
            ' own.
            If Not m_dataUtil.executeSP("sp_RecommendationSoilMate_Delete", sqlParameters, transaction) Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If

        Next

        ' Sent only after every delete has succeeded. An empty list deletes nothing, but still
        ' reaches this call and returns True.
        DataUtil.sendDeletionToCornerPost("RecommendationSoilMate", IDCollection)
        ' The same IDCollection that was deleted is passed on, so the list goes out exactly as the
        ' caller supplied it, duplicates included.
        Return True

    End Function
    ''' <summary>
    ''' Clears m_lastError and accepts every ID.
    ''' </summary>
    Private Function validateDeleteDetail(ByVal ID As Integer) As Boolean
        ' Clears any earlier error text before each ID is checked.
        m_lastError = ""
        Return True
    End Function

    ''' <summary>
    ''' The same string getDetail passes as the table name and deleteDetail passes to
    ''' sendDeletionToCornerPost.
    ''' </summary>
    Public Overrides ReadOnly Property NodeName() As String
        Get
            Return "RecommendationSoilMate"
        End Get
    End Property
    ''' <summary>
    ''' The key column name, also used by getColumnID and as the only default list column.
    ''' </summary>
    Public Overrides ReadOnly Property NodeKeyName() As String
        Get
            Return "RecommendationSoilMateID"
        End Get
    End Property

    ''' <summary>
    ''' This node has no child nodes.
    ''' </summary>
    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
        ' Every nodeID gives Nothing, so the explorer has nothing to open beneath this node.
        Return Nothing
    End Function

    ''' <summary>
    ''' The explorer identifies rows by the same key name NodeKeyName returns.
    ''' </summary>
    Public Overrides Function getColumnID() As String
        Return NodeKeyName
    End Function

    Public Overrides Function getColumnName() As String
        ' The explorer is told the display column is named Name. The default column set below
        ' lists only the ID column.
        Return "Name"
    End Function

    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
        ' A new collection is built on every call, so callers never share one instance.
        defaultListColumns = New ExplorerListColumnCollection
        With defaultListColumns
            ' The single ID column is 20 wide, right-aligned and filtered as a number.
            .Add("RecommendationSoilMateID", 20, HorizontalAlignment.Right, FilterColumnTypes.Number)
        End With
    End Function

    Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
        ' The list always uses the default columns. updateListColumns keeps nothing to change
        ' this.
        Return defaultListColumns()
    End Function
    ''' <summary>
    ''' Empty, so column changes from the explorer are not kept.
    ''' </summary>
    Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)
    End Sub

    ''' <summary>
    ''' Lists the records for the current key from the list view. ExplorerFilter is not used.
    ''' </summary>
    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
        ' The filter uses the column name and value KeyColumn stored, and the sort uses the two
        ' fixed sort fields.
        Dim dt As DataTable = m_dataUtil.getData("vw_RecommendationSoilMate_List", _
                                                 m_keyColumn, _
                                                 m_keyID, _
                                                 m_sortColumn, _
                                                 m_sortSequence)
        ' On failure the data layer's error is kept and Nothing is returned to the caller.
        If dt Is Nothing Then
            ' A failed query leaves the error text for the caller, which receives Nothing.
            m_lastError = m_dataUtil.lastError
        End If
        ' An empty DataTable, meaning no records for the key, is returned as it is, with no error
        ' set.
        Return dt

    End Function
    ''' <summary>
    ''' Empty, so requests to re-sort leave Sequence ascending in place.
    ''' </summary>
    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)
    End Sub

    ''' <summary>
    ''' Fills this record from an imported document and saves it at once. In Edit mode the stored
    ''' row is loaded first. Every field that is not assigned below then keeps its stored value, for
    ''' example the Low and High targets, the cotton factor IDs, the generic parameters and the oil
    ''' targets, and updateDetail writes those values back as they were.
    ''' </summary>
    Public Function mergeDetail(ByVal editMode As EditModes, ByVal nodeID As Long, _
                                ByVal RecommendationID As Long, _
                                ByVal RecommendationSoilMate As SoilMate.MergeDocumentRecommendationRecommendationSoilMate, _
                                ByVal LabTestPreloggedID As Long) As Boolean

        ' The mode is stored first, so the getDetail check below and the final updateDetail both
        ' act on it.
        Me.m_editMode = editMode
        ' In Add mode this ID is replaced by the procedure's output on a successful save. In Edit
        ' mode it selects the row to load and update.
        m_recommendationSoilMateID = nodeID
        ' RecommendationID arrives as a Long and is narrowed into an Integer field, so a value
        ' above Integer.MaxValue raises an OverflowException here.
        m_recommendationID = RecommendationID
        ' If the existing row cannot be loaded, the method stops here with m_lastError set and no
        ' field from the document applied.
        If m_editMode = EditModes.Edit Then
            ' In Add mode neither getDetail nor addDetail runs, so fields the document does not
            ' supply keep whatever this instance already holds, such as the field initialisers on
            ' a fresh object.
            If Not getDetail() Then Return False
        End If

        ' Sequence is taken from the document as it stands, with no Specified flag, so a document
        ' without it supplies whatever the generated class holds by default.
        m_sequence = RecommendationSoilMate.Sequence
        ' The prelogged lab test ID comes from the caller's argument, not from the document, and
        ' replaces any stored value.
        m_labTestPreloggedID = LabTestPreloggedID
        ' Each optional document value is passed with its ...Specified flag, which tells whether
        ' the element was present in the imported document.
        m_locationID = MergeNullableInteger(RecommendationSoilMate.LocationID, RecommendationSoilMate.LocationIDSpecified)
        m_locationSoilID = MergeNullableInteger(RecommendationSoilMate.LocationSoilID, RecommendationSoilMate.LocationSoilIDSpecified)
        m_sampleDate = MergeNullableDate(RecommendationSoilMate.SampleDate, RecommendationSoilMate.SampleDateSpecified)
        m_plantingDate = MergeNullableDate(RecommendationSoilMate.PlantingDate, RecommendationSoilMate.PlantingDateSpecified)
        m_harvestDate = MergeNullableDate(RecommendationSoilMate.HarvestDate, RecommendationSoilMate.HarvestDateSpecified)
        m_sampleDepthFrom = MergeNullableDecimal(RecommendationSoilMate.SampleDepthFrom, RecommendationSoilMate.SampleDepthFromSpecified)
        m_sampleDepthTo = MergeNullableDecimal(RecommendationSoilMate.SampleDepthTo, RecommendationSoilMate.SampleDepthToSpecified)
        m_bulkDensity = MergeNullableDecimal(RecommendationSoilMate.BulkDensity, RecommendationSoilMate.BulkDensitySpecified)
        ' Only the middle targets are merged. Their Low and High partners keep their current
        ' values.
        m_targetYield = MergeNullableDecimal(RecommendationSoilMate.TargetYield, RecommendationSoilMate.TargetYieldSpecified)
        m_targetProtein = MergeNullableDecimal(RecommendationSoilMate.TargetProtein, RecommendationSoilMate.TargetProteinSpecified)
        m_pUm1PastPaddockCropID = MergeNullableInteger(RecommendationSoilMate.PUm1PastPaddockCropID, RecommendationSoilMate.PUm1PastPaddockCropIDSpecified)
        m_pUm2PastPaddockCropID = MergeNullableInteger(RecommendationSoilMate.PUm2PastPaddockCropID, RecommendationSoilMate.PUm2PastPaddockCropIDSpecified)
        m_pUm3PastPaddockCropID = MergeNullableInteger(RecommendationSoilMate.PUm3PastPaddockCropID, RecommendationSoilMate.PUm3PastPaddockCropIDSpecified)
        m_pUm1ManureTypeID = MergeNullableInteger(RecommendationSoilMate.PUm1ManureTypeID, RecommendationSoilMate.PUm1ManureTypeIDSpecified)
        m_pUm1ManureApplicationID = MergeNullableInteger(RecommendationSoilMate.PUm1ManureApplicationID, RecommendationSoilMate.PUm1ManureApplicationIDSpecified)
        m_pUm1ManureRate = MergeNullableDecimal(RecommendationSoilMate.PUm1ManureRate, RecommendationSoilMate.PUm1ManureRateSpecified)
        m_pUm2ManureTypeID = MergeNullableInteger(RecommendationSoilMate.PUm2ManureTypeID, RecommendationSoilMate.PUm2ManureTypeIDSpecified)
        m_pUm2ManureApplicationID = MergeNullableInteger(RecommendationSoilMate.PUm2ManureApplicationID, RecommendationSoilMate.PUm2ManureApplicationIDSpecified)
        m_pUm2ManureRate = MergeNullableDecimal(RecommendationSoilMate.PUm2ManureRate, RecommendationSoilMate.PUm2ManureRateSpecified)
        m_pUm3ManureTypeID = MergeNullableInteger(RecommendationSoilMate.PUm3ManureTypeID, RecommendationSoilMate.PUm3ManureTypeIDSpecified)
        m_pUm3ManureApplicationID = MergeNullableInteger(RecommendationSoilMate.PUm3ManureApplicationID, RecommendationSoilMate.PUm3ManureApplicationIDSpecified)
        m_pUm3ManureRate = MergeNullableDecimal(RecommendationSoilMate.PUm3ManureRate, RecommendationSoilMate.PUm3ManureRateSpecified)
        m_pUm4ManureTypeID = MergeNullableInteger(RecommendationSoilMate.PUm4ManureTypeID, RecommendationSoilMate.PUm4ManureTypeIDSpecified)
        m_pUm4ManureApplicationID = MergeNullableInteger(RecommendationSoilMate.PUm4ManureApplicationID, RecommendationSoilMate.PUm4ManureApplicationIDSpecified)
        m_pUm4ManureRate = MergeNullableDecimal(RecommendationSoilMate.PUm4ManureRate, RecommendationSoilMate.PUm4ManureRateSpecified)
        m_nonTestedOrganicC = MergeNullableDecimal(RecommendationSoilMate.NonTestedOrganicC, RecommendationSoilMate.NonTestedOrganicCSpecified)
        ' Only the middle N transfer override is merged, not its Low and High partners.
        m_overrideNTransferEfficiency = MergeNullableDecimal(RecommendationSoilMate.OverrideNTransferEfficiency, RecommendationSoilMate.OverrideNTransferEfficiencySpecified)
        m_cottonCropTypeID = MergeNullableInteger(RecommendationSoilMate.CottonCropTypeID, RecommendationSoilMate.CottonCropTypeIDSpecified)
        m_cottonCompactionFactorID = MergeNullableInteger(RecommendationSoilMate.CottonCompactionFactorID, RecommendationSoilMate.CottonCompactionFactorIDSpecified)
        m_cottonNAppliedPreplant = MergeNullableInteger(RecommendationSoilMate.CottonNAppliedPreplant, RecommendationSoilMate.CottonNAppliedPreplantSpecified)
        ' Comments, OverwriteSoilTexture and the two lime product names are copied directly, with
        ' no Specified flag. An absent element therefore replaces the stored value with whatever
        ' the document class holds.
        m_comments = RecommendationSoilMate.Comments
        ' The soil texture ID uses the Specified flag. The OverwriteSoilTexture flag below does
        ' not.
        m_soilTextureID = MergeNullableInteger(RecommendationSoilMate.SoilTextureID, RecommendationSoilMate.SoilTextureIDSpecified)
        m_overwriteSoilTexture = RecommendationSoilMate.OverwriteSoilTexture
        m_targetpH = MergeNullableDecimal(RecommendationSoilMate.TargetpH, RecommendationSoilMate.TargetpHSpecified)
        m_pH_CaCl2_H2O_Diff = MergeNullableDecimal(RecommendationSoilMate.pH_CaCl2_H2O_Diff, RecommendationSoilMate.pH_CaCl2_H2O_DiffSpecified)
        ' Both lime flags are merged with MergeNullableBoolean and their Specified flags.
        m_usepHCaCl2 = MergeNullableBoolean(RecommendationSoilMate.UsepHCaCl2, RecommendationSoilMate.UsepHCaCl2Specified)
        m_forceCalcLimeMate = MergeNullableBoolean(RecommendationSoilMate.ForceCalcLimeMate, RecommendationSoilMate.ForceCalcLimeMateSpecified)
        m_limeEffectiveNeutralisingValue = MergeNullableDecimal(RecommendationSoilMate.LimeEffectiveNeutralisingValue, RecommendationSoilMate.LimeEffectiveNeutralisingValueSpecified)
        m_sodiCalcProductID = MergeNullableInteger(RecommendationSoilMate.SodiCalcProductID, RecommendationSoilMate.SodiCalcProductIDSpecified)
        m_baseESP = MergeNullableDecimal(RecommendationSoilMate.BaseESP, RecommendationSoilMate.BaseESPSpecified)
        m_baseEMP = MergeNullableDecimal(RecommendationSoilMate.BaseEMP, RecommendationSoilMate.BaseEMPSpecified)
        m_gypsumPurity = MergeNullableDecimal(RecommendationSoilMate.GypsumPurity, RecommendationSoilMate.GypsumPuritySpecified)
        m_gypsumProductCost = MergeNullableDecimal(RecommendationSoilMate.GypsumProductCost, RecommendationSoilMate.GypsumProductCostSpecified)
        m_gypsumDeliveryCost = MergeNullableDecimal(RecommendationSoilMate.GypsumDeliveryCost, RecommendationSoilMate.GypsumDeliveryCostSpecified)
        m_gypsumSpreadCost = MergeNullableDecimal(RecommendationSoilMate.GypsumSpreadCost, RecommendationSoilMate.GypsumSpreadCostSpecified)
        m_gypsumBlendCost = MergeNullableDecimal(RecommendationSoilMate.GypsumBlendCost, RecommendationSoilMate.GypsumBlendCostSpecified)
        ' Copied directly like Comments, without a Specified flag.
        m_soilAdjustmentComments = RecommendationSoilMate.SoilAdjustmentComments
        m_lime_ProductName = RecommendationSoilMate.Lime_ProductName
        m_lime_Range1Pcnt = MergeNullableDecimal(RecommendationSoilMate.Lime_Range1Pcnt, RecommendationSoilMate.Lime_Range1PcntSpecified)
        m_lime_Range2Pcnt = MergeNullableDecimal(RecommendationSoilMate.Lime_Range2Pcnt, RecommendationSoilMate.Lime_Range2PcntSpecified)
        m_lime_Range3Pcnt = MergeNullableDecimal(RecommendationSoilMate.Lime_Range3Pcnt, RecommendationSoilMate.Lime_Range3PcntSpecified)
        m_lime_Range4Pcnt = MergeNullableDecimal(RecommendationSoilMate.Lime_Range4Pcnt, RecommendationSoilMate.Lime_Range4PcntSpecified)
        m_lime_Range5Pcnt = MergeNullableDecimal(RecommendationSoilMate.Lime_Range5Pcnt, RecommendationSoilMate.Lime_Range5PcntSpecified)
        m_lime_Range1NV = MergeNullableDecimal(RecommendationSoilMate.Lime_Range1NV, RecommendationSoilMate.Lime_Range1NVSpecified)
        m_lime_Range2NV = MergeNullableDecimal(RecommendationSoilMate.Lime_Range2NV, RecommendationSoilMate.Lime_Range2NVSpecified)
        m_lime_Range3NV = MergeNullableDecimal(RecommendationSoilMate.Lime_Range3NV, RecommendationSoilMate.Lime_Range3NVSpecified)
        m_lime_Range4NV = MergeNullableDecimal(RecommendationSoilMate.Lime_Range4NV, RecommendationSoilMate.Lime_Range4NVSpecified)
        m_lime_Range5NV = MergeNullableDecimal(RecommendationSoilMate.Lime_Range5NV, RecommendationSoilMate.Lime_Range5NVSpecified)
        m_limeProductCost = MergeNullableDecimal(RecommendationSoilMate.LimeProductCost, RecommendationSoilMate.LimeProductCostSpecified)
        m_limeDeliveryCost = MergeNullableDecimal(RecommendationSoilMate.LimeDeliveryCost, RecommendationSoilMate.LimeDeliveryCostSpecified)
        m_limeSpreadCost = MergeNullableDecimal(RecommendationSoilMate.LimeSpreadCost, RecommendationSoilMate.LimeSpreadCostSpecified)
        ' The second lime product's name is also copied directly.
        m_lime_ProductName2 = RecommendationSoilMate.Lime_ProductName2
        m_lime_Range1Pcnt2 = MergeNullableDecimal(RecommendationSoilMate.Lime_Range1Pcnt2, RecommendationSoilMate.Lime_Range1Pcnt2Specified)
        m_lime_Range2Pcnt2 = MergeNullableDecimal(RecommendationSoilMate.Lime_Range2Pcnt2, RecommendationSoilMate.Lime_Range2Pcnt2Specified)
        m_lime_Range3Pcnt2 = MergeNullableDecimal(RecommendationSoilMate.Lime_Range3Pcnt2, RecommendationSoilMate.Lime_Range3Pcnt2Specified)
        m_lime_Range4Pcnt2 = MergeNullableDecimal(RecommendationSoilMate.Lime_Range4Pcnt2, RecommendationSoilMate.Lime_Range4Pcnt2Specified)
        m_lime_Range5Pcnt2 = MergeNullableDecimal(RecommendationSoilMate.Lime_Range5Pcnt2, RecommendationSoilMate.Lime_Range5Pcnt2Specified)
        m_lime_Range1NV2 = MergeNullableDecimal(RecommendationSoilMate.Lime_Range1NV2, RecommendationSoilMate.Lime_Range1NV2Specified)
        m_lime_Range2NV2 = MergeNullableDecimal(RecommendationSoilMate.Lime_Range2NV2, RecommendationSoilMate.Lime_Range2NV2Specified)
        m_lime_Range3NV2 = MergeNullableDecimal(RecommendationSoilMate.Lime_Range3NV2, RecommendationSoilMate.Lime_Range3NV2Specified)
        m_lime_Range4NV2 = MergeNullableDecimal(RecommendationSoilMate.Lime_Range4NV2, RecommendationSoilMate.Lime_Range4NV2Specified)
        m_lime_Range5NV2 = MergeNullableDecimal(RecommendationSoilMate.Lime_Range5NV2, RecommendationSoilMate.Lime_Range5NV2Specified)
        m_limeProductCost2 = MergeNullableDecimal(RecommendationSoilMate.LimeProductCost2, RecommendationSoilMate.LimeProductCost2Specified)
        m_limeDeliveryCost2 = MergeNullableDecimal(RecommendationSoilMate.LimeDeliveryCost2, RecommendationSoilMate.LimeDeliveryCost2Specified)
        m_limeSpreadCost2 = MergeNullableDecimal(RecommendationSoilMate.LimeSpreadCost2, RecommendationSoilMate.LimeSpreadCost2Specified)

        ' The sugar group maps several document names onto differently named fields.
        m_Sugar_DistrictID = MergeNullableInteger(RecommendationSoilMate.DistrictID, RecommendationSoilMate.DistrictIDSpecified)
        ' The document's DistrictYieldPotential goes into m_Sugar_DefaultYieldPotential, the same
        ' field the DistrictYieldPotential property exposes.
        m_Sugar_DefaultYieldPotential = MergeNullableDecimal(RecommendationSoilMate.DistrictYieldPotential, RecommendationSoilMate.DistrictYieldPotentialSpecified)
        ' The document calls this value AvgBlockYield, and the object calls it AverageBlockYield.
        m_Sugar_AverageBlockYield = MergeNullableDecimal(RecommendationSoilMate.AvgBlockYield, RecommendationSoilMate.AvgBlockYieldSpecified)
        m_Sugar_AdjustedYieldPotential = MergeNullableDecimal(RecommendationSoilMate.AdjustedYieldPotential, RecommendationSoilMate.AdjustedYieldPotentialSpecified)
        m_Sugar_CropClassID = MergeNullableInteger(RecommendationSoilMate.Sugar_CropClassID, RecommendationSoilMate.Sugar_CropClassIDSpecified)
        m_Sugar_PlantTypeID = MergeNullableInteger(RecommendationSoilMate.Sugar_PlantTypeID, RecommendationSoilMate.Sugar_PlantTypeIDSpecified)
        m_Sugar_LegumeCropID = MergeNullableInteger(RecommendationSoilMate.Sugar_LegumeCropID, RecommendationSoilMate.Sugar_LegumeCropIDSpecified)
        ' The document's LegumeCropHarvested feeds the Harvested property.
        m_Sugar_Harvested = MergeNullableBoolean(RecommendationSoilMate.LegumeCropHarvested, RecommendationSoilMate.LegumeCropHarvestedSpecified)

        m_Sugar_DryMass_RateID = MergeNullableInteger(RecommendationSoilMate.Sugar_DryMass_RateID, RecommendationSoilMate.Sugar_DryMass_RateIDSpecified)
        ' Irrigation and its volume are merged separately, each with its own Specified flag.
        m_Sugar_Irrigation = MergeNullableBoolean(RecommendationSoilMate.Irrigation, RecommendationSoilMate.IrrigationSpecified)
        m_Sugar_IrrigationVolume = MergeNullableDecimal(RecommendationSoilMate.IrrigationVolume, RecommendationSoilMate.IrrigationVolumeSpecified)


        ' The concentrations are merged before the estimates. Each value uses its own flag, and
        ' none is derived from another.
        m_Sugar_NConcentration = MergeNullableDecimal(RecommendationSoilMate.N_Concentration, RecommendationSoilMate.N_ConcentrationSpecified)
        m_Sugar_SConcentration = MergeNullableDecimal(RecommendationSoilMate.S_Concentration, RecommendationSoilMate.S_ConcentrationSpecified)
        m_Sugar_KConcentration = MergeNullableDecimal(RecommendationSoilMate.K_Concentration, RecommendationSoilMate.K_ConcentrationSpecified)

        m_Sugar_NEstimate = MergeNullableDecimal(RecommendationSoilMate.N_Estimate, RecommendationSoilMate.N_EstimateSpecified)
        m_Sugar_SEstimate = MergeNullableDecimal(RecommendationSoilMate.S_Estimate, RecommendationSoilMate.S_EstimateSpecified)
        m_Sugar_KEstimate = MergeNullableDecimal(RecommendationSoilMate.K_Estimate, RecommendationSoilMate.K_EstimateSpecified)


        ' The mill by-product ID and its rate.
        m_Sugar_MillByProductID = MergeNullableInteger(RecommendationSoilMate.Sugar_MillByProductID, RecommendationSoilMate.Sugar_MillByProductIDSpecified)
        ' The document's Sugar_MillByProduct_AppRate feeds MillByProductRate.
        m_Sugar_MillByProductRate = MergeNullableDecimal(RecommendationSoilMate.Sugar_MillByProduct_AppRate, RecommendationSoilMate.Sugar_MillByProduct_AppRateSpecified)

        ' The last merged value. The oil targets, ECEC, clay type, cotton factors, generic slots,
        ' dry matter and flags such as InCropN are not set here.
        m_NonTestedNitricK = MergeNullableDecimal(RecommendationSoilMate.NonTestedNitricK, RecommendationSoilMate.NonTestedNitricKSpecified)

        ' Saves with no transaction, so the merge write stands on its own. The result and
        ' m_lastError are those of updateDetail.
        Return updateDetail()
    End Function

    ''' <summary>
    ''' Writes the current values as a new row. The mode switches to Add, and after a successful
    ''' save m_recommendationSoilMateID points at the new row. The row this object was loaded from
    ''' is not touched.
    ''' </summary>
    Public Function SaveAsDetail(Optional ByVal transaction As SqlClient.SqlTransaction = Nothing) As Boolean

        ' The object stays in Add mode afterwards, so a later updateDetail call on this instance
        ' adds yet another row instead of updating the copy.
        m_editMode = EditModes.Add
        ' The row version belongs to the source row. It is cleared so the copy carries none, and
        ' Add mode never sends it.
        m_updateVer = Nothing
        ' The result and m_lastError are those of updateDetail. On success the object now refers
        ' to the new row.
        Return updateDetail(transaction)

    End Function

End Class
End Namespace
