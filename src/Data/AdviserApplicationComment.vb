' Shows, as an explorer node, the application comments linked to one adviser, and routes edit,
' delete and favourite actions to an ApplicationComment object for that adviser. The constructor
' fixes the key column and adviser ID. The list query and the Privilged check both depend on
' these, and Privilged decides which menu items are built. Edit and delete receive link-row IDs
' and translate them into ApplicationCommentID values with LINQ queries. loadDetail must run
' before updateDetail, because it sets the edit mode and link ID that updateDetail reads;
' mergeDetail runs the two in that order.
Imports SoilMate.Linq

Namespace Data
Public Class AdviserApplicationComment
	Inherits Explorer
    Implements IFavourite
	''' <summary>
	''' AdviserID is the only member, so KeyColumn accepts only this value and UpdateFavourite
	''' checks for it.
	''' </summary>
	Enum KeyCols
		AdviserID = 1
	End Enum
	''' <summary>
	''' Kept as the enum for Select and comparison checks, while the inherited string m_keyColumn is
	''' what getListRows passes to the query.
	''' </summary>
	Private m_keyCol As KeyCols
	''' <summary>
	''' Used by every getListRows call; updateSortColumn does not change it or m_sortSequence.
	''' </summary>
	Protected m_sortColumn As String = "ApplicationCommentName"
	Protected m_sortSequence As SortSequences = SortSequences.Ascending

	'Data class Details
	Protected m_adviserApplicationCommentID As Integer
	Protected m_applicationCommentID As Integer


	'Popup menu definitions
	Protected m_favouritesMenu As PopupMenuItem

	Public Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
        MyBase.New()
		KeyColumn(KeyCol, KeyID)

		InitialisePopupMenuItems()
	End Sub
	Public Sub KeyColumn(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
		' VB enums accept any integer through a cast, so IsDefined rejects values such as CType(5,
		' KeyCols) before any state is set.
		If Not [Enum].IsDefined(GetType(KeyCols), KeyCol) Then Throw New InvalidKeyColumnException(KeyCol)
		m_keyCol = KeyCol
		m_keyColumn = KeyCol.ToString()
		m_keyID = KeyID
	End Sub
	Private Sub InitialisePopupMenuItems()
		' The Add item is removed, and addDetail throws for every key column, so links are not
		' created from this node.
		RemoveDefaultAddMenuItem()
		m_editItem.SetItemClick(New menuItemClickDelgate(AddressOf edit_Click))

		' Privilged is true only when this list belongs to the current user's adviser; other
		' advisers' lists keep Edit but lose Delete and get no Favourites item.
		If Privilged Then
			m_deleteItem.SetItemClick(New menuItemClickDelgateMulti(AddressOf delete_Click))
			m_favouritesMenu = New PopupMenuItem("Favourites", AddressOf Favourites_Click, , , , True, g_iconFavourite, True)
			m_popupMenuItemCollection.Add(m_favouritesMenu)
		Else
			RemoveDefaultDeleteMenuItem()
		End If
	End Sub
	Private Sub edit_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
		' The clicked node ID is the link-row ID, so GetID turns it into the ApplicationCommentID
		' that the ApplicationComment editor works with.
		executeEdit(New ApplicationComment(ApplicationComment.KeyCols.AdviserID, m_keyID), _
		   GetID(NodeID))
	End Sub
	Private Sub delete_Click(ByVal ExplorerNode As Explorer, ByVal IDCollection As List(Of Integer))
		executeDelete(New ApplicationComment(ApplicationComment.KeyCols.AdviserID, m_keyID), _
		 GetIDCollection(IDCollection))
	End Sub
	Private Sub Favourites_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
		With New frmAdviserFavourites(New ApplicationComment(ApplicationComment.KeyCols.AdviserID, m_keyID), Me)
			.ShowDialog()
			' Forms shown with ShowDialog are not disposed when closed, so the dialog is disposed
			' explicitly.
			.Dispose()
		End With
	End Sub
	
		
    ''' <summary>
    ''' Returns 0 when no link row matches, because FirstOrDefault gives the Integer default. For
    ''' example, link 42 pointing at comment 7 returns 7.
    ''' </summary>
    Private Function GetID(ByVal NodeID As Integer) As Integer
        Dim searchID As Integer = NodeID
        Using SoilDB As New Linq.SoilMate_LinqDataContext(g_connectionString)
            Dim AdviserApplicationCommentID = (From AdviserApplicationComment In SoilDB.AdviserApplicationComments _
                               Where AdviserApplicationComment.AdviserApplicationCommentID = searchID _
                               Select AdviserApplicationComment.ApplicationCommentID).FirstOrDefault()
            Return AdviserApplicationCommentID
        End Using
    End Function
    ''' <summary>
    ''' IDs with no matching link row are dropped, and the result follows database order, so it can
    ''' be shorter than the input and in a different order.
    ''' </summary>
    Private Function GetIDCollection(ByVal IDCollection As List(Of Integer)) As List(Of Integer)
        Dim idList As List(Of Integer) = IDCollection
        Using SoilDB As New Linq.SoilMate_LinqDataContext(g_connectionString)
            Dim IDColl As List(Of Integer) = (From AdviserApplicationComment In SoilDB.AdviserApplicationComments _
                                                  Where idList.Contains(AdviserApplicationComment.AdviserApplicationCommentID) _
                                                  Select AdviserApplicationComment.ApplicationCommentID).ToList()
            Return IDColl
        End Using
    End Function
		
	''' <summary>
	''' This is the link row's own key, not the ApplicationCommentID.
	''' </summary>
	Public Overrides ReadOnly Property ID() As Integer
		Get
			Return m_adviserApplicationCommentID
		End Get
	End Property
	
	Public Property ApplicationCommentID() As Integer
		Get
			Return m_applicationCommentID
		End Get
		Set(ByVal value As Integer)
			' Assigning the same value leaves m_modified unchanged.
			If m_applicationCommentID = value Then Exit Property
			m_applicationCommentID = value
			m_modified = True
		End Set
	End Property
	
	Public Overrides ReadOnly Property Privilged() As Boolean
		Get
			Return m_keyID = g_currentUserAdviserID
		End Get
	End Property
    ''' <summary>
    ''' editMode and nodeID are ignored; the detail form is always the favourites dialog for this
    ''' adviser.
    ''' </summary>
    Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As System.Windows.Forms.Form
        'Favourites
        Return New frmAdviserFavourites(New ApplicationComment(ApplicationComment.KeyCols.AdviserID, m_keyID), Me)
    End Function

    Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
		m_editMode = editMode

		m_adviserApplicationCommentID = nodeID
		' The result comes from addDetail or getDetail; an unknown mode records m_lastError and
		' falls through to False.
		Select Case m_editMode
			Case EditModes.Add
				Return addDetail()
			Case EditModes.Edit
				Return getDetail()
			Case Else
				m_lastError = "Undefined edit mode: " + m_editMode.ToString()
		End Select
		Return False
		
	End Function
	Private Function addDetail() As Boolean

		' Throws when no key column is set; otherwise the Select below has only Case Else, so
		' every key column throws.
		If m_keyColumn = "" Then Throw New InvalidKeyColumnException(0)	'Can only use Add with KeyColumn
		Select Case m_keyCol
		   
			 Case Else
				Throw New InvalidKeyColumnException(m_keyCol)
		End Select
	End Function
	Private Function getDetail() As Boolean
		Dim dt As DataTable = m_dataUtil.getData("AdviserApplicationComment", "AdviserApplicationCommentID", m_adviserApplicationCommentID)
		If dt Is Nothing Then
			m_lastError = m_dataUtil.lastError
			Return False
		End If

		' Zero or several rows both fail, and the message carries the count, for example
		' "Unexpected number of records returned 0".
		If dt.Rows.Count <> 1 Then
			m_lastError = "Unexpected number of records returned " & dt.Rows.Count
			Return False
		End If
		With dt.Rows(0)
			Try
				' Any conversion failure, such as a DBNull value, is caught below and reported as
				' an invalid column.
				m_applicationCommentID = .Item("ApplicationCommentID")
		
				m_dateCreated = .Item("DateCreated")
				m_dateModified = .Item("DateModified")
				m_updateVer = .Item("UpdateVer")
				' A freshly loaded row counts as unchanged.
				m_modified = False
			Catch ex As Exception
				m_lastError = "Invalid column - " & ex.Message
				Return False
			End Try
		End With
		Return True
	End Function
    Public Overrides Function updateDetail(Optional ByVal transaction As SqlClient.SqlTransaction = Nothing) As Boolean
		Dim spName As String
		Dim pCount As Integer

		Select Case m_editMode
			' pCount is the array's upper bound: Add uses slots 0–1 (ID output,
			' ApplicationCommentID), and Edit also uses slot 2 for UpdateVer.
			Case EditModes.Add : spName = "sp_AdviserApplicationComment_Add" : pCount = 1
			Case EditModes.Edit : spName = "sp_AdviserApplicationComment_Update" : pCount = 2
			Case Else : m_lastError = "Invalid update mode (" & m_editMode.ToString() & ")" : Return False
		End Select

		If validateDetail() = False Then Return False

		' VB array declarations give the upper bound, so params(pCount) has pCount + 1 slots.
		Dim params(pCount) As SqlClient.SqlParameter, workParam As SqlClient.SqlParameter = Nothing
		Select Case m_editMode
			' In Add mode the stored procedure returns the new key through this output parameter,
			' which is read back after success.
			Case EditModes.Add : workParam = DataUtil.AddNewSQLParameter("@AdviserApplicationCommentID", SqlDbType.Int, ParameterDirection.Output)
			Case EditModes.Edit : workParam = DataUtil.AddNewSQLParameter("@AdviserApplicationCommentID", m_adviserApplicationCommentID, SqlDbType.Int)
		End Select
		params(0) = workParam

		params(1) = DataUtil.AddNewSQLParameter("@ApplicationCommentID", m_applicationCommentID, SqlDbType.Int)

		Select Case m_editMode
			Case EditModes.Add
			' Passes the row version that getDetail read, so Edit depends on getDetail having run.
			Case EditModes.Edit : params(2) = DataUtil.AddNewSQLParameter("@UpdateVer", m_updateVer, SqlDbType.Timestamp)
		End Select


		Try
			If m_dataUtil.executeSP(spName, params, transaction) Then
				Select Case m_editMode
					' Only Add copies the new key into m_adviserApplicationCommentID, so ID then
					' refers to the inserted row.
					Case EditModes.Add : m_adviserApplicationCommentID = workParam.Value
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
    Public Overrides Function deleteDetail(ByVal IDCollection As System.Collections.Generic.List(Of Integer), Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean
		' Every ID is validated before any delete runs, so a failed check deletes nothing.
		For Each ID As Integer In IDCollection
			If Not validateDeleteDetail(ID) Then Return False
		Next
		' Rows are deleted one at a time; a failure returns False after earlier rows are already
		' deleted, unless the caller's transaction is rolled back.
		For Each ID As Integer In IDCollection
			Dim params(1) As SqlClient.SqlParameter, dataOK As Boolean
			params(0) = New SqlClient.SqlParameter("@AdviserApplicationCommentID", ID)
			params(1) = New SqlClient.SqlParameter("@ForceDelete", False)
			dataOK = m_dataUtil.executeSP("sp_AdviserApplicationComment_Delete", params, transaction)
			If Not dataOK Then
				m_lastError = m_dataUtil.lastError
				Return False
			End If
		Next

		' Deletions are reported only after every stored-procedure call has succeeded.
		DataUtil.sendDeletionToCornerPost("AdviserApplicationComment", IDCollection)
		Return True
	End Function
	Private Function validateDeleteDetail(ByVal ID As Integer) As Boolean

		' Clears the previous error for each ID checked.
		m_lastError = ""
		Return True
	End Function

	Public Overrides ReadOnly Property NodeName() As String
		Get
			Return "Application Comment"
		End Get
	End Property
	Public Overrides ReadOnly Property NodeKeyName() As String
		Get
			Return "AdviserApplicationCommentID"
		End Get
	End Property
	Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
		Return Nothing
	End Function
	Public Overrides Function getColumnID() As String
		' The list's ID column is the link key, which matches the node IDs that edit and delete
		' receive.
		Return NodeKeyName
	End Function
	Public Overrides Function getColumnName() As String
		Return "ApplicationCommentName"
	End Function
	Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
		Dim cols As New ExplorerListColumnCollection
		With cols
			.Add("Abbreviation", "Abbreviation", 150, FilterColumnTypes.Text)
			.Add("ApplicationCommentName", "Name", 150, FilterColumnTypes.Text)
			.Add("DateCreated", "Created", 100, FilterColumnTypes.DateTime)
			.Add("DateModified", "Modified", 100, FilterColumnTypes.DateTime)

		End With
		Return cols
	End Function
	Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
		Return defaultListColumns()
	End Function
	Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)

	End Sub
	Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable

        ' Filters by the key column name and adviser ID and sorts by m_sortColumn; ExplorerFilter
        ' is not used. On failure it records the error and returns Nothing.
        Dim dt As DataTable = m_dataUtil.getData("vw_AdviserApplicationComment_List", m_keyColumn, m_keyID, m_sortColumn, m_sortSequence)
        If dt Is Nothing Then m_lastError = m_dataUtil.lastError
        Return dt

	End Function
	Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)

	End Sub
	''' <summary>
	''' MergeDocumentObject is read late-bound, so an object without ApplicationCommentID throws at
	''' run time.
	''' </summary>
	Public Function mergeDetail(ByVal editMode As EditModes, ByVal nodeID As Long, ByVal ParentID As Long, ByVal MergeDocumentObject As Object) As Boolean

		m_editMode = editMode
		m_adviserApplicationCommentID = nodeID

		' Edit first loads the stored row so that updateDetail has the current UpdateVer.
		If m_editMode = EditModes.Edit Then
			If getDetail() = False Then Return False
		End If
		m_applicationCommentID = MergeDocumentObject.ApplicationCommentID

		Return updateDetail()
	End Function
	
	Public Function UpdateFavourite(ByVal ID As Long, ByVal flag As Boolean) As Boolean Implements IFavourite.UpdateFavourite
		' ID here is an ApplicationCommentID, not a link-row ID; only that ID and the flag are
		' sent to the stored procedure.
		If m_keyCol <> KeyCols.AdviserID Then Throw New InvalidKeyColumnException(m_keyCol)

		Dim spName As String, params(1) As SqlClient.SqlParameter

		spName = "sp_AdviserApplicationComment_UpdateFavourite"
		params(0) = New SqlClient.SqlParameter("@ApplicationCommentID", ID)
		params(1) = New SqlClient.SqlParameter("@Flag", flag)
		Try
			If m_dataUtil.executeSP(spName, params) Then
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
