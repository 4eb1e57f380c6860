' Holds one ryegrass link row of a recommendation evaluation, keyed by
' RecommendationEvaluationRyegrassNSLinkID, and moves it between the database and the inherited
' Explorer framework. loadDetail uses the edit mode to choose addDetail, which blanks the fields,
' or getDetail, which reads the row. updateDetail later uses that same stored mode to choose the
' add or update stored procedure. Property setters set m_modified only when a value really
' changes, and both load paths clear it. mergeDetail fills the fields from a merge document and
' saves at once, and deleteDetail removes rows by ID, while listing, child nodes and the detail
' form yield nothing.
Imports System.Data.SqlClient
Namespace Data
Public Class RecommendationEvaluationRyegrassNSLink
    Inherits Explorer

    ''' <summary>
    ''' Only one key column is defined, so KeyColumn rejects any other value: an integer such as 2
    ''' cast to KeyCols throws InvalidKeyColumnException.
    ''' </summary>
    Public Enum KeyCols
        RecommendationEvaluationID = 1
    End Enum


    Public Sub New()
        InitialisePopupMenuItems()
    End Sub

    ''' <summary>
    ''' The key is set before the menu items are built, so an undefined key throws from KeyColumn
    ''' before the menu step runs.
    ''' </summary>
    Public Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
        KeyColumn(KeyCol, KeyID)
        InitialisePopupMenuItems()
    End Sub

    ''' <summary>
    ''' The enum is kept both as its value and as its name, so 1 puts the text
    ''' "RecommendationEvaluationID" into m_keyColumn.
    ''' </summary>
    Public Sub KeyColumn(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
        If [Enum].IsDefined(GetType(KeyCols), KeyCol) = False Then
            Throw New InvalidKeyColumnException(KeyCol)
        End If
        m_keyCol = KeyCol
        m_keyColumn = KeyCol.ToString
        m_keyID = KeyID
    End Sub

    Private Sub InitialisePopupMenuItems()
    End Sub

    Private m_keyCol As KeyCols
    Protected m_sortColumn As String = "TODO"
    Protected m_sortSequence As SortSequences = SortSequences.Ascending

    Protected m_recommendationEvaluationRyegrassNSLinkID As Integer
    Protected m_recommendationEvaluationID As Integer
    Protected m_month As Integer
    ''' <summary>
    ''' The three nullable fields may hold Nothing, which addDetail uses for a new record and which
    ''' getDetail gets through convToNullableInteger.
    ''' </summary>
    Protected m_pastureUtilisaton? As Integer
    Protected m_requiredBiomass? As Integer
    Protected m_greenFeed? As Integer

    Public Overrides ReadOnly Property ID As Integer
        Get
            Return m_recommendationEvaluationRyegrassNSLinkID
        End Get
    End Property
    Public Property RecommendationEvaluationID As Integer
        Get
            Return m_recommendationEvaluationID
        End Get
        Set(ByVal Value As Integer)
            If m_recommendationEvaluationID <> Value Then
                m_recommendationEvaluationID = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property Month As Integer
        Get
            Return m_month
        End Get
        Set(ByVal Value As Integer)
            If m_month <> Value Then
                m_month = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property PastureUtilisaton As Integer?
        Get
            Return m_pastureUtilisaton
        End Get
        Set(ByVal Value As Integer?)
            ' The helper decides equality because the plain = operator on two Integer? values
            ' yields Nothing when either side is null, and an If treats that as False, so
            ' null-to-value changes would be missed.
            If DataUtil.compareNullableInteger(m_pastureUtilisaton, Value) = False Then
                m_pastureUtilisaton = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property RequiredBiomass As Integer?
        Get
            Return m_requiredBiomass
        End Get
        Set(ByVal Value As Integer?)
            If DataUtil.compareNullableInteger(m_requiredBiomass, Value) = False Then
                m_requiredBiomass = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property GreenFeed As Integer?
        Get
            Return m_greenFeed
        End Get
        Set(ByVal Value As Integer?)
            If DataUtil.compareNullableInteger(m_greenFeed, Value) = False Then
                m_greenFeed = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As System.Windows.Forms.Form
        Return Nothing
    End Function

    ''' <summary>
    ''' nodeID is a Long stored in an Integer field, so with VB's default overflow checking a value
    ''' outside the Integer range throws OverflowException instead of being truncated.
    ''' </summary>
    Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
        m_editMode = editMode
        m_recommendationEvaluationRyegrassNSLinkID = nodeID
        ' updateDetail reuses the mode stored here, so a record loaded for Add is inserted and one
        ' loaded for Edit is updated.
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

    Private Function addDetail() As Boolean
        ' Every field is reset so that a reused object carries no earlier record into an insert,
        ' and clearing m_modified marks the blank record as unchanged.
        m_recommendationEvaluationID = 0
        m_month = 0
        m_pastureUtilisaton = Nothing
        m_requiredBiomass = Nothing
        m_greenFeed = Nothing
        m_updateVer = Nothing
        m_modified = False
        Return True
    End Function

    Private Function getDetail() As Boolean

        Dim dt As DataTable = m_dataUtil.getData("RecommendationEvaluationRyegrassNSLink", "RecommendationEvaluationRyegrassNSLinkID", m_recommendationEvaluationRyegrassNSLinkID)
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        End If
        ' Zero rows (ID not found) and several rows both fail without touching the fields. Inside
        ' the Try, a missing column or an unconvertible value throws, and any fields assigned
        ' before that point keep their new values.
        If dt.Rows.Count <> 1 Then
            m_lastError = "Unexpected number of records returned " & dt.Rows.Count
            Return False
        Else
            With dt.Rows(0)
                Try
                    m_recommendationEvaluationID = .Item("RecommendationEvaluationID")
                    m_month = .Item("Month")
                    m_pastureUtilisaton = DataUtil.convToNullableInteger(.Item("PastureUtilisaton"))
                    m_requiredBiomass = DataUtil.convToNullableInteger(.Item("RequiredBiomass"))
                    m_greenFeed = DataUtil.convToNullableInteger(.Item("GreenFeed"))
                    ' The row's UpdateVer is kept so that updateDetail can pass it back as
                    ' @UpdateVer in Edit mode.
                    m_updateVer = .Item("UpdateVer")
                    m_modified = False
                    Return True
                Catch ex As Exception
                    m_lastError = "Invalid column - " & ex.Message
                    Return False
                End Try
            End With
        End If
    End Function

    Public Overrides Function updateDetail(Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
        Dim updateSP As String
        Dim numParams As Integer

        ' numParams is the array's upper bound, not its length. For Add, parameters(5) has indices
        ' 0 to 5, which is six slots. For Edit, 6 gives indices 0 to 6, and the extra slot holds
        ' @UpdateVer.
        Select Case m_editMode
            Case EditModes.Add
                updateSP = "sp_RecommendationEvaluationRyegrassNSLink_Add"
                numParams = 5
            Case EditModes.Edit
                updateSP = "sp_RecommendationEvaluationRyegrassNSLink_Update"
                numParams = 6
            Case Else
                m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                Return False
        End Select
        ' validateDetail accepts every record, so only the mode check above can stop the save
        ' before the database call.
        If validateDetail() = False Then
            Return False
        End If
        Dim parameters(numParams) As SqlParameter
        Dim newIDParam As SqlParameter = Nothing
        Select Case m_editMode
            Case EditModes.Add
                ' On Add, the ID is an output parameter that the procedure fills. On Edit, it
                ' carries the existing ID as input.
                newIDParam = DataUtil.AddNewSQLParameter("@RecommendationEvaluationRyegrassNSLinkID", SqlDbType.Int, ParameterDirection.Output)
            Case EditModes.Edit
                newIDParam = DataUtil.AddNewSQLParameter("@RecommendationEvaluationRyegrassNSLinkID", m_recommendationEvaluationRyegrassNSLinkID, SqlDbType.Int)
        End Select
        parameters(0) = newIDParam

        parameters(1) = DataUtil.AddNewSQLParameter("@RecommendationEvaluationID", m_recommendationEvaluationID, SqlDbType.Int)
        parameters(2) = DataUtil.AddNewSQLParameter("@Month", m_month, SqlDbType.Int)
        parameters(3) = DataUtil.AddNewSQLParameter("@PastureUtilisaton", DataUtil.NullableIntToNull(m_pastureUtilisaton), SqlDbType.Int)
        parameters(4) = DataUtil.AddNewSQLParameter("@RequiredBiomass", DataUtil.NullableIntToNull(m_requiredBiomass), SqlDbType.Int)
        parameters(5) = DataUtil.AddNewSQLParameter("@GreenFeed", DataUtil.NullableIntToNull(m_greenFeed), SqlDbType.Int)
        Select Case m_editMode
            Case EditModes.Add
            Case EditModes.Edit
                parameters(6) = DataUtil.AddNewSQLParameter("@UpdateVer", m_updateVer, SqlDbType.Timestamp)
        End Select

        Try
            If m_dataUtil.executeSP(updateSP, parameters, transaction) = True Then
                Select Case m_editMode
                    Case EditModes.Add
                        ' The new ID is read only after executeSP reports success. On failure, the
                        ' ID field keeps the value that loadDetail set.
                        m_recommendationEvaluationRyegrassNSLinkID = newIDParam.Value
                    Case EditModes.Edit
                End Select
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

    Private Function validateDetail() As Boolean
        Return True
    End Function

    Public Overrides Function deleteDetail(ByVal IDCollection As System.Collections.Generic.List(Of Integer), Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean
        ' All IDs are checked before any is deleted, so a validation failure would delete nothing.
        ' validateDeleteDetail only clears m_lastError and returns True.
        For Each itemID As Integer In IDCollection
            If validateDeleteDetail(itemID) = False Then
                Return False
            End If
        Next

        ' Rows are deleted one at a time with @ForceDelete False. The loop stops at the first
        ' failure, and rows already deleted in this call stay deleted unless the caller's
        ' transaction is rolled back.
        For Each itemID As Integer In IDCollection
            Dim parameters(1) As SqlParameter
            parameters(0) = New SqlParameter("@RecommendationEvaluationRyegrassNSLinkID", itemID)
            parameters(1) = New SqlParameter("@ForceDelete", False)
            Dim ok As Boolean = m_dataUtil.executeSP("sp_RecommendationEvaluationRyegrassNSLink_Delete", parameters, transaction)
            If ok = False Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If
        Next

        Return True
    End Function

    Private Function validateDeleteDetail(ByVal ID As Integer) As Boolean
        m_lastError = ""
        Return True
    End Function

    Public Overrides ReadOnly Property NodeName As String
        Get
            Return "RecommendationEvaluationRyegrassNSLink"
        End Get
    End Property

    Public Overrides ReadOnly Property NodeKeyName As String
        Get
            Return "RecommendationEvaluationRyegrassNSLinkID"
        End Get
    End Property

    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
        Return Nothing
    End Function

    Public Overrides Function getColumnID() As String
        Return NodeKeyName
    End Function

    Public Overrides Function getColumnName() As String
        Return "Name"
    End Function

    ''' <summary>
    ''' Only the key column is listed, and getListRows returns Nothing, so a list view of this node
    ''' gets no rows.
    ''' </summary>
    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
        Dim cols As New ExplorerListColumnCollection
        With cols
            .Add("RecommendationEvaluationRyegrassNSLinkID", 20, HorizontalAlignment.Right, FilterColumnTypes.Number)
        End With
        Return cols
    End Function


    Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
        Return Me.defaultListColumns
    End Function

    Public Overrides Sub updateListColumns(ByVal columns As SoilMate.Data.ExplorerListColumnCollection)
    End Sub

    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
        Return Nothing
    End Function

    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)
    End Sub

    ''' <summary>
    ''' The parent ID and Month are copied as given. Each nullable field comes from
    ''' MergeNullableInteger with its Specified flag. The record's own ID is not set here, so Edit
    ''' updates whatever ID the object already holds, and the save runs without a transaction.
    ''' </summary>
    Public Function mergeDetail(ByVal editMode As EditModes, ByVal RecommendationEvaluationID As Long, ByVal RecommendationEvaluationRyegrassNSLink As MergeDocumentRecommendationRecommendationEvaluationRecommendationEvaluationRyegrassNSLink) As Boolean
        m_editMode = editMode
        m_recommendationEvaluationID = RecommendationEvaluationID
        m_month = RecommendationEvaluationRyegrassNSLink.Month
        m_pastureUtilisaton = MergeNullableInteger(RecommendationEvaluationRyegrassNSLink.PastureUtilisaton, RecommendationEvaluationRyegrassNSLink.PastureUtilisatonSpecified)
        m_requiredBiomass = MergeNullableInteger(RecommendationEvaluationRyegrassNSLink.RequiredBiomass, RecommendationEvaluationRyegrassNSLink.RequiredBiomassSpecified)
        m_greenFeed = MergeNullableInteger(RecommendationEvaluationRyegrassNSLink.GreenFeed, RecommendationEvaluationRyegrassNSLink.GreenFeedSpecified)
        Return updateDetail()
    End Function

End Class
End Namespace
