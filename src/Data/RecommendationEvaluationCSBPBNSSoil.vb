' Holds one soil-and-economics evaluation record, keyed by a recommendation evaluation ID, and
' moves it between the database and memory as an Explorer node. loadDetail picks the path. Add
' mode resets every data field to zero or DBNull through addDetail, and Edit mode reads the single
' matching row through getDetail. The setters raise m_modified only when a value really differs,
' and both load paths clear it. updateDetail sends the fields to an Add or Update stored
' procedure, and mergeDetail fills the fields from an imported merge document and saves them in
' one call.
Imports System.Data.SqlClient
Imports SoilMate.Common


Namespace Data

	Public Class RecommendationEvaluationCSBPBNSSoil
		Inherits Explorer

		#Region " Class Member Declarations "

		''' <summary>
		''' Sort state for the Explorer list; updateSortColumn leaves it alone, so it stays at an
		''' empty column and ascending order.
		''' </summary>
		Protected m_sortColumn As String = ""
		Protected m_sortSequence As SortSequences = sortSequences.Ascending

		''' <summary>
		''' Key of the record, stored as Integer although the public property and loadDetail take
		''' Long, so each Long coming in is narrowed with CInt, which throws OverflowException
		''' outside the Integer range.
		''' </summary>
		Protected m_recommendationEvaluationID As Integer
		Protected m_advPU0BacreCropID As Integer
		Protected m_advPUm1BacreCropID As Integer
		Protected m_advPUm2BacreCropID As Integer
		Protected m_advPU0PastureGrazingUseID As Integer
		Protected m_advPUm1PastureProduction As Double
		Protected m_advPUm2PastureProduction As Double
		Protected m_advPUm1LupinHIID As Integer
		Protected m_advPUm2LupinHIID As Integer
		Protected m_advPUm1PastureLegumePercent As Double
		Protected m_advPUm2PastureLegumePercent As Double
		Protected m_advPU0CropTargetYield As Double
		Protected m_advPU0PastureLegumePercent As Double
		Protected m_advPUm1LupinYield As Double
		Protected m_advPUm2LupinYield As Double
		Protected m_advor_pastv As Double
		Protected m_evaluationModelParameterID As Integer
		Protected m_nkgCost As Double
		Protected m_pkgCost As Double
		Protected m_kkgCost As Double
		Protected m_price As Double
		Protected m_interestRate As Double
		Protected m_loanMonths As Double
		Protected m_overheadCosts As Double
		Protected m_summerRain As Boolean
		''' <summary>
		''' Typed Object, so it can carry DBNull.Value (addDetail sets that) as well as an ID;
		''' getDetail stores the column value as it comes.
		''' </summary>
		Protected m_grainGradeID As Object



		''' <summary>
		''' Stores the key column and ID given by the caller, then strips the default popup entries
		''' once the base constructor has run.
		''' </summary>
		Public Sub New(ByVal keyColumn As String, ByVal keyID As Long)
			MyBase.New()
			m_keyColumn = keyColumn
			m_keyID = keyID
			InitialisePopupMenuItems()
		End Sub

		''' <summary>
		''' Removes the base's default add, edit and delete popup entries, so this node offers none
		''' of them.
		''' </summary>
		Private Sub InitialisePopupMenuItems()
			RemoveDefaultAddMenuItem()
			RemoveDefaultEditMenuItem()
			RemoveDefaultDeleteMenuItem()
		End Sub

		Public Overrides ReadOnly Property ID() As Integer
			Get
				Return m_recommendationEvaluationID
			End Get
		End Property

		#End Region


		#Region " Class Property Declarations "

		''' <summary>
		''' Exposed as Long but backed by an Integer: the comparison widens the field, and CInt
		''' narrows the new value, so 2147483648 throws OverflowException instead of being stored.
		''' </summary>
		Public Property RecommendationEvaluationID() As Long
			Get
				Return m_recommendationEvaluationID
			End Get
			Set
				If m_recommendationEvaluationID <> value Then
					m_recommendationEvaluationID = CInt(value)
					m_modified = True
				End If
			End Set
		End Property

		''' <summary>
		''' Like every setter here, this sets m_modified only when the new value differs, so
		''' assigning the current value leaves an unmodified record unmodified.
		''' </summary>
		Public Property advPU0BacreCropID() As Integer
			Get
				Return m_advPU0BacreCropID
			End Get
			Set
				If m_advPU0BacreCropID <> value Then
					m_advPU0BacreCropID = value
					m_modified = True
				End If
			End Set
		End Property

		Public Property advPUm1BacreCropID() As Integer
			Get
				Return m_advPUm1BacreCropID
			End Get
			Set
				If m_advPUm1BacreCropID <> value Then
					m_advPUm1BacreCropID = value
					m_modified = True
				End If
			End Set
		End Property

		Public Property advPUm2BacreCropID() As Integer
			Get
				Return m_advPUm2BacreCropID
			End Get
			Set
				If m_advPUm2BacreCropID <> value Then
					m_advPUm2BacreCropID = value
					m_modified = True
				End If
			End Set
		End Property

		Public Property advPU0PastureGrazingUseID() As Integer
			Get
				Return m_advPU0PastureGrazingUseID
			End Get
			Set
				If m_advPU0PastureGrazingUseID <> value Then
					m_advPU0PastureGrazingUseID = value
					m_modified = True
				End If
			End Set
		End Property

		Public Property advPUm1PastureProduction() As Double
			Get
				Return m_advPUm1PastureProduction
			End Get
			Set
				' Double values are compared exactly, so setting 0.1 + 0.2 over a stored 0.3
				' counts as a change and marks the record modified.
				If m_advPUm1PastureProduction <> value Then
					m_advPUm1PastureProduction = value
					m_modified = True
				End If
			End Set
		End Property

		Public Property advPUm2PastureProduction() As Double
			Get
				Return m_advPUm2PastureProduction
			End Get
			Set
				If m_advPUm2PastureProduction <> value Then
					m_advPUm2PastureProduction = value
					m_modified = True
				End If
			End Set
		End Property

		Public Property advPUm1LupinHIID() As Integer
			Get
				Return m_advPUm1LupinHIID
			End Get
			Set
				If m_advPUm1LupinHIID <> value Then
					m_advPUm1LupinHIID = value
					m_modified = True
				End If
			End Set
		End Property

		Public Property advPUm2LupinHIID() As Integer
			Get
				Return m_advPUm2LupinHIID
			End Get
			Set
				If m_advPUm2LupinHIID <> value Then
					m_advPUm2LupinHIID = value
					m_modified = True
				End If
			End Set
		End Property

		Public Property advPUm1PastureLegumePercent() As Double
			Get
				Return m_advPUm1PastureLegumePercent
			End Get
			Set
				If m_advPUm1PastureLegumePercent <> value Then
					m_advPUm1PastureLegumePercent = value
					m_modified = True
				End If
			End Set
		End Property

		Public Property advPUm2PastureLegumePercent() As Double
			Get
				Return m_advPUm2PastureLegumePercent
			End Get
			Set
				If m_advPUm2PastureLegumePercent <> value Then
					m_advPUm2PastureLegumePercent = value
					m_modified = True
				End If
			End Set
		End Property

		Public Property advPU0CropTargetYield() As Double
			Get
				Return m_advPU0CropTargetYield
			End Get
			Set
				If m_advPU0CropTargetYield <> value Then
					m_advPU0CropTargetYield = value
					m_modified = True
				End If
			End Set
		End Property

		Public Property advPU0PastureLegumePercent() As Double
			Get
				Return m_advPU0PastureLegumePercent
			End Get
			Set
				If m_advPU0PastureLegumePercent <> value Then
					m_advPU0PastureLegumePercent = value
					m_modified = True
				End If
			End Set
		End Property

		Public Property advPUm1LupinYield() As Double
			Get
				Return m_advPUm1LupinYield
			End Get
			Set
				If m_advPUm1LupinYield <> value Then
					m_advPUm1LupinYield = value
					m_modified = True
				End If
			End Set
		End Property

		Public Property advPUm2LupinYield() As Double
			Get
				Return m_advPUm2LupinYield
			End Get
			Set
				If m_advPUm2LupinYield <> value Then
					m_advPUm2LupinYield = value
					m_modified = True
				End If
			End Set
		End Property

		Public Property advor_pastv() As Double
			Get
				Return m_advor_pastv
			End Get
			Set
				If m_advor_pastv <> value Then
					m_advor_pastv = value
					m_modified = True
				End If
			End Set
		End Property

		Public Property EvaluationModelParameterID() As Integer
			Get
				Return m_evaluationModelParameterID
			End Get
			Set
				If m_evaluationModelParameterID <> value Then
					m_evaluationModelParameterID = value
					m_modified = True
				End If
			End Set
		End Property

		Public Property NkgCost() As Double
			Get
				Return m_nkgCost
			End Get
			Set
				If m_nkgCost <> value Then
					m_nkgCost = value
					m_modified = True
				End If
			End Set
		End Property

		Public Property PkgCost() As Double
			Get
				Return m_pkgCost
			End Get
			Set
				If m_pkgCost <> value Then
					m_pkgCost = value
					m_modified = True
				End If
			End Set
		End Property

		Public Property KkgCost() As Double
			Get
				Return m_kkgCost
			End Get
			Set
				If m_kkgCost <> value Then
					m_kkgCost = value
					m_modified = True
				End If
			End Set
		End Property

		Public Property Price() As Double
			Get
				Return m_price
			End Get
			Set
				If m_price <> value Then
					m_price = value
					m_modified = True
				End If
			End Set
		End Property

		Public Property InterestRate() As Double
			Get
				Return m_interestRate
			End Get
			Set
				If m_interestRate <> value Then
					m_interestRate = value
					m_modified = True
				End If
			End Set
		End Property

		Public Property LoanMonths() As Double
			Get
				Return m_loanMonths
			End Get
			Set
				If m_loanMonths <> value Then
					m_loanMonths = value
					m_modified = True
				End If
			End Set
		End Property

		Public Property OverheadCosts() As Double
			Get
				Return m_overheadCosts
			End Get
			Set
				If m_overheadCosts <> value Then
					m_overheadCosts = value
					m_modified = True
				End If
			End Set
		End Property

		Public Property SummerRain() As Boolean
			Get
				Return m_summerRain
			End Get
			Set
				If m_summerRain <> value Then
					m_summerRain = value
					m_modified = True
				End If
			End Set
		End Property

		Public Property GrainGradeID() As Object
			Get
				Return m_grainGradeID
			End Get
			Set
				' Because the field is Object and may hold DBNull.Value, the check goes through
				' DataUtil.compareObject; m_modified is set only when that returns False.
				If DataUtil.compareObject(m_grainGradeID, value) = False Then
					m_grainGradeID = value
					m_modified = True
				End If
			End Set
		End Property

		#End Region

		''' <summary>
		''' Returns Nothing, so no detail form is produced for this node.
		''' </summary>
		Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As System.Windows.Forms.Form
			' As each object is unique, this function will be implemented for each object
			Return Nothing
		End Function

		''' <summary>
		''' Records the mode and key first, because addDetail, getDetail and a later updateDetail
		''' all read m_editMode and m_recommendationEvaluationID from the instance. Any mode other
		''' than Add or Edit returns False with m_lastError naming the mode.
		''' </summary>
		Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
			Me.m_editMode = editMode
			Me.m_recommendationEvaluationID = CInt(nodeID)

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
		''' Puts the record into a new-record state: numeric fields 0, SummerRain False,
		''' GrainGradeID DBNull and no UpdateVer, since an Add call sends no version. Clearing
		''' m_modified last means the reset itself does not count as an edit.
		''' </summary>
		Private Function addDetail() As Boolean
			Me.m_advPU0BacreCropID = 0
			Me.m_advPUm1BacreCropID = 0
			Me.m_advPUm2BacreCropID = 0
			Me.m_advPU0PastureGrazingUseID = 0
			Me.m_advPUm1PastureProduction = 0
			Me.m_advPUm2PastureProduction = 0
			Me.m_advPUm1LupinHIID = 0
			Me.m_advPUm2LupinHIID = 0
			Me.m_advPUm1PastureLegumePercent = 0
			Me.m_advPUm2PastureLegumePercent = 0
			Me.m_advPU0CropTargetYield = 0
			Me.m_advPU0PastureLegumePercent = 0
			Me.m_advPUm1LupinYield = 0
			Me.m_advPUm2LupinYield = 0
			Me.m_advor_pastv = 0
			Me.m_evaluationModelParameterID = 0
			Me.m_nkgCost = 0
			Me.m_pkgCost = 0
			Me.m_kkgCost = 0
			Me.m_price = 0
			Me.m_interestRate = 0
			Me.m_loanMonths = 0
			Me.m_overheadCosts = 0
			Me.m_summerRain = False
			Me.m_updateVer = Nothing
			Me.m_grainGradeID = DBNull.Value
			Me.m_modified = False
			Return True
		End Function

		''' <summary>
		''' Loads the one row whose RecommendationEvaluationID matches the key. A missing table
		''' passes the data layer's error through; zero rows and duplicate rows both fail, e.g. two
		''' matches give "Unexpected number of records returned 2".
		''' </summary>
		Private Function getDetail() As Boolean
			Dim dataTable As DataTable
			Dim dataRow As DataRow

			dataTable = m_dataUtil.getData("RecommendationEvaluationCSBPBNSSoil", "RecommendationEvaluationID", m_recommendationEvaluationID)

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
			' Each assignment converts the column value to the field type at run time. A NULL in a
			' numeric column or a missing column name throws, and the catch turns either into an
			' "Invalid column" error, with the fields before it already overwritten.
			Try
				Me.m_advPU0BacreCropID = dataRow.Item("advPU0BacreCropID")
				Me.m_advPUm1BacreCropID = dataRow.Item("advPUm1BacreCropID")
				Me.m_advPUm2BacreCropID = dataRow.Item("advPUm2BacreCropID")
				Me.m_advPU0PastureGrazingUseID = dataRow.Item("advPU0PastureGrazingUseID")
				Me.m_advPUm1PastureProduction = dataRow.Item("advPUm1PastureProduction")
				Me.m_advPUm2PastureProduction = dataRow.Item("advPUm2PastureProduction")
				Me.m_advPUm1LupinHIID = dataRow.Item("advPUm1LupinHIID")
				Me.m_advPUm2LupinHIID = dataRow.Item("advPUm2LupinHIID")
				Me.m_advPUm1PastureLegumePercent = dataRow.Item("advPUm1PastureLegumePercent")
				Me.m_advPUm2PastureLegumePercent = dataRow.Item("advPUm2PastureLegumePercent")
				Me.m_advPU0CropTargetYield = dataRow.Item("advPU0CropTargetYield")
				Me.m_advPU0PastureLegumePercent = dataRow.Item("advPU0PastureLegumePercent")
				Me.m_advPUm1LupinYield = dataRow.Item("advPUm1LupinYield")
				Me.m_advPUm2LupinYield = dataRow.Item("advPUm2LupinYield")
				Me.m_advor_pastv = dataRow.Item("advor_pastv")
				Me.m_evaluationModelParameterID = dataRow.Item("EvaluationModelParameterID")
				Me.m_nkgCost = dataRow.Item("NkgCost")
				Me.m_pkgCost = dataRow.Item("PkgCost")
				Me.m_kkgCost = dataRow.Item("KkgCost")
				Me.m_price = dataRow.Item("Price")
				Me.m_interestRate = dataRow.Item("InterestRate")
				Me.m_loanMonths = dataRow.Item("LoanMonths")
				Me.m_overheadCosts = dataRow.Item("OverheadCosts")
				Me.m_summerRain = dataRow.Item("SummerRain")
				' Kept so that a later updateDetail in Edit mode can send it back to the Update
				' procedure as @UpdateVer.
				Me.m_updateVer = dataRow.Item("UpdateVer")
				Me.m_grainGradeID = dataRow.Item("GrainGradeID")

				' Cleared after a successful read so the loaded values count as unmodified.
				m_modified = False
				Return True
			Catch ex As Exception
				m_lastError = "Invalid column - " & ex.Message
				Return False
			End Try

		End Function

		''' <summary>
		''' Saves the fields through the stored procedure chosen by m_editMode, optionally inside
		''' the caller's transaction. It reports True or False and sets m_lastError on failure;
		''' exceptions from the call are caught, not rethrown.
		''' </summary>
		Public Overrides Function updateDetail(Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
			Dim sql As String
			Dim numParameters As Integer
			Dim parameters() As SqlParameter

			Select Case m_editMode
				Case editModes.Add
					sql = "sp_RecommendationEvaluationCSBPBNSSoil_Add"
					' numParameters is the upper bound, not the count. ReDim parameters(25) gives
					' 26 slots, indexes 0 to 25, for Add; Edit uses 26, giving 27 slots with
					' @UpdateVer at index 26.
					numParameters = 25
				Case editModes.Edit
					sql = "sp_RecommendationEvaluationCSBPBNSSoil_Update"
					numParameters = 26
				Case Else
					m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
					Return False
			End Select

			' if this record fails validation, exit
			If validateDetail() = False Then
				Return False
			End If

			' Set up parameters for Update/Insert stored procedures
			ReDim parameters(numParameters)

				parameters(0) = DataUtil.AddNewSQLParameter("@RecommendationEvaluationID", m_recommendationEvaluationID, SqlDbType.Int)
				parameters(1) = DataUtil.AddNewSQLParameter("@advPU0BacreCropID", m_advPU0BacreCropID, SqlDbType.Int)
				parameters(2) = DataUtil.AddNewSQLParameter("@advPUm1BacreCropID", m_advPUm1BacreCropID, SqlDbType.Int)
				parameters(3) = DataUtil.AddNewSQLParameter("@advPUm2BacreCropID", m_advPUm2BacreCropID, SqlDbType.Int)
				parameters(4) = DataUtil.AddNewSQLParameter("@advPU0PastureGrazingUseID", m_advPU0PastureGrazingUseID, SqlDbType.Int)
				parameters(5) = DataUtil.AddNewSQLParameter("@advPUm1PastureProduction", m_advPUm1PastureProduction, SqlDbType.Float)
				parameters(6) = DataUtil.AddNewSQLParameter("@advPUm2PastureProduction", m_advPUm2PastureProduction, SqlDbType.Float)
				parameters(7) = DataUtil.AddNewSQLParameter("@advPUm1LupinHIID", m_advPUm1LupinHIID, SqlDbType.Int)
				parameters(8) = DataUtil.AddNewSQLParameter("@advPUm2LupinHIID", m_advPUm2LupinHIID, SqlDbType.Int)
				parameters(9) = DataUtil.AddNewSQLParameter("@advPUm1PastureLegumePercent", m_advPUm1PastureLegumePercent, SqlDbType.Float)
				parameters(10) = DataUtil.AddNewSQLParameter("@advPUm2PastureLegumePercent", m_advPUm2PastureLegumePercent, SqlDbType.Float)
				parameters(11) = DataUtil.AddNewSQLParameter("@advPU0CropTargetYield", m_advPU0CropTargetYield, SqlDbType.Float)
				parameters(12) = DataUtil.AddNewSQLParameter("@advPU0PastureLegumePercent", m_advPU0PastureLegumePercent, SqlDbType.Float)
				parameters(13) = DataUtil.AddNewSQLParameter("@advPUm1LupinYield", m_advPUm1LupinYield, SqlDbType.Float)
				parameters(14) = DataUtil.AddNewSQLParameter("@advPUm2LupinYield", m_advPUm2LupinYield, SqlDbType.Float)
				parameters(15) = DataUtil.AddNewSQLParameter("@advor_pastv", m_advor_pastv, SqlDbType.Float)
				parameters(16) = DataUtil.AddNewSQLParameter("@EvaluationModelParameterID", m_evaluationModelParameterID, SqlDbType.Int)
				parameters(17) = DataUtil.AddNewSQLParameter("@NkgCost", m_nkgCost, SqlDbType.Float)
				parameters(18) = DataUtil.AddNewSQLParameter("@PkgCost", m_pkgCost, SqlDbType.Float)
				parameters(19) = DataUtil.AddNewSQLParameter("@KkgCost", m_kkgCost, SqlDbType.Float)
				parameters(20) = DataUtil.AddNewSQLParameter("@Price", m_price, SqlDbType.Float)
				parameters(21) = DataUtil.AddNewSQLParameter("@InterestRate", m_interestRate, SqlDbType.Float)
				parameters(22) = DataUtil.AddNewSQLParameter("@LoanMonths", m_loanMonths, SqlDbType.Float)
				parameters(23) = DataUtil.AddNewSQLParameter("@OverheadCosts", m_overheadCosts, SqlDbType.Float)
				parameters(24) = DataUtil.AddNewSQLParameter("@SummerRain", m_summerRain, SqlDbType.Bit)
				' The Object field goes through DataUtil.intToNull before being bound as Int,
				' since it may hold DBNull.Value rather than an Integer.
				parameters(25) = DataUtil.AddNewSQLParameter("@GrainGradeID", DataUtil.intToNull(m_grainGradeID), SqlDbType.Int)
				' Add leaves the array ending at index 25; only Edit fills slot 26, with the
				' UpdateVer that getDetail read.
				Select Case m_editMode
					Case EditModes.Add
					Case EditModes.Edit
						parameters(26) = DataUtil.AddNewSQLParameter("@UpdateVer", m_updateVer, SqlDbType.Timestamp)
				End Select


			Try
				' executeSP signals failure by returning False, and its own lastError is then
				' copied; an exception escaping it is caught below and its message stored instead.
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

		''' <summary>
		''' Called by updateDetail before the parameters are built; a False result stops the save
		''' with no database call.
		''' </summary>
		Private Function validateDetail() As Boolean
			' Validate object before committing to database
			Return True
		End Function

		Public Overrides Function deleteDetail(ByVal IDCollection As List(Of Integer), Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
			' As each object is unique, this function will be implemented for each object
			Return True
		End Function

		Public Overrides ReadOnly Property NodeName() As String
			Get
				Return "RecommendationEvaluationCSBPBNSSoil"
			End Get
		End Property

		Public Overrides ReadOnly Property NodeKeyName() As String
			Get
				Return "RecommendationEvaluationCSBPBNSSoilID"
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

		''' <summary>
		''' Delegates to defaultListColumns, which returns Nothing here, so callers get no column
		''' set for this node.
		''' </summary>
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
		''' Applies an imported merge document to this record and saves it in one step. In Edit mode
		''' the existing row is read first, which supplies the UpdateVer the Update procedure needs
		''' and stops early with getDetail's error if the row is absent. Add mode skips addDetail,
		''' because every field the Add procedure sends is assigned below.
		''' </summary>
		Public Function mergeDetail(ByVal editMode As EditModes, _
			ByVal RecommendationEvaluationID As Long, _
			ByVal EvaluationModelParameterID As Long, _
			ByVal RecommendationEvaluationCSBPBNSSoil As MergeDocumentRecommendationRecommendationEvaluationRecommendationEvaluationCSBPBNSSoil) _
			As Boolean


			m_editMode = editMode
			m_recommendationEvaluationID = CInt(RecommendationEvaluationID)

			If m_editMode = editModes.Edit AndAlso getDetail() = False Then Return False


			' Fields are written directly rather than through the properties, so m_modified is not
			' raised; updateDetail does not check it, so the save still happens.
			m_advPU0BacreCropID = RecommendationEvaluationCSBPBNSSoil.advPU0BacreCropID
			m_advPUm1BacreCropID = RecommendationEvaluationCSBPBNSSoil.advPUm1BacreCropID
			m_advPUm2BacreCropID = RecommendationEvaluationCSBPBNSSoil.advPUm2BacreCropID
			m_advPU0PastureGrazingUseID = RecommendationEvaluationCSBPBNSSoil.advPU0PastureGrazingUseID
			m_advPUm1PastureProduction = RecommendationEvaluationCSBPBNSSoil.advPUm1PastureProduction
			m_advPUm2PastureProduction = RecommendationEvaluationCSBPBNSSoil.advPUm2PastureProduction
			m_advPUm1LupinHIID = RecommendationEvaluationCSBPBNSSoil.advPUm1LupinHIID
			m_advPUm2LupinHIID = RecommendationEvaluationCSBPBNSSoil.advPUm2LupinHIID
			m_advPUm1PastureLegumePercent = RecommendationEvaluationCSBPBNSSoil.advPUm1PastureLegumePercent
			m_advPUm2PastureLegumePercent = RecommendationEvaluationCSBPBNSSoil.advPUm2PastureLegumePercent
			m_advPU0CropTargetYield = RecommendationEvaluationCSBPBNSSoil.advPU0CropTargetYield
			m_advPU0PastureLegumePercent = RecommendationEvaluationCSBPBNSSoil.advPU0PastureLegumePercent
			m_advPUm1LupinYield = RecommendationEvaluationCSBPBNSSoil.advPUm1LupinYield
			m_advPUm2LupinYield = RecommendationEvaluationCSBPBNSSoil.advPUm2LupinYield
			m_advor_pastv = RecommendationEvaluationCSBPBNSSoil.advor_pastv
			' Taken from the argument, not the merge document, and narrowed with CInt, so a Long
			' above 2147483647 throws OverflowException.
			m_evaluationModelParameterID = CInt(EvaluationModelParameterID)
			m_nkgCost = RecommendationEvaluationCSBPBNSSoil.NkgCost
			m_pkgCost = RecommendationEvaluationCSBPBNSSoil.PkgCost
			m_kkgCost = RecommendationEvaluationCSBPBNSSoil.KkgCost
			m_price = RecommendationEvaluationCSBPBNSSoil.Price
			m_interestRate = RecommendationEvaluationCSBPBNSSoil.InterestRate
			m_loanMonths = RecommendationEvaluationCSBPBNSSoil.LoanMonths
			m_overheadCosts = RecommendationEvaluationCSBPBNSSoil.OverheadCosts
			m_summerRain = RecommendationEvaluationCSBPBNSSoil.SummerRain
			' The only field merged together with its Specified flag; MergeValue combines the two
			' into the stored Object.
			m_grainGradeID = MergeValue(RecommendationEvaluationCSBPBNSSoil.GrainGradeID, RecommendationEvaluationCSBPBNSSoil.GrainGradeIDSpecified)

			' Runs without a transaction, so this save is committed on its own.
			Return updateDetail()
		End Function
	End Class

End Namespace
