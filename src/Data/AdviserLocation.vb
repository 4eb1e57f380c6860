Option Strict On
Option Explicit On

Imports SoilMate.Linq

Namespace Data
    Public Class AdviserLocation
        Inherits Explorer
        Implements IFavourite

        '''<Summary>Key column enum</Summary>
        Public Enum KeyCols As Integer
            AdviserID = 1
        End Enum

        Private m_keyCol As KeyCols
        Private m_sortColumn As String = "LocationName"
        Private m_sortSequence As SortSequences = SortSequences.Ascending

        Private m_adviserLocationID As Long
        Private m_adviserID As Long
        Private m_locationID As Long
        Private m_Location As New Location
        Protected m_favouritesMenu As PopupMenuItem

#Region " START  Initialisation "
        ''' <summary>Constructor - key must be initialised using the KeyColumn method</summary>
        Public Sub New()
            ' Zero is not a defined KeyCols member. addDetail and UpdateFavourite throw until
            ' KeyColumn has been called with AdviserID.
            m_keyCol = CType(0, KeyCols)
            '   Add the popup menu items for the data
            InitialisePopupMenuItems()
        End Sub

        ''' <summary>Constructor - put key, ID pair here</summary>
        Public Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
            ' KeyColumn must run before InitialisePopupMenuItems because Privilged reads m_keyID
            ' to decide whether the Favourites item is added. Setting the key later adds it through KeyColumn.
            KeyColumn(KeyCol, KeyID)

            '   Add the popup menu items for the data
            InitialisePopupMenuItems()
        End Sub

        ''' <summary>Constructor - put key, ID pair here</summary>
        Public Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Long, ByVal applicationType As SoilMate.Recommendation.BlendApplicationTypes)
            ' applicationType is not stored. This constructor sets the key and menus exactly as
            ' the two-argument one does.
            KeyColumn(KeyCol, KeyID)

            '   Add the popup menu items for the data
            InitialisePopupMenuItems()
        End Sub

        ''' <summary>Key column SET method</summary>
        Public Sub KeyColumn(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
            ' AdviserID (1) is the only accepted value. For example, 0 or 2 throws
            ' InvalidKeyColumnException and leaves the current key unchanged.
            If [Enum].IsDefined(GetType(KeyCols), KeyCol) = False Then
                Throw New InvalidKeyColumnException(KeyCol)
            Else
                m_keyCol = KeyCol
                ' This string becomes the column name in whereCriteria, so the list query filters
                ' on AdviserID.
                m_keyColumn = m_keyCol.ToString   ' reset base class key column
                m_keyID = KeyID
                AddFavouritesMenuItem()
            End If
        End Sub
#End Region    '   END  Initialisation 

#Region " START  Explorer menu code "
        ''' <summary>Initialise popup menu items</summary>
        Private Sub InitialisePopupMenuItems()
            '   Adviser location does not have an ADD/EDIT/DELETE as it is read-only record 
            '   setup by the individual adviser as favourites
            RemoveDefaultAddMenuItem()
            RemoveDefaultEditMenuItem()
            RemoveDefaultDeleteMenuItem()

            ' The Favourites item is only added when the keyed adviser is the current user, so
            ' other advisers' lists get no Favourites item.
            AddFavouritesMenuItem()
        End Sub

        ''' <summary>Add the Favourites menu item once, when the keyed adviser is the current user</summary>
        Private Sub AddFavouritesMenuItem()
            If Privilged AndAlso m_favouritesMenu Is Nothing Then
                m_favouritesMenu = New PopupMenuItem("Favourites", AddressOf Favourites_Click,
                                                 False, False, False, True, g_iconFavourite, True, False, False, True)
                m_popupMenuItemCollection.Add(m_favouritesMenu)
            End If
        End Sub

        Private Sub Favourites_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
            Dim favouritesForm As Form

            favouritesForm = New frmAdviserFavourites(New Location, Me)
            ' A form shown with ShowDialog is not disposed on close, so it is disposed here once
            ' the dialog returns.
            favouritesForm.ShowDialog()
            favouritesForm.Dispose()
            favouritesForm = Nothing
        End Sub

        ''' <summary>ID property (Overrides base class)</summary>
        Public Overrides ReadOnly Property ID As Integer
            Get
                ' CInt narrows the Long ID and throws OverflowException if the value is above
                ' Int32.MaxValue.
                ID = CInt(m_adviserLocationID)
            End Get
        End Property

        ''' <summary>AdviserID property</summary>
        Public ReadOnly Property adviserID As Long
            Get
                adviserID = m_adviserID
            End Get
        End Property

        ''' <summary>_locationID property</summary>
        Public Property LocationID As Long
            Get
                LocationID = m_locationID
            End Get
            Set(ByVal value As Long)
                ' The record is only flagged as modified when the value actually changes.
                ' Assigning the same ID leaves m_modified as it was.
                If m_locationID <> value Then
                    m_locationID = value
                    m_modified = True
                End If
            End Set
        End Property

        ''' <summary>Check to see of current user is allowed to edit data</summary>
        Public Overrides ReadOnly Property Privilged As Boolean
            Get
                Privilged = (m_keyID = g_currentUserAdviserID)
            End Get
        End Property

        ''' <summary>Return the form used to edit details </summary>
        Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Form
            ' A new favourites form is always returned, whatever editMode and nodeID are.
            formDetail = New frmAdviserFavourites(New Location, Me)
        End Function

        ''' <summary>Load record using the appropriate SP</summary>
        ''' <param name="nodeID">ID of node to be loaded. If a new record being added then ID should be zero</param>
        Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
            m_editMode = editMode
            ' The ID is stored before dispatch. addDetail then resets it to 0 for a new record.
            m_adviserLocationID = nodeID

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
            ' Add requires the adviser key, because the new favourite is owned by m_keyID. It
            ' throws rather than returning False.
            If m_keyCol <> KeyCols.AdviserID Then
                Throw New InvalidKeyColumnException(m_keyCol)
            End If

            m_adviserLocationID = 0
            m_adviserID = m_keyID
            m_locationID = 0
            ' A new record has no dates or version until it is saved.
            m_dateCreated = System.DBNull.Value
            m_dateModified = System.DBNull.Value
            m_updateVer = Nothing
            m_modified = False

            addDetail = True
        End Function

        ''' <summary>Get details for an existing record being edited</summary>
        Private Function getDetail() As Boolean
            Dim table As DataTable
            Dim row As DataRow

            table = m_dataUtil.getData("AdviserLocation", "AdviserLocationID", m_adviserLocationID)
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
                    ' CLng throws on a DBNull column. That is caught below and reported as an
                    ' invalid column.
                    m_adviserID = CLng(row("AdviserID"))
                    m_locationID = CLng(row("LocationID"))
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
            Dim linq_db As SoilMate_LinqDataContext

            If validateDetail() = False Then
                Return False
            End If

            ' This write goes through LINQ to SQL on its own connection from g_connectionString.
            ' The transaction argument does not cover it.
            linq_db = New SoilMate_LinqDataContext(g_connectionString)
            Try
                Dim locationRecord As New SoilMate.Linq.AdviserLocation

                Select Case m_editMode
                    Case EditModes.Add
                        With locationRecord
                            ' On insert, DateCreated and DateModified both take the current local
                            ' time.
                            .DateCreated = Now
                            .DateModified = Now
                            .AdviserID = CInt(m_adviserID)
                            .LocationID = CInt(m_locationID)
                        End With

                        linq_db.AdviserLocations.InsertOnSubmit(locationRecord)
                    Case EditModes.Edit
                        ' If the row has gone, FirstOrDefault returns Nothing and the With block
                        ' below throws. The Catch then reports the failure through m_lastError.
                        locationRecord = (From x In linq_db.AdviserLocations
                                          Where x.AdviserLocationID = m_adviserLocationID
                                          Select x).FirstOrDefault

                        With locationRecord
                            .LocationID = CInt(m_locationID)
                            .DateModified = Now
                        End With
                    Case Else
                        m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                        Return False
                End Select

                linq_db.SubmitChanges()
                ' The ID is copied from the entity after SubmitChanges so that a database-assigned
                ' ID on an inserted row is picked up.
                m_adviserLocationID = locationRecord.AdviserLocationID

                Return True

            Catch ex As Exception
                m_lastError = ex.Message
                updateDetail = False
            Finally
                linq_db.Dispose()
            End Try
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
            ' Every ID is validated before any delete, so one rejected ID means nothing is
            ' deleted.
            For Each ID As Integer In IDCollection
                If validateDeleteDetail(ID) = False Then
                    Return False
                End If
            Next

            '   Passed validation - now OK to delete
            For Each ID As Integer In IDCollection
                ' Rows are deleted one ID at a time. A failure part-way leaves earlier rows
                ' deleted unless the caller's transaction is rolled back.
                If m_dataUtil.deleteData("AdviserLocation", "AdviserLocationID", ID, transaction) = False Then
                    m_lastError = m_dataUtil.lastError
                    Return False
                End If
            Next

            'Write this delete out as a CornerPost table update
            DataUtil.sendDeletionToCornerPost("AdviserLocation", IDCollection)

            '   Passed delete
            deleteDetail = True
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
            validateDeleteDetail = True
        End Function
#End Region     '   END  Explorer menu code 

#Region " START  Child node methods "
        ''' <summary>Set name of child node</summary>
        Public Overrides ReadOnly Property NodeName As String
            Get
                NodeName = "Location Favourite"
            End Get
        End Property

        ''' <summary>Set key column of child node</summary>
        Public Overrides ReadOnly Property NodeKeyName As String
            Get
                NodeKeyName = "AdviserLocationID"
            End Get
        End Property

        ''' <summary>Get child node explorer object</summary>
        Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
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
            ' Column names, list columns and sort settings are delegated to the embedded Location,
            ' so the favourites list uses Location's column layout.
            getColumnName = m_Location.getColumnName
        End Function

        ''' <summary>Returns default columns used in list control</summary>
        Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
            defaultListColumns = m_Location.getListRowsColumns
        End Function

        ''' <summary>Get current settings for list columns</summary>
        Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
            getListRowsColumns = defaultListColumns()
        End Function

        ''' <summary>Update the columns in the list control</summary>
        Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)
            m_Location.updateListColumns(columns)
        End Sub

        ''' <summary>Get list of rows (Overrides base clase)</summary>
        Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As System.Data.DataTable
            Dim table As DataTable

            ' Reads the adviser's favourites from the view, filtered by whereCriteria and ordered
            ' by LocationName ascending by default.
            table = m_dataUtil.getData("vw_AdviserLocation_List", "*", whereCriteria(), m_sortColumn, m_sortSequence, False)
            If table Is Nothing Then
                m_lastError = m_dataUtil.lastError
            End If
            getListRows = table
        End Function

        ''' <summary>Update sort column and order used in com=-bo box list</summary>
        Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)
            m_sortColumn = sortColumn
            m_sortSequence = sortSequence
            m_Location.updateSortColumn(sortColumn, sortSequence)
        End Sub

        ''' <summary>
        ''' Update Favourite flag
        ''' </summary>
        Public Function UpdateFavourite(ByVal ID As Long, ByVal flag As Boolean) As Boolean Implements IFavourite.UpdateFavourite
            Dim sp As String
            Dim Parameters() As SqlClient.SqlParameter

            ' The favourite flag is set per adviser, so the adviser key must be set first.
            If m_keyCol <> KeyCols.AdviserID Then
                Throw New InvalidKeyColumnException(m_keyCol)
            End If

            sp = "sp_AdviserLocation_UpdateFavourite"
            ' ReDim takes the upper bound, so Parameters(2) gives three elements, indexes 0 to 2.
            ReDim Parameters(2)
            Parameters(0) = New SqlClient.SqlParameter("@AdviserID", m_keyID)
            ' ID here is a LocationID, not an AdviserLocationID node ID.
            Parameters(1) = New SqlClient.SqlParameter("@LocationID", ID)
            Parameters(2) = New SqlClient.SqlParameter("@Flag", flag)

            Try
                ' A Nothing transaction means the flag change is made outside any caller's
                ' transaction.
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


        ''' <summary>
        ''' Builds the list filter from the key. For example, key column "AdviserID" with m_keyID 42
        ''' gives "AdviserID=42", and an empty key column gives an empty string.
        ''' </summary>
        Private Function whereCriteria() As String
            Dim criteria As String = ""
            Dim andStr As String = ""

            If m_keyColumn <> "" Then
                criteria &= andStr & m_keyColumn & "=" & m_keyID
                andStr = " AND"
            End If

            whereCriteria = criteria
        End Function
#End Region     '   END  List methods 
    End Class
End Namespace
