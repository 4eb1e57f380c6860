' Maintains the reference strings attached to one organisation as nodes in the Explorer tree. The
' constructor fixes a key column and key ID, which both scope the list query and supply the
' OrganisationID for new records. loadDetail, updateDetail and deleteDetail follow the same load,
' validate and stored-procedure pattern as the other data nodes, with UpdateVer carried from
' getDetail into the Edit update. There is no detail form and there are no child nodes. The
' default add, edit and delete menu entries are replaced by a blank-recommendation wizard and a
' paddock plan report.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Windows.Forms

Namespace Data
Public Class OrganisationReference
    Inherits Explorer

    Private m_sortColumn As String = "Reference"
    Private m_sortSequence As SortSequences = SortSequences.Ascending

    Public Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
        ' KeyColumn runs before the menu is built, so the key fields are set before any other
        ' member can use them.
        Call Me.KeyColumn(KeyCol, KeyID)
        Call Me.InitialisePopupMenuItems()
    End Sub

    '#############################################################################################
    ' Properties

    Enum KeyCols
        OrganisationID = 1
    End Enum

    Private m_keyCol As KeyCols

    Public Sub KeyColumn(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
        ' Enum.IsDefined rejects any value outside KeyCols, for example CType(2, KeyCols), by
        ' throwing InvalidKeyColumnException.
        If [Enum].IsDefined(GetType(KeyCols), KeyCol) = False Then
            Throw New InvalidKeyColumnException(KeyCol)
        End If

        m_keyCol = KeyCol
        ' The enum member's name, "OrganisationID", doubles as the database column name used in
        ' the list filter.
        m_keyColumn = KeyCol.ToString
        m_keyID = KeyID
    End Sub

#Region " Object Implementation "

    ''' <summary>
    ''' Removes the three default add, delete and edit items. The wizard is added only for a
    ''' ShowRALTEVIA licence and a user without limited access, while the report item is always
    ''' added.
    ''' </summary>
    Private Sub InitialisePopupMenuItems()

        ' Don't want default ADD/Delete/Edit menu items - handled by Task Actions

        ' Don't want default Copy Add Details from Selected Items menu item
        Call Me.RemoveDefaultAddMenuItem()

        ' Don't want default Copy Delete Selected Items menu item
        Call Me.RemoveDefaultDeleteMenuItem()

        ' Don't want default Copy Edit Selected Items Detail menu item
        Call Me.RemoveDefaultEditMenuItem()

        If g_currentUserLicenceDetail.ShowRALTEVIA() Then

            If Not g_currentUserLimitedAccess Then
                m_popupMenuItemCollection.Add(New PopupMenuItem("Recommendation from No Lab Test...", New Explorer.menuItemClickDelgate(AddressOf blankRecommendationWizard_Click), False, False, True, False, Nothing, False, False, False, False))
            End If
        End If
        m_popupMenuItemCollection.Add(New PopupMenuItem("Report: Farm - Paddock Plan...", New Explorer.menuItemClickDelgate(AddressOf reportPaddockPlanning_Click), False, False, True, False, g_iconReport, False, False, False, False))

    End Sub

    Private Sub blankRecommendationWizard_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)

        Dim result As DialogResult = DialogResult.Cancel
        Dim newRecommendationID As Long

        ' DialogResult and newRecommendationID are read before Dispose, because the form is
        ' released at the end of this With block.
        With New frmWizardRecommendationBlank(Me, NodeID)
            .ShowDialog()
            result = .DialogResult
            newRecommendationID = .newRecommendationID
            .Dispose()
        End With

        ' Only an OK result opens the new recommendation in Edit mode. If formDetail cannot load
        ' it, it returns Nothing and no form is shown.
        If (result = DialogResult.OK) Then
            Dim nodeRecommendation As New Recommendation
            Dim recommendationForm As frmDetailRecommendation = CType(nodeRecommendation.formDetail(EditModes.Edit, newRecommendationID), frmDetailRecommendation)
            If Not (recommendationForm Is Nothing) Then
                modMain.ShowForm(recommendationForm)
            End If
        End If

    End Sub


    Private Sub reportPaddockPlanning_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        ' The clicked node's ID is passed straight to the report routine.
        Call ReportPaddockPlan(NodeID)
    End Sub

    Private m_organisationReferenceID As Long
    Public Overrides ReadOnly Property ID() As Integer
        Get
            ' CInt throws an OverflowException if the stored Long key exceeds the Integer range.
            ID = CInt(m_organisationReferenceID)
        End Get
    End Property

    Private m_reference As String
    Public Property Reference() As String
        Get
            Return m_reference
        End Get
        Set(ByVal Value As String)
            ' A real change is required to set m_modified. Because of VB string comparison,
            ' assigning "" when the value is Nothing does not count as a change.
            If (m_reference <> Value) Then
                m_reference = Value
                m_modified = True
            End If
        End Set
    End Property

    Private m_organisationID As Long
    Public ReadOnly Property OrganisationID() As Long
        Get
            Return m_organisationID
        End Get
    End Property

    '#############################################################################################
    ' Public Methods

    Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As System.Windows.Forms.Form
        ' No detail form exists for this node, so callers always receive Nothing.
        Return Nothing
    End Function

    Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean

        ' Initialise class properties
        m_editMode = editMode
        ' Add mode ignores nodeID, because addDetail resets the key to 0 and takes the
        ' organisation from the key ID.
        m_organisationReferenceID = nodeID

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

        ' New references need a key column, because their OrganisationID comes from m_keyID. An
        ' empty key column throws before any field is reset.
        If (m_keyColumn = "") Then Throw New InvalidKeyColumnException(0)

        m_organisationReferenceID = 0
        m_organisationID = m_keyID
        m_reference = ""

        m_dateCreated = DBNull.Value
        m_dateModified = DBNull.Value
        m_updateVer = Nothing

        m_modified = False
        Return True

    End Function

    Private Function getDetail() As Boolean

        Dim dataTable As DataTable
        Dim row As DataRow

        dataTable = m_dataUtil.getData("OrganisationReference", "OrganisationReferenceID", m_organisationReferenceID)
        If dataTable Is Nothing Then
            m_lastError = m_dataUtil.lastError
            getDetail = False
            Exit Function
        End If

        ' Exactly one row is required. A missing ID gives zero rows and is reported with that
        ' count.
        If (dataTable.Rows.Count <> 1) Then
            m_lastError = "Unexpected number of records returned " & dataTable.Rows.Count.ToString
            getDetail = False
            Exit Function
        End If

        row = dataTable.Rows(0)

        Try
            ' Conversions run inside Try, so a DBNull or missing column is reported as an invalid
            ' column rather than thrown.
            m_organisationID = CLng(row.Item("organisationID"))
            m_reference = CStr(row.Item("Reference"))
            m_dateCreated = row.Item("DateCreated")
            m_dateModified = row.Item("dateModified")
            m_updateVer = row.Item("UpdateVer")

            m_modified = False
            getDetail = True
        Catch ex As Exception
            m_lastError = "Invalid column - " & ex.Message
            getDetail = False
        End Try

    End Function

    '-------------------------------------------------------------------------------------------
    '	Procedure:	updateDetail
    '	Purpose:	Update Organisation Reference details - select the relevant StoredProcedure (Add/Edit),
    '               define parameters and execute it.
    '-------------------------------------------------------------------------------------------
    Public Overrides Function updateDetail(Optional ByVal transaction As SqlTransaction = Nothing) As Boolean

        ' Instantiate Stored Procedure relevant to EditMode (Add/Edit)
        Dim spName As String
        ' paramCount is the upper array bound, not a count. Add uses 2, giving three slots, and
        ' Edit uses 3, giving a fourth slot for UpdateVer.
        Dim paramCount As Integer

        Select Case m_editMode
            Case EditModes.Add
                spName = "sp_OrganisationReference_Add"
                paramCount = 2

            Case EditModes.Edit
                spName = "sp_OrganisationReference_Update"
                paramCount = 3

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
        Dim parameters(paramCount) As SqlParameter

        Dim organisationReferenceIDParameter As SqlParameter = Nothing
        Select Case m_editMode
            Case EditModes.Add
                ' In Add mode the key is an output parameter and is read back after a successful
                ' call.
                organisationReferenceIDParameter = New SqlParameter("@OrganisationReferenceID", SqlDbType.Int)
                organisationReferenceIDParameter.Direction = ParameterDirection.Output
            Case EditModes.Edit
                organisationReferenceIDParameter = New SqlParameter("@OrganisationReferenceID", m_organisationReferenceID)
        End Select
        parameters(0) = organisationReferenceIDParameter
        parameters(1) = New SqlParameter("@OrganisationID", m_organisationID)
        parameters(2) = New SqlParameter("@Reference", m_reference)

        Select Case m_editMode
            Case EditModes.Edit
                ' Index 3 exists only when paramCount is 3, which is why UpdateVer is set only in
                ' Edit mode.
                parameters(3) = New SqlParameter("@UpdateVer", m_updateVer)
        End Select

        Try
            If m_dataUtil.executeSP(spName, parameters, transaction) Then
                Select Case m_editMode
                    Case EditModes.Add
                        ' Storing the generated key makes ID refer to the new row, so a later Edit
                        ' call targets it.
                        m_organisationReferenceID = CLng(organisationReferenceIDParameter.Value)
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

        ' Appending "" makes a null reference fail the same check as an empty one.
        If ((m_reference & "") = "") Then
            m_lastError = "Reference must not be blank"
            Return False
        End If

        Return True

    End Function

    '-------------------------------------------------------------------------------------------
    '	Procedure:	deleteDetail
    '	Purpose:	Delete the Organisation References with the specified IDs.
    '-------------------------------------------------------------------------------------------
    Public Overrides Function deleteDetail(ByVal IDCollection As List(Of Integer), Optional ByVal transaction As SqlTransaction = Nothing) As Boolean

        ' Each ID is deleted with ForceDelete False and no prior child check. The loop stops at
        ' the first failure, and earlier deletes stand unless the caller's transaction is rolled
        ' back.
        For Each ID As Integer In IDCollection
            ' Define Stored Procedure parameters
            Dim parameters(1) As SqlParameter
            parameters(0) = New SqlParameter("@OrganisationReferenceID", ID)
            parameters(1) = New SqlParameter("@ForceDelete", False)

            If Not m_dataUtil.executeSP("sp_OrganisationReference_Delete", parameters, transaction) Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If
        Next

        ' The deleted IDs are passed on only after every delete has succeeded.
        DataUtil.sendDeletionToCornerPost("OrganisationReference", IDCollection)
        Return True

    End Function

    '#############################################################################################
    ' Node Object Implementation

    Public Overrides ReadOnly Property NodeName() As String
        Get
            Return ("OrganisationReference")
        End Get
    End Property

    Public Overrides ReadOnly Property NodeKeyName() As String
        Get
            Return "OrganisationReferenceID"
        End Get
    End Property

    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
        ' References have no child nodes, so Nothing is returned for any nodeID.
        Return (Nothing)
    End Function

    Public Overrides Function getColumnID() As String
        Return (Me.NodeKeyName)
    End Function

    Public Overrides Function getColumnName() As String
        Return ("Reference")
    End Function


#Region " List Methods "


    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection

        defaultListColumns = New ExplorerListColumnCollection

        With defaultListColumns
            ' The single list column is the reference text, added with a width but no separate
            ' caption.
            .Add("Reference", 150, FilterColumnTypes.Text)
        End With

    End Function

    Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection

        Return (Me.defaultListColumns)

    End Function

    Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)
    End Sub


    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
        ' The rows are sorted by Reference ascending, because updateSortColumn does not change the
        ' sort fields.
        Return (Me.getData("vw_OrganisationReference_List", ExplorerFilter, m_sortColumn, m_sortSequence))
    End Function

    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)
    End Sub

    Private Function getData(ByVal fromSource As String, ByVal ExplorerFilter As ExplorerFilter, ByVal orderColumn As String, ByVal sortSequence As SortSequences) As DataTable

        ' Are we limiting returned set
        Dim filterCriteria As String = Nothing
        Dim filterOperand As String = Nothing

        ' The key column always scopes the list to one organisation, for example key ID 12 gives
        ' "OrganisationID=12".
        If (m_keyColumn <> "") Then
            filterCriteria = m_keyColumn & "=" & CStr(m_keyID)
            filterOperand = " AND"
        End If

        getData = m_dataUtil.getData(fromSource, "*", filterCriteria, orderColumn, sortSequence, False)
        If (getData Is Nothing) Then
            m_lastError = m_dataUtil.lastError
            Exit Function
        End If

    End Function

#End Region

#End Region

#Region " Child Nodes Implementation "



#End Region

End Class
End Namespace
