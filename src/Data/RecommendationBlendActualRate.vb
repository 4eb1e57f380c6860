' Represents one stored rate row that links a blend actual to an evaluation, and moves it between
' the database and memory for the explorer framework. loadDetail fixes the edit mode and key, then
' either resets the fields for a new row or reads the single matching row. updateDetail later uses
' that same edit mode to choose the add or update stored procedure and writes the fields back.
' mergeDetail fills the fields from a merge document object and saves in one call. Edit mode, row
' version, error text, modified flag and data utility come from the inherited Explorer base, so
' loadDetail or mergeDetail must run before updateDetail.
Imports System.Data.SqlClient
Imports SoilMate.ExplorerForm
Imports SoilMate.Com.Data
Imports SoilMate.GeneralModule

Namespace Data
''' <summary>
''' Has no detail form, list rows, list columns or child nodes: each of those overrides returns
''' Nothing or an empty string. The item is therefore reached only through loadDetail, updateDetail
''' and mergeDetail.
''' </summary>
Public Class RecommendationBlendActualRate
    Inherits Explorer

    ''' <summary>
    ''' Sort settings for the explorer list; updateSortColumn does nothing, so they keep these
    ''' defaults.
    ''' </summary>
    Protected m_sortColumn As String = ""
    Protected m_sortSequence As SortSequences = SortSequences.Ascending

    ''' <summary>
    ''' Primary key of the row. loadDetail or mergeDetail sets it from nodeID, and a successful add
    ''' replaces it with the value the database generated.
    ''' </summary>
    Protected m_recommendationBlendActualRateID As Integer
    Protected m_recommendationBlendActualID As Integer
    Protected m_recommendationEvaluationID As Integer
    ''' <summary>
    ''' Stored as Double and sent as a SQL float parameter when saving.
    ''' </summary>
    Protected m_rate As Double
    Protected m_selected As Boolean


    ' *************************************************************************************************
    ' Purpose:	initialise item
    ' *************************************************************************************************
    Public Sub New()
        ' Removes the base class's default add, edit and delete popup menu entries as soon as the
        ' item is constructed.
        InitialisePopupMenuItems()
    End Sub

    ' **********************************************************************************
    '   Purpose:    setup item specific popupmenu items
    '   
    '   Inputs:     -
    '   Outputs:    -
    ' **********************************************************************************
    Private Sub InitialisePopupMenuItems()

        ' Remove default menu items
        RemoveDefaultAddMenuItem()
        RemoveDefaultEditMenuItem()
        RemoveDefaultDeleteMenuItem()

    End Sub

    ''' <summary>
    ''' Key exposed to the explorer framework; it stays 0 for a new row until updateDetail stores
    ''' the generated ID.
    ''' </summary>
    Public Overrides ReadOnly Property ID() As Integer
        Get
            Return m_recommendationBlendActualRateID
        End Get
    End Property

    Public Property RecommendationBlendActualID() As Integer
        Get
            Return m_recommendationBlendActualID
        End Get
        Set(ByVal Value As Integer)
            ' Setters raise m_modified only when the value actually differs, so assigning the
            ' current value leaves the item unmodified.
            If m_recommendationBlendActualID <> Value Then
                m_recommendationBlendActualID = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property RecommendationEvaluationID() As Integer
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

    Public Property Rate() As Double
        Get
            Return m_rate
        End Get
        Set(ByVal Value As Double)
            ' Doubles are compared exactly, so a value equal to the stored one, for example 2.5
            ' set over 2.5, is not a change.
            If m_rate <> Value Then
                m_rate = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property Selected() As Boolean
        Get
            Return m_selected
        End Get
        Set(ByVal Value As Boolean)
            If m_selected <> Value Then
                m_selected = Value
                m_modified = True
            End If
        End Set
    End Property

    ' *************************************************************************************************
    ' Purpose:	Default form for adding, editing or viewing item detail
    ' *************************************************************************************************
    Public Overrides Function formDetail(ByVal editMode As EditModes, _
                                            ByVal nodeID As Long) As System.Windows.Forms.Form

        ' No FORM

        formDetail = Nothing

    End Function

    ' *************************************************************************************************
    ' Purpose:	Setup object to Add, Edit or Cancel
    ' *************************************************************************************************
    Public Overrides Function loadDetail(ByVal editMode As EditModes, _
                                         ByVal nodeID As Long) As Boolean

        Dim success As Boolean

        ' Set edit mode
        m_editMode = editMode

        ' Initialise properties
        m_recommendationBlendActualRateID = nodeID

        ' The edit mode is stored before branching because updateDetail reads it later to pick the
        ' procedure. An unknown mode returns False with the error text set, and the key has
        ' already been overwritten by nodeID.
        Select Case m_editMode
            Case EditModes.Add
                success = addDetail()
            Case EditModes.Edit
                success = getDetail()
            Case Else
                m_lastError = "Undefined edit mode: " & m_editMode.ToString
                success = False
        End Select

        loadDetail = success

    End Function

    ' *************************************************************************************************
    ' Purpose:	Initialise object for Add
    ' *************************************************************************************************
    Private Function addDetail() As Boolean

        ' Resets every field for a new row. m_updateVer is cleared because an added row has no
        ' version yet, and m_modified is False so the untouched defaults do not count as changes.
        m_recommendationBlendActualID = 0
        m_recommendationEvaluationID = 0
        m_rate = 0.0
        m_updateVer = Nothing
        m_selected = False
        m_modified = False

        addDetail = True

    End Function

    ' *************************************************************************************************
    ' Purpose:	Initialise item detaila 
    ' *************************************************************************************************
    Private Function getDetail() As Boolean

        Dim dataTable As DataTable
        Dim dataRow As DataRow

        ' Reads the rows whose key column matches the current ID. A Nothing result means the query
        ' failed, and the data utility's error text is passed on.
        dataTable = m_dataUtil.getData("RecommendationBlendActualRate", "RecommendationBlendActualRateID", m_recommendationBlendActualRateID)
        If dataTable Is Nothing Then
            m_lastError = m_dataUtil.lastError
            getDetail = False
            Exit Function
        End If

        ' Check 1 row returned
        If dataTable.Rows.Count <> 1 Then
            ' A missing ID and a duplicated ID are both errors; a missing key, for example, gives
            ' "Unexpected number of records returned 0".
            m_lastError = "Unexpected number of records returned " & dataTable.Rows.Count
            getDetail = False
            Exit Function
        End If

        dataRow = dataTable.Rows(0)

        ' Take values from row
        Try
            ' Each column value arrives as Object and is converted implicitly. A missing column,
            ' or a DBNull in a numeric or bit column, throws, and the Catch reports it as an
            ' invalid column while fields copied before the failure keep their new values.
            m_recommendationBlendActualID = dataRow.Item("RecommendationBlendActualID")
            m_recommendationEvaluationID = dataRow.Item("RecommendationEvaluationID")
            m_rate = dataRow.Item("Rate")
            ' The row version is kept so that an Edit save can send it back as @UpdateVer.
            m_updateVer = dataRow.Item("UpdateVer")
            m_selected = dataRow.Item("Selected")
            ' Freshly loaded values match the database, so the modified flag is cleared.
            m_modified = False
            getDetail = True
        Catch ex As Exception
            m_lastError = "Invalid column - " & ex.Message
            getDetail = False
        End Try

    End Function

    ''' <summary>
    ''' Saves the fields through the stored procedure chosen by the edit mode set in loadDetail or
    ''' mergeDetail, and passes the optional transaction on to the data utility. Returns True only
    ''' when the procedure succeeds; any failure or exception leaves its message in m_lastError and
    ''' returns False.
    ''' </summary>
    Public Overrides Function updateDetail(Optional ByVal transaction As SqlClient.SqlTransaction = Nothing) As Boolean

        Dim success As Boolean
        Dim ok As Boolean
        Dim procName As String
        Dim iParam As Integer
        Dim params() As SqlParameter
        Dim param As SqlParameter = Nothing


        ' Setup Update parameters
        Select Case m_editMode
            Case EditModes.Add
                procName = "sp_RecommendationBlendActualRate_Add"
                ' iParam is the array's upper bound, not its count. ReDim params(4) gives five
                ' slots for Add (ID, blend actual, evaluation, rate, selected); 5 gives Edit a
                ' sixth slot for the row version.
                iParam = 4
            Case EditModes.Edit
                procName = "sp_RecommendationBlendActualRate_Update"
                iParam = 5

            Case Else
                ' Other modes are rejected before validation and parameter building, so no
                ' database work happens for them.
                m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                Return False
        End Select

        ' Validate
        ok = validateDetail()
        ' Returns before any parameter is built or any procedure runs when validateDetail rejects
        ' the fields.
        If Not ok Then
            updateDetail = False
            Exit Function
        End If

        ' Create parameter array
        ReDim params(iParam)

        ' First parameter is the record ID
        Select Case m_editMode
            Case EditModes.Add
                ' For Add the ID is an output parameter filled by the procedure. Keeping the
                ' reference in param lets the generated key be read back after execution.
                param = DataUtil.AddNewSQLParameter("@RecommendationBlendActualRateID", SqlDbType.Int, ParameterDirection.Output)
            Case EditModes.Edit
                ' For Edit the existing key is sent as input to identify the row being updated.
                param = DataUtil.AddNewSQLParameter("@RecommendationBlendActualRateID", m_recommendationBlendActualRateID, SqlDbType.Int)
        End Select
        params(0) = param

        ' Add Parameters for Add/Update
        params(1) = DataUtil.AddNewSQLParameter("@RecommendationBlendActualID", m_recommendationBlendActualID, SqlDbType.Int)
        params(2) = DataUtil.AddNewSQLParameter("@RecommendationEvaluationID", m_recommendationEvaluationID, SqlDbType.Int)
        params(3) = DataUtil.AddNewSQLParameter("@Rate", m_rate, SqlDbType.Float)
        params(4) = DataUtil.AddNewSQLParameter("@Selected", m_selected, SqlDbType.Bit)

        ' Fill in editMode specific fields
        Select Case m_editMode
            Case EditModes.Add
            Case EditModes.Edit
                ' The row version read by getDetail goes to the update procedure as a timestamp.
                ' Add omits it, and its array has no sixth slot.
                params(5) = DataUtil.AddNewSQLParameter("@UpdateVer", m_updateVer, SqlDbType.Timestamp)
        End Select

        ' Execute Procedure
        Try
            ' Exceptions from execution are caught below, so the caller always gets a Boolean plus
            ' error text and never an exception.
            success = m_dataUtil.executeSP(procName, params, transaction)
            If success Then
                ' Take returned identity
                Select Case m_editMode
                    Case EditModes.Add
                        ' The output value is converted implicitly to Integer and becomes the
                        ' item's key, so ID reflects the new row after an add.
                        m_recommendationBlendActualRateID = param.Value
                End Select

                ' OK
                updateDetail = True
                Exit Function
            Else
                ' The data utility's error text is copied, and control falls through to the shared
                ' False return.
                m_lastError = m_dataUtil.lastError
                ' Error - fall through
            End If
        Catch ex As Exception
            m_lastError = ex.Message
        End Try
        updateDetail = False

    End Function

    Private Function validateDetail() As Boolean

        ' ok
        validateDetail = True

    End Function


    ' *************************************************************************************************
    ' Purpose:	Remove item from database and clear data
    ' *************************************************************************************************
    Public Overrides Function deleteDetail(ByVal IDCollection As System.Collections.Generic.List(Of Integer), _
                               Optional ByVal transaction As SqlClient.SqlTransaction = Nothing) As Boolean

        ' No delete is performed here; every call returns False without touching the database or
        ' m_lastError.
        Return False

    End Function

    ' *************************************************************************************************
    ' Purpose:	Delete object
    ' *************************************************************************************************
    Private Function validateDeleteDetail(ByVal ID As Integer) As Boolean

        ' Clears any earlier error text and accepts the given ID.
        m_lastError = ""

        validateDeleteDetail = True

    End Function

    Public Overrides ReadOnly Property NodeName() As String
        Get
            ' Table name and key column used by the explorer framework; getDetail passes the same
            ' literals to getData directly.
            Return "RecommendationBlendActualRate"
        End Get
    End Property

    Public Overrides ReadOnly Property NodeKeyName() As String
        Get
            Return "RecommendationBlendActualRateID"
        End Get
    End Property

    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer

        ' No child node type exists under this item, so Nothing comes back for any nodeID.
        Dim node As Explorer = Nothing

        Return node

    End Function

    ' *************************************************************************************************
    '  Purpose: return the column name to be used as the unique id (usually ItemID)
    ' *************************************************************************************************
    Public Overrides Function getColumnID() As String
        ' The identity column for lists is the key column name from NodeKeyName.
        Return NodeKeyName
    End Function

    Public Overrides Function getColumnName() As String
        ' No display column is named for this item.
        Return ""
    End Function

    ' *************************************************************************************************
    '  Purpose: default visible columns for list
    ' *************************************************************************************************
    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection

        ' Returns Nothing, and getListRowsColumns passes that through, so callers get no column
        ' set from either.
        Dim listColumns As ExplorerListColumnCollection = Nothing

        Return listColumns

    End Function

    ' *************************************************************************************************
    '  Purpose: all columns that may be visible in list
    ' *************************************************************************************************
    Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
        Return defaultListColumns()
    End Function

    ' *************************************************************************************************
    '  Purpose: set visible list columns
    ' *************************************************************************************************
    Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)

    End Sub

    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
        ' No list rows are supplied; callers receive Nothing for any filter.
        Return Nothing
    End Function


    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)

    End Sub


#Region " SoilMate Plan Interface "

    ''' <summary>
    ''' Copies a merge document rate element, together with the parent blend actual ID and the
    ''' evaluation ID, into the fields. It then saves through updateDetail and returns that result.
    ''' </summary>
    Public Function mergeDetail(ByVal editMode As EditModes, _
                                ByVal nodeID As Long, _
                                ByVal RecommendationBlendActualID As Long, _
                                ByVal RecommendationBlendActualRate As MergeDocumentRecommendationRecommendationBlendActualRecommendationBlendActualRate, _
                                ByVal RecommendationEvaluationID As Long) _
                                As Boolean

        ' Fields are assigned directly instead of through the property setters, so m_modified is
        ' not raised. The Long IDs are narrowed to Integer, and a value beyond Integer range
        ' throws an overflow here.
        m_editMode = editMode
        m_recommendationBlendActualRateID = nodeID
        m_recommendationBlendActualID = RecommendationBlendActualID
        m_recommendationEvaluationID = RecommendationEvaluationID
        m_rate = RecommendationBlendActualRate.Rate
        m_selected = RecommendationBlendActualRate.Selected

        ' No transaction is passed, so the save runs on its own. In Edit mode the m_updateVer
        ' already held by the object is sent, since nothing here reads the row first.
        Return updateDetail()

    End Function

#End Region

End Class
End Namespace
