Option Explicit On

Imports SoilMate.Linq
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports System.Linq

Namespace Data

    '----------------------------------------------------------------------------------------------
    '
    ' Class: AdviserTimingComment
    '
    '----------------------------------------------------------------------------------------------
    Public Class AdviserTimingComment
        Inherits Explorer
        Implements IFavourite

        '----------------------------------------------------------------------------------------------
        '  CLASS DECLARATIONS
        '----------------------------------------------------------------------------------------------

        '----------------------------------------------------------------------------------------------
        ' Class Constants, Enums and Collections

        '----------------------------------------------------------------------------------------------
        '  Class Objects
        Public Enum KeyCols
            ''' <summary>
            ''' The only key column. KeyColumn rejects any other integer cast to this type. Its name
            ''' is also used as the filter column text for the list view.
            ''' </summary>
            AdviserID = 1
        End Enum

        ''----------------------------------------------------------------------------------------------
        ''  Class Variables
        Private m_keyCol As KeyCols

        ''' <summary>
        ''' Sort column and direction passed to getListRows. ReportSequence must be a column of
        ''' vw_AdviserTimingComment_List.
        ''' </summary>
        Protected m_sortColumn As String = "ReportSequence"                                         ' Current view sort column
        Protected m_sortSequence As SortSequences = SortSequences.Ascending                         ' Current view sort sequence

        ''----------------------------------------------------------------------------------------------
        ''  Class Properties
        Protected m_adviserTimingCommentID As Integer
        ''' <summary>
        ''' The linked timing comment. This differs from m_adviserTimingCommentID, which is the key
        ''' of this link row and the node id in the explorer.
        ''' </summary>
        Protected m_timingCommentID As Integer

        ''----------------------------------------------------------------------------------------------
        ''  Class Collections
        Protected m_favouritesMenu As PopupMenuItem


        '----------------------------------------------------------------------------------------------
        ' Name:         New
        '
        ' Description:  Class constructor
        '
        ' Parameters:   KeyCol  - Primary key
        '               KeyID   - Primary key
        '
        ' Returns:      N/A
        '----------------------------------------------------------------------------------------------
        Sub New(ByVal KeyCol As KeyCols, _
                ByVal KeyID As Long)

            '  Save the initial key
            KeyColumn(KeyCol, KeyID)

            '  Initialise popup menu items
            InitialisePopupMenuItems()

        End Sub

        '----------------------------------------------------------------------------------------------
        ' Name:         KeyColumn
        '
        ' Description:  Set/Reset the Key column
        '
        ' Parameters:   KeyCol  - Primary key
        '               KeyID   - Primary key
        '
        ' Returns:      NA
        '----------------------------------------------------------------------------------------------
        Public Sub KeyColumn(ByVal KeyCol As KeyCols, _
                             ByVal KeyID As Long)

            ' Checked before any field is set, so a rejected key leaves the previous key column
            ' and id in place.
            If Not [Enum].IsDefined(GetType(KeyCols), KeyCol) Then
                Throw New InvalidKeyColumnException(KeyCol)
            End If

            m_keyCol = KeyCol

            ' The enum member name becomes the column name used to filter the list. Renaming
            ' AdviserID here changes which view column getListRows filters on.
            m_keyColumn = KeyCol.ToString
            ' Privilged compares this id with the current user's adviser id, so it sets both the
            ' list filter and the rights.
            m_keyID = KeyID

        End Sub

#Region "Overrides"


        ''' <summary>
        ''' Called from the constructor after KeyColumn, because Privilged reads m_keyID. Building
        ''' the menu before the key is set would compare against 0.
        ''' </summary>
        Private Sub InitialisePopupMenuItems()

            '  Remove add menu item as not supported
            RemoveDefaultAddMenuItem()

            ' Edit opens the timing comment itself, not this link row. The node id is mapped to a
            ' TimingCommentID by GetID first.
            m_editItem.SetItemClick(AddressOf edit_Click)

            ' Only the adviser who owns this list gets delete and favourites. Everyone else loses
            ' the delete item, and m_favouritesMenu stays Nothing.
            If Privilged Then
                m_deleteItem.SetItemClick(AddressOf delete_Click)

                ' Created only in the privileged branch. Code that touches m_favouritesMenu must
                ' allow for Nothing.
                m_favouritesMenu = New PopupMenuItem("Favourites", AddressOf Favourites_Click, False, False, False, True, g_iconFavourite, True, False, False, True)
                m_popupMenuItemCollection.Add(m_favouritesMenu)
            Else
                RemoveDefaultDeleteMenuItem()
            End If

        End Sub

        Private Sub edit_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
            ' NodeID is an AdviserTimingCommentID. If no row matches, GetID returns 0 and that is
            ' what gets passed on.
            executeEdit(New TimingComment(TimingComment.KeyCols.AdviserID, m_keyID), GetID(NodeID))
        End Sub
        Private Sub delete_Click(ByVal ExplorerNode As Explorer, ByVal IDCollection As List(Of Integer))
            ' The ids handed on are TimingCommentIDs looked up from the selected link rows. Ids
            ' with no matching row are dropped, so the list can be shorter than the selection.
            executeDelete(New TimingComment(TimingComment.KeyCols.AdviserID, m_keyID), GetIDCollection(IDCollection))
        End Sub
        ''' <summary>
        ''' Opens the favourites dialog for the owning adviser's timing comments, with this object
        ''' passed in as the second argument.
        ''' </summary>
        Private Sub Favourites_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
            '  Launch adviser favourites form for this category
            Dim MyFavouritesForm As Form = New frmAdviserFavourites(New TimingComment(TimingComment.KeyCols.AdviserID, m_keyID), Me)
            ' ShowDialog blocks until the form closes. A form shown modally is not disposed on
            ' close, so Dispose is called explicitly.
            MyFavouritesForm.ShowDialog()
            MyFavouritesForm.Dispose()
            MyFavouritesForm = Nothing
        End Sub

        ''' <summary>
        ''' Maps one link row id to its timing comment id. FirstOrDefault gives 0 when the row does
        ''' not exist.
        ''' </summary>
        Private Function GetID(ByVal NodeID As Integer) As Integer
            Dim db As New SoilMate_LinqDataContext(g_connectionString)
            Return (From AdviserTimingComment In db.AdviserTimingComments Where AdviserTimingComment.AdviserTimingCommentID = NodeID Select AdviserTimingComment.TimingCommentID).FirstOrDefault
        End Function
        Private Function GetIDCollection(ByVal IDCollection As List(Of Integer)) As List(Of Integer)
            Dim db As New SoilMate_LinqDataContext(g_connectionString)
            ' Contains is turned into an IN list in SQL. Results follow database order, not the
            ' order of IDCollection, and an empty input gives an empty list.
            Return (From AdviserTimingComment In db.AdviserTimingComments Where IDCollection.Contains(AdviserTimingComment.AdviserTimingCommentID) Select AdviserTimingComment.TimingCommentID).ToList
        End Function

#End Region
        '----------------------------------------------------------------------------------------------
        '  CLASS PROPERTIES
        '----------------------------------------------------------------------------------------------

        ' Name:         ID
        '
        ' Description:  AdviserTimingComment ID getter
        '
        ' Parameters:   N/A
        '
        ' Returns:      Adviser timing comment ID
        '----------------------------------------------------------------------------------------------
        Public Overrides ReadOnly Property ID() As Integer
            Get
                ' The explorer node id is the link row key, matching NodeKeyName and getColumnID.
                Return m_adviserTimingCommentID
            End Get
        End Property

        ' Name:         TimingCommentID
        '
        ' Description:  TimingCommentID getter and setter
        '
        ' Parameters:   N/A
        '
        ' Returns:      Timing ComentID
        '----------------------------------------------------------------------------------------------
        Public Property TimingCommentID() As Integer
            Get
                Return m_timingCommentID
            End Get
            Set(ByVal value As Integer)
                ' Setting the same value again leaves m_modified unchanged.
                If m_timingCommentID <> value Then
                    m_timingCommentID = value
                    m_modified = True
                End If
            End Set
        End Property

        '----------------------------------------------------------------------------------------------
        ' Name:         Privilged
        '
        ' Description:  Privilged getter
        '
        ' Parameters:   N/A
        '
        ' Returns:      Privilged
        '----------------------------------------------------------------------------------------------
        Public Overrides ReadOnly Property Privilged() As Boolean
            Get
                ' True only when this list belongs to the signed-in adviser.
                Return m_keyID = g_currentUserAdviserID

            End Get
        End Property
        '----------------------------------------------------------------------------------------------
        '  CLASS METHODS
        '----------------------------------------------------------------------------------------------

        '----------------------------------------------------------------------------------------------
        ' Name:         formDetail
        '
        ' Description:  Returns the form object for the current class
        '
        ' Parameters:   editMode    - Edit mode
        '               nodeID      - Node ID for current timing comment
        '
        ' Returns:      Form object
        '----------------------------------------------------------------------------------------------
        Public Overrides Function formDetail(ByVal editMode As EditModes, _
                                              ByVal nodeID As Long) As Windows.Forms.Form

            ' Ignores editMode and nodeID and loads nothing. The detail form for this node is
            ' always the favourites dialog.
            Return New frmAdviserFavourites(New TimingComment(TimingComment.KeyCols.AdviserID, m_keyID), Me)

        End Function

        '----------------------------------------------------------------------------------------------
        ' Name:         loadDetail
        '
        ' Description:  Load a detail level object
        '
        ' Parameters:   editMode    - Edit mode
        '               nodeID      - Node ID for current timing comment
        '
        ' Returns:      True/False
        '----------------------------------------------------------------------------------------------
        Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean

            '' Save edit mode
            m_editMode = editMode

            '  Save adviser timing comment ID
            m_adviserTimingCommentID = nodeID

            '  Load detail
            Select Case m_editMode
                Case EditModes.Add
                    ' addDetail never returns normally. A set key column reaches the Case Else and
                    ' throws, which matches the add menu item being removed.
                    Return addDetail()

                Case EditModes.Edit
                    ' Edit loads the existing row by m_adviserTimingCommentID, which was just set
                    ' from nodeID.
                    Return getDetail()

                Case Else
                    '  Invalid update mode
                    m_lastError = "Undefined edit mode: " & m_editMode.ToString
                    ' Any mode other than Add or Edit is reported through m_lastError, not thrown.
                    Return False

            End Select

        End Function

        '----------------------------------------------------------------------------------------------
        ' Name:         addDetail
        '
        ' Description:  Initialise default class values
        '
        ' Parameters:   NA
        '
        ' Returns:      NA
        '----------------------------------------------------------------------------------------------
        Private Function addDetail() As Boolean

            '  Check key field is set
            If m_keyColumn = "" Then
                Throw New InvalidKeyColumnException(0)
            End If

            Select Case m_keyCol

                Case Else
                    ' No key column has add defaults, so every value lands here.
                    Throw New InvalidKeyColumnException(m_keyCol)

            End Select

        End Function

        '----------------------------------------------------------------------------------------------
        ' Name:         getDetail
        '
        ' Description:  Retrieve detail obect values
        '
        ' Parameters:   N/A
        '
        ' Returns:      N/A
        '----------------------------------------------------------------------------------------------
        Private Function getDetail() As Boolean

            '  Get the specified record
            Dim dt As DataTable = m_dataUtil.getData("AdviserTimingComment", _
                                                     "AdviserTimingCommentID", _
                                                     m_adviserTimingCommentID)

            '  Check if data retrieval failed
            If dt Is Nothing Then
                ' A Nothing table means the query failed. The data layer's message is passed up.
                m_lastError = m_dataUtil.lastError
                Return False
            End If

            '  Check only one record returned
            If dt.Rows.Count <> 1 Then
                ' Zero rows, for example a row deleted elsewhere, and duplicate rows are both
                ' rejected.
                m_lastError = "Unexpected number of records returned " & dt.Rows.Count
                Return False
            End If

            '  Save row object for easy access
            Dim dr As DataRow = dt.Rows(0)

            '  Assign class properties
            Try

                ' Option Strict is not on, so each Object is converted implicitly. A NULL or
                ' wrong-typed column throws into the Catch below.
                m_timingCommentID = dr.Item("TimingCommentID")
                m_dateCreated = dr.Item("DateCreated")
                m_dateModified = dr.Item("DateModified")
                ' Row version kept so an Edit update can send it back as @UpdateVer.
                m_updateVer = dr.Item("UpdateVer")

                '' Not modified yet
                m_modified = False

                ' Fields just read are not user edits, hence the flag reset above.
                Return True

            Catch ex As Exception
                ' Trap invalid data conversion
                m_lastError = "Invalid column - " & ex.Message
                ' Fields assigned before the failing column keep their new values.
                Return False

            End Try

        End Function

        '----------------------------------------------------------------------------------------------
        ' Name:         updateDetail
        '
        ' Description:  Update a detail record
        '
        ' Parameters:   N/A
        '
        ' Returns:      nil
        '----------------------------------------------------------------------------------------------
        Public Overrides Function updateDetail(Optional transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean

            ' Add uses the _Add procedure and Edit the _Update procedure. Any other mode fails
            ' before validation.
            Dim procName As String
            ' Upper bound of the parameter array, not its length. 1 gives slots 0–1 and 2 gives
            ' slots 0–2.
            Dim numParms As Integer

            '  Intiialise
            Select Case m_editMode
                Case EditModes.Add
                    procName = "sp_AdviserTimingComment_Add"
                    ' Two parameters: the output id and TimingCommentID.
                    numParms = 1


                Case EditModes.Edit
                    procName = "sp_AdviserTimingComment_Update"
                    ' Three parameters: id, TimingCommentID and UpdateVer.
                    numParms = 2

                Case Else
                    m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                    Return False

            End Select


            '  Validate changes
            If Not validateDetail() Then Return False

            ' Create new parameters
            Dim parms(numParms) As System.Data.SqlClient.SqlParameter

            '  Edit Mode Block
            Dim ado As System.Data.SqlClient.SqlParameter = Nothing
            ' The id parameter is kept in its own variable so its output Value can be read after
            ' an Add.
            Select Case m_editMode
                Case EditModes.Add
                    ' Output only, so no value is sent. The procedure supplies the new id.
                    ado = DataUtil.AddNewSQLParameter("@AdviserTimingCommentID", SqlDbType.Int, ParameterDirection.Output)

                Case EditModes.Edit
                    ado = DataUtil.AddNewSQLParameter("@AdviserTimingCommentID", m_adviserTimingCommentID, SqlDbType.Int)

            End Select
            parms(0) = ado

            '  Update User Block
            parms(1) = DataUtil.AddNewSQLParameter("@TimingCommentID", m_timingCommentID, SqlDbType.Int)

            '  Date/Time Stamp Block
            Select Case m_editMode
                Case EditModes.Edit
                    ' Slot 2 exists only in Edit mode, where numParms is 2.
                    parms(2) = DataUtil.AddNewSQLParameter("@UpdateVer", m_updateVer, SqlDbType.Timestamp)

            End Select

            '  Execute the adviser timing comment procedure
            Try

                '  Execute the adviser timing comment procedures
                If m_dataUtil.executeSP(procName, parms, transaction) Then
                    ' Only an Add reads the id back. Later Edit calls on this object then use the
                    ' new key.
                    Select Case m_editMode
                        Case EditModes.Add
                            '  Save new ID
                            m_adviserTimingCommentID = ado.Value
                    End Select

                    ' Return success
                    Return True
                Else
                    ' Return failure
                    m_lastError = m_dataUtil.lastError
                    ' A False from executeSP is reported through m_lastError, not thrown.
                    Return False
                End If

            Catch ex As Exception

                ' Exceptions from the call or from reading the output id are turned into a False
                ' result.
                m_lastError = ex.Message

                Return False

            End Try


        End Function

        '----------------------------------------------------------------------------------------------
        ' Name:         validateDetail
        '
        ' Description:  Validation for changes
        '
        ' Parameters:   N/A
        '
        ' Returns:      True/False
        '----------------------------------------------------------------------------------------------
        Private Function validateDetail() As Boolean

            ' This record has no field rules, so every update passes.
            Return True

        End Function

        '----------------------------------------------------------------------------------------------
        ' Name:         deleteDetail
        '
        ' Description:  Delete detail records
        '
        ' Parameters:   IDCollection    - Collection of IDs to delete
        '
        ' Returns:      True/False
        '----------------------------------------------------------------------------------------------
        Public Overrides Function deleteDetail(ByVal IDCollection As List(Of Integer), Optional transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean

            '  Check the list of collections
            For Each ID As Integer In IDCollection
                '  Validate changes
                If Not validateDeleteDetail(ID) Then Return False
            Next

            '  Delete list of records
            For Each ID As Integer In IDCollection

                '  Create new parameters
                Dim parms(1) As System.Data.SqlClient.SqlParameter
                ' One procedure call per id, each given the same transaction. Deleting stops at
                ' the first failure, and ids already deleted stay deleted unless the caller rolls
                ' back.
                parms(0) = New System.Data.SqlClient.SqlParameter("@AdviserTimingCommentID", ID)
                ' Always a normal delete. The forced form is never requested here.
                parms(1) = New System.Data.SqlClient.SqlParameter("@ForceDelete", False)

                '  Execute the delete procedure
                Dim success As Boolean = m_dataUtil.executeSP("sp_AdviserTimingComment_Delete", parms, transaction)

                If Not success Then
                    '  Return failure
                    m_lastError = m_dataUtil.lastError
                    Return False
                End If
            Next

            '  Delete the corner post linked records (hopefully without error!)
            DataUtil.sendDeletionToCornerPost("AdviserTimingComment", IDCollection)

            ' Reached only after every delete succeeded and the linked system was told. That
            ' call's outcome does not change the result. An empty list also ends here with True.
            Return True

        End Function

        '----------------------------------------------------------------------------------------------
        ' Name:         validateDeleteDetail
        '
        ' Description:  Validation for deleting detail
        '
        ' Parameters:   ID      - Detail ID to be deleted
        '
        ' Returns:      True/False
        '----------------------------------------------------------------------------------------------
        Private Function validateDeleteDetail(ByVal ID As Integer) As Boolean

            ' deleteDetail runs this for every id before deleting anything, so a False would stop
            ' the whole batch untouched. Clearing the error first leaves no stale message.
            m_lastError = ""

            Return True

        End Function


        '----------------------------------------------------------------------------------------------
        ' Name:         NodeName
        '
        ' Description:  Node Type Name
        '
        ' Parameters:   N/A
        '
        ' Returns:      N/A
        '----------------------------------------------------------------------------------------------
        Public Overrides ReadOnly Property NodeName() As String
            Get
                ' Display name of the node type.
                Return "Timing Comment"
            End Get
        End Property

        '----------------------------------------------------------------------------------------------
        ' Name:         NodeKeyName
        '
        ' Description:  Table key name
        '
        ' Parameters:   N/A
        '
        ' Returns:      N/A
        '----------------------------------------------------------------------------------------------
        Public Overrides ReadOnly Property NodeKeyName() As String
            Get
                ' Also returned by getColumnID, so list rows are keyed by the link row id.
                Return "AdviserTimingCommentID"
            End Get
        End Property

        '----------------------------------------------------------------------------------------------
        ' Name:         getChildNode
        '
        ' Description:  Return the child Explorer object and ID for the specified node
        '
        ' Parameters:   N/A
        '
        ' Returns:      N/A
        '----------------------------------------------------------------------------------------------
        Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer

            ' Leaf node: there are no children.
            Return Nothing

        End Function

        '----------------------------------------------------------------------------------------------
        ' Name:         getColumnID
        '
        ' Description:  Colum name for getting object ID
        '
        ' Parameters:   N/A
        '
        ' Returns:      N/A
        '----------------------------------------------------------------------------------------------
        Public Overrides Function getColumnID() As String

            Return NodeKeyName

        End Function

        '----------------------------------------------------------------------------------------------
        ' Name:         getColumnName
        '
        ' Description:  Colum name for getting object name
        '
        ' Parameters:   N/A
        '
        ' Returns:      N/A
        '----------------------------------------------------------------------------------------------
        Public Overrides Function getColumnName() As String

            ' Name column read from the list rows for the node caption.
            Return "TimingCommentName"

        End Function

        '----------------------------------------------------------------------------------------------
        ' Name:         defaultListColumns
        '
        ' Description:  Provide collection of default list columns
        '
        ' Parameters:   N/A
        '
        ' Returns:      N/A
        '----------------------------------------------------------------------------------------------
        Public Overrides Function defaultListColumns() As ExplorerListColumnCollection

            Dim elcc As New ExplorerListColumnCollection
            With elcc
                ' Each column name must exist in vw_AdviserTimingComment_List.
                .Add("Abbreviation", "Abbreviation", 150, FilterColumnTypes.Text)
                .Add("TimingCommentName", "Name", 150, FilterColumnTypes.Text)
                ' Uses an overload with no caption, right aligned and filtered as a number.
                .Add("ReportSequence", 50, HorizontalAlignment.Right, FilterColumnTypes.Number)
                .Add("DateCreated", "Created", 100, FilterColumnTypes.DateTime)
                .Add("DateModified", "Modified", 100, FilterColumnTypes.DateTime)
            End With

            Return elcc

        End Function

        '----------------------------------------------------------------------------------------------
        ' Name:         getListRowsColumns
        '
        ' Description:  Provide collection of list columns
        '
        ' Parameters:   N/A
        '
        ' Returns:      N/A
        '----------------------------------------------------------------------------------------------
        Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection

            ' The list always shows the default column set.
            Return defaultListColumns()

        End Function

        '----------------------------------------------------------------------------------------------
        ' Name:         updateListColumns
        '
        ' Description:  Update the list columns
        '
        ' Parameters:   columns         - Collection of list columns
        '
        ' Returns:      Nothing
        '----------------------------------------------------------------------------------------------
        Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)

        End Sub

        '----------------------------------------------------------------------------------------------
        ' Name:         getListRows
        '
        ' Description:  Get data rows
        '
        ' Parameters:   ExplorerFilter  - Optional filter for data rows
        '
        ' Returns:      DataTable
        '----------------------------------------------------------------------------------------------
        Public Overrides Function getListRows(Optional ExplorerFilter As ExplorerFilter = Nothing) As DataTable

            '  Get the list of adviser timing comments
            Dim dt As DataTable = m_dataUtil.getData("vw_AdviserTimingComment_List", _
                                                     m_keyColumn, _
                                                     m_keyID, _
                                                     m_sortColumn, _
                                                     m_sortSequence)

            '  Report any error
            If dt Is Nothing Then m_lastError = m_dataUtil.lastError

            ' May be Nothing. The caller should then read lastError.
            Return dt

        End Function
        '----------------------------------------------------------------------------------------------
        ' Name:         updateSortColumn
        '
        ' Description:  Update the sort column
        '
        ' Parameters:   sortColumn      - Column to sort by
        '               sortSequence    - Ascending/Descending
        '
        ' Returns:      Nothing
        '---------------------------------------------------------------------------------------------
        Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)

        End Sub

#Region "MergeDocument"

        '----------------------------------------------------------------------------------------------
        ' Name:         mergeDetail
        '
        ' Description:  Update a detail record
        '
        ' Parameters:   N/A
        '
        ' Returns:      nil
        '----------------------------------------------------------------------------------------------
        Public Function mergeDetail(ByVal editMode As EditModes, _
                                       ByVal nodeID As Long, _
                                       ByVal ParentID As Long, _
                                       ByVal MergeDocumentObject As Object) As Boolean

            '  Save edit mode
            m_editMode = editMode

            '  Save adviser timing comment ID
            m_adviserTimingCommentID = nodeID

            ' Edit loads the stored row first, so UpdateVer and the dates are current before the
            ' merged value overwrites TimingCommentID. Add skips addDetail and so does not throw.
            ' MergeDocumentObject is late bound, and an object without TimingCommentID raises an
            ' exception that this method does not catch. The record is written even if the value
            ' did not change.
            If m_editMode = EditModes.Edit Then
                '  Get existing adviser timing comment details
                If Not getDetail() Then Return False
            End If

            '' Copy values from merge object section
            m_timingCommentID = MergeDocumentObject.TimingCommentID

            '  Update record as normal
            Return updateDetail()

        End Function

#End Region

        Public Function UpdateFavourite(ByVal ID As Long, ByVal flag As Boolean) As Boolean Implements IFavourite.UpdateFavourite

            '  Check key id exists
            If Not m_keyCol = KeyCols.AdviserID Then
                ' Favourites are kept per adviser, so only the AdviserID key is accepted.
                Throw New InvalidKeyColumnException(m_keyCol)
            End If

            Dim sp As String = "sp_AdviserTimingComment_UpdateFavourite"

            '  Create new parameters
            Dim parms(1) As System.Data.SqlClient.SqlParameter
            ' The Flag value sets the favourite state: True or False.
            parms(0) = New System.Data.SqlClient.SqlParameter("@TimingCommentID", ID)
            parms(1) = New System.Data.SqlClient.SqlParameter("@Flag", flag)

            ' Failures of the procedure or of the call itself both come back as False, with the
            ' reason in m_lastError.
            Try

                '  Execute the adviser timing comment procedures
                If m_dataUtil.executeSP(sp, parms) Then

                    ' Return success
                    Return True

                Else

                    ' Return failure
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
