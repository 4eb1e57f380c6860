' Manages "other blend" product records for an explorer tree and list, and exports them as a
' serialisable document. OtherBlend loads one record by ID into its fields, and its property
' setters mark it modified. It validates and saves through add or update stored procedures, and it
' deletes records only after checking that no recommendation rows reference them. The
' ApplicationType setter sets the key column and ID that getListRows uses to filter the list.
' getOtherBlendDoc reloads each listed record and passes it to OtherBlendDoc, which flattens it
' into OtherBlendDetail objects with their non-zero nutrients and application type names.
' loadDetail or mergeDetail must run before updateDetail, because they set the edit mode it relies
' on.
Imports System.Data.SqlClient
Imports SoilMate.Common

Namespace Data
    Public Class OtherBlend
        Inherits Explorer
        Implements IBlendSelection

        Public Enum KeyCols
            FPDApplicationTypeID = 1
        End Enum
        Private m_keyCol As KeyCols

        ''' <summary>
        ''' getListRows passes this column and sequence to the list query; updateSortColumn does not
        ''' change them.
        ''' </summary>
        Protected m_sortColumn As String = "OtherBlendName"
        Protected m_sortSequence As SortSequences = SortSequences.Ascending

        ''' <summary>
        ''' Holds 0 for a new record until updateDetail copies in the ID returned by the add
        ''' procedure.
        ''' </summary>
        Protected m_otherBlendID As Integer
        Protected m_otherBlendName As String
        Protected m_finenessPercent As Nullable(Of Double)
        Protected m_neutralisingValue As Nullable(Of Double)
        Protected m_fPDApplicationTypeID As Integer
        Protected m_uniqueRefLocal As Guid

        Protected m_isTestType As Boolean
        ''' <summary>
        ''' Set only through the ApplicationType property, which also fills m_applicationTypeText
        ''' and the list key filter.
        ''' </summary>
        Protected m_applicationType As SoilMate.Recommendation.BlendApplicationTypes
        ''' <summary>
        ''' Stays empty when no application type has been chosen; defaultListColumns then adds the
        ''' Product Type column.
        ''' </summary>
        Protected m_applicationTypeText As String
        Protected m_FPDSupplierID As Nullable(Of Integer)

        ''' <summary>
        ''' With no application type set, the text stays empty, so the list keeps its Product Type
        ''' column.
        ''' </summary>
        Public Sub New()
            m_applicationTypeText = ""
            InitialisePopupMenuItems()
        End Sub
        ''' <summary>
        ''' Routing through the ApplicationType setter validates the value, looks up its name and
        ''' sets the list filter; an undefined value throws here.
        ''' </summary>
        Public Sub New(ByVal ApplicationType As SoilMate.Recommendation.BlendApplicationTypes)
            Me.ApplicationType = ApplicationType
            InitialisePopupMenuItems()
        End Sub

        Private Sub InitialisePopupMenuItems()
        End Sub

        Public Overrides ReadOnly Property ID() As Integer
            Get
                Return m_otherBlendID
            End Get
        End Property

        Public Property OtherBlendName() As String
            Get
                Return m_otherBlendName
            End Get
            Set(ByVal Value As String)
                ' VB string comparison treats Nothing and "" as equal, so changing one to the
                ' other does not mark the record modified.
                If m_otherBlendName <> Value Then
                    m_otherBlendName = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property FinenessPercent() As Nullable(Of Double)
            Get
                Return m_finenessPercent
            End Get
            Set(ByVal Value As Nullable(Of Double))
                ' The record is marked modified only when DataUtil.compareNullableDouble reports
                ' that the values differ.
                If Not DataUtil.compareNullableDouble(m_finenessPercent, Value) Then
                    m_finenessPercent = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property NeutralisingValue() As Nullable(Of Double)
            Get
                Return m_neutralisingValue
            End Get
            Set(ByVal Value As Nullable(Of Double))
                If Not DataUtil.compareNullableDouble(m_neutralisingValue, Value) Then
                    m_neutralisingValue = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property FPDApplicationTypeID() As Integer
            Get
                Return m_fPDApplicationTypeID
            End Get
            Set(ByVal Value As Integer)
                If m_fPDApplicationTypeID <> Value Then
                    m_fPDApplicationTypeID = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property FPDSupplierID() As Nullable(Of Integer)
            Get
                Return m_FPDSupplierID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                ' A VB Nullable comparison gives Nothing when either side has no value, and If
                ' treats that as False. The two HasValue clauses catch those cases: Nothing to 5
                ' passes through the second clause, 5 to Nothing through the third, and Nothing to
                ' Nothing changes nothing.
                If m_FPDSupplierID <> Value OrElse _
                        (Not m_FPDSupplierID.HasValue And Value.HasValue) OrElse _
                        (m_FPDSupplierID.HasValue And Not Value.HasValue) Then
                    m_FPDSupplierID = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property UniqueRefLocal() As Guid
            Get
                Return m_uniqueRefLocal
            End Get
            Set(value As Guid)
                If Not DataUtil.compareObject(m_uniqueRefLocal, value) Then
                    m_uniqueRefLocal = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property IsTestType() As Boolean
            Get
                Return m_isTestType
            End Get
            Set(ByVal Value As Boolean)
                If m_isTestType <> Value Then
                    m_isTestType = Value
                    m_modified = True
                End If
            End Set
        End Property


#Region "Data Maintenance"
        ''' <summary>
        ''' Returns a detail form bound to this object only when loading succeeded; otherwise it
        ''' returns Nothing and m_lastError explains why.
        ''' </summary>
        Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As System.Windows.Forms.Form
            If loadDetail(editMode, nodeID) Then
                Return New frmDetailOtherBlend(Me)
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' The mode and ID are stored before dispatching because updateDetail later chooses add or
        ''' update from m_editMode. Assigning the Long nodeID to an Integer field raises an overflow
        ''' if it is out of range.
        ''' </summary>
        Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean

            m_editMode = editMode
            m_otherBlendID = nodeID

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
        ''' Resets the fields to blank values for a new record; assigning Nothing to the Integer
        ''' application type ID gives 0.
        ''' </summary>
        Private Function addDetail() As Boolean

            m_otherBlendID = 0
            m_otherBlendName = ""
            m_finenessPercent = Nothing
            m_neutralisingValue = Nothing
            m_fPDApplicationTypeID = Nothing
            m_uniqueRefLocal = Nothing

            m_dateCreated = Nothing
            m_dateModified = Nothing
            m_updateVer = Nothing

            m_isTestType = False

            ' A freshly blanked record starts unmodified.
            m_modified = False

            Return True

        End Function
        Private Function getDetail() As Boolean

            ' Exactly one row must come back. Nothing signals a data layer error, and that error's
            ' text is copied into m_lastError.
            Dim data As DataTable = m_dataUtil.getData("OtherBlend", "OtherBlendID", m_otherBlendID)
            If data Is Nothing Then
                m_lastError = m_dataUtil.lastError
                Return False

            ElseIf data.Rows.Count <> 1 Then
                m_lastError = "Unexpected number of records returned " & data.Rows.Count
                Return False
            End If

            With data.Rows(0)
                Try

                    ' These implicit conversions throw if a column is missing or holds DBNull
                    ' where a value type or String is expected; the Catch below reports that as an
                    ' invalid column. Fields assigned before the failing one keep their new
                    ' values.
                    m_otherBlendName = .Item("OtherBlendName")
                    m_finenessPercent = DataUtil.convToNullableDouble(.Item("FinenessPercent"))
                    m_neutralisingValue = DataUtil.convToNullableDouble(.Item("NeutralisingValue"))
                    m_fPDApplicationTypeID = .Item("FPDApplicationTypeID")
                    m_uniqueRefLocal = .Item("UniqueRefLocal")

                    m_dateCreated = .Item("DateCreated")
                    m_dateModified = .Item("DateModified")
                    ' The row version read here is sent back by updateDetail in edit mode.
                    m_updateVer = .Item("UpdateVer")

                    m_isTestType = .Item("IsTestType")

                    m_FPDSupplierID = DataUtil.convToNullableInteger(.Item("FPDSupplierID"))

                    ' The fields now match the stored row, so the record counts as unmodified.
                    m_modified = False
                    Return True

                Catch colEx As Exception
                    m_lastError = "Invalid column - " & colEx.Message
                    Return False
                End Try
            End With

        End Function

        ''' <summary>
        ''' Picks the procedure from the mode set by loadDetail or mergeDetail and validates before
        ''' building parameters. On a successful add, it copies the generated ID into
        ''' m_otherBlendID.
        ''' </summary>
        Public Overrides Function updateDetail(Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
            Dim spName As String

            Select Case m_editMode
                Case EditModes.Add
                    spName = "sp_OtherBlend_Add"
                Case EditModes.Edit
                    spName = "sp_OtherBlend_Update"
                Case Else
                    m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                    Return False
            End Select
            If Not validateDetail() Then Return False

            ' Declaring (9) creates ten slots, indices 0 to 9, and each is filled below; adding a
            ' parameter means enlarging this bound.
            Dim [paramArray](9) As SqlParameter

            Dim newIDParam As SqlParameter = Nothing
            Select Case m_editMode
                Case EditModes.Add
                    ' On add, the ID is an output parameter that the procedure fills; on edit, it
                    ' is an input naming the row to update.
                    newIDParam = DataUtil.AddNewSQLParameter("@OtherBlendID", SqlDbType.Int, ParameterDirection.Output)
                Case EditModes.Edit
                    newIDParam = DataUtil.AddNewSQLParameter("@OtherBlendID", m_otherBlendID, SqlDbType.Int)
            End Select
            [paramArray](0) = newIDParam

            [paramArray](1) = DataUtil.AddNewSQLParameter("@OtherBlendName", m_otherBlendName, SqlDbType.VarChar, 50)
            [paramArray](2) = DataUtil.AddNewSQLParameter("@FinenessPercent", DataUtil.NullableDoubleToNull(m_finenessPercent), SqlDbType.Float)
            [paramArray](3) = DataUtil.AddNewSQLParameter("@NeutralisingValue", DataUtil.NullableDoubleToNull(m_neutralisingValue), SqlDbType.Float)
            [paramArray](4) = DataUtil.AddNewSQLParameter("@FPDApplicationTypeID", m_fPDApplicationTypeID, SqlDbType.Int)
            [paramArray](5) = DataUtil.AddNewSQLParameter("@IsTestType", m_isTestType, SqlDbType.Bit)
            [paramArray](6) = DataUtil.AddNewSQLParameter("@FPDSupplierID", m_FPDSupplierID, SqlDbType.Int)

            ' Cost and Unit are always sent as 0 and an empty string.
            [paramArray](7) = DataUtil.AddNewSQLParameter("@Cost", 0, SqlDbType.Decimal)
            [paramArray](8) = DataUtil.AddNewSQLParameter("@Unit", "", SqlDbType.VarChar, 20)

            ' Slot 9 differs by mode: add sends the local unique reference, and every other mode
            ' sends the UpdateVer row version read by getDetail.
            Select Case m_editMode
                Case EditModes.Add
                    [paramArray](9) = DataUtil.AddNewSQLParameter("@UniqueRefLocal", DataUtil.guidToNull(m_uniqueRefLocal), SqlDbType.UniqueIdentifier)
                Case Else
                    [paramArray](9) = DataUtil.AddNewSQLParameter("@UpdateVer", m_updateVer, SqlDbType.Timestamp)
            End Select

            Try
                If Not m_dataUtil.executeSP(spName, [paramArray], transaction) Then
                    m_lastError = m_dataUtil.lastError
                    Return False
                End If

                Select Case m_editMode
                    Case EditModes.Add
                        ' Only an add reads the output parameter, and it must come after executeSP
                        ' so the value has been filled.
                        m_otherBlendID = newIDParam.Value
                End Select

                Return True
            Catch ex As Exception
                m_lastError = ex.Message
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Checks run in order and stop at the first failure, leaving its message in m_lastError.
        ''' If() makes a Nothing name fail the same way as an empty one.
        ''' </summary>
        Private Function validateDetail() As Boolean

            If If(m_otherBlendName, "") = "" Then
                m_lastError = "Other Product Name must not be blank"
                Return False
            End If

            If Not m_dataUtil.validateDouble(m_finenessPercent, True, True) Then
                m_lastError = "Invalid FinenessPercent value"
                Return False
            End If

            If Not m_dataUtil.validateDouble(m_neutralisingValue, True, True) Then
                m_lastError = "Invalid  NeutralisingValue value"
                Return False
            End If

            If Not m_dataUtil.validateLong(m_fPDApplicationTypeID, True, False) Then
                m_lastError = "Invalid FPD Application Type code"
                Return False
            End If

            Return True

        End Function

        ''' <summary>
        ''' Every ID is checked before any delete runs, so one referenced blend stops the whole
        ''' batch. If a delete fails partway, the earlier deletes in the loop are not undone here.
        ''' For an empty list, both loops are skipped and it still returns True.
        ''' </summary>
        Public Overrides Function deleteDetail(ByVal IDCollection As List(Of Integer), Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
            For Each OtherBlendID As Integer In IDCollection
                If Not validateDeleteDetail(OtherBlendID) Then
                    Return False
                End If
            Next

            For Each OtherBlendID As Integer In IDCollection
                Dim [paramArray](0) As SqlParameter
                [paramArray](0) = New SqlParameter("@OtherBlendID", OtherBlendID)

                Dim success As Boolean = m_dataUtil.executeSP("sp_OtherBlend_Delete", [paramArray], transaction)
                If Not success Then
                    m_lastError = m_dataUtil.lastError
                    Return False
                End If
            Next

            ' Runs only after every delete has succeeded, and receives the full list of IDs.
            DataUtil.sendDeletionToCornerPost("OtherBlend", IDCollection)

            Return True
        End Function
        ''' <summary>
        ''' Refuses the delete when any RecommendationBlend or RecommendationBlendActual row refers
        ''' to the blend; a failed query also refuses it.
        ''' </summary>
        Private Function validateDeleteDetail(ByVal ID As Integer) As Boolean
            ' Cleared first so that a successful check leaves no stale message.
            m_lastError = ""

            Dim data As DataTable = m_dataUtil.getData("RecommendationBlend", "OtherBlendID", ID)
            If data Is Nothing Then
                m_lastError = m_dataUtil.lastError
                Return False
            ElseIf data.Rows.Count > 0 Then
                m_lastError = "Unable to delete Other Blend/s because one or more Recommendations exist for this Other Blend."
                Return False
            End If

            data = m_dataUtil.getData("RecommendationBlendActual", "OtherBlendID", ID)
            If data Is Nothing Then
                m_lastError = m_dataUtil.lastError
                Return False
            ElseIf data.Rows.Count > 0 Then
                m_lastError = "Unable to delete Other Blend/s because one or more Actual Recommendations exist for this Other Blend."
                Return False
            End If


            Return True
        End Function

#End Region

#Region "Explorer Tree"
        Public Overrides ReadOnly Property NodeName() As String
            Get
                Return "Other Products"
            End Get
        End Property

        Public Overrides ReadOnly Property NodeKeyName() As String
            Get
                Return "OtherBlendID"
            End Get
        End Property

        ''' <summary>
        ''' Returns a Management folder for any node ID.
        ''' </summary>
        Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
            Dim folder As Folder = New Folder("Management", nodeID)
            Return folder

        End Function

#End Region

#Region "Explorer List "
        Public Overrides Function getColumnID() As String
            Return NodeKeyName
        End Function
        Public Overrides Function getColumnName() As String
            Return "OtherBlendName"
        End Function

        ''' <summary>
        ''' The Product Type column appears only while m_applicationTypeText is empty. Once
        ''' ApplicationType has set it, every listed row shares that type.
        ''' </summary>
        Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
            Dim columns As New ExplorerListColumnCollection

            With columns
                .Add("OtherBlendName", "Name", 150, FilterColumnTypes.Text)
                If m_applicationTypeText = "" Then
                    .Add("ApplicationTypeName", "Product Type", 100, FilterColumnTypes.Text)
                End If
                .Add("IsTestType", "Soil or Plant Tissue Test", 100, FilterColumnTypes.YesNo)
                .Add("DateCreated", "Created", 100, FilterColumnTypes.DateTime)
                .Add("DateModified", "Modified", 100, FilterColumnTypes.DateTime)
            End With

            Return columns
        End Function
        ''' <summary>
        ''' Rows use the same columns as the defaults, and updateListColumns does not change them.
        ''' </summary>
        Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
            Return defaultListColumns()
        End Function

        Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)
        End Sub

        ''' <summary>
        ''' Reads the list view filtered by the m_keyColumn and m_keyID set in ApplicationType and
        ''' sorted by the stored sort settings. It returns Nothing with m_lastError set on failure.
        ''' </summary>
        Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable

            Dim table As DataTable = m_dataUtil.getData("vw_OtherBlend_List", m_keyColumn, m_keyID, m_sortColumn, m_sortSequence)
            If table Is Nothing Then
                m_lastError = m_dataUtil.lastError
            End If

            Return table

        End Function
        Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)

        End Sub

        ''' <summary>
        ''' Clears the text first, then throws for values outside the enum. The enum's numeric value
        ''' serves as the FPD_ApplicationType row ID, both for the name lookup and for the list
        ''' filter. For example, type 2 filters the list to rows with FPDApplicationTypeID = 2.
        ''' </summary>
        Public Property ApplicationType() As SoilMate.Recommendation.BlendApplicationTypes Implements IBlendSelection.ApplicationType
            Get
                Return m_applicationType
            End Get
            Set(value As SoilMate.Recommendation.BlendApplicationTypes)
                m_applicationTypeText = ""
                If Not [Enum].IsDefined(GetType(SoilMate.Recommendation.BlendApplicationTypes), value) Then
                    Throw New Exception("Invalid Application Type (" & value & ")")
                End If
                m_applicationType = value

                m_applicationTypeText = m_dataUtil.getRefText("FPD_ApplicationType", m_applicationType, "ApplicationTypeName")

                m_keyColumn = "FPDApplicationTypeID"

                m_keyID = m_applicationType
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Applies values from a merge document and saves them. In edit mode, the stored row is
        ''' loaded first, so fields the merge does not set keep their stored values, including
        ''' UpdateVer. Any other mode except Add makes updateDetail fail.
        ''' </summary>
        Public Function mergeDetail(ByVal editMode As EditModes, ByVal nodeID As Long, ByVal OtherBlend As MergeDocumentOtherBlend) As Boolean
            m_editMode = editMode
            m_otherBlendID = nodeID


            If m_editMode = EditModes.Edit Then
                If Not getDetail() Then Return False
            End If

            m_otherBlendName = OtherBlend.OtherBlendName
            m_finenessPercent = MergeNullableDouble(OtherBlend.FinenessPercent, OtherBlend.FinenessPercentSpecified)
            m_neutralisingValue = MergeNullableDouble(OtherBlend.NeutralisingValue, OtherBlend.NeutralisingValueSpecified)

            m_fPDApplicationTypeID = OtherBlend.FPDApplicationTypeID

            ' New Guid throws on a string that is not a valid GUID, and the exception propagates
            ' out of mergeDetail.
            m_uniqueRefLocal = New System.Guid(OtherBlend.UniqueRefLocal)

            m_isTestType = OtherBlend.IsTestType


            ' Returns the result of the add or update, so the ID and m_lastError behave exactly as
            ' in updateDetail.
            Return updateDetail()
        End Function


        Public ReadOnly Property ApplicationTypeText() As String Implements IBlendSelection.ApplicationTypeText
            Get
                Return m_applicationTypeText
            End Get
        End Property

        ''' <summary>
        ''' The outputs are reset first, so callers get Nothing, Nothing and 0 when the blend has no
        ''' recommendation history.
        ''' </summary>
        Public Sub LastApplicationTimingCommentRate(ByVal BlendID As Long, ByRef ApplicationCommentID As Object, ByRef TimingCommentID As Object, ByRef Rate As Double)
            ApplicationCommentID = Nothing
            TimingCommentID = Nothing
            Rate = 0

            Dim sql As String = "SELECT TOP 1 ApplicationCommentID, TimingCommentID"
            sql &= " FROM RecommendationBlend"
            sql &= " WHERE OtherBlendID = " & BlendID
            ' TOP 1 with RecommendationBlendID descending picks the latest recommendation line for
            ' this blend, and Sequence breaks ties.
            sql &= " ORDER BY RecommendationBlendID DESC, Sequence"

            Dim data As DataTable = m_dataUtil.getData(sql)
            If data IsNot Nothing AndAlso data.Rows.Count = 1 Then
                ApplicationCommentID = data.Rows(0)("ApplicationCommentID")
                TimingCommentID = data.Rows(0)("TimingCommentID")
            End If

            sql = "SELECT TOP 1 RecommendationBlendRate.Rate"
            sql &= " FROM RecommendationBlendRate"
            sql &= " INNER JOIN RecommendationBlend ON RecommendationBlend.RecommendationBlendID = RecommendationBlendRate.RecommendationBlendID"
            sql &= " INNER JOIN RecommendationEvaluation ON RecommendationEvaluation.RecommendationEvaluationID = RecommendationBlendRate.RecommendationEvaluationID"
            ' Only positive rates count. The order picks the latest recommendation line, then its
            ' earliest evaluation by Sequence.
            sql &= " WHERE RecommendationBlendRate.Rate > 0 AND RecommendationBlend.OtherBlendID = " & BlendID
            sql &= " ORDER BY RecommendationBlendRate.RecommendationBlendID DESC, RecommendationEvaluation.Sequence"

            data = m_dataUtil.getData(sql)
            If data IsNot Nothing AndAlso data.Rows.Count = 1 Then
                Rate = data.Rows(0)("Rate")
            End If

        End Sub

        ''' <summary>
        ''' Uses the current list filter, then loads each row into a fresh OtherBlend in edit mode,
        ''' which costs one query per row. Rows that fail to load are skipped. It returns Nothing if
        ''' the list query fails.
        ''' </summary>
        Public Function getOtherBlendDoc() As OtherBlendDoc

            Dim data As DataTable = getListRows()
            If data Is Nothing Then Return Nothing

            Dim otherBlendDoc As OtherBlendDoc = New OtherBlendDoc

            For Each row As DataRow In data.Rows
                Dim otherBlend As OtherBlend = New OtherBlend
                If otherBlend.loadDetail(EditModes.Edit, row.Item("OtherBlendID")) Then
                    otherBlendDoc.Add(otherBlend)
                End If
            Next

            Return otherBlendDoc

        End Function

    End Class

    ''' <summary>
    ''' Collects exported blend details. OtherBlendDetails stays Nothing until the first Add and
    ''' then grows by one element per Add.
    ''' </summary>
    Public Class OtherBlendDoc
        Public OtherBlendDetails() As OtherBlendDetail

        Private m_dtFPD_ApplicationType As DataTable

        Private m_dataUtil As DataUtil = New DataUtil

        Public Sub New()
            m_dtFPD_ApplicationType = m_dataUtil.getData("FPD_ApplicationType", "")
            ' The primary key lets Rows.Find in Add look up an application type name by its ID.
            m_dtFPD_ApplicationType.PrimaryKey = New DataColumn() {m_dtFPD_ApplicationType.Columns("FPDApplicationTypeID")}
        End Sub
        ''' <summary>
        ''' Copies the exported fields, turns the nullable doubles into strings, attaches nutrient
        ''' rows and then appends the result through the other overload.
        ''' </summary>
        Public Sub Add(ByVal OtherBlend As OtherBlend)

            Dim OtherBlendDetail As OtherBlendDetail = New OtherBlendDetail

            OtherBlendDetail.OtherBlendName = OtherBlend.OtherBlendName
            OtherBlendDetail.FinenessPercent = getNullValue(OtherBlend.FinenessPercent)
            OtherBlendDetail.NeutralisingValue = getNullValue(OtherBlend.NeutralisingValue)
            OtherBlendDetail.FPDApplicationTypeID = OtherBlend.FPDApplicationTypeID

            ' Only nutrients with a non-zero percent are exported. A query that returns no rows
            ' gives an empty array, and a failed query leaves the array as Nothing.
            Dim dt As DataTable = m_dataUtil.getData("OtherBlendNutrient", "OtherBlendID = " & OtherBlend.ID & " AND NutrientPercent <> 0")
            If dt IsNot Nothing Then
                ReDim OtherBlendDetail.OtherBlendNutrientDetails(dt.Rows.Count - 1)
                Dim cnt As Integer = 0
                For Each dr As DataRow In dt.Rows
                    Dim nutrient As OtherBlendNutrientDetail = New OtherBlendNutrientDetail
                    nutrient.NutrientID = dr("NutrientID")
                    nutrient.NutrientPercent = dr("NutrientPercent")
                    OtherBlendDetail.OtherBlendNutrientDetails(cnt) = nutrient

                    cnt += 1
                Next
            End If

            Add(OtherBlendDetail)

        End Sub
        Public Sub Add(ByVal OtherBlendDetail As OtherBlendDetail)

            Dim cnt As Integer
            If OtherBlendDetails Is Nothing Then
                cnt = 0
            Else
                cnt = OtherBlendDetails.Length
            End If

            ' ReDim Preserve adds one slot at index cnt. For example, with three details already
            ' stored, the new one goes at index 3.
            ReDim Preserve OtherBlendDetails(cnt)

            ' An ID missing from the application type table is labelled "Unknown" rather than
            ' failing.
            Dim dr As DataRow = m_dtFPD_ApplicationType.Rows.Find(OtherBlendDetail.FPDApplicationTypeID)
            If dr Is Nothing Then
                OtherBlendDetail.FPDApplicationType = "Unknown"
            Else
                OtherBlendDetail.FPDApplicationType = dr("ApplicationTypeName")
            End If

            OtherBlendDetails(cnt) = OtherBlendDetail

        End Sub
        ''' <summary>
        ''' Values that DataUtil.isBlank reports as blank become Nothing, so XmlSerializer leaves
        ''' those attributes out of the XML.
        ''' </summary>
        Private Function getNullValue(ByVal Value As Object) As String
            If DataUtil.isBlank(Value) Then Return Nothing
            Return Value.ToString
        End Function
    End Class

    ''' <summary>
    ''' Public fields in the shape XmlSerializer writes. FinenessPercent and NeutralisingValue are
    ''' strings so that a missing value can be Nothing.
    ''' </summary>
    Public Class OtherBlendDetail
        Public OtherBlendName As String
        <Xml.Serialization.XmlAttribute(DataType:="integer")> Public FinenessPercent As String
        <Xml.Serialization.XmlAttribute(DataType:="integer")> Public NeutralisingValue As String
        Public FPDApplicationTypeID As Integer
        ''' <summary>
        ''' XmlIgnore keeps the looked-up type name out of the serialised XML.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public FPDApplicationType As String

        Public OtherBlendNutrientDetails() As OtherBlendNutrientDetail

    End Class

    ''' <summary>
    ''' One entry for each non-zero nutrient percent of the blend.
    ''' </summary>
    Public Class OtherBlendNutrientDetail
        Public NutrientID As Integer
        Public NutrientPercent As Double
    End Class

End Namespace
