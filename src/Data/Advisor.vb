' Two explorer nodes link an adviser to favourite records: one to EvaluationModelParameter rows,
' the other to FPD_Blend rows. Each is scoped by a key column and ID set through KeyColumn, which
' must run before the popup menu is built. The usual cycle is loadDetail, which either fills
' defaults or reads one link row, then updateDetail, which writes through a stored procedure.
' deleteDetail removes a list of IDs and reports them to sendDeletionToCornerPost. List columns
' and sort settings are delegated to an embedded instance of the linked type, while getListRows
' reads a list view filtered by the key. The Favourites menu opens frmAdviserFavourites, passing
' the node itself, and UpdateFavourite sets or clears the flag for the keyed adviser.
Namespace Data
''' <summary>
''' Explorer node for the link rows between one adviser and evaluation model parameters. Edit and
''' delete are redirected to the underlying EvaluationModelParameter records rather than to the link
''' rows.
''' </summary>
Public Class AdviserEvaluationModelParameter
    Inherits Explorer
    Implements IFavourite

    ''' <summary>
    ''' Only AdviserID is defined, so any other key value is rejected by KeyColumn, addDetail and
    ''' UpdateFavourite.
    ''' </summary>
    Public Enum KeyCols
        AdviserID = 1
    End Enum
    ''' <summary>
    ''' Typed copy of the key; the inherited m_keyColumn holds the same key as its name string for
    ''' use in queries.
    ''' </summary>
    Private m_keyCol As KeyCols
    ''' <summary>
    ''' Sort order used by getListRows. updateSortColumn forwards to the embedded parameter object
    ''' and does not change this field.
    ''' </summary>
    Protected m_sortColumn As String = "EvaluationModelParameterName"
    Protected m_sortSequence As SortSequences = SortSequences.Ascending

    ''' <summary>
    ''' Primary key of the link row; it is set by loadDetail, and after an Add it is filled from the
    ''' stored procedure's output parameter.
    ''' </summary>
    Protected m_adviserEvaluationModelParameterID As Integer
    Protected m_adviserID As Int64
    Protected m_evaluationModelParameterID As Integer

    ''' <summary>
    ''' Embedded instance that supplies the column name, the list columns and the sort handling for
    ''' this node.
    ''' </summary>
    Protected m_evaluationModelParameter As EvaluationModelParameter = New EvaluationModelParameter

    Protected m_favouritesMenu As PopupMenuItem
#Region " Constructors "
    Public Sub New()
        ' Setting Nothing leaves the enum at zero, which is not a defined KeyCols member.
        ' addDetail and UpdateFavourite then throw unless KeyColumn is called later.
        m_keyCol = Nothing
        Call InitialisePopupMenuItems()
    End Sub
    Public Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
        ' The key is set before the menus are built, so anything in menu setup that reads the key
        ' sees the caller's values.
        Call KeyColumn(KeyCol, KeyID)
        Call InitialisePopupMenuItems()
    End Sub

    ''' <summary>
    ''' Validates the key and stores it in two forms: the enum, and its name (for AdviserID, the
    ''' string "AdviserID"), which later serves as the column name in list queries.
    ''' </summary>
    Public Sub KeyColumn(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
        If Not System.Enum.IsDefined(GetType(KeyCols), KeyCol) Then
            Throw (New InvalidKeyColumnException(KeyCol))
        End If
        m_keyCol = KeyCol
        m_keyColumn = KeyCol.ToString
        m_keyID = KeyID

    End Sub

    Private Sub InitialisePopupMenuItems()

        ' New link rows are created through the favourites dialog, not through the default Add
        ' item, which is why that item is removed.
        Call RemoveDefaultAddMenuItem()

        ' Reroutes the inherited Edit and Delete items to handlers that act on the linked
        ' EvaluationModelParameter records.
        Call m_editItem.SetItemClick(AddressOf edit_Click)
        Call m_deleteItem.SetItemClick(AddressOf delete_Click)

        m_favouritesMenu = New PopupMenuItem("Favourites" _
                                          , AddressOf Favourites_Click _
                                          , False, False, False, True, g_iconFavourite, True, False, False, True)
        m_popupMenuItemCollection.Add(m_favouritesMenu)

    End Sub


    Private Sub edit_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        ' The node ID is a link-row ID, so it is translated to its EvaluationModelParameterID
        ' before the edit opens. If no row matches, FirstOrDefault yields 0.
        executeEdit(New EvaluationModelParameter, GetID(NodeID))
    End Sub
    Private Sub delete_Click(ByVal ExplorerNode As Explorer, ByVal IDCollection As System.Collections.Generic.List(Of Integer))
        ' Translates the selected link-row IDs to parameter IDs and deletes those parameter
        ' records. IDs with no matching link row drop out of the list.
        executeDelete(New EvaluationModelParameter, GetIDCollection(IDCollection))
    End Sub
    Private Sub Favourites_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        ' The dialog is shown modally and disposed straight after it closes, so no form handle
        ' outlives the click.
        Dim f As Form = New frmAdviserFavourites(New EvaluationModelParameter(), Me)
        Call f.ShowDialog()
        Call f.Dispose()
        f = Nothing
    End Sub

    Private Function GetID(ByVal NodeID As Integer) As Integer
        ' A separate data context is opened for each lookup and disposed by the Using block once
        ' the query returns.
        Using dc As SoilMate.Linq.SoilMate_LinqDataContext = New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
            Dim LINQQuery = From AdviserEvaluationModelParameter In dc.AdviserEvaluationModelParameters _
                            Where AdviserEvaluationModelParameter.AdviserEvaluationModelParameterID = NodeID _
                            Select AdviserEvaluationModelParameter.EvaluationModelParameterID

            Return LINQQuery.FirstOrDefault
        End Using
    End Function
    Private Function GetIDCollection(ByVal IDCollection As System.Collections.Generic.List(Of Integer)) As System.Collections.Generic.List(Of Integer)
        Using dc As SoilMate.Linq.SoilMate_LinqDataContext = New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
            ' ToList runs the query while the context is still open. Contains filters the rows
            ' inside the query, so only the matching link rows are read.
            Dim LinqQuery = (From AdviserEvaluationModelParameter In dc.AdviserEvaluationModelParameters _
                            Where IDCollection.Contains(AdviserEvaluationModelParameter.AdviserEvaluationModelParameterID) _
                            Select AdviserEvaluationModelParameter.EvaluationModelParameterID).ToList
            Return LinqQuery
        End Using
    End Function

#End Region
#Region " Properties "
    ''' <summary>
    ''' Returns the link-row ID rather than the parameter ID.
    ''' </summary>
    Public Overrides ReadOnly Property ID() As Integer
        Get
            Return m_adviserEvaluationModelParameterID
        End Get
    End Property
    Public ReadOnly Property AdviserID() As Int64
        Get
            Return m_adviserID
        End Get
    End Property
    Public Property EvaluationModelParameterID() As Integer
        Get
            Return m_evaluationModelParameterID
        End Get
        Set(ByVal Value As Integer)
            ' Marks the object modified only when the value actually changes, so assigning the
            ' same ID leaves m_modified untouched.
            If m_evaluationModelParameterID <> Value Then
                m_evaluationModelParameterID = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Overrides ReadOnly Property Privilged() As Boolean
        Get
            ' True only when the node is keyed to the current user's adviser ID.
            Return CBool(m_keyID = g_currentUserAdviserID)
        End Get
    End Property
    ''' <summary>
    ''' Both arguments are ignored; the detail form is always the favourites dialog for evaluation
    ''' model parameters.
    ''' </summary>
    Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Int64) As System.Windows.Forms.Form
        Return (New frmAdviserFavourites(New EvaluationModelParameter, Me))
    End Function
    Public Overrides Function loadDetail(ByVal editMode As EditModes _
                                          , ByVal nodeID As Int64) As Boolean
        ' The mode and ID are stored before dispatching, because getDetail reads the ID and
        ' updateDetail later branches on the mode. CInt throws if nodeID is outside the Integer
        ' range.
        m_editMode = editMode
        m_adviserEvaluationModelParameterID = CInt(nodeID)
        Select Case m_editMode
            Case Is = EditModes.Add
                Return addDetail()
            Case Is = EditModes.Edit
                Return getDetail()
            Case Else
                m_lastError = "Undefined edit mode: " & m_editMode.ToString
                Return False
        End Select

    End Function


#End Region

#Region " Add "
    Private Function addDetail() As Boolean
        ' Rejects use without a key column name, then rejects any key other than AdviserID.
        If m_keyColumn = "" Then
            Throw (New InvalidKeyColumnException(0))
        End If
        Select Case m_keyCol
            Case KeyCols.AdviserID
                'OK
            Case Else
                Throw (New InvalidKeyColumnException(m_keyCol))
        End Select
        ' A new link row belongs to the keyed adviser; the parameter ID starts at 0 and the audit
        ' fields are cleared. m_modified is reset so that the defaults alone do not count as a
        ' change.
        m_adviserID = m_keyID
        m_evaluationModelParameterID = 0
        m_dateCreated = Nothing
        m_dateModified = Nothing
        m_updateVer = Nothing
        m_modified = False
        Return True

    End Function

#End Region

#Region " Update/commit "

    Private Function getDetail() As Boolean
        Dim dt As DataTable
        ' Reads the link row by its primary key.
        dt = m_dataUtil.getData("AdviserEvaluationModelParameter", "AdviserEvaluationModelParameterID", CLng(m_adviserEvaluationModelParameterID))

        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        Else
            ' Exactly one row is required; zero rows or duplicates fail with the count placed in
            ' m_lastError.
            If dt.Rows.Count <> 1 Then
                m_lastError = "Unexpected number of records returned " & dt.Rows.Count
                Return False
            Else
                With dt.Rows(0)
                    Try
                        ' A missing column or a DBNull value makes the conversions throw, and the
                        ' Catch turns that into a False result. The UpdateVer value is kept so
                        ' that Edit can send it back as @UpdateVer.
                        m_adviserID = CLng(.Item("adviserID"))
                        m_evaluationModelParameterID = CInt(.Item("EvaluationModelParameterID"))
                        m_dateCreated = .Item("DateCreated")
                        m_dateModified = .Item("DateModified")
                        m_updateVer = .Item("UpdateVer")
                        m_modified = False
                        Return True
                    Catch ex As System.Exception
                        m_lastError = "Invalid column - " & ex.Message
                        Return False
                    End Try
                End With
            End If
        End If
    End Function

    Public Overrides Function updateDetail(Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean
        Dim sp As String
        Dim paramCount As Integer
        Select Case m_editMode
            Case Is = EditModes.Add
                sp = "sp_AdviserEvaluationModelParameter_Add"
                ' paramCount is the array's upper bound, not its length. Add gets slots 0 to 2 (ID
                ' output, AdviserID, parameter ID), while Edit gets slots 0 to 3, adding the
                ' @UpdateVer timestamp.
                paramCount = 2
            Case Is = EditModes.Edit
                sp = "sp_AdviserEvaluationModelParameter_Update"
                paramCount = 3
            Case Else
                m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                Return False
        End Select

        If Not validateDetail() Then Return False

        ' The array is sized after validation, using the bound chosen above.
        Dim params(paramCount) As SqlClient.SqlParameter
        Dim idParam As SqlClient.SqlParameter = Nothing
        Select Case m_editMode
            Case Is = EditModes.Add
                ' In Add mode the ID is an output parameter that the procedure fills with the new
                ' key; in Edit mode it carries the existing key as input.
                idParam = DataUtil.AddNewSQLParameter("@AdviserEvaluationModelParameterID", SqlDbType.Int, ParameterDirection.Output)
            Case Is = EditModes.Edit
                idParam = DataUtil.AddNewSQLParameter("@AdviserEvaluationModelParameterID", CInt(m_adviserEvaluationModelParameterID), SqlDbType.Int)
        End Select
        params(0) = idParam
        params(1) = New SqlClient.SqlParameter("@AdviserID", m_adviserID)
        params(2) = DataUtil.AddNewSQLParameter("@EvaluationModelParameterID", m_evaluationModelParameterID, SqlDbType.Int)

        Select Case m_editMode
            Case Is = EditModes.Add
            Case Is = EditModes.Edit
                params(3) = DataUtil.AddNewSQLParameter("@UpdateVer", m_updateVer, SqlDbType.Timestamp)
            Case Else
                ' Unreachable in practice, since the first Select already returned False for every
                ' mode other than Add and Edit.
                Debug.Assert(False)
        End Select


        Try
            ' The caller's transaction, if given, is passed through, so the write can be rolled
            ' back together with other work.
            If m_dataUtil.executeSP(sp, params, transaction) Then
                Select Case m_editMode
                    Case Is = EditModes.Add
                        ' After a successful Add, the new key is copied from the output parameter,
                        ' so later calls act on the stored row.
                        m_adviserEvaluationModelParameterID = CInt(idParam.Value)
                    Case Else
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

#End Region

#Region " Delete "
    ''' <summary>
    ''' Validation runs for every ID before any deletion, so a rejected ID stops the batch with
    ''' nothing deleted.
    ''' </summary>
    Public Overrides Function deleteDetail(ByVal IDCollection As System.Collections.Generic.List(Of Integer), Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean

        For Each ID As Integer In IDCollection
            If Not validateDeleteDetail(ID) Then Return False
        Next

        ' Deletes one ID per procedure call and stops at the first failure. Rows already deleted
        ' stay deleted unless the caller rolls back the transaction.
        For Each ID As Integer In IDCollection
            Dim params(1) As SqlClient.SqlParameter
            params(0) = New SqlClient.SqlParameter("@AdviserEvaluationModelParameterID", ID)
            ' ForceDelete is always sent as False.
            params(1) = New SqlClient.SqlParameter("@ForceDelete", False)

            Dim ret As Boolean = m_dataUtil.executeSP("sp_AdviserEvaluationModelParameter_Delete", params, transaction)

            If Not ret Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If
        Next

        ' Deletions are reported only after every ID in the list has been deleted successfully.
        Call DataUtil.sendDeletionToCornerPost("AdviserEvaluationModelParameter", IDCollection)
        Return True

    End Function
    Private Function validateDeleteDetail(ByVal ID As Integer) As Boolean
        ' Clears any earlier error before the ID is checked.
        m_lastError = ""
        Return True

    End Function

#End Region

#Region " Similar to good sql "
    Public Overrides ReadOnly Property NodeName() As String
        Get
            Return "EvaluationModelParameter"
        End Get
    End Property

    Public Overrides ReadOnly Property NodeKeyName() As String
        Get
            Return "AdviserEvaluationModelParameterID"
        End Get
    End Property
#End Region

#Region " ITreeView "
    Public Overrides Function getChildNode(ByVal nodeID As Int64) As Explorer

        ' Link rows have no child nodes.
        Return Nothing
    End Function


    Public Overrides Function getColumnID() As String
        ' Uses the link table's key column as the ID column of the list.
        Return NodeKeyName
    End Function

    Public Overrides Function getColumnName() As String
        ' Column name, list columns and column updates all come from the embedded parameter
        ' object.
        Return m_evaluationModelParameter.getColumnName
    End Function


#End Region

#Region " IListRows "

    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
        Return m_evaluationModelParameter.getListRowsColumns
    End Function

    Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
        Return defaultListColumns()
    End Function
    Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)
        m_evaluationModelParameter.updateListColumns(columns)
    End Sub
    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
        ' Reads the list view filtered on key column = key ID, sorted by this class's own sort
        ' fields. It returns Nothing on failure, with the error copied into m_lastError.
        Dim dt As DataTable = m_dataUtil.getData("vw_AdviserEvaluationModelParameter_List" _
                                                  , m_keyColumn, m_keyID, m_sortColumn, m_sortSequence)
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
        End If
        Return dt
    End Function
    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)
        m_evaluationModelParameter.updateSortColumn(sortColumn, sortSequence)
    End Sub
#End Region

#Region " IFavourite "
    Public Function UpdateFavourite(ByVal ID As Int64, ByVal flag As Boolean) As Boolean Implements IFavourite.UpdateFavourite
        ' A favourite can only be stored against an adviser, so any other key throws rather than
        ' returning False.
        If m_keyCol <> KeyCols.AdviserID Then
            Throw (New InvalidKeyColumnException(m_keyCol))
        End If

        Dim sp As String = "sp_AdviserEvaluationModelParameter_UpdateFavourite"

        Dim params(2) As SqlClient.SqlParameter

        ' The keyed adviser and the given EvaluationModelParameterID identify the favourite; flag
        ' decides whether it is set or cleared. No transaction is passed, so the call runs on its
        ' own.
        params(0) = New SqlClient.SqlParameter("@AdviserID", m_keyID)
        params(1) = New SqlClient.SqlParameter("@EvaluationModelParameterID", ID)
        params(2) = New SqlClient.SqlParameter("@Flag", flag)

        Try
            If m_dataUtil.executeSP(sp, params) Then
                Return True
            Else
                m_lastError = m_dataUtil.lastError
                Return False
            End If
        Catch ex As System.Exception
            m_lastError = ex.Message
            Return False
        End Try
    End Function
#End Region

End Class

''' <summary>
''' Explorer node for an adviser's favourite FPD_Blend link rows, optionally narrowed to one blend
''' application type. The list is read-only except for the Favourites menu, which appears only for
''' the current user's own adviser.
''' </summary>
Public Class AdviserFPD_Blend
    Inherits Explorer
    Implements IFavourite, IBlendSelection

    Public Enum KeyCols
        AdviserID = 1
    End Enum

    Private m_keyCol As KeyCols
    Private m_sortColumn As String = "BlendName"
    Private m_sortSequence As SortSequences = SortSequences.Ascending

    Private m_adviserFPD_BlendID As Int64
    Private m_adviserID As Int64
    Private m_FPD_BlendID As Int64
    ''' <summary>
    ''' Starts as the enum's zero value. whereCriteria adds an application-type filter only when the
    ''' stored value is a defined member.
    ''' </summary>
    Private m_applicationType As SoilMate.Recommendation.BlendApplicationTypes = Nothing
    ''' <summary>
    ''' Display text fetched by the ApplicationType setter; it stays empty if setting the type
    ''' fails.
    ''' </summary>
    Private m_applicationTypeText As String
    ''' <summary>
    ''' Embedded blend instance that supplies column names, list columns and sorting.
    ''' </summary>
    Private m_FPD_Blend As FPD_Blend = New FPD_Blend

    Protected m_favouritesMenu As PopupMenuItem
#Region " Constructors "
    Public Sub New()
        m_keyCol = Nothing
        Call InitialisePopupMenuItems()
    End Sub
    Public Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Int64)
        Call KeyColumn(KeyCol, KeyID)
        Call InitialisePopupMenuItems()
    End Sub
    Public Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Int64 _
                    , ByVal applicationType As SoilMate.Recommendation.BlendApplicationTypes)
        ' The application type is set first, and its setter throws on an undefined value before
        ' the key or the menus are touched.
        Me.ApplicationType = applicationType
        ' The key must be set before InitialisePopupMenuItems, because Privilged compares m_keyID
        ' with the current user's adviser ID to decide whether the Favourites menu appears.
        Call KeyColumn(KeyCol, KeyID)
        Call InitialisePopupMenuItems()
    End Sub

    Public Sub KeyColumn(ByVal KeyCol As KeyCols, ByVal KeyID As Int64)
        If Not System.Enum.IsDefined(GetType(KeyCols), KeyCol) Then
            Throw (New InvalidKeyColumnException(KeyCol))
        End If
        m_keyCol = KeyCol
        m_keyColumn = KeyCol.ToString
        m_keyID = KeyID

    End Sub

    Private Sub InitialisePopupMenuItems()
        ' Add, Edit and Delete are all removed; the only way to change this list is the Favourites
        ' menu, and it exists only for a privileged node.
        RemoveDefaultAddMenuItem()
        RemoveDefaultEditMenuItem()
        RemoveDefaultDeleteMenuItem()
        If Privilged Then
            m_favouritesMenu = New PopupMenuItem("Favourites" _
                                              , AddressOf Favourites_Click _
                                              , False, False, False, True, g_iconFavourite, True, False, False, True)
            m_popupMenuItemCollection.Add(m_favouritesMenu)
        End If

    End Sub

    Private Sub Favourites_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        ' The dialog is shown modally and disposed as soon as it closes.
        Dim f As Form = New frmAdviserFavourites(New FPD_Blend(), Me)
        Call f.ShowDialog()
        Call f.Dispose()
        f = Nothing
    End Sub

#End Region
#Region " Properties "
    Public Overrides ReadOnly Property ID() As Integer
        Get
            ' CInt throws an overflow exception if the stored Int64 key exceeds the Integer range.
            Return CInt(m_adviserFPD_BlendID)
        End Get
    End Property
    Public ReadOnly Property adviserID() As Int64
        Get
            Return m_adviserID
        End Get
    End Property
    Public Property FPD_BlendID() As Int64
        Get
            Return m_FPD_BlendID
        End Get
        Set(ByVal Value As Int64)
            ' Flags a change only when the blend ID differs from the stored one.
            If m_FPD_BlendID <> Value Then
                m_FPD_BlendID = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Overrides ReadOnly Property Privilged() As Boolean
        Get
            Return CBool(m_keyID = g_currentUserAdviserID)
        End Get
    End Property
    Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Int64) As System.Windows.Forms.Form
        ' Both arguments are ignored; the favourites dialog for blends is always returned.
        Return (New frmAdviserFavourites(New FPD_Blend(), Me))
    End Function
    Public Overrides Function loadDetail(ByVal editMode As EditModes _
                                          , ByVal nodeID As Int64) As Boolean
        m_editMode = editMode
        ' The ID and mode are stored before dispatching, because getDetail reads the ID and
        ' updateDetail branches on the mode.
        m_adviserFPD_BlendID = nodeID
        Select Case m_editMode
            Case Is = EditModes.Add
                Return addDetail()
            Case Is = EditModes.Edit
                Return getDetail()
            Case Else
                m_lastError = "Undefined edit mode: " & m_editMode.ToString
                Return False
        End Select

    End Function


#End Region

#Region " Add "
    Private Function addDetail() As Boolean
        'add default values
        Select Case m_keyCol
            Case KeyCols.AdviserID
                'OK
            Case Else
                Throw (New InvalidKeyColumnException(m_keyCol))
        End Select

        ' The key, the blend ID and the audit fields are reset so that the new row starts empty
        ' for the keyed adviser. m_modified is cleared so the defaults do not count as an edit.
        m_adviserFPD_BlendID = 0
        m_adviserID = m_keyID
        m_FPD_BlendID = 0
        m_dateCreated = DBNull.Value
        m_dateModified = DBNull.Value
        m_updateVer = Nothing

        m_modified = False
        Return True

    End Function

#End Region

#Region " Update/commit "

    Private Function getDetail() As Boolean
        Dim dt As DataTable
        ' Loads the single link row for the stored key.
        dt = m_dataUtil.getData("AdviserFPD_Blend", "AdviserFPD_BlendID", m_adviserFPD_BlendID)

        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        Else
            ' Exactly one row is required; otherwise the count is reported in m_lastError.
            If dt.Rows.Count <> 1 Then
                m_lastError = "Unexpected number of records returned " & dt.Rows.Count
                Return False
            Else
                With dt.Rows(0)
                    Try
                        ' A missing column or a DBNull in the IDs makes CLng throw, and the Catch
                        ' converts that into a False result.
                        m_adviserID = CLng(.Item("AdviserID"))
                        m_FPD_BlendID = CLng(.Item("FPD_BlendID"))

                        m_dateCreated = .Item("DateCreated")
                        m_dateModified = .Item("DateModified")
                        m_updateVer = .Item("UpdateVer")
                        m_modified = False
                        Return True
                    Catch ex As System.Exception
                        m_lastError = "Invalid column - " & ex.Message
                        Return False
                    End Try
                End With
            End If
        End If
    End Function

    Public Overrides Function updateDetail(Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean
        Dim sp As String
        Dim paramCount As Integer
        Select Case m_editMode
            Case Is = EditModes.Add
                sp = "sp_AdviserFPD_Blend_Add"
                ' The upper bound gives 3 slots for Add and 4 for Edit, where slot 3 holds
                ' @UpdateVer.
                paramCount = 2
            Case Is = EditModes.Edit
                sp = "sp_AdviserFPD_Blend_Update"
                paramCount = 3
            Case Else
                m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                Return False
        End Select

        If Not validateDetail() Then Return False

        Dim params(paramCount) As SqlClient.SqlParameter
        Dim idParam As SqlClient.SqlParameter = Nothing
        Select Case m_editMode
            Case Is = EditModes.Add
                ' In Add mode the ID parameter is an output filled with the new key; in Edit mode
                ' it passes the existing key as input.
                idParam = New SqlClient.SqlParameter("@AdviserFPD_BlendID", SqlDbType.Int)
                idParam.Direction = ParameterDirection.Output
            Case Is = EditModes.Edit
                idParam = New SqlClient.SqlParameter("@AdviserFPD_BlendID", m_adviserFPD_BlendID)
        End Select
        params(0) = idParam
        params(1) = New SqlClient.SqlParameter("@AdviserID", m_adviserID)
        params(2) = New SqlClient.SqlParameter("@FPD_BlendID", m_FPD_BlendID)

        Select Case m_editMode
            Case Is = EditModes.Add
            Case Is = EditModes.Edit
                ' The UpdateVer value read by getDetail is sent back to the update procedure.
                params(3) = New SqlClient.SqlParameter("@UpdateVer", m_updateVer)
            Case Else
                Debug.Assert(False)
        End Select


        Try
            If m_dataUtil.executeSP(sp, params, transaction) Then
                Select Case m_editMode
                    Case Is = EditModes.Add
                        ' Copies the generated key after a successful Add.
                        m_adviserFPD_BlendID = CLng(idParam.Value)
                    Case Else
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

#End Region

#Region " Delete "
    Public Overrides Function deleteDetail(ByVal IDCollection As System.Collections.Generic.List(Of Integer), Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean

        ' Every ID is validated before any deletion, so a failed check leaves all rows in place.
        For Each id As Integer In IDCollection
            If Not validateDeleteDetail(id) Then Return False
        Next

        For Each id As Integer In IDCollection
            ' Deletes directly by primary key through deleteData rather than through a stored
            ' procedure. It stops at the first failure and leaves earlier deletions to the
            ' caller's transaction.
            Dim ret As Boolean = m_dataUtil.deleteData("AdviserFPD_Blend", "AdviserFPD_BlendID", id, transaction)
            If Not ret Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If
        Next

        ' Reported only once every deletion has succeeded.
        Call DataUtil.sendDeletionToCornerPost("AdviserFPD_Blend", IDCollection)
        Return True

    End Function
    Private Function validateDeleteDetail(ByVal ID As Integer) As Boolean
        m_lastError = ""
        Return True

    End Function

#End Region

#Region " Similar to good sql "
    Public Overrides ReadOnly Property NodeName() As String
        Get
            Return "Product Favourite"
        End Get
    End Property

    Public Overrides ReadOnly Property NodeKeyName() As String
        Get
            Return "AdviserFPD_BlendID"
        End Get
    End Property
#End Region

#Region " ITreeView "
    Public Overrides Function getChildNode(ByVal nodeID As Int64) As Explorer

        ' Link rows have no child nodes.
        Return Nothing
    End Function


    Public Overrides Function getColumnID() As String
        Return NodeKeyName
    End Function

    Public Overrides Function getColumnName() As String
        ' Column name, list columns and sorting all defer to the embedded blend instance.
        Return m_FPD_Blend.getColumnName
    End Function


#End Region

#Region " IListRows "

    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
        Return m_FPD_Blend.getListRowsColumns
    End Function

    Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
        Return defaultListColumns()
    End Function
    Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)
        m_FPD_Blend.updateListColumns(columns)
    End Sub
    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
        ' Selects every column from the list view, filtered by whereCriteria and sorted by this
        ' class's own sort fields. It returns Nothing on failure, with m_lastError set.
        Dim dt As DataTable = m_dataUtil.getData("vw_AdviserFPD_Blend_List" _
                                                  , "*", whereCriteria() _
                                                  , m_sortColumn, m_sortSequence, False)
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
        End If
        Return dt
    End Function
    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)
        m_FPD_Blend.updateSortColumn(sortColumn, sortSequence)
    End Sub
#End Region

#Region " IFavourite "
    Public Function UpdateFavourite(ByVal ID As Int64, ByVal flag As Boolean) As Boolean Implements IFavourite.UpdateFavourite
        ' A favourite needs an adviser key, so any other key throws.
        If m_keyCol <> KeyCols.AdviserID Then
            Throw (New InvalidKeyColumnException(m_keyCol))
        End If

        Dim sp As String = "sp_AdviserFPD_Blend_UpdateFavourite"

        Dim params(2) As SqlClient.SqlParameter

        params(0) = New SqlClient.SqlParameter("@AdviserID", m_keyID)
        ' The parameter names must match the procedure's names, which here include @FPDBlendID
        ' without an underscore. ID is the blend ID, not the link-row ID.
        params(1) = New SqlClient.SqlParameter("@FPDBlendID", ID)
        params(2) = New SqlClient.SqlParameter("@Flag", flag)

        Try
            If m_dataUtil.executeSP(sp, params) Then
                Return True
            Else
                m_lastError = m_dataUtil.lastError
                Return False
            End If
        Catch ex As System.Exception
            m_lastError = ex.Message
            Return False
        End Try
    End Function
#End Region
#Region " Table Specific functions "
    ''' <summary>
    ''' Builds the SQL filter text from the key and the application type, joined by AND. For
    ''' example, key AdviserID 42 with an application type of value 2 gives "AdviserID=42 AND
    ''' FPDApplicationTypeID = 2".
    ''' </summary>
    Private Function whereCriteria() As String
        Dim s As String = ""
        Dim sAnd As String = ""

        ' The key filter is added only when a key column name has been set.
        If m_keyColumn <> "" Then
            s = m_keyColumn & "=" & m_keyID
            sAnd = " AND"
        End If

        ' An application type that is not a defined enum member adds no filter, so the list then
        ' covers every application type.
        If System.Enum.IsDefined(GetType(SoilMate.Recommendation.BlendApplicationTypes), m_applicationType) Then
            s = s & sAnd & " FPDApplicationTypeID = " & CInt(m_applicationType)
            sAnd = " AND"
        End If

        Return s
    End Function
    Public Property ApplicationType() As SoilMate.Recommendation.BlendApplicationTypes Implements IBlendSelection.ApplicationType
        Get
            Return m_applicationType
        End Get
        Set(ByVal Value As SoilMate.Recommendation.BlendApplicationTypes)
            ' The text is cleared before validation, so an invalid value leaves the text empty
            ' while the old type stays in place.
            m_applicationTypeText = ""
            If Not System.Enum.IsDefined(GetType(SoilMate.Recommendation.BlendApplicationTypes), Value) Then
                Throw New Exception("Invalid Application Type (" & CInt(Value) & ")")
            End If
            m_applicationType = Value
            ' Looks up the display name for the chosen type in the FPD_ApplicationType reference
            ' table.
            m_applicationTypeText = m_dataUtil.getRefText("FPD_ApplicationType", CLng(m_applicationType), "ApplicationTypeName")
        End Set
    End Property
    Public ReadOnly Property ApplicationTypeText() As String Implements IBlendSelection.ApplicationTypeText
        Get
            ' Holds the text from the last successful ApplicationType set, or stays empty.
            Return m_applicationTypeText
        End Get
    End Property
#End Region
End Class
End Namespace
