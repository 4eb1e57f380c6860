' Holds the desired pH for one recommendation evaluation, keyed by a Long ID, and moves it between
' the database and memory as an Explorer node. loadDetail either resets the value through
' addDetail or reads the single matching row through getDetail. updateDetail writes the value back
' through an Add or Update stored procedure. mergeDetail sets the key and pH from an imported
' merge document and saves straight away, and the setters raise m_modified only on a real change.
Imports System.Data.SqlClient
Imports SoilMate.Common


Namespace Data

	Public Class RecommendationEvaluationRALTEVIALime
		Inherits Explorer

		#Region " Class Member Declarations "

		Private m_sortColumn As String = ""
		Private m_sortSequence As SortSequences = sortSequences.Ascending

		Private m_recommendationEvaluationID As Long
		Private m_pHDesired As Double

		Public Sub New()
			MyBase.New()
			InitialisePopupMenuItems()
		End Sub

		Private Sub InitialisePopupMenuItems()
			RemoveDefaultAddMenuItem()
			RemoveDefaultEditMenuItem()
			RemoveDefaultDeleteMenuItem()
		End Sub

		''' <summary>
		''' The key is stored as Long, so this Integer view narrows it with CInt and throws
		''' OverflowException for a key above 2147483647.
		''' </summary>
		Public Overrides ReadOnly Property ID() As Integer
			Get
				Return CInt(m_recommendationEvaluationID)
			End Get
		End Property

		#End Region


		#Region " Class Property Declarations "

		Public Property recommendationEvaluationID() As Long
			Get
				Return m_recommendationEvaluationID
			End Get
			Set
				If m_recommendationEvaluationID <> value Then
					m_recommendationEvaluationID = value
					m_modified = True
				End If
			End Set
		End Property

		Public Property pHDesired() As Double
			Get
				Return m_pHDesired
			End Get
			Set
				If m_pHDesired <> value Then
					m_pHDesired = value
					m_modified = True
				End If
			End Set
		End Property

		#End Region

		Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As System.Windows.Forms.Form
			' As each object is unique, this function will be implemented for each object
			Return Nothing
		End Function

		Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
			Me.m_editMode = editMode
			Me.m_recommendationEvaluationID = nodeID

			Select Case m_editMode
				Case editModes.Add
					Return addDetail()
				Case editModes.Edit
					Return getDetail()
				Case Else
					Me.m_lastError = "Undefined edit mode: " & m_editMode.ToString
					Return False
			End Select
		End Function

		''' <summary>
		''' The date fields are set to DBNull and the version to Nothing because an Add call sends
		''' neither; m_modified is cleared so the reset is not treated as an edit.
		''' </summary>
		Private Function addDetail() As Boolean
			Me.m_pHDesired = 0
			Me.m_dateCreated = DBNull.Value
			Me.m_dateModified = DBNull.Value
			Me.m_updateVer = Nothing
			Me.m_modified = False
			Return True
		End Function

		Private Function getDetail() As Boolean
			Dim dataTable As DataTable
			Dim dataRow As DataRow

			dataTable = m_dataUtil.getData("RecommendationEvaluationRALTEVIALime", "RecommendationEvaluationID", m_recommendationEvaluationID)

			If dataTable Is Nothing Then
				m_lastError = m_dataUtil.lastError
				Return False
			End If

			' There should only be one row in the table
			If dataTable.Rows.Count <> 1 Then
				m_lastError = "Unexpected number of records returned " & dataTable.Rows.Count
				Return False
			End If

			dataRow = dataTable.Rows(0)
			Try
				Me.m_pHDesired = dataRow.Item("pHDesired")
				' The date fields are not read from the row; they are reset to DBNull here just as
				' in addDetail.
				Me.m_dateCreated = DBNull.Value
				Me.m_dateModified = DBNull.Value
				Me.m_updateVer = dataRow.Item("UpdateVer")

				m_modified = False
				Return True
			Catch ex As Exception
				m_lastError = "Invalid column - " & ex.Message
				Return False
			End Try

		End Function

		Public Overrides Function updateDetail(Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
			Dim sql As String
			Dim numParameters As Integer
			Dim parameters() As SqlParameter

			Select Case m_editMode
				Case editModes.Add
					sql = "sp_RecommendationEvaluationRALTEVIALime_Add"
					' Upper bound, not count: parameters(1) gives two slots for Add, and
					' parameters(2) gives three for Edit with @UpdateVer last.
					numParameters = 1
				Case editModes.Edit
					sql = "sp_RecommendationEvaluationRALTEVIALime_Update"
					numParameters = 2
				Case Else
					m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
					Return False
			End Select

			' Set up parameters for Update/Insert stored procedures
			ReDim parameters(numParameters)

			' Built with New SqlParameter(name, value), so ADO.NET infers the SQL type from the
			' value: the Long key becomes BigInt and the Double pH becomes Float.
			parameters(0) = New SqlParameter("@RecommendationEvaluationID", m_recommendationEvaluationID)
			parameters(1) = New SqlParameter("@pHDesired", m_pHDesired)
			Select Case m_editMode
				Case EditModes.Add
				Case EditModes.Edit
					parameters(2) = New SqlParameter("@UpdateVer", m_updateVer)
			End Select


			Try
				If m_dataUtil.executeSP(sql, parameters, transaction) Then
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

		Public Overrides Function deleteDetail(ByVal IDCollection As List(Of Integer), Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
			' As each object is unique, this function will be implemented for each object
			Return True
		End Function

		Private Function validateDetail() As Boolean
			' Validate object before committing to database
			Return True
		End Function

		Public Overrides ReadOnly Property NodeName() As String
			Get
				Return "RecommendationEvaluationRALTEVIALime"
			End Get
		End Property

		Public Overrides ReadOnly Property NodeKeyName() As String
			Get
				Return "RecommendationEvaluationRALTEVIALimeID"
			End Get
		End Property

		Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
			' As each object is unique, this function will be implemented for each object
			Return Nothing
		End Function

		Public Overrides Function getColumnID() As String
			Return NodeKeyName
		End Function

		Public Overrides Function getColumnName() As String
			' Not currently implemented
			Return ""
		End Function

		Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
			Return Nothing
		End Function

		Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
			Return defaultListColumns()
		End Function

		Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)
		End Sub

		Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
			Dim dataTable As DataTable
			dataTable = Nothing
			Return dataTable
		End Function

		Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)
			' This function is used to re-sort the list if sorting by this type of node is supported
		End Sub

		''' <summary>
		''' Sets only the key and the desired pH from the merge document before saving. Nothing is
		''' read first, so in Edit mode the UpdateVer sent is whatever this instance already holds
		''' from an earlier loadDetail.
		''' </summary>
		Public Function mergeDetail(ByVal editMode As EditModes, _
			ByVal RecommendationEvaluationID As Long, _
			ByVal RecommendationEvaluationRALTEVIALime As MergeDocumentRecommendationRecommendationEvaluationRecommendationEvaluationRALTEVIALime) _
			As Boolean


			m_editMode = editMode
			m_recommendationEvaluationID = RecommendationEvaluationID

			' Direct field assignment leaves m_modified untouched; updateDetail saves regardless,
			' with no transaction.
			m_pHDesired = RecommendationEvaluationRALTEVIALime.pHDesired

			Return updateDetail()
		End Function
	End Class

End Namespace
