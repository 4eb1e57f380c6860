Option Explicit On

Imports System.Data.SqlClient

Namespace Data

    '----------------------------------------------------------------------------------------------
    '
    ' Class: ApplicationComment
    '
    '----------------------------------------------------------------------------------------------
    Public Class ApplicationComment
        Inherits Explorer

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
            ''' is used as the filter column text for the list view.
            ''' </summary>
            AdviserID = 1
        End Enum

        '----------------------------------------------------------------------------------------------
        '  Class Variables
        Private m_keyCol As KeyCols

        ''' <summary>
        ''' Sort column and direction passed to getListRows. ApplicationCommentName must be a column
        ''' of vw_ApplicationComment_List.
        ''' </summary>
        Private m_sortColumn As String = "ApplicationCommentName"                                   ' Current view sort column
        Private m_sortSequence As SortSequences = SortSequences.Ascending                           ' Current view sort sequence

        '----------------------------------------------------------------------------------------------
        '  Class Properties
        Private m_applicationCommentID As Long
        ''' <summary>
        ''' Owning adviser. It comes from the key id on Add, from the row on Edit and from the
        ''' argument on a merged Add.
        ''' </summary>
        Private m_adviserID As Long
        Private m_abbreviation As String
        Private m_applicationCommentName As String
        ''' <summary>
        ''' Declared without a type, so it is Object. It holds DBNull after addDetail, the stored
        ''' value after a load, and a Guid after a merge.
        ''' </summary>
        Private m_uniqueRefLocal

        '----------------------------------------------------------------------------------------------
        '  Class Collections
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
        ''' Called from the constructor after KeyColumn, because Privilged reads m_keyID. Non-owners
        ''' lose add and delete, but everyone keeps the favourites item.
        ''' </summary>
        Private Sub InitialisePopupMenuItems()
            '  Remove unwanted menu items
            If Not Privilged Then RemoveDefaultAddMenuItem()
            If Not Privilged Then RemoveDefaultDeleteMenuItem()

            '  Add specialised popup menu options
            m_favouritesMenu = New PopupMenuItem("Favourites", AddressOf Favourites_Click, False, False, False, False, g_iconFavourite, True, False, False, True)
            m_popupMenuItemCollection.Add(m_favouritesMenu)
        End Sub
        ''' <summary>
        ''' The favourites dialog pairs this list with the signed-in adviser's application comments.
        ''' It always uses g_currentUserAdviserID, not m_keyID, even when viewing another adviser's
        ''' list.
        ''' </summary>
        Private Sub Favourites_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
            '  Launch favourites form for this category
            Dim MyFavouritesForm As Form = New frmAdviserFavourites(Me, New AdviserApplicationComment(AdviserApplicationComment.KeyCols.AdviserID, g_currentUserAdviserID))
            ' ShowDialog blocks until the form closes. A modal form is not disposed on close, so
            ' Dispose is called explicitly.
            MyFavouritesForm.ShowDialog()
            MyFavouritesForm.Dispose()
            MyFavouritesForm = Nothing
        End Sub

#End Region

        '----------------------------------------------------------------------------------------------
        '  CLASS PROPERTIES
        '----------------------------------------------------------------------------------------------

        ' Name:         ID
        '
        ' Description:  ApplicationComment ID getter
        '
        ' Parameters:   N/A
        '
        ' Returns:      Application comment ID
        '----------------------------------------------------------------------------------------------
        Public Overrides ReadOnly Property ID() As Integer
            Get
                ' The Long key narrows to Integer here. A value above 2,147,483,647 raises an
                ' OverflowException.
                Return m_applicationCommentID
            End Get
        End Property

        ' Name:         applicationCommentName
        '
        ' Description:  Application comment name getter and setter
        '
        ' Parameters:   N/A
        '
        ' Returns:      Application comment name
        '----------------------------------------------------------------------------------------------
        Public Property applicationCommentName() As String
            Get
                Return m_applicationCommentName
            End Get
            Set(ByVal value As String)
                ' VB string comparison treats Nothing as "", so setting "" on an unset name does
                ' not mark the object modified.
                If m_applicationCommentName <> value Then
                    m_applicationCommentName = value
                    m_modified = True
                End If
            End Set
        End Property

        ' Name:         abbreviation
        '
        ' Description:  Abbreviation getter and setter
        '
        ' Parameters:   N/A
        '
        ' Returns:      Abbreviation
        '----------------------------------------------------------------------------------------------
        Public Property abbreviation() As String
            Get
                Return m_abbreviation
            End Get
            Set(ByVal value As String)
                ' Same Nothing-equals-"" rule as the name setter.
                If m_abbreviation <> value Then
                    m_abbreviation = value
                    m_modified = True
                End If
            End Set
        End Property

        ' Name:         adviserID
        '
        ' Description:  Adviser ID getter
        '
        ' Parameters:   N/A
        '
        ' Returns:      Adviser ID
        '----------------------------------------------------------------------------------------------
        Public ReadOnly Property adviserID() As Long
            Get
                ' Read only. It can be set only by addDetail, getDetail or mergeDetail.
                Return m_adviserID
            End Get
        End Property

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
        '               nodeID      - Node ID for current application comment
        '
        ' Returns:      Form object
        '----------------------------------------------------------------------------------------------
        Public Overrides Function formDetail(ByVal editMode As EditModes, _
                                              ByVal nodeID As Long) As Windows.Forms.Form

            '  Nothing doing if load fails
            If Not loadDetail(editMode, nodeID) Then Return Nothing
            ' Load runs before the form is built. A failed load returns Nothing and leaves the
            ' reason in lastError.
            Return New frmDetailApplicationComment(Me)

        End Function

        '----------------------------------------------------------------------------------------------
        ' Name:         loadDetail
        '
        ' Description:  Load a detail level object
        '
        ' Parameters:   editMode    - Edit mode
        '               nodeID      - Node ID for current application comment
        '
        ' Returns:      True/False
        '----------------------------------------------------------------------------------------------
        Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean

            '' Save edit mode
            m_editMode = editMode

            '  Save application comment ID
            m_applicationCommentID = nodeID

            '  Load detail
            Select Case m_editMode
                Case EditModes.Add
                    ' Add sets blank defaults, with the key adviser as owner.
                    Return addDetail()

                Case EditModes.Edit
                    ' Edit loads the existing row by m_applicationCommentID, which was just set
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

            '' Initialise
            m_applicationCommentID = 0
            ' A new comment belongs to the adviser the list is keyed on.
            m_adviserID = m_keyID
            m_applicationCommentName = ""
            m_abbreviation = ""


            '  Non editable
            m_dateCreated = DBNull.Value
            m_dateModified = DBNull.Value
            ' DBNull is sent as @UniqueRefLocal on Add, which the provider passes as SQL NULL.
            m_uniqueRefLocal = DBNull.Value
            ' Not sent on Add. The Edit path sets it from the row.
            m_updateVer = Nothing

            '' Not modified yet
            m_modified = False

            Return True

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
            Dim dt As DataTable = m_dataUtil.getData("ApplicationComment", _
                                                     "ApplicationCommentID", _
                                                     m_applicationCommentID)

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

                ' Option Strict is not on, so Objects convert implicitly. A NULL in a typed column
                ' such as the name throws into the Catch below.
                m_adviserID = dr.Item("adviserID")
                m_applicationCommentName = dr.Item("ApplicationCommentName")
                m_abbreviation = dr.Item("Abbreviation")
                m_dateCreated = dr.Item("DateCreated")
                m_dateModified = dr.Item("DateModified")
                ' Row version kept so an Edit update can send it back as @UpdateVer.
                m_updateVer = dr.Item("UpdateVer")
                ' Stored as Object, so a NULL reference passes through unchanged.
                m_uniqueRefLocal = dr.Item("UniqueRefLocal")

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
        Public Overrides Function updateDetail(Optional transaction As SqlClient.SqlTransaction = Nothing) As Boolean

            ' Both modes use five parameters, slots 0–4. Only slot 0's direction and slot 4's
            ' meaning differ between them.
            Dim procName As String

            '  Intiialise
            Select Case m_editMode
                Case EditModes.Add
                    procName = "sp_ApplicationComment_Add"

                Case EditModes.Edit
                    procName = "sp_ApplicationComment_Update"

                Case Else
                    m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                    Return False

            End Select


            '  Validate changes
            If Not validateDetail() Then Return False

            ' Create new parameters
            Dim parms(4) As SqlClient.SqlParameter


            '  Edit Mode Block
            Dim ApplicationCommentID As SqlParameter = Nothing
            Select Case m_editMode
                Case EditModes.Add
                    ' Output only, so no value is sent. The new id is read from this parameter
                    ' after the call.
                    ApplicationCommentID = New SqlParameter("@ApplicationCommentID", SqlDbType.Int)
                    ApplicationCommentID.Direction = ParameterDirection.Output

                Case EditModes.Edit
                    ' The parameter type is inferred from the value.
                    ApplicationCommentID = New SqlParameter("@ApplicationCommentID", m_applicationCommentID)

            End Select
            ' Kept in its own variable as well so the output Value can be read back after an Add.
            parms(0) = ApplicationCommentID

            '  Update User Block
            parms(1) = New SqlParameter("@AdviserID", m_adviserID)
            ' validateDetail has already rejected an empty name and abbreviation.
            parms(2) = New SqlParameter("@ApplicationCommentName", m_applicationCommentName)
            parms(3) = New SqlParameter("@Abbreviation", m_abbreviation)


            '  Date/Time Stamp Block
            Select Case m_editMode
                Case EditModes.Add
                    ' Add sends the local unique reference and Edit sends the row version. A
                    ' merged UniqueRefLocal therefore reaches the database only on Add.
                    parms(4) = New SqlParameter("@UniqueRefLocal", m_uniqueRefLocal)

                Case EditModes.Edit
                    parms(4) = New SqlParameter("@UpdateVer", m_updateVer)

            End Select

            '  Execute the application comment procedures
            Try

                '  Execute the application comment procedures
                If m_dataUtil.executeSP(procName, parms, transaction) Then

                    ' Only an Add reads the id back. Later Edit calls on this object then use the
                    ' new key.
                    Select Case m_editMode
                        Case EditModes.Add
                            '  Save new ID
                            m_applicationCommentID = ApplicationCommentID.Value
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

            '  Application comment name must not be blank
            If m_applicationCommentName & "" = "" Then
                ' Joining "" makes Nothing compare as empty, so Nothing and "" both fail. A name
                ' of only spaces still passes.
                m_lastError = "Application Comment Name must not be blank"
                Return False
            End If

            '  Abbreviation must not be blank
            If m_abbreviation & "" = "" Then
                ' Same Nothing-or-empty rule as the name check.
                m_lastError = "Abbreviation must not be blank"
                Return False
            End If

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
        Public Overrides Function deleteDetail(ByVal IDCollection As List(Of Integer), Optional transaction As SqlClient.SqlTransaction = Nothing) As Boolean

            '  Check the list of collections
            For Each ID As Integer In IDCollection
                '  Validate changes
                If Not validateDeleteDetail(ID) Then Return False
            Next

            '  Delete list of records
            For Each ID As Integer In IDCollection
                '  Delete the record
                Dim success As Boolean = m_dataUtil.deleteData("ApplicationComment", _
                                                               "ApplicationCommentID", _
                                                               ID, _
                                                               transaction)
                ' One delete per id, each given the same transaction. Deleting stops at the first
                ' failure, and ids already deleted stay deleted unless the caller rolls back.
                If Not success Then
                    '  Return failure
                    m_lastError = m_dataUtil.lastError
                    Return False
                End If
            Next

            '  Delete the corner post linked records (hopefully without error!)
            DataUtil.sendDeletionToCornerPost("ApplicationComment", IDCollection)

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
                Return "ApplicationComment"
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
                ' Also returned by getColumnID, so list rows are keyed by ApplicationCommentID.
                Return "ApplicationCommentID"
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
            Return "ApplicationCommentName"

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
                ' Each column name must exist in vw_ApplicationComment_List.
                .Add("Abbreviation", "Abbreviation", 150, FilterColumnTypes.Text)
                .Add("ApplicationCommentName", "Name", 150, FilterColumnTypes.Text)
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

            '  Get the list of application comments
            Dim dt As DataTable = m_dataUtil.getData("vw_ApplicationComment_List", _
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
                                       ByVal AdviserID As Long, _
                                       ByVal ApplicationComment As MergeDocumentAdviserApplicationComment) As Boolean

            '  Save edit mode
            m_editMode = editMode

            '  Save id's
            m_applicationCommentID = nodeID
            ' Set before the load. In Edit mode getDetail overwrites it from the stored row, so
            ' this argument only decides the owner on Add.
            m_adviserID = AdviserID

            ' Edit loads the stored row first, so UpdateVer and the dates are current before the
            ' merged values overwrite the name and abbreviation. Add skips addDetail, so
            ' m_updateVer and the dates keep whatever this object held before.
            If m_editMode = EditModes.Edit Then
                '  Get existing application comment details
                If Not getDetail() Then Return False
            End If

            ''  Copy values from merge object section
            m_applicationCommentName = ApplicationComment.ApplicationCommentName
            m_abbreviation = ApplicationComment.Abbreviation
            ' New Guid throws for a malformed or Nothing string, and nothing here catches it.
            ' Nothing is written when that happens.
            m_uniqueRefLocal = New Guid(ApplicationComment.UniqueRefLocal)

            '  Update record as normal
            Return updateDetail()

        End Function

#End Region

    End Class

End Namespace
