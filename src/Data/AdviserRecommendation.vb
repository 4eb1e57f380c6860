' Explorer node that lists one adviser's favourite recommendations and passes most actions on to a
' Recommendation object. m_keyID, set through KeyColumn, is the state the other members share: the
' list query, the last-used list, the favourite flag, Privilged and new records all read it. Menu
' handlers receive AdviserRecommendationID node IDs and translate them to RecommendationID values
' through LINQ lookups before they call Recommendation. loadDetail must run before updateDetail,
' because it sets m_editMode and the record ID that the stored procedure parameters use. List
' columns, column names and sort settings come from an internal Recommendation instance.
Option Explicit On

Imports SoilMate.Linq

Namespace Data
    Public Class AdviserRecommendation
        Inherits Explorer
        Implements IFavourite

        '''<Summary>Key column enum</Summary>
        Public Enum KeyCols As Integer
            ''' <summary>
            ''' AdviserID is the only defined key, so KeyColumn rejects any other value, including
            ''' the zero that an unset KeyCols holds.
            ''' </summary>
            AdviserID = 1
        End Enum

        Private m_keyCol As KeyCols
        ''' <summary>
        ''' Initial sort column name. updateSortColumn passes new sort settings to m_recommendation
        ''' and leaves this field unchanged.
        ''' </summary>
        Private m_sortColumn As String = "RecommendationName"
        Private m_sortSequence As SortSequences = SortSequences.Ascending
        ''' <summary>
        ''' Supplies the column name, list columns and sort handling that the list methods forward
        ''' to. It is created in the constructor before any of those methods can run.
        ''' </summary>
        Private m_recommendation As Recommendation

        ''' <summary>
        ''' Primary key of the link row. loadDetail sets it from nodeID, addDetail resets it to 0,
        ''' and a successful add replaces it with the stored procedure's output value.
        ''' </summary>
        Protected m_adviserRecommendationID As Long
        Protected m_adviserID As Long
        Protected m_recommendationID As Long
        ''' <summary>
        ''' Holds the Favourites item added in InitialisePopupMenuItems, so derived classes can
        ''' reach it.
        ''' </summary>
        Protected m_favouritesMenu As PopupMenuItem

#Region " START  Initialisation "
        ''' <summary>Constructor - put key, ID pair here</summary>
        Public Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
            ' Created before KeyColumn, so the Recommendation delegate exists even if key setup
            ' throws partway through construction.
            m_recommendation = New Recommendation
            ' Throws InvalidKeyColumnException for an undefined key, so construction stops before
            ' the menu items are built.
            KeyColumn(KeyCol, KeyID)

            '   Add the popup menu items for the data
            InitialisePopupMenuItems()
        End Sub

        ''' <summary>Key column SET method</summary>
        Public Sub KeyColumn(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
            ' IsDefined checks the numeric value against the enum members. For example, CType(2,
            ' KeyCols) fails because only 1 is declared.
            If [Enum].IsDefined(GetType(KeyCols), KeyCol) = False Then
                Throw New InvalidKeyColumnException(KeyCol)
            Else
                m_keyCol = KeyCol
                ' The base class key column becomes the text "AdviserID". addDetail checks this
                ' value, and it is also the column name the list filter uses.
                m_keyColumn = m_keyCol.ToString   ' reset base class key column
                m_keyID = KeyID
            End If
        End Sub
#End Region     '   END  Initialisation 

#Region " START  Explorer menu code "
        ''' <summary>Initialise popup menu items</summary>
        Private Sub InitialisePopupMenuItems()
            Dim [assembly] As Reflection.Assembly

            '   Adviser recommendation does not have an ADD as it is attached to the underlying
            '   favourite recommendation
            RemoveDefaultAddMenuItem()

            ' Edit and Delete are rebound to local handlers that translate link IDs to
            ' recommendation IDs before acting on a Recommendation.
            m_editItem.SetItemClick(AddressOf edit_Click)
            m_deleteItem.SetItemClick(AddressOf delete_Click)

            [assembly] = Reflection.Assembly.GetExecutingAssembly
            ' Favourites is added for every user. The items below are added only for users without
            ' limited access.
            m_favouritesMenu = New PopupMenuItem("Favourites", AddressOf Favourites_Click,
                                                 False, False, False, True, g_iconFavourite)
            m_popupMenuItemCollection.Add(m_favouritesMenu)
            ' Limited-access users get no Move, copy or Make me Owner items.
            If g_currentUserLimitedAccess = False Then
                m_popupMenuItemCollection.Add(New PopupMenuItem("Move Recommendation", AddressOf moveRecommendation_Click, False, False, True, False, g_iconMove))

                '   Add menu item to create a recommendation but prefilled with the details
                '   of the selected recommendation 
                m_popupMenuItemCollection.Add(New PopupMenuItem("Recommendation from Recommendation...", AddressOf recommendationFromRecommendation_Click,
                                                                   False, False, True, Icon:=g_iconRecommendation))

                m_popupMenuItemCollection.Add(New PopupMenuItem("Make me Owner", AddressOf ChangeOwner_Click, False, False, True, False, g_iconUser))
            End If
        End Sub

        ''' <summary>
        ''' NodeID is an AdviserRecommendationID. GetID maps it to the RecommendationID, or to 0
        ''' when no link row matches.
        ''' </summary>
        Private Sub edit_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
            executeEdit(New Recommendation, GetID(NodeID))
        End Sub

        ''' <summary>
        ''' Links with no matching row drop out of the translated list, so the list passed on can be
        ''' shorter than the selection.
        ''' </summary>
        Private Sub delete_Click(ByVal ExplorerNode As Explorer, ByVal IDCollection As System.Collections.Generic.List(Of Integer))
            executeDelete(New Recommendation, GetIDCollection(IDCollection))
        End Sub

        ''' <summary>
        ''' The dialog gets a fresh Recommendation plus this object, so it can reach the keyed
        ''' adviser and UpdateFavourite. It is disposed once the modal dialog closes.
        ''' </summary>
        Private Sub Favourites_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
            Dim favouritesForm As Form

            favouritesForm = New frmAdviserFavourites(New Recommendation, Me)
            favouritesForm.ShowDialog()
            favouritesForm.Dispose()
            favouritesForm = Nothing
        End Sub

        ''' <summary>
        ''' Delegates to a new Recommendation, passing the translated recommendation ID instead of
        ''' the link ID.
        ''' </summary>
        Public Sub recommendationFromRecommendation_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
            Dim rec As New Recommendation

            rec.recommendationFromRecommendation_Click(ExplorerNode, GetID(NodeID))
        End Sub

        ''' <summary>
        ''' Same translation as above; the move itself is done by Recommendation.
        ''' </summary>
        Public Sub moveRecommendation_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
            Dim rec As New Recommendation

            rec.moveRecommendation_Click(ExplorerNode, GetID(NodeID))
        End Sub

        ''' <summary>
        ''' Same translation as above; the owner change is done by Recommendation.
        ''' </summary>
        Public Sub ChangeOwner_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
            Dim rec As New Recommendation

            rec.ChangeOwner_Click(ExplorerNode, GetID(NodeID))
        End Sub

        ''' <summary>
        ''' FirstOrDefault on an Integer projection returns 0 when no AdviserRecommendation row has
        ''' this ID.
        ''' </summary>
        Private Function GetID(ByVal NodeID As Integer) As Integer
            Dim linq_db As New SoilMate_LinqDataContext(g_connectionString)

            Return (From AdviserRecommendation In linq_db.AdviserRecommendations
               Where AdviserRecommendation.AdviserRecommendationID = NodeID
               Select AdviserRecommendation.RecommendationID).FirstOrDefault
        End Function


        ''' <summary>
        ''' LINQ to SQL turns Contains on the local list into an IN list. The result follows the
        ''' database query order, not the order of IDCollection.
        ''' </summary>
        Private Function GetIDCollection(ByVal IDCollection As List(Of Integer)) As List(Of Integer)
            Dim linq_db As New SoilMate_LinqDataContext(g_connectionString)

            Return (From AdviserRecommendation In linq_db.AdviserRecommendations
               Where IDCollection.Contains(AdviserRecommendation.AdviserRecommendationID)
               Select AdviserRecommendation.RecommendationID).ToList
        End Function

        ''' <summary>ID property (Overrides base class)</summary>
        Public Overrides ReadOnly Property ID As Integer
            Get
                ' CInt throws OverflowException if the Long key goes above Int32.MaxValue.
                ID = CInt(m_adviserRecommendationID)
            End Get
        End Property

        ''' <summary>AdviserID property</summary>
        Public ReadOnly Property AdviserID As Long
            Get
                AdviserID = m_adviserID
            End Get
        End Property

        ''' <summary>_recommendationID property</summary>
        Public Property RecommendationID As Long
            Get
                RecommendationID = m_recommendationID
            End Get
            Set(ByVal value As Long)
                ' m_modified is set only on a real change, so assigning the current value leaves
                ' the dirty flag as it is.
                If m_recommendationID <> value Then
                    m_recommendationID = value
                    m_modified = True
                End If
            End Set
        End Property

        ''' <summary>Check to see of current user is allowed to edit data</summary>
        Public Overrides ReadOnly Property Privilged As Boolean
            Get
                ' Compares the keyed adviser, not the loaded row's m_adviserID, with the current
                ' user. It is true only when the node is the current user's own favourites.
                Privilged = (m_keyID = g_currentUserAdviserID)
            End Get
        End Property

        ''' <summary>Return the form used to edit details </summary>
        Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Form
            '   Create the form using the existing record recommendationID to base the search on
            '   recommendationName control
            formDetail = New frmAdviserFavourites(New RecommendationLastUsed, Me)
        End Function

        ''' <summary>Load record using the appropriate SP</summary>
        ''' <param name="nodeID">ID of node to be loaded. If a new record being added then ID should be zero</param>
        Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
            m_editMode = editMode
            ' nodeID is stored before dispatch. In Add mode, addDetail overwrites it with 0.
            m_adviserRecommendationID = nodeID

            Select Case m_editMode
                Case EditModes.Add
                    loadDetail = addDetail()
                Case EditModes.Edit
                    loadDetail = getDetail()
                Case Else
                    m_lastError = "Undefined edit mode: " & m_editMode.ToString
                    loadDetail = False
            End Select
        End Function

        ''' <summary>Get details for a new record being added</summary>
        Private Function addDetail() As Boolean
            ' The string key column is checked here instead of m_keyCol. An empty string throws
            ' with key 0.
            If m_keyColumn = "" Then
                Throw New InvalidKeyColumnException(0)
            End If

            m_adviserRecommendationID = 0
            ' The new link always belongs to the keyed adviser. RecommendationID stays 0 until the
            ' caller sets the property.
            m_adviserID = m_keyID
            m_recommendationID = 0
            m_dateCreated = System.DBNull.Value
            m_dateModified = System.DBNull.Value
            ' No row version exists yet for a new record, so m_updateVer is cleared. updateDetail
            ' sends it only in Edit mode.
            m_updateVer = Nothing
            m_modified = False

            addDetail = True
        End Function

        ''' <summary>Get details for an existing record being edited</summary>
        Private Function getDetail() As Boolean
            Dim table As DataTable
            Dim row As DataRow

            ' Exactly one row must come back. Zero rows or duplicates set m_lastError with the
            ' count, for example "Unexpected number of records returned 0".
            table = m_dataUtil.getData("AdviserRecommendation", "AdviserRecommendationID", m_adviserRecommendationID)
            If table Is Nothing Then
                m_lastError = m_dataUtil.lastError
                getDetail = False
            ElseIf table.Rows.Count <> 1 Then
                m_lastError = "Unexpected number of records returned " & table.Rows.Count
                getDetail = False
            Else
                row = table.Rows(0)

                '   Copy column data to this object
                Try
                    ' CLng on a DBNull value throws InvalidCastException, which the Catch below
                    ' reports as an invalid column.
                    m_adviserID = CLng(row("adviserID"))
                    m_recommendationID = CLng(row("RecommendationID"))
                    m_dateCreated = row("DateCreated")
                    m_dateModified = row("DateModified")
                    m_updateVer = row("UpdateVer")

                    m_modified = False
                    getDetail = True
                Catch ex As Exception
                    m_lastError = "Invalid column - " & ex.Message
                    getDetail = False
                End Try
            End If
        End Function

        ''' <summary>Update record</summary>
        ''' <returns>True if update successful otherwise False</returns>
        Public Overrides Function updateDetail(Optional ByVal transaction As SqlClient.SqlTransaction = Nothing) As Boolean
            Dim sp As String
            Dim Parameters() As SqlClient.SqlParameter
            Dim numParams As Integer

            ' numParams is the upper bound of the parameter array, not a count. Add uses indexes 0
            ' to 2, and Edit adds index 3 for @UpdateVer.
            Select Case m_editMode
                Case EditModes.Add
                    sp = "sp_AdviserRecommendation_Add"
                    numParams = 2
                Case EditModes.Edit
                    sp = "sp_AdviserRecommendation_Update"
                    numParams = 3
                Case Else
                    '   Invalid edit mode
                    m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                    updateDetail = False
                    Exit Function
            End Select
            If validateDetail() = False Then
                updateDetail = False
            Else
                ' ReDim takes an upper bound, so numParams = 2 gives three slots, which matches
                ' the three parameters filled for Add.
                ReDim Parameters(numParams)

                Dim idParam As SqlClient.SqlParameter = Nothing

                '   Create parameters specific to ADD /UPDATE
                Select Case m_editMode
                    Case EditModes.Add
                        ' An Add has no ID yet, so the parameter is typed and marked Output for
                        ' the stored procedure to fill.
                        idParam = New SqlClient.SqlParameter("@AdviserRecommendationID", SqlDbType.Int)

                        '   ID parameter is OUTPUT
                        idParam.Direction = ParameterDirection.Output
                    Case EditModes.Edit
                        idParam = New SqlClient.SqlParameter("@AdviserRecommendationID", m_adviserRecommendationID)
                End Select
                ' Slot 0 is always the ID parameter. An edit mode that reached this point is
                ' either Add or Edit, so idParam is set.
                Parameters(0) = idParam

                Parameters(1) = New SqlClient.SqlParameter("@AdviserID", m_adviserID)
                Parameters(2) = New SqlClient.SqlParameter("@RecommendationID", m_recommendationID)

                Select Case m_editMode
                    Case EditModes.Edit
                        ' Only Edit sends the row version read by getDetail. The Add array has no
                        ' fourth slot.
                        Parameters(3) = New SqlClient.SqlParameter("@UpdateVer", m_updateVer)
                End Select

                Try
                    If m_dataUtil.executeSP(sp, Parameters, transaction) Then
                        Select Case m_editMode
                            Case EditModes.Add
                                ' The output value is read only after executeSP succeeds. A failed
                                ' or thrown call leaves the old ID in place.
                                m_adviserRecommendationID = CLng(idParam.Value)
                        End Select
                        Return True
                    Else
                        m_lastError = m_dataUtil.lastError
                        updateDetail = False
                    End If

                Catch ex As Exception
                    m_lastError = ex.Message
                    updateDetail = False
                End Try
            End If
        End Function

        ''' <summary>
        ''' validate fields before update
        ''' </summary>
        Private Function validateDetail() As Boolean
            '   Passed validation
            Return True
        End Function

        ''' <summary>Delete list of records from table</summary>
        ''' <param name="IDCollection">Collection of IDs to be deleted</param>
        Public Overrides Function deleteDetail(ByVal IDCollection As List(Of Integer), Optional ByVal transaction As SqlClient.SqlTransaction = Nothing) As Boolean

            ' Every ID is validated before any row is deleted, so a rejected ID stops the whole
            ' batch before anything is changed.
            For Each ID As Integer In IDCollection
                If validateDeleteDetail(ID) = False Then
                    Return False
                End If
            Next

            '   Passed validation - now OK to delete
            For Each ID As Integer In IDCollection
                ' Rows are deleted one at a time. If one fails, those already deleted stay deleted
                ' unless the caller's transaction is rolled back.
                If m_dataUtil.deleteData("AdviserRecommendation", "AdviserRecommendationID", ID, transaction) = False Then
                    m_lastError = m_dataUtil.lastError
                    Return False
                End If
            Next

            'Write this delete out as a CornerPost table update
            DataUtil.sendDeletionToCornerPost("AdviserRecommendation", IDCollection)

            '   Passed delete
            Return True
        End Function

        ''' <summary>
        ''' Check if record can be deleted
        ''' </summary>
        ''' <param name="ID">ID of record to be deleted</param>
        ''' <returns>True if record can be deleted otherwise False</returns>
        ''' <remarks>m_lastError contains appropriate error message if record cannot be deleted</remarks>
        Private Function validateDeleteDetail(ByVal ID As Integer) As Boolean
            '   Passed integrity checks
            m_lastError = ""
            Return True
        End Function
#End Region     '   END  Explorer menu code 

#Region " START  Child node methods "
        ''' <summary>Set name of child node</summary>
        Public Overrides ReadOnly Property NodeName As String
            Get
                ' Display name of the node in the explorer.
                NodeName = "Recommendation Favourite"
            End Get
        End Property

        ''' <summary>Set key column of child node</summary>
        Public Overrides ReadOnly Property NodeKeyName As String
            Get
                ' This column name identifies rows in the list. getColumnID returns it too, so row
                ' IDs are link IDs rather than recommendation IDs.
                NodeKeyName = "AdviserRecommendationID"
            End Get
        End Property

        ''' <summary>Get child node explorer object</summary>
        Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
            ' Favourite links have no child nodes.
            getChildNode = Nothing
        End Function
#End Region     '   END  Child node methods 

#Region " START  List methods "
        ''' <summary>Get column ID</summary>
        Public Overrides Function getColumnID() As String
            getColumnID = Me.NodeKeyName
        End Function

        ''' <summary>Get column name</summary>
        Public Overrides Function getColumnName() As String
            ' Column naming comes from Recommendation, because the rows show recommendation data.
            getColumnName = m_recommendation.getColumnName
        End Function

        ''' <summary>Returns default columns used in list control</summary>
        Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
            ' Default columns are whatever Recommendation currently reports, so changes made
            ' through updateListColumns show up here.
            defaultListColumns = m_recommendation.getListRowsColumns
        End Function

        ''' <summary>Get current settings for list columns</summary>
        Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
            getListRowsColumns = defaultListColumns()
        End Function

        ''' <summary>Update the columns in the list control</summary>
        Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)
            m_recommendation.updateListColumns(columns)
        End Sub

        ''' <summary>Get list of rows (Overrides base clase)</summary>
        Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As System.Data.DataTable
            Dim table As DataTable

            ' A null table means the query failed. The error text is copied so callers can read it
            ' through m_lastError.
            table = getData()
            If table Is Nothing Then
                m_lastError = m_dataUtil.lastError
            End If
            getListRows = table
        End Function

        ''' <summary>Update sort column and order used in com=-bo box list</summary>
        Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)
            ' Sorting is applied through Recommendation only. m_sortColumn and m_sortSequence stay
            ' unchanged.
            m_recommendation.updateSortColumn(sortColumn, sortSequence)
        End Sub

        Private Function getData() As DataTable
            Dim criteria As String

            ' Builds the filter by concatenation. For example, m_keyID = 42 gives "AdviserID =
            ' 42".
            criteria = "AdviserID = " & m_keyID
            getData = m_dataUtil.getData("vw_Recommendation_List_Favourites", criteria)
        End Function

        Public Function getLastUsed() As DataTable
            Dim table As DataTable

            ' Rows are ordered by DateModified descending, so the most recently changed favourites
            ' come first.
            table = m_dataUtil.getData("vw_Recommendation_List_LastUsed_Favourites", "AdviserID", m_keyID,
                                       "DateModified", SortSequences.Descending)
            If table Is Nothing Then
                m_lastError = m_dataUtil.lastError
            End If
            getLastUsed = table
        End Function

        ''' <summary>
        ''' Update Favourite flag
        ''' </summary>
        Public Function UpdateFavourite(ByVal ID As Long, ByVal flag As Boolean) As Boolean Implements IFavourite.UpdateFavourite
            ' ID is a RecommendationID, not a link ID, and the adviser comes from the key. Unlike
            ' addDetail, no key check is made first.
            Dim sp As String
            Dim Parameters() As SqlClient.SqlParameter

            sp = "sp_AdviserRecommendation_UpdateFavourite"
            ' Upper bound 2 gives three slots: adviser, recommendation and flag.
            ReDim Parameters(2)
            Parameters(0) = New SqlClient.SqlParameter("@AdviserID", m_keyID)
            Parameters(1) = New SqlClient.SqlParameter("@RecommendationID", ID)
            Parameters(2) = New SqlClient.SqlParameter("@Flag", flag)

            Try
                ' No transaction is passed, so the call runs outside any transaction the caller
                ' holds. Both a false return and an exception return False with m_lastError set.
                If m_dataUtil.executeSP(sp, Parameters, Nothing) Then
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
#End Region     '   END  List methods 
    End Class
End Namespace
