' Maintains one organisation record, shown to users as a "Trading Name", as a node in the Explorer
' tree, and builds the list rows for it. loadDetail chooses addDetail or getDetail by edit mode to
' fill the private fields, the detail form edits them through properties, and updateDetail
' validates and writes them back through the add or update stored procedure. State such as
' m_editMode, m_updateVer and m_lastError is carried between these calls, so loadDetail or
' mergeDetail must run before updateDetail. deleteDetail checks for farms before deleting, and
' combineOrganisation moves all farms to another organisation before removing this one.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient
Imports System.Linq
Imports SoilMate.Linq

Namespace Data
Public Class Organisation
    Inherits Explorer

    ''' <summary>
    ''' updateSortColumn does not change these two fields, so getListRows always sorts by
    ''' OrganisationName ascending.
    ''' </summary>
    Private m_sortColumn As String = "OrganisationName"
    Private m_sortSequence As SortSequences = SortSequences.Ascending


    ''' <summary>
    ''' The constructor builds the popup menu, which adds the Add Farm item only when the licence
    ''' check passes.
    ''' </summary>
    Public Sub New()
        Call Me.InitialisePopupMenuItems()
    End Sub

    '#############################################################################################
    ' Properties

    Private m_organisationID As Long
    ''' <summary>
    ''' The key is stored as Long but exposed as Integer, so CInt throws an OverflowException for
    ''' any key outside the Integer range.
    ''' </summary>
    Public Overrides ReadOnly Property ID() As Integer
        Get
            ID = CInt(m_organisationID)
        End Get
    End Property

    Private m_organisationName As String
    Public Property OrganisationName() As String
        Get
            Return m_organisationName
        End Get
        Set(ByVal Value As String)
            ' The modified flag is set only on a real change. VB string comparison treats Nothing
            ' as "", so assigning "" to an unset name leaves m_modified False.
            If (m_organisationName <> Value) Then
                m_organisationName = Value
                m_modified = True
            End If
        End Set
    End Property

    '#############################################################################################
    ' Public Methods

    Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As System.Windows.Forms.Form

        ' Initialise form with data
        If (Me.loadDetail(editMode, nodeID) = True) Then
            ' When loading fails, Nothing is returned and the reason is left in m_lastError for
            ' the caller.
            formDetail = New frmDetailOrganisation(Me)
        Else
            formDetail = Nothing
        End If

    End Function

    ''' <summary>
    ''' Add mode ignores nodeID, because addDetail resets the key to 0. Edit mode uses nodeID to
    ''' fetch the existing row.
    ''' </summary>
    Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean

        ' Initialise class properties
        m_editMode = editMode
        m_organisationID = nodeID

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
    ''' Holds DBNull for a new record, the stored value after getDetail, or a Guid set by
    ''' mergeDetail. updateDetail sends it only in Add mode.
    ''' </summary>
    Private m_uniqueRefLocal As Object

    Private Function addDetail() As Boolean

        m_organisationID = 0
        m_organisationName = ""

        ' DBNull dates and a Nothing UpdateVer mark a record that has not been saved yet.
        m_dateCreated = DBNull.Value
        m_dateModified = DBNull.Value
        m_updateVer = Nothing
        m_uniqueRefLocal = System.DBNull.Value

        m_modified = False
        Return True

    End Function

    Private Function getDetail() As Boolean

        Dim dataTable As DataTable
        Dim row As DataRow

        dataTable = m_dataUtil.getData("Organisation", "OrganisationID", m_organisationID)
        If dataTable Is Nothing Then
            m_lastError = m_dataUtil.lastError
            getDetail = False
            Exit Function
        End If

        ' Exactly one row must match: zero means the ID was not found, and more than one means the
        ' key is not unique.
        If (dataTable.Rows.Count <> 1) Then
            m_lastError = "Unexpected number of records returned " & dataTable.Rows.Count.ToString
            getDetail = False
            Exit Function
        End If

        row = dataTable.Rows(0)

        ' The reads are inside Try so that a missing column, or a DBNull name that CStr cannot
        ' convert, is reported as an invalid column instead of propagating.
        Try
            m_organisationName = CStr(row.Item("OrganisationName"))
            m_dateCreated = row.Item("DateCreated")
            m_dateModified = row.Item("dateModified")
            m_updateVer = row.Item("UpdateVer")
            m_uniqueRefLocal = row.Item("UniqueRefLocal")

            m_modified = False
            getDetail = True
        Catch ex As Exception
            m_lastError = "Invalid column - " & ex.Message
            getDetail = False
        End Try

    End Function

    ''' <summary>
    ''' Picks the stored procedure for the edit mode, validates, and then sends three parameters. On
    ''' a successful Add, the new key is read back into m_organisationID.
    ''' </summary>
    Public Overrides Function updateDetail(Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
        Dim updateSP As String
        Dim parameters() As SqlParameter

        Select Case m_editMode
            Case EditModes.Add
                updateSP = "sp_Organisation_Add"
            Case EditModes.Edit
                updateSP = "sp_Organisation_Update"
            Case Else
                m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                updateDetail = False
                Exit Function
        End Select

        If Not validateDetail() Then
            updateDetail = False
            Exit Function
        End If

        ' Setup parameters for stored procedure
        ReDim parameters(2)

        ' ReDim parameters(2) gives three slots: the ID, the name, and then either UniqueRefLocal
        ' (Add) or UpdateVer (Edit).
        Dim organisationIDParameter As SqlParameter = Nothing
        Select Case m_editMode
            Case EditModes.Add
                ' In Add mode the ID is an output parameter, so the procedure's generated key can
                ' be read after execution.
                organisationIDParameter = New SqlParameter("@OrganisationID", SqlDbType.Int)
                organisationIDParameter.Direction = ParameterDirection.Output
            Case EditModes.Edit
                organisationIDParameter = New SqlParameter("@OrganisationID", m_organisationID)
        End Select

        parameters(0) = organisationIDParameter
        parameters(1) = New SqlParameter("@OrganisationName", m_organisationName)
        Select Case m_editMode
            Case EditModes.Add
                parameters(2) = New SqlParameter("@UniqueRefLocal", m_uniqueRefLocal)
            Case Else
                ' Edit passes the UpdateVer value loaded by getDetail, so this path needs
                ' getDetail to have run first.
                parameters(2) = New SqlParameter("@UpdateVer", m_updateVer)
        End Select

        Try
            If m_dataUtil.executeSP(updateSP, parameters, transaction) Then

                Select Case m_editMode
                    Case EditModes.Add
                        ' Updating the key here lets ID and any later Edit call refer to the row
                        ' just inserted.
                        m_organisationID = CLng(organisationIDParameter.Value)
                End Select

                updateDetail = True
            Else
                m_lastError = m_dataUtil.lastError
                updateDetail = False
            End If
        Catch ex As Exception
            m_lastError = ex.Message
            updateDetail = False
        End Try

    End Function

    Private Function validateDetail() As Boolean

        ' Appending "" turns Nothing into "", so a null name and an empty name are both rejected.
        If ((m_organisationName & "") = "") Then
            m_lastError = "Trading Name must not be blank"
            Return False
        End If

        Return True

    End Function

    '-------------------------------------------------------------------------------------------
    '	Procedure:	deleteDetail
    '	Purpose:	Delete Trading Name with the specified ID. First check forced deletion and that
    '               this does not cause children to be orphaned.
    '   If forced delete then set flag for cascade delete
    '-------------------------------------------------------------------------------------------
    Public Overrides Function deleteDetail(ByVal IDCollection As List(Of Integer), Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
        ' The first ID that fails validateDeleteDetail switches the whole batch to force mode. A
        ' failed Farm lookup counts the same as existing farms.
        Dim forceMode As Boolean = False

        ' Check Business Rules for forced delete
        For Each ID As Integer In IDCollection
            If (Not validateDeleteDetail(ID)) Then
                forceMode = True
                Exit For
            End If
        Next

        Dim forceDelete As Boolean = False
        If (forceMode) Then
            ' DefaultButton2 makes No the default answer. Any answer other than Yes cancels before
            ' any row is deleted.
            If (MsgBox("The nominated Trading Name/s contains related details." & vbNewLine & _
                "Do you wish to continue with the delete and delete Trading Name and all related details?",
                       MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) <> MsgBoxResult.Yes) Then
                Return False
            Else
                forceDelete = True
            End If
        End If

        ' The IDs are deleted one at a time and the method stops at the first failure. Deletes
        ' already made stay in place unless the caller's transaction is rolled back.
        For Each ID As Integer In IDCollection
            ' Define Stored Procedure parameters
            Dim parameters(1) As SqlParameter
            parameters(0) = New SqlParameter("@OrganisationID", ID)
            parameters(1) = New SqlParameter("@ForceDelete", forceDelete)

            If Not m_dataUtil.executeSP("sp_Organisation_Delete", parameters, transaction) Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If
        Next

        ' The deleted IDs are passed on only after every stored procedure call has succeeded.
        DataUtil.sendDeletionToCornerPost("Organisation", IDCollection)
        Return True

    End Function

    ''' <summary>
    ''' Returns False, with a message in m_lastError, when the organisation has at least one Farm
    ''' row or when the Farm query itself fails.
    ''' </summary>
    Private Function validateDeleteDetail(ByVal ID As Integer) As Boolean

        m_lastError = ""

        ' Organisation has farms
        Dim table As DataTable = m_dataUtil.getData("Farm", "OrganisationID", CLng(ID))
        If table Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        End If
        If (table.Rows.Count > 0) Then
            m_lastError = "Unable to delete Trading Name/s because one or more Farms exist for the Trading Name."
            Return False
        End If

        Return True

    End Function

    '#############################################################################################
    ' Node Object Implementation

#Region " Object Implementation "

    Public Overrides ReadOnly Property NodeName() As String
        Get
            Return ("Trading Name")
        End Get
    End Property

    Public Overrides ReadOnly Property NodeKeyName() As String
        Get
            Return "OrganisationID"
        End Get
    End Property

    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
        ' Child nodes are Farm nodes filtered by this organisation's ID.
        Return (New Farm(Farm.KeyCols.OrganisationID, nodeID))
    End Function

    Public Overrides Function getColumnID() As String
        Return (Me.NodeKeyName)
    End Function

    Public Overrides Function getColumnName() As String
        Return ("OrganisationName")
    End Function


#Region " List Methods "

    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection

        defaultListColumns = New ExplorerListColumnCollection

        With defaultListColumns
            .Add("OrganisationName", "Name", 150, FilterColumnTypes.Text)
            .Add("DateCreated", "Created", 100, FilterColumnTypes.DateTime)
            .Add("DateModified", "Modified", 100, FilterColumnTypes.DateTime)
        End With

    End Function

    Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection

        Return (Me.defaultListColumns)

    End Function

    Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)
    End Sub


    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
        ' Reads the list view using the fixed sort fields, scoped by any key column and narrowed
        ' by the filter type.
        Return (Me.getData("vw_Organisation_List", ExplorerFilter, m_sortColumn, m_sortSequence))
    End Function

    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)
    End Sub

    ''' <summary>
    ''' When a key column is set, the rows are limited to that key, for example key column "X" with
    ''' m_keyID 7 gives the criteria "X=7". With no key column, all rows are returned.
    ''' </summary>
    Private Function getData(ByVal fromSource As String, ByVal ExplorerFilter As ExplorerFilter, ByVal orderColumn As String, ByVal sortSequence As SortSequences) As DataTable

        ' Are we limiting returned set
        Dim filterCriteria As String = Nothing
        Dim filterOperand As String = Nothing
        ' Always return Organisation related to selected Tenement if relevant
        If m_keyColumn <> "" Then
            filterCriteria = m_keyColumn & "=" & CStr(m_keyID)
            filterOperand = " AND"
        End If

        getData = m_dataUtil.getData(fromSource, "*", filterCriteria, orderColumn, sortSequence, False)
        If getData Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Exit Function
        End If

        Dim filterType As ExplorerFilterTypes = Me.ExplorerFilterType(ExplorerFilter)
        Dim row As DataRow

        Select Case filterType
            Case ExplorerFilterTypes.WorkRequired
                ' The distinct OrganisationIDs with lab test recommendations are loaded once and
                ' cached on the filter object, so later calls with the same filter reuse them.
                ' Setting a primary key is what lets Rows.Find look them up.
                If (ExplorerFilter.dtOrganisation Is Nothing) Then
                    Dim sqlStatement As String = "SELECT DISTINCT OrganisationID FROM vw_LabTestRecommendation"
                    ExplorerFilter.dtOrganisation = m_dataUtil.getData(sqlStatement)
                    If Not (ExplorerFilter.dtOrganisation Is Nothing) Then
                        ExplorerFilter.dtOrganisation.PrimaryKey = New DataColumn() {ExplorerFilter.dtOrganisation.Columns("OrganisationID")}
                    Else
                        m_lastError = m_dataUtil.lastError
                    End If
                End If

                If Not (ExplorerFilter.dtOrganisation Is Nothing) Then
                    Dim index As Integer
                    Dim baseRow As DataRow
                    ' Rows are walked from the last index down so that RemoveAt does not shift
                    ' rows not yet visited. For example, removing index 3 of 5 leaves indexes 0 to
                    ' 2 unchanged.
                    For index = getData.Rows.Count - 1 To 0 Step -1
                        row = getData.Rows(index)
                        baseRow = ExplorerFilter.dtOrganisation.Rows.Find(row.Item("OrganisationID"))
                        If baseRow Is Nothing Then getData.Rows.RemoveAt(index)
                    Next
                End If
        End Select

    End Function

#End Region

#Region " Merge Methods "

    '====================================================================================================================================

    Public Function mergeDetail(ByVal editMode As EditModes, ByVal nodeID As Long, ByVal Organisation As MergeDocumentOrganisation) As Boolean

        ' Initialise class properties
        m_editMode = editMode
        ' In Edit mode the existing row is loaded first so that UpdateVer is available for the
        ' update. The merged name and UniqueRefLocal then overwrite the loaded values. An
        ' UniqueRefLocal string that is not a valid Guid throws from New Guid, and that exception
        ' is not caught here.
        m_organisationID = nodeID

        If (m_editMode = EditModes.Edit) Then
            If (Me.getDetail = False) Then
                Return (False)
            End If
        End If

        m_organisationName = Organisation.OrganisationName
        m_uniqueRefLocal = New Guid(Organisation.UniqueRefLocal)

        Return (Me.updateDetail())

    End Function

#End Region

#End Region

#Region " Child Nodes Implementation "

    ''' <summary>
    ''' When the menu already has items, Add Farm is inserted at index 1, which is the second
    ''' position. Otherwise it is appended.
    ''' </summary>
    Private Sub InitialisePopupMenuItems()

        If (g_currentUserLicenceDetail.ShowSMEA()) Then
            Dim menuItemAdd As New PopupMenuItem("Add Farm", New Explorer.menuItemClickDelgate(AddressOf addChild_Click), False, False, True, False, g_iconAdd, True, False, True, False)
            If (m_popupMenuItemCollection.Count > 0) Then
                m_popupMenuItemCollection.Insert(1, menuItemAdd)
            Else
                Me.m_popupMenuItemCollection.Add(menuItemAdd)
            End If
        End If

    End Sub

    Private Sub addChild_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        ' The new Farm is keyed to the clicked organisation's ID, so it is created under that
        ' organisation.
        MyBase.executeAdd(New Farm(Farm.KeyCols.OrganisationID, CLng(NodeID)), NodeID, Nothing)
    End Sub

#End Region

#Region " Combine Organisations "

    ''' <summary>
    ''' Reassigns every Farm of this organisation to CombineTo_OrganisationID and deletes this
    ''' organisation. Both changes go through one SubmitChanges call, which LINQ to SQL applies in a
    ''' single transaction. Returns False with m_lastError set if the submit, or DeleteOnSubmit on a
    ''' missing row, throws.
    ''' </summary>
    Public Function combineOrganisation(ByVal CombineTo_OrganisationID As Long) As Boolean

        Dim updateOK As Boolean = False
        Dim errorMessage As String = ""
        Dim updateDb As New linq.SoilMate_LinqDataContext(g_connectionString)

        Dim newOrganisation = From x In updateDb.Farms
                             Where x.OrganisationID = Me.m_organisationID
                             Select x

        For Each entity In newOrganisation
            entity.OrganisationID = CInt(CombineTo_OrganisationID)
        Next

        Dim deleteOrganisation = From x In updateDb.Organisations
                                Where x.OrganisationID = Me.m_organisationID
                                Select x

        Try
            updateDb.Organisations.DeleteOnSubmit(deleteOrganisation.FirstOrDefault)
            updateDb.SubmitChanges()
            updateOK = True
        Catch ex As Exception
            updateOK = False
            errorMessage = ex.Message
        End Try

        If Not updateOK Then
            m_lastError = errorMessage
        End If

        combineOrganisation = updateOK

    End Function


#End Region

End Class
End Namespace
