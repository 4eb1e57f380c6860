' Adviser records are loaded, validated and saved here, and each adviser appears as a node in the
' explorer tree with its own list, detail form, child folders and popup actions. loadDetail fills
' the fields, either as defaults for a new adviser or from one Adviser row, and it always loads
' the linked contact with them. updateDetail or updateDetailCP saves the contact first and then
' calls a stored procedure for the adviser, using the contact's ID. mergeDetail brings in an
' adviser from another database, giving it a login name that is not yet taken, and then saves it
' through updateDetail. SetActiveFlag changes only the Active column and ignores any loaded state.
Imports System.Data.SqlClient
Imports System.Reflection
Imports SoilMate.Data

Namespace Data
Public Class Adviser
    Inherits Explorer

    Protected m_sortColumn As String = "LoginName"                  ' Column that is used for sorting rows in list.
    Protected m_sortSequence As SortSequences = SortSequences.Ascending ' Sort sequence of list rows.

    ' Adviser fields.
    Protected m_adviserID As Integer
    ''' <summary>
    ''' Filled by getDetail from the LoginName column and sent as a VarChar of length 20 on save.
    ''' </summary>
    Protected m_loginName As String
    ''' <summary>
    ''' Kept as raw bytes and sent unchanged as VarBinary; validateDetail rejects Nothing but
    ''' accepts an empty array.
    ''' </summary>
    Protected m_password As Byte()
    ''' <summary>
    ''' In Add mode this is replaced by the contact's new ID once the contact has been saved.
    ''' </summary>
    Protected m_contactID As Integer
    Protected m_uniqueRefLocal As System.Guid
    Protected m_uniqueRefGlobal As System.Guid
    ''' <summary>
    ''' Sent as an Image parameter; mergeDetail sets it to a zero-length array, not Nothing.
    ''' </summary>
    Protected m_licence As Byte()
    ''' <summary>
    ''' Changed through the Active property and saved by updateDetail, or written straight to the
    ''' database by SetActiveFlag.
    ''' </summary>
    Protected m_active As Boolean

    ' Contacts.
    Private m_contact As Contact

    ''' <summary>
    ''' The contact object is created before anything else because addDetail, getDetail and
    ''' mergeDetail all call into it.
    ''' </summary>
    Public Sub New()
        m_contact = New Contact()   ' Create base contact object.
        InitialisePopupMenuItems()
    End Sub

    ' Setup Popup Menu Items
    Private Sub InitialisePopupMenuItems()
        ' The default Add and Delete entries are removed, so this node's popup menu offers only
        ' the three adviser actions below.
        RemoveDefaultAddMenuItem()
        RemoveDefaultDeleteMenuItem()

        Dim ass As Assembly = Assembly.GetExecutingAssembly
        ' Each item is tied to a handler of the form (Explorer, NodeID); the boolean flags and
        ' icon are passed to PopupMenuItem unchanged.
        Me.m_popupMenuItemCollection.Add _
            (New PopupMenuItem("Make Active Adviser", AddressOf SetActiveAdviser, False, False, True, False, modMain.g_iconUserOk, False, False, False, True))
        Me.m_popupMenuItemCollection.Add _
            (New PopupMenuItem("Make Adviser Inactive", AddressOf SetInactiveAdviser, False, False, True, False, modMain.g_iconUserBlock, False, False, False, False))
        Me.m_popupMenuItemCollection.Add _
            (New PopupMenuItem("Change Adviser Active Status", AddressOf SetAdviserActiveStatus, False, False, False, False, modMain.g_iconUserInfo, False, False, False, False))
    End Sub

    Private Sub SetActiveAdviser(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        ' Writes the flag straight to the database through SetActiveFlag; the loaded fields,
        ' m_active included, are not changed.
        SetActiveFlag(NodeID, True)
    End Sub

    Private Sub SetInactiveAdviser(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        SetActiveFlag(NodeID, False)
    End Sub

    Private Sub SetAdviserActiveStatus(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        ' Hands the work to a routine in modMain; the node and ID passed in are not used here.
        modMain.ChangeAdviserActiveStatus()
    End Sub

#Region "Class Properties"

    Public Overrides ReadOnly Property ID() As Integer
        Get
            Return m_adviserID
        End Get
    End Property

    Public Property LoginName() As String
        Get
            Return m_loginName
        End Get
        Set(ByVal Value As String)
            ' Setters set m_modified only when the value really changes, so assigning the same
            ' value keeps the object clean.
            If m_loginName <> Value Then
                m_loginName = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property Password() As Byte()
        Get
            Return m_password
        End Get
        Set(ByVal Value As Byte())
            ' A byte array cannot be compared with <>, so every assignment sets m_modified, even
            ' when the contents are the same.
            m_password = Value
            m_modified = True
        End Set
    End Property

    Public Property ContactID() As Integer
        Get
            Return m_contactID
        End Get
        Set(ByVal Value As Integer)
            If m_contactID <> Value Then
                m_contactID = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property UniqueRefLocal() As System.Guid
        Get
            Return m_uniqueRefLocal
        End Get
        Set(ByVal Value As System.Guid)
            ' Guids are compared with DataUtil.compareObject before m_modified is set.
            If Not DataUtil.compareObject(m_uniqueRefLocal, Value) Then
                m_uniqueRefLocal = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property UniqueRefGlobal() As System.Guid
        Get
            Return m_uniqueRefGlobal
        End Get
        Set(ByVal Value As System.Guid)
            If Not DataUtil.compareObject(m_uniqueRefGlobal, Value) Then
                m_uniqueRefGlobal = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property Licence() As Byte()
        Get
            Return m_licence
        End Get
        Set(ByVal Value As Byte())
            ' As with Password, every assignment marks the object modified.
            m_licence = Value
            m_modified = True
        End Set
    End Property

    Public Property Active() As Boolean
        Get
            Return m_active
        End Get
        Set(ByVal Value As Boolean)
            If m_active <> Value Then
                m_active = Value
                m_modified = True
            End If
        End Set
    End Property

    ' Contact data.
    Public ReadOnly Property Contact() As Contact
        Get
            Return m_contact
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Returns Nothing when loading fails; the reason is then in m_lastError for the caller.
    ''' </summary>
    Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As System.Windows.Forms.Form
        If loadDetail(editMode, nodeID) Then
            Return New frmDetailAdviser(Me)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Sets the edit mode and ID first, because addDetail, getDetail and later updateDetail all
    ''' read them.
    ''' </summary>
    Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
        m_editMode = editMode
        m_adviserID = nodeID
        Select Case m_editMode
            Case EditModes.Add
                Return addDetail()
            Case EditModes.Edit
                Return getDetail()
            Case Else
                ' Any mode other than Add or Edit is refused, and nothing is loaded.
                m_lastError = "Undefined edit mode: " & m_editMode.ToString
                Return False
        End Select
    End Function

    ' Initialise object details.
    Private Function addDetail() As Boolean

        ' Load defaults.
        m_contact.loadDetail(EditModes.Add, 0)  ' Save default contact.

        ' Resets every field so an object that was used before carries nothing over; m_contactID
        ' takes whatever ID the new default contact has, and updateDetail replaces it after the
        ' contact is inserted.
        m_adviserID = 0
        m_loginName = "" : m_password = Nothing : m_contactID = m_contact.ID
        m_uniqueRefLocal = Nothing : m_uniqueRefGlobal = Nothing
        m_licence = Nothing : m_dateCreated = Nothing : m_dateModified = Nothing : m_updateVer = Nothing : m_active = False
        ' Cleared last so that a freshly initialised adviser does not count as modified.
        m_modified = False
        Return True
    End Function

    ' Load details from database.
    Private Function getDetail() As Boolean

        ' Exactly one row is expected for the key; none, or more than one, is reported as an error
        ' and no fields change.
        Dim dt As DataTable = m_dataUtil.getData("Adviser", "AdviserID", m_adviserID)
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        End If
        If dt.Rows.Count <> 1 Then
            m_lastError = "Unexpected number of records returned " & dt.Rows.Count
            Return False
        End If
        Dim dr As DataRow = dt.Rows(0)

        Try
            ' Assignments from the row are late-bound conversions, so a missing column or a DBNull
            ' in a typed field throws and is caught below.
            m_loginName = dr("LoginName") : m_password = dr("Password") : m_contactID = dr("ContactID")
            ' The contact is loaded in the same mode as the adviser, after ContactID is known; a
            ' contact failure stops the load and passes its error on.
            If Not m_contact.loadDetail(m_editMode, m_contactID) Then
                m_lastError = m_contact.LastError
                Return False
            End If

            m_uniqueRefLocal = dr("UniqueRefLocal") : m_uniqueRefGlobal = dr("UniqueRefGlobal") : m_licence = dr("Licence")
            ' UpdateVer is kept so it can be sent back as @UpdateVer when saving in Edit mode.
            m_dateCreated = dr("DateCreated") : m_dateModified = dr("DateModified") : m_updateVer = dr("UpdateVer")
            m_active = dr("Active")

            ' Reached only after every column is read, so a partly failed load returns False
            ' before this line.
            m_modified = False
            Return True
        Catch ex As Exception
            m_lastError = "Invalid column - " & ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Order matters: the mode is checked, then validateDetail, then the contact is saved, then the
    ''' adviser, so a blank login or password stops the method before any contact write.
    ''' </summary>
    Public Overrides Function updateDetail(Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean
        Dim spName As String
        Select Case m_editMode
            Case EditModes.Add
                spName = "sp_Adviser_Add"
            Case EditModes.Edit
                spName = "sp_Adviser_Update"
            Case Else
                m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                Return False
        End Select

        ' Validation happens before the contact is saved, so invalid adviser data never leaves a
        ' contact row behind.
        If Not validateDetail() Then Return False

        ' Save contact data.
        If Not m_contact.updateDetail(transaction) Then
            m_lastError = m_contact.LastError
            Return False
        End If
        ' Only a newly inserted contact brings a new ID; an edited contact keeps the ID already
        ' held.
        If m_contact.EditMode = EditModes.Add Then m_contactID = m_contact.ID

        ' Save adviser data.
        Dim arParams(7) As SqlParameter

        ' In Add mode @AdviserID is an output parameter that the procedure fills; in Edit mode it
        ' carries the existing key.
        Dim paramAdviserID As SqlParameter = Nothing
        Select Case m_editMode
            Case EditModes.Add
                paramAdviserID = DataUtil.AddNewSQLParameter("@AdviserID", SqlDbType.Int, ParameterDirection.Output)
            Case EditModes.Edit
                paramAdviserID = DataUtil.AddNewSQLParameter("@AdviserID", m_adviserID, SqlDbType.Int)
        End Select
        arParams(0) = paramAdviserID

        ' Indices 0 to 6 are the same in both modes; index 7 depends on the mode, which gives the
        ' eight slots of arParams(7).
        arParams(1) = DataUtil.AddNewSQLParameter("@LoginName", m_loginName, SqlDbType.VarChar, 20)
        arParams(2) = DataUtil.AddNewSQLParameter("@Password", m_password, SqlDbType.VarBinary)
        arParams(3) = DataUtil.AddNewSQLParameter("@ContactID", m_contactID, SqlDbType.Int)
        arParams(4) = DataUtil.AddNewSQLParameter("@UniqueRefGlobal", m_uniqueRefGlobal, SqlDbType.UniqueIdentifier)
        arParams(5) = DataUtil.AddNewSQLParameter("@Licence", m_licence, SqlDbType.Image)
        arParams(6) = DataUtil.AddNewSQLParameter("@Active", m_active, SqlDbType.Bit)
        Select Case m_editMode
            Case EditModes.Add
                ' Add sends UniqueRefLocal through DataUtil.guidToNull, and Edit sends the stored
                ' UpdateVer as a Timestamp.
                arParams(7) = DataUtil.AddNewSQLParameter("@UniqueRefLocal", DataUtil.guidToNull(m_uniqueRefLocal), SqlDbType.UniqueIdentifier)
            Case Else
                arParams(7) = DataUtil.AddNewSQLParameter("@UpdateVer", m_updateVer, SqlDbType.Timestamp)
        End Select

        Try
            If m_dataUtil.executeSP(spName, arParams, transaction) Then
                Select Case m_editMode
                    Case EditModes.Add
                        ' The new key is read from the output parameter only after the procedure
                        ' succeeds, so ID stays 0 if the insert fails.
                        m_adviserID = paramAdviserID.Value
                End Select
                Return True
            Else
                m_lastError = m_dataUtil.lastError
                Return False
            End If
        Catch ex As Exception
            ' Exceptions from executeSP or from reading the output value become m_lastError, and
            ' the method returns False.
            m_lastError = ex.Message
            Return False
        End Try
    End Function

    ' Same as updateDetail but it sets m_contactID with the value from updateDetail.
    ' required to execute CP level function
    Public Function updateDetailCP(ByVal myAdviserID As Integer, ByVal myContactID As Integer, Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean

        ' Apart from the procedure name for Add, this matches updateDetail: the adviser ID comes
        ' from the caller and the contact is saved through updateDetailCP with myContactID.
        Dim spName As String
        Select Case m_editMode
            Case EditModes.Add
                spName = "sp_Adviser_Add_CP"
            Case EditModes.Edit
                spName = "sp_Adviser_Update"
            Case Else
                m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                Return False
        End Select

        If Not validateDetail() Then Return False

        ' Save contact data.
        If Not m_contact.updateDetailCP(myContactID, Nothing) Then
            m_lastError = m_contact.LastError
            Return False
        End If
        If m_contact.EditMode = EditModes.Add Then m_contactID = m_contact.ID

        ' Save adviser data.
        Dim arParams(7) As SqlParameter

        Dim paramAdviserID As SqlParameter = Nothing
        Select Case m_editMode
            Case EditModes.Add
                ' In Add mode the caller's myAdviserID is sent as the key value, and m_adviserID
                ' is then set from this parameter's Value after success.
                paramAdviserID = DataUtil.AddNewSQLParameter("@AdviserID", SqlDbType.Int, ParameterDirection.Input)
                paramAdviserID.Value = myAdviserID
            Case EditModes.Edit
                paramAdviserID = DataUtil.AddNewSQLParameter("@AdviserID", m_adviserID, SqlDbType.Int)
        End Select
        arParams(0) = paramAdviserID

        arParams(1) = DataUtil.AddNewSQLParameter("@LoginName", m_loginName, SqlDbType.VarChar, 20)
        arParams(2) = DataUtil.AddNewSQLParameter("@Password", m_password, SqlDbType.VarBinary)
        arParams(3) = DataUtil.AddNewSQLParameter("@ContactID", m_contactID, SqlDbType.Int)
        arParams(4) = DataUtil.AddNewSQLParameter("@UniqueRefGlobal", m_uniqueRefGlobal, SqlDbType.UniqueIdentifier)
        arParams(5) = DataUtil.AddNewSQLParameter("@Licence", m_licence, SqlDbType.Image)
        arParams(6) = DataUtil.AddNewSQLParameter("@Active", m_active, SqlDbType.Bit)
        Select Case m_editMode
            Case EditModes.Add
                arParams(7) = DataUtil.AddNewSQLParameter("@UniqueRefLocal", DataUtil.guidToNull(m_uniqueRefLocal), SqlDbType.UniqueIdentifier)
            Case Else
                arParams(7) = DataUtil.AddNewSQLParameter("@UpdateVer", m_updateVer, SqlDbType.Timestamp)
        End Select

        Try
            If m_dataUtil.executeSP(spName, arParams, transaction) Then
                Select Case m_editMode
                    Case EditModes.Add
                        m_adviserID = paramAdviserID.Value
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
        ' Both Nothing and "" count as blank for the login name.
        If m_loginName Is Nothing OrElse m_loginName = "" Then
            m_lastError = "Login Name must not be blank"
            Return False
        End If
        If m_password Is Nothing Then
            m_lastError = "Password must not be blank"
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Every ID is validated before any row is deleted, so a single refusal leaves all rows in
    ''' place.
    ''' </summary>
    Public Overrides Function deleteDetail(ByVal IDCollection As System.Collections.Generic.List(Of Integer), Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean
        For Each ID As Integer In IDCollection
            If Not validateDeleteDetail(ID) Then Return False
        Next

        For Each ID As Integer In IDCollection
            ' Rows are deleted one at a time; if one fails, the method stops and returns False,
            ' and any earlier deletes in this call are undone only if the caller's transaction is
            ' rolled back.
            Dim deleted As Boolean = m_dataUtil.deleteData("Adviser", "AdviserID", ID, transaction)
            If deleted = False Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If
        Next

        ' Send delete transaction to CornerPost
        If Not DataUtil.sendDeletionToCornerPost("Adviser", IDCollection) Then
            m_lastError = "Failed to send delete transaction to CornerPost."
        End If

        Return True
    End Function

    Private Function validateDeleteDetail(ByVal ID As Integer) As Boolean
        ' Clears any earlier error and accepts every ID.
        m_lastError = ""
        Return True
    End Function

#Region "Explorer overrides"

    Public Overrides ReadOnly Property NodeName() As String
        Get
            Return "Adviser"
        End Get
    End Property

    Public Overrides ReadOnly Property NodeKeyName() As String
        Get
            Return "AdviserID"
        End Get
    End Property

    ''' <summary>
    ''' Each folder is filtered by this adviser's ID. The evaluation model parameters folder is
    ''' added only when the current licence has ShowRALTEVIA set.
    ''' </summary>
    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
        ' The folder and each child node get the same nodeID, so every child list shows only this
        ' adviser's rows.
        Dim advParent As New Folder("AdviserID", nodeID)
        With advParent
            .addNode("Adviser Comments", New AdviserComment(AdviserComment.KeyCols.AdviserID, nodeID))
            .addNode("Adviser Comment Favourites", New AdviserCommentFavourite(AdviserComment.KeyCols.AdviserID, nodeID))
            .addNode("Application Comments", New ApplicationComment(ApplicationComment.KeyCols.AdviserID, nodeID))
            .addNode("Application Comments Favourites", New AdviserApplicationComment(AdviserApplicationComment.KeyCols.AdviserID, nodeID))
            .addNode("Timing Comments", New TimingComment(TimingComment.KeyCols.AdviserID, nodeID))
            .addNode("Timing Comments Favourites", New AdviserTimingComment(AdviserTimingComment.KeyCols.AdviserID, nodeID))
            .addNode("Evaluation Favourites", New AdviserEvaluation(AdviserEvaluation.KeyCols.AdviserID, nodeID))
            If g_currentUserLicenceDetail.ShowRALTEVIA Then .addNode("Evaluation Model Parameters Favourites", New AdviserEvaluationModelParameter(AdviserEvaluationModelParameter.KeyCols.AdviserID, nodeID))
            .addNode("Recommendation Favourites", New AdviserRecommendation(AdviserRecommendation.KeyCols.AdviserID, nodeID))
            .addNode("Product Favourites", New AdviserFPD_Blend(AdviserFPD_Blend.KeyCols.AdviserID, nodeID))
            .addNode("Location Favourites", New AdviserLocation(AdviserLocation.KeyCols.AdviserID, nodeID))
        End With
        Return advParent
    End Function

    ' Return column ID for list.
    Public Overrides Function getColumnID() As String
        ' Rows are keyed by AdviserID, the same column NodeKeyName returns.
        Return NodeKeyName
    End Function

    ' Return field value for list.
    Public Overrides Function getColumnName() As String
        Return "LoginName"
    End Function

    ' Return default columns that will be shown in list of rows.
    Public Overrides Function defaultListColumns() As SoilMate.Data.ExplorerListColumnCollection
        Dim explorerListColumns As New ExplorerListColumnCollection

        With explorerListColumns
            ' Column names must match those returned by vw_Adviser_List, which getListRows reads.
            .Add("LoginName", 80, FilterColumnTypes.Text)
            .Add("Name", 100, FilterColumnTypes.Text)
            .Add("Company", 100, FilterColumnTypes.Text)
            .Add("DateCreated", "Created", 100, FilterColumnTypes.DateTime)
            .Add("DateModified", "Modified", 100, FilterColumnTypes.DateTime)
            .Add("Active", 50, FilterColumnTypes.YesNo)
        End With
        Return explorerListColumns
    End Function

    ' Return columns of list rows.
    Public Overrides Function getListRowsColumns() As SoilMate.Data.ExplorerListColumnCollection
        ' Because updateListColumns keeps nothing, the list always shows these default columns.
        Return defaultListColumns()
    End Function

    ''' <summary>
    ''' Column changes from the list are not kept.
    ''' </summary>
    Public Overrides Sub updateListColumns(ByVal columns As SoilMate.Data.ExplorerListColumnCollection)

    End Sub

    ' Return table of data to be displayed in list.
    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As System.Data.DataTable
        ' Rows are limited by the inherited m_keyColumn and m_keyID and ordered by m_sortColumn
        ' and m_sortSequence; since updateSortColumn keeps nothing, the order is always LoginName
        ' ascending.
        Dim dt As DataTable = m_dataUtil.getData("vw_Adviser_List", m_keyColumn, m_keyID, m_sortColumn, m_sortSequence)
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return Nothing
        End If
        Return dt
    End Function

    ''' <summary>
    ''' The requested sort is not stored, so m_sortColumn and m_sortSequence keep their defaults.
    ''' </summary>
    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)

    End Sub

#End Region

    ' Merge history data copied from source database.
    Public Function mergeDetail(ByVal editMode As EditModes, ByVal nodeID As Long, ByVal Adviser As MergeDocumentAdviser, ByVal ContactID As Long) As Boolean
        ' The mode and ID are set before either branch, because getDetail and updateDetail read
        ' them.
        m_editMode = editMode
        m_adviserID = nodeID

        Select Case m_editMode
            Case EditModes.Add
                ' Load Contact
                If Not m_contact.loadDetail(EditModes.Edit, ContactID) Then
                    m_lastError = m_contact.LastError
                    Return False
                End If
                ' Set IDs
                m_contactID = ContactID
                ' Try and make the login name unique by adding _1, _2 etc
                m_loginName = mergeUniqueLoginName(Adviser.LoginName)
                ' Nothing means the uniqueness query failed, and m_lastError already holds the
                ' reason.
                If m_loginName Is Nothing Then Return False

                m_password = Adviser.Password

                ' The Guid constructor throws on a malformed value, and that exception is not
                ' caught in this method.
                m_uniqueRefLocal = New Guid(Adviser.UniqueRefLocal)
                m_uniqueRefGlobal = New Guid(Adviser.UniqueRefGlobal)
                ' A merged adviser starts with a zero-length licence and is inactive until it is
                ' turned on.
                m_licence = Array.CreateInstance(GetType(Byte), 0)
                m_active = False

            Case EditModes.Edit
                ' In Edit mode the stored row is reloaded and saved again; the values in the
                ' incoming Adviser are not applied.
                If Not getDetail() Then Return False
        End Select

        ' In Add mode, validateDetail inside updateDetail still rejects a merged adviser whose
        ' Password is Nothing.
        Return Me.updateDetail(Nothing)

    End Function

    ''' <summary>
    ''' Tries the name as given, then adds _1, _2 and so on until no Adviser row matches: if
    ''' "jsmith" and "jsmith_1" both exist, "jsmith_2" is returned.
    ''' </summary>
    Private Function mergeUniqueLoginName(ByVal LoginName As String) As String
        Dim i As Integer = 0
        Do
            Dim newLoginName As String
            If i = 0 Then
                newLoginName = LoginName
            Else
                newLoginName = LoginName & "_" & i
            End If
            ' Each candidate is quoted through DataUtil.formatSQLString before being put into the
            ' filter text.
            Dim dt As DataTable = m_dataUtil.getData("Adviser", "LoginName = " & DataUtil.formatSQLString(newLoginName))
            If dt Is Nothing Then
                m_lastError = m_dataUtil.lastError
                Return Nothing
            End If
            ' The loop ends only when a free name is found or a query fails.
            If dt.Rows.Count = 0 Then Return newLoginName
            i += 1
        Loop
    End Function

    ''' <summary>
    ''' Runs on its own, with no transaction, and does not touch m_active or m_modified on this
    ''' object, so a loaded copy can go stale.
    ''' </summary>
    Public Function SetActiveFlag(ByVal AdviserID As Integer, ByVal Active As Boolean) As Boolean
        Dim spName As String
        spName = "sp_Adviser_SetActiveFlag"

        ' Save adviser data.
        Dim arParams(1) As SqlParameter
        arParams(0) = DataUtil.AddNewSQLParameter("@AdviserID", AdviserID, SqlDbType.Int)
        arParams(1) = DataUtil.AddNewSQLParameter("@Active", Active, SqlDbType.Bit)

        Try
            If m_dataUtil.executeSP(spName, arParams, Nothing) = True Then
                ' The last error is cleared on success, so callers can read m_lastError after
                ' either result.
                m_lastError = ""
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

End Class
End Namespace
