' Exposes the database version record to the Explorer framework as a node that can be loaded and
' updated but not added, deleted or listed. loadDetail in Edit mode records the ID and calls
' getDetail. getDetail reads the row through the inherited data utility and fills the version, the
' two update dates and the inherited audit fields. updateDetail then sends those values to
' sp_DBVersion_Update. The list and column hooks return Nothing, an empty name or do nothing, so
' the node has no list view of its own.
Imports System.Windows.Forms

Namespace Data
Public Class DBVersion
   Inherits Explorer
    ' Purpose : Class for DBVersion table.
    '------------------------------------------------------------------------
    ' Member variables..
    '------------------------------------------------------------------------
    Private m_sortColumn As String = "version"
    Private m_sortSequence As SortSequences = SortSequences.Ascending
    Private m_DBVersionID As Long
    Private m_version As Long
    Private m_lastUpdateScript As Date
    Private m_lastUpdateReferenceData As Date

    '------------------------------------------------------------------------
    ' Class constructor
    '------------------------------------------------------------------------
    Public Sub New()
        ' Strips the inherited add, edit and delete menu items, so the explorer offers none of
        ' them for this node.
        InitialisePopupMenuItems()
    End Sub

    Private Sub InitialisePopupMenuItems()
        '' Set default menus (override as required).
        RemoveDefaultAddMenuItem()
        RemoveDefaultEditMenuItem()
        RemoveDefaultDeleteMenuItem()

    End Sub

    '-------------------------------------------------------------------------------
    ' Get the DBVersionID.
    '-------------------------------------------------------------------------------
    Public Overrides ReadOnly Property ID() As Integer
        Get
            ' Narrows the Long key to Integer, so a key above Integer.MaxValue raises
            ' OverflowException here.
            Return m_DBVersionID
        End Get
    End Property

    '-------------------------------------------------------------------------------
    ' Property : version
    '-------------------------------------------------------------------------------
    Public Property Version() As Long
        Get
            Return m_version
        End Get
        Set(ByVal Value As Long)
            ' Only a real change sets m_modified: setting Version from 5 to 5 leaves the flag as
            ' it was, while 5 to 6 sets it.
            If m_version <> Value Then
                m_version = Value
                m_modified = True
            End If
        End Set
    End Property
    '-------------------------------------------------------------------------------
    ' Property : LastUpdateScript.
    '-------------------------------------------------------------------------------
    Public Property LastUpdateScript() As Date
        Get
            Return m_lastUpdateScript
        End Get
        Set(ByVal Value As Date)
            ' Unlike Version, this setter flags the object modified on every assignment, even when
            ' the date is unchanged.
            m_lastUpdateScript = Value
            m_modified = True
        End Set
    End Property
    '-------------------------------------------------------------------------------
    ' Property : LastUpdateReferenceData.
    '-------------------------------------------------------------------------------
    Public Property LastUpdateReferenceData() As Date
        Get
            Return m_lastUpdateReferenceData
        End Get
        Set(ByVal Value As Date)
            m_lastUpdateReferenceData = Value
            m_modified = True
        End Set
    End Property


    ''' <summary>
    ''' Returns no form for any edit mode, so this node has no detail editor.
    ''' </summary>
    Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Form
        Return Nothing
    End Function
    ''' <summary>
    ''' Only Edit mode loads anything; any other mode stores the mode and ID, sets m_lastError and
    ''' returns False. updateDetail later checks the stored mode, so a successful Edit load must
    ''' come before any save.
    ''' </summary>
    Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
        ' Purpose : Load the businesss object instance.
        '----------------------------------------------------------------------------------
        m_editMode = editMode
        m_DBVersionID = nodeID
        '..what editMode are we using..
        Select Case m_editMode
            Case EditModes.Edit
                '..then load it from storage..
                Return getDetail()
        End Select
        m_lastError = "Undefined edit mode: " & m_editMode.ToString
        Return False

    End Function

    ''' <summary>
    ''' A Nothing table or any row count other than one fails with m_lastError set; for example,
    ''' zero rows gives "Unexpected number of records returned 0".
    ''' </summary>
    Private Function getDetail() As Boolean
        ' Purpose : Get the DBVersion
        '-----------------------------------------------------------------------
        Dim l_dataTable As DataTable
        Dim l_datarow As DataRow

        '..get the data..
        l_dataTable = m_dataUtil.getData("DBVersion", "DBVersionID", m_DBVersionID)

        '..check the response..
        If l_dataTable Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        End If

        '..check number of rows returned..
        If l_dataTable.Rows.Count <> 1 Then
            m_lastError = "Unexpected number of records returned " + CStr(l_dataTable.Rows.Count)
            getDetail = False
            Return False
        End If
        '..ok, now populate member variables from the datarow object..
        l_datarow = l_dataTable.Rows(0)
        ' A missing column, or a DBNull in a non-nullable field, throws on conversion and is
        ' reported as "Invalid column". Fields already assigned before the throw keep their new
        ' values.
        Try
            m_version = l_datarow.Item("version")
            m_lastUpdateScript = l_datarow.Item("LastUpdateScript")
            ' The version decides whether the reference-data column is read. A row with version 2
            ' gets a fixed default date without touching LastUpdateReferenceData. A row with
            ' version 3 or above must carry that column, or the read fails.
            If m_version < 3 Then
                m_lastUpdateReferenceData = #1/1/2000#
            Else
                m_lastUpdateReferenceData = l_datarow.Item("LastUpdateReferenceData")
            End If
            m_dateCreated = l_datarow.Item("DateCreated")
            m_dateModified = l_datarow.Item("dateModified")
            m_updateVer = l_datarow.Item("UpdateVer")
            ' Cleared last, so a freshly loaded object starts unmodified; the setters raise it
            ' again.
            m_modified = False
            Return True
        Catch ex As Exception
            m_lastError = "Invalid column - " + ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Requires m_editMode to be Edit, which in this class only loadDetail sets; any other mode
    ''' fails before any parameter is built.
    ''' </summary>
    Public Overrides Function updateDetail(ByVal Optional transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean
        ' Purpose : Update the DBVersion details.
        '----------------------------------------------------------------------------------
        Dim l_sp As String
        ' Declares five slots, indices 0 to 4, one per stored-procedure parameter.
        Dim l_params(4) As System.Data.SqlClient.SqlParameter
        Dim l_paramID As System.Data.SqlClient.SqlParameter
        '..required stored procedure.
        Select Case m_editMode
            Case EditModes.Edit
                l_sp = "sp_DBVersion_Update"
            Case Else
                m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                Return False
        End Select

        '..validate the update..
        If Not validateDetail() Then Return False

        '..finally, ready to save..

        '..save the business object variables..
        '..load parameters in the correct order..
        l_paramID = New System.Data.SqlClient.SqlParameter("@DBVersionID", m_DBVersionID)
        l_params(0) = l_paramID
        '--..
        l_params(1) = New System.Data.SqlClient.SqlParameter("@Version", m_version)
        l_params(2) = New System.Data.SqlClient.SqlParameter("@LastUpdateScript", m_lastUpdateScript)
        l_params(3) = New System.Data.SqlClient.SqlParameter("@LastUpdateReferenceData", m_lastUpdateReferenceData)
        ' Sends back the UpdateVer value that getDetail read, so the update carries the value
        ' loaded with the row.
        l_params(4) = New System.Data.SqlClient.SqlParameter("@UpdateVer", m_updateVer)
        '..then load the DBVersion save parameters..
        Try
            ' A False result copies the data utility's error, and an exception from the call is
            ' caught with its message stored, so callers only ever see False plus m_lastError.
            If m_dataUtil.executeSP(l_sp, l_params, transaction) Then
                Select Case m_editMode
                    Case EditModes.Add
                        m_DBVersionID = l_paramID.Value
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

        ' Returns True unconditionally, so the validation step in updateDetail passes every state.
        Return True

    End Function

    ''' <summary>
    ''' Refuses deletion for any ID list and records "Invalid operation".
    ''' </summary>
    Public Overrides Function deleteDetail(ByVal IDCollection As List(Of Integer), ByVal Optional transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean
        m_lastError = "Invalid operation"
        Return False
    End Function

    ' **********************************************
    '   Explorer class overrides (mandatory)
    ' **********************************************
    Public Overrides ReadOnly Property NodeName() As String
        Get
            ' getColumnID returns NodeKeyName, so that name must be the table's actual key column.
            Return "DBVersion"
        End Get
    End Property
    Public Overrides ReadOnly Property NodeKeyName() As String
        Get
            Return "DBVersionID"
        End Get
    End Property

    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
        ' Purpose : This method is called when a child entity is requested for explorer
        '           views that have 3 or more nodes.
        '----------------------------------------------------------------------------------
        Return Nothing
    End Function
    Public Overrides Function getColumnID() As String
        Return Me.NodeKeyName
    End Function
    Public Overrides Function getColumnName() As String
        Return ""
    End Function

    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
        ' Purpose : This method returns the default GetListRows() columns
        '----------------------------------------------------------------------------------
        Return Nothing

    End Function

    Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
        ' Purpose : This method returns the default GetListRows() columns
        '----------------------------------------------------------------------------------
        Return defaultListColumns()
    End Function

    Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)
        ' Purpose : Save the ListRows() columns
        '----------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Returns Nothing with an error rather than an empty table, so callers must handle a Nothing
    ''' result.
    ''' </summary>
    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As System.Data.DataTable
        m_lastError = "Invalid operation"
        Return Nothing
    End Function

    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)

    End Sub

End Class
End Namespace
