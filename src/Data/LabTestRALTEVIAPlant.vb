' Holds one plant-detail record belonging to a lab test, keyed by that lab test's ID, and saves it
' through stored procedures. loadDetail or mergeDetail must run first, because they set the edit
' mode and ID that updateDetail later uses to choose between the Add and Update procedures. The
' property setters mark the record modified only when a value's string form changes. Average plant
' weight and the emergence day counts are worked out each time they are read and are never saved.
' The explorer list and tree members return empty results, so this class acts only as a detail
' record.
Imports System.Data.SqlClient

Namespace Data
Public Class LabTestRALTEVIAPlant
    Inherits Explorer

    Private m_sortColumn As String = ""
    Private m_sortSequence As SortSequences = SortSequences.Ascending

    Private m_labTestID As Long
    ''' <summary>
    ''' Plant weight, count, dates and lookup IDs are held as Object so they can carry an empty
    ''' string or DBNull as well as a value.
    ''' </summary>
    Private m_plantWeight As Object
    Private m_plantCount As Object
    Private m_plantingDate As Object
    Private m_emergenceDate As Object
    Private m_RALTEVIABacrePlantPartID As Object
    Private m_bacrePlantPartOther As String
    Private m_RALTEVIAHortiPlantPartID As Object
    Private m_hortiPlantPartOther As String
    Private m_RALTEVIAPlantGrowthStageID As Object
    Private m_growthStageOther As String
    Private m_RALTEVIAPlantGrowthComparativeID As Object
    Private m_RALTEVIAPlantSoilTypeID As Object
    Private m_gravelPresent As Boolean
    ''' <summary>
    ''' The owning lab test, used only to read SampleDate when the days since emergence are worked
    ''' out.
    ''' </summary>
    Private m_labTest As LabTest

    ''' <summary>
    ''' The lab test passed in here must not be Nothing if EmergenceDaySince will be read.
    ''' </summary>
    Public Sub New(ByVal labTest As LabTest)
        m_labTest = labTest

        InitialisePopupMenuItems()
    End Sub

    ''' <summary>
    ''' Removes the base add, edit and delete popup items, so this record cannot be changed from the
    ''' explorer's popup menu.
    ''' </summary>
    Private Sub InitialisePopupMenuItems()
        RemoveDefaultAddMenuItem()
        RemoveDefaultEditMenuItem()
        RemoveDefaultDeleteMenuItem()
    End Sub

    ''' <summary>
    ''' Returns the lab test ID that loadDetail or mergeDetail last stored, which is also the key of
    ''' this record.
    ''' </summary>
    Public Overrides ReadOnly Property ID() As Integer
        Get
            Return m_labTestID
        End Get
    End Property
    Public Property PlantWeight() As Object
        Get
            ' Nothing, DBNull and "" all concatenate to "", so an empty weight is returned as it
            ' is stored rather than being turned into 0.
            If m_plantWeight & "" = "" Then
                Return m_plantWeight
            Else
                Try
                    ' Rounds to two decimals by formatting and then reparsing, so 3.14159 reads as
                    ' 3.14; any conversion that throws makes the getter return 0 instead.
                    Return CDbl(Format(m_plantWeight, "0.00"))
                Catch
                    Return 0
                End Try
            End If
        End Get
        Set(ByVal value As Object)
            ' Comparing string forms treats Nothing, DBNull and "" as equal, and also 5 and "5",
            ' so swapping one for the other does not set m_modified.
            If m_plantWeight & "" <> value & "" Then
                m_plantWeight = value
                m_modified = True
            End If
        End Set
    End Property
    Public Property PlantCount() As Object
        Get
            Return m_plantCount
        End Get
        Set(ByVal value As Object)
            If m_plantCount & "" <> value & "" Then
                m_plantCount = value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Derived from the stored weight and count each time it is read; see calcPlantWeightAverage.
    ''' </summary>
    Public ReadOnly Property PlantWeightAverage() As Double
        Get
            Return calcPlantWeightAverage()
        End Get
    End Property
    Public Property PlantingDate() As Object
        Get
            Return m_plantingDate
        End Get
        Set(ByVal value As Object)
            If m_plantingDate & "" <> value & "" Then
                m_plantingDate = value
                m_modified = True
            End If
        End Set
    End Property
    Public Property EmergenceDate() As Object
        Get
            Return m_emergenceDate
        End Get
        Set(ByVal value As Object)
            If m_emergenceDate & "" <> value & "" Then
                m_emergenceDate = value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Day of the year of the emergence date, counted from 0, so 1 January gives 0 and 1 February
    ''' gives 31.
    ''' </summary>
    Public ReadOnly Property EmergenceDay() As Integer
        Get
            Return calcEmergenceDay()
        End Get
    End Property
    ''' <summary>
    ''' Days from the emergence date to the owning lab test's sample date; it is negative when the
    ''' sample date comes first.
    ''' </summary>
    Public ReadOnly Property EmergenceDaySince() As Integer
        Get
            Return calcEmergenceDaySince()
        End Get
    End Property
    Public Property RALTEVIABacrePlantPartID() As Object
        Get
            Return m_RALTEVIABacrePlantPartID
        End Get
        Set(ByVal value As Object)
            If m_RALTEVIABacrePlantPartID & "" <> value & "" Then
                m_RALTEVIABacrePlantPartID = value
                m_modified = True
            End If
        End Set
    End Property
    Public Property BacrePlantPartOther() As String
        Get
            Return m_bacrePlantPartOther
        End Get
        Set(ByVal value As String)
            If m_bacrePlantPartOther & "" <> value & "" Then
                m_bacrePlantPartOther = value
                m_modified = True
            End If
        End Set
    End Property
    Public Property RALTEVIAHortiPlantPartID() As Object
        Get
            Return m_RALTEVIAHortiPlantPartID
        End Get
        Set(ByVal value As Object)
            If m_RALTEVIAHortiPlantPartID & "" <> value & "" Then
                m_RALTEVIAHortiPlantPartID = value
                m_modified = True
            End If
        End Set
    End Property
    Public Property HortiPlantPartOther() As String
        Get
            Return m_hortiPlantPartOther
        End Get
        Set(ByVal value As String)
            If m_hortiPlantPartOther & "" <> value & "" Then
                m_hortiPlantPartOther = value
                m_modified = True
            End If
        End Set
    End Property
    Public Property RALTEVIAPlantGrowthStageID() As Object
        Get
            Return m_RALTEVIAPlantGrowthStageID
        End Get
        Set(ByVal value As Object)
            If m_RALTEVIAPlantGrowthStageID & "" <> value & "" Then
                m_RALTEVIAPlantGrowthStageID = value
                m_modified = True
            End If
        End Set
    End Property
    Public Property GrowthStageOther() As String
        Get
            Return m_growthStageOther
        End Get
        Set(ByVal value As String)
            If m_growthStageOther & "" <> value & "" Then
                m_growthStageOther = value
                m_modified = True
            End If
        End Set
    End Property
    Public Property RALTEVIAPlantGrowthComparativeID() As Object
        Get
            Return m_RALTEVIAPlantGrowthComparativeID
        End Get
        Set(ByVal value As Object)
            If m_RALTEVIAPlantGrowthComparativeID & "" <> value & "" Then
                m_RALTEVIAPlantGrowthComparativeID = value
                m_modified = True
            End If
        End Set
    End Property
    Public Property RALTEVIAPlantSoilTypeID() As Object
        Get
            Return m_RALTEVIAPlantSoilTypeID
        End Get
        Set(ByVal value As Object)
            If m_RALTEVIAPlantSoilTypeID & "" <> value & "" Then
                m_RALTEVIAPlantSoilTypeID = value
                m_modified = True
            End If
        End Set
    End Property
    Public Property GravelPresent() As Boolean
        Get
            Return m_gravelPresent
        End Get
        Set(ByVal value As Boolean)
            If m_gravelPresent <> value Then
                m_gravelPresent = value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Stores the mode and ID, then sets m_lastError and returns Nothing whatever the mode, so no
    ''' form is offered for this record.
    ''' </summary>
    Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As System.Windows.Forms.Form
        m_editMode = editMode
        m_labTestID = nodeID

        m_lastError = "Undefined edit mode: " & m_editMode.ToString
        Return Nothing
    End Function
    ''' <summary>
    ''' Add blanks every field and Edit reads the stored row; any other mode fails with m_lastError
    ''' set.
    ''' </summary>
    Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
        m_editMode = editMode
        m_labTestID = nodeID

        Select Case m_editMode
            Case EditModes.Add
                Return addDetail()
            Case EditModes.Edit
                Return getDetail()
            Case Else
                m_lastError = "Undefined edit mode: " & m_editMode.ToString
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Weight and count start as "" while the dates and lookup IDs start as DBNull. Both forms
    ''' count as empty in the getters, and the DataUtil null helpers handle them in updateDetail.
    ''' </summary>
    Private Function addDetail() As Boolean
        m_plantWeight = ""
        m_plantCount = ""
        m_plantingDate = DBNull.Value
        m_emergenceDate = DBNull.Value
        m_RALTEVIABacrePlantPartID = DBNull.Value
        m_bacrePlantPartOther = ""
        m_RALTEVIAHortiPlantPartID = DBNull.Value
        m_hortiPlantPartOther = ""
        m_RALTEVIAPlantGrowthStageID = DBNull.Value
        m_growthStageOther = ""
        m_RALTEVIAPlantGrowthComparativeID = DBNull.Value
        m_RALTEVIAPlantSoilTypeID = DBNull.Value
        m_gravelPresent = False

        m_dateCreated = DBNull.Value
        m_dateModified = DBNull.Value
        ' There is no version value until a row has been read, and updateDetail sends @UpdateVer
        ' only in Edit mode.
        m_updateVer = Nothing

        ' Cleared last so that setting the blank values does not leave the record marked modified.
        m_modified = False

        Return True
    End Function
    Private Function getDetail() As Boolean
        Dim dtData As DataTable

        ' Reads by LabTestID, so this table holds at most one plant record per lab test.
        dtData = m_dataUtil.getData("LabTestRALTEVIAPlant", "LabTestID", m_labTestID)
        If dtData Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        End If

        ' Both zero rows and several rows are treated as failures, so Edit needs an existing
        ' record.
        If dtData.Rows.Count <> 1 Then
            m_lastError = "Unexpected number of records returned " & dtData.Rows.Count
            Return False
        End If

        With dtData.Rows(0)
            Try
                m_plantWeight = .Item("PlantWeight")
                m_plantCount = .Item("PlantCount")
                m_plantingDate = .Item("PlantingDate")
                m_emergenceDate = .Item("EmergenceDate")
                m_RALTEVIABacrePlantPartID = .Item("RALTEVIABacrePlantPartID")
                ' The "Other" text columns are concatenated with "" so that a DBNull read from the
                ' database becomes an empty string.
                m_bacrePlantPartOther = .Item("BacrePlantPartOther") & ""
                m_RALTEVIAHortiPlantPartID = .Item("RALTEVIAHortiPlantPartID")
                m_hortiPlantPartOther = .Item("HortiPlantPartOther") & ""
                m_RALTEVIAPlantGrowthStageID = .Item("RALTEVIAPlantGrowthStageID")
                m_growthStageOther = .Item("GrowthStageOther") & ""
                m_RALTEVIAPlantGrowthComparativeID = .Item("RALTEVIAPlantGrowthComparativeID")
                m_RALTEVIAPlantSoilTypeID = .Item("RALTEVIAPlantSoilTypeID")
                ' Assigned straight to a Boolean field, so a DBNull here throws and is reported
                ' through the catch below as an invalid column.
                m_gravelPresent = .Item("GravelPresent")

                m_dateCreated = .Item("DateCreated")
                m_dateModified = .Item("DateModified")
                ' Kept so that updateDetail can pass back, in Edit mode, the version that was
                ' read.
                m_updateVer = .Item("UpdateVer")

                ' Reset after all fields are copied, so a freshly loaded record is not marked
                ' modified.
                m_modified = False
            Catch ex As Exception
                ' A missing column name, or a value that cannot be cast, ends the load with this
                ' message and returns False.
                m_lastError = "Invalid column - " & ex.Message
                Return False
            End Try
        End With

        Return True
    End Function
    ''' <summary>
    ''' Fails on an undefined mode or a validation error before any parameter is built, and leaves
    ''' the cause in m_lastError each time. The optional transaction is passed through to executeSP.
    ''' </summary>
    Public Overrides Function updateDetail(Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
        Dim SQL As String
        Dim args As SqlParameter()
        Dim paramCount As Integer

        Select Case m_editMode
            Case EditModes.Add
                SQL = "sp_LabTestRALTEVIAPlant_Add"
                ' ReDim takes an upper bound, so 13 gives 14 slots (0 to 13) for Add and 14 gives
                ' 15 slots for Edit, which leaves room for @UpdateVer.
                paramCount = 13
            Case EditModes.Edit
                SQL = "sp_LabTestRALTEVIAPlant_Update"
                paramCount = 14
            Case Else
                m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                Return False
        End Select

        If Not validateDetail() Then
            Return False
        End If

        ReDim args(paramCount)

        args(0) = New SqlParameter("@LabTestID", m_labTestID)
        ' Weight and count are sent as stored, while dates, IDs and text go through the DataUtil
        ' helpers named in each line, which turn their empty forms into nulls.
        args(1) = New SqlParameter("@PlantWeight", m_plantWeight)
        args(2) = New SqlParameter("@PlantCount", m_plantCount)
        args(3) = New SqlParameter("@PlantingDate", DataUtil.dateToNull(m_plantingDate))
        args(4) = New SqlParameter("@EmergenceDate", DataUtil.dateToNull(m_emergenceDate))
        args(5) = New SqlParameter("@RALTEVIABacrePlantPartID", DataUtil.IDToNull(m_RALTEVIABacrePlantPartID))
        args(6) = New SqlParameter("@BacrePlantPartOther", DataUtil.stringToNull(m_bacrePlantPartOther))
        args(7) = New SqlParameter("@RALTEVIAHortiPlantPartID", DataUtil.IDToNull(m_RALTEVIAHortiPlantPartID))
        args(8) = New SqlParameter("@HortiPlantPartOther", DataUtil.stringToNull(m_hortiPlantPartOther))
        args(9) = New SqlParameter("@RALTEVIAPlantGrowthStageID", DataUtil.IDToNull(m_RALTEVIAPlantGrowthStageID))
        args(10) = New SqlParameter("@GrowthStageOther", DataUtil.stringToNull(m_growthStageOther))
        args(11) = New SqlParameter("@RALTEVIAPlantGrowthComparativeID", DataUtil.IDToNull(m_RALTEVIAPlantGrowthComparativeID))
        args(12) = New SqlParameter("@RALTEVIAPlantSoilTypeID", DataUtil.IDToNull(m_RALTEVIAPlantSoilTypeID))
        args(13) = New SqlParameter("@GravelPresent", m_gravelPresent)

        ' Only an update sends the version read by getDetail; an add has none.
        Select Case m_editMode
            Case EditModes.Edit
                args(14) = New SqlParameter("@UpdateVer", m_updateVer)
        End Select

        Try
            ' A False result copies DataUtil's error, and an exception is caught and its message
            ' kept, so callers only ever see False together with m_lastError.
            If m_dataUtil.executeSP(SQL, args, transaction) Then
                Return True
            Else
                m_lastError = m_dataUtil.lastError
                Return False
            End If
        Catch ex As Exception
            m_lastError = ex.Message
            Return False
        End Try
    End Function
    Public Overloads Overrides Function deleteDetail(ByVal IDCollection As List(Of Integer), Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
        Return False
    End Function
    ''' <summary>
    ''' Checks each field in turn and stops at the first failure, whose message names the field. The
    ''' three "Other" text fields and GravelPresent are not checked.
    ''' </summary>
    Private Function validateDetail() As Boolean
        If Not m_dataUtil.validateDouble(m_plantWeight, True, True) Then
            m_lastError = "PlantWeight is invalid"
            Return False
        End If

        If Not m_dataUtil.validateLong(m_plantCount, True, True) Then
            m_lastError = "PlantCount is invalid"
            Return False
        End If

        If Not m_dataUtil.validateDate(m_plantingDate, True) Then
            m_lastError = "PlantingDate is invalid"
            Return False
        End If

        If Not m_dataUtil.validateDate(m_emergenceDate, True) Then
            m_lastError = "EmergenceDate is invalid"
            Return False
        End If

        If Not m_dataUtil.validateLong(m_RALTEVIABacrePlantPartID, True, True) Then
            m_lastError = "RALTEVIABacrePlantPartID is invalid"
            Return False
        End If
        If Not m_dataUtil.validateLong(m_RALTEVIAHortiPlantPartID, True, True) Then
            m_lastError = "RALTEVIAHortiPlantPartID is invalid"
            Return False
        End If


        If Not m_dataUtil.validateLong(m_RALTEVIAPlantGrowthStageID, True, True) Then
            m_lastError = "GrowthStage is invalid"
            Return False
        End If

        If Not m_dataUtil.validateLong(m_RALTEVIAPlantGrowthComparativeID, True, True) Then
            m_lastError = "GrowthComparative is invalid"
            Return False
        End If

        If Not m_dataUtil.validateLong(m_RALTEVIAPlantSoilTypeID, True, True) Then
            m_lastError = "SoilType is invalid"
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' This record is not shown as an explorer node, so the node name, key, child and list members
    ''' below all return empty values or Nothing.
    ''' </summary>
    Public Overrides ReadOnly Property NodeName() As String
        Get
            Return ""
        End Get
    End Property
    Public Overrides ReadOnly Property NodeKeyName() As String
        Get
            Return ""
        End Get
    End Property
    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
        Return Nothing
    End Function
    Public Overrides Function getColumnID() As String
        Return NodeKeyName
    End Function
    Public Overrides Function getColumnName() As String
        Return ""
    End Function
    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
        Return Nothing
    End Function
    Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
        Return defaultListColumns()
    End Function
    Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)
    End Sub
    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
        Return Nothing
    End Function
    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)
    End Sub
    Private Function calcPlantWeightAverage() As Double
        ' Uses the fields held in this instance; the public overload can also be called with
        ' values that have not been saved yet.
        calcPlantWeightAverage = calcPlantWeightAverage(m_plantWeight, m_plantCount)
    End Function
    ''' <summary>
    ''' Divides weight by count and rounds the result to two decimals, so 10 and 3 give 3.333 and
    ''' then 3.33; a zero count gives 0.
    ''' </summary>
    Public Function calcPlantWeightAverage(ByVal plantWeight As Object, ByVal plantCount As Object) As Double
        Try
            ' Object operands are compared using late binding, so a count that cannot be converted
            ' to a number, such as "" or DBNull, throws and the catch returns 0.
            If plantCount = 0 Then
                Return 0
            Else
                Return CDbl(Format(plantWeight / plantCount, "0.00"))
            End If
        Catch
            Return 0
        End Try
    End Function
    Private Function calcEmergenceDay() As Integer
        calcEmergenceDay = calcEmergenceDay(m_emergenceDate)
    End Function
    ''' <summary>
    ''' An emergence date that cannot be converted to Date, such as DBNull, makes the conversion
    ''' throw, and the call returns 0.
    ''' </summary>
    Public Function calcEmergenceDay(ByVal _emergenceDate As Object) As Integer
        Try
            Return dayDiff(_emergenceDate)
        Catch
            Return 0
        End Try
    End Function
    Private Function calcEmergenceDaySince() As Integer
        ' Reads SampleDate from the lab test passed to the constructor.
        calcEmergenceDaySince = calcEmergenceDaySince(m_emergenceDate, m_labTest.SampleDate)
    End Function
    ''' <summary>
    ''' Emergence on 1 March with sampling on 11 March gives 10; if either date cannot be converted,
    ''' the call returns 0.
    ''' </summary>
    Public Function calcEmergenceDaySince(ByVal _emergenceDate As Object, ByVal _sampleDate As Object) As Integer
        Try
            Return dayDiff(_emergenceDate, _sampleDate)
        Catch
            Return 0
        End Try
    End Function
    Private Function dayDiff(ByVal dateTo As Date) As Integer
        ' Counts from 1 January of the same year, so the result starts at 0 rather than 1.
        Return dayDiff(DateSerial(dateTo.Year, 1, 1), dateTo)
    End Function
    Private Function dayDiff(ByVal dateFrom As Date, ByVal dateTo As Date) As Integer
        ' Counts calendar day boundaries between the two dates, ignoring the time of day.
        Return DateDiff(DateInterval.Day, dateFrom, dateTo)
    End Function
    ''' <summary>
    ''' Fills the record from a merge document and saves it at once, without a transaction.
    ''' </summary>
    Public Function mergeDetail(ByVal editMode As EditModes, ByVal nodeID As Long, ByVal LabTestRALTEVIAPlant As MergeDocumentLabTestGroupLabTestLabTestRALTEVIAPlant) As Boolean
        m_editMode = editMode
        m_labTestID = nodeID

        ' In Edit mode the existing row is loaded first, which needs exactly one stored row and
        ' supplies the UpdateVer that updateDetail sends; the merged values then overwrite the
        ' loaded fields.
        If m_editMode = EditModes.Edit Then
            If Not getDetail() Then Return False
        End If

        ' Each value that has a matching Specified flag goes through MergeValue together with that
        ' flag.
        m_plantWeight = MergeValue(LabTestRALTEVIAPlant.PlantWeight, LabTestRALTEVIAPlant.PlantWeightSpecified)
        m_plantCount = MergeValue(LabTestRALTEVIAPlant.PlantCount, LabTestRALTEVIAPlant.PlantCountSpecified)
        m_plantingDate = MergeValue(LabTestRALTEVIAPlant.PlantingDate, LabTestRALTEVIAPlant.PlantingDateSpecified)
        m_emergenceDate = MergeValue(LabTestRALTEVIAPlant.EmergenceDate, LabTestRALTEVIAPlant.EmergenceDateSpecified)
        m_RALTEVIABacrePlantPartID = MergeValue(LabTestRALTEVIAPlant.RALTEVIABacrePlantPartID, LabTestRALTEVIAPlant.RALTEVIABacrePlantPartIDSpecified)
        ' The text fields and GravelPresent have no Specified flag and are copied straight from
        ' the document, replacing whatever was loaded.
        m_bacrePlantPartOther = LabTestRALTEVIAPlant.BacrePlantPartOther
        m_RALTEVIAHortiPlantPartID = MergeValue(LabTestRALTEVIAPlant.RALTEVIAHortiPlantPartID, LabTestRALTEVIAPlant.RALTEVIAHortiPlantPartIDSpecified)
        m_hortiPlantPartOther = LabTestRALTEVIAPlant.HortiPlantPartOther
        m_RALTEVIAPlantGrowthStageID = MergeValue(LabTestRALTEVIAPlant.RALTEVIAPlantGrowthStageID, LabTestRALTEVIAPlant.RALTEVIAPlantGrowthStageIDSpecified)
        m_growthStageOther = LabTestRALTEVIAPlant.GrowthStageOther
        m_RALTEVIAPlantGrowthComparativeID = MergeValue(LabTestRALTEVIAPlant.RALTEVIAPlantGrowthComparativeID, LabTestRALTEVIAPlant.RALTEVIAPlantGrowthComparativeIDSpecified)
        m_RALTEVIAPlantSoilTypeID = MergeValue(LabTestRALTEVIAPlant.RALTEVIAPlantSoilTypeID, LabTestRALTEVIAPlant.RALTEVIAPlantSoilTypeIDSpecified)
        m_gravelPresent = LabTestRALTEVIAPlant.GravelPresent

        ' Runs the same validation and stored procedure as a normal save, so a merge can fail with
        ' m_lastError set just as updateDetail does.
        Return updateDetail()
    End Function

End Class
End Namespace
