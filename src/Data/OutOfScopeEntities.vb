Namespace Data
Public Class LabTestAnalyte
    Inherits Explorer

#Region " Class Interface "

    ''' <summary>
    ''' Initialise the object with no key information
    ''' </summary>
    ''' <remarks>
    ''' Sets the KeyCol value to null 
    ''' </remarks>
    Public Sub New()
        ' Rows are listed in AnalyteOrder ascending; updateSortColumn below is empty, so this
        ' order is kept.
        m_sortColumn = "AnalyteOrder"
        m_sortSequence = SortSequences.Ascending

        ' Initialise the object with a valid state
        m_keyCol = CType(Nothing, KeyCols)

        InitialisePopupMenuItems()
    End Sub

    ''' <summary>
    ''' Initialise the object with one of the key fields
    ''' </summary>
    ''' <param name="KeyCol">Where clause column</param>
    ''' <param name="KeyID">Where clause value</param>
    Public Sub New(ByVal KeyCol As KeyCols, _
                   ByVal KeyID As Long)
        m_sortColumn = "AnalyteOrder"
        m_sortSequence = SortSequences.Ascending

        KeyColumn(KeyCol, KeyID)

        InitialisePopupMenuItems()
    End Sub


    ''' <summary>
    ''' Enumeration of allowable key id columns
    ''' </summary>
    Public Enum KeyCols
        LabTestID = 1
        LabTestGroupID = 2
    End Enum

    ''' <summary>
    ''' The Database Key Id column to filter the data on. 
    ''' May be null in which case the value is ignored.
    ''' </summary>
    Private m_keyCol As KeyCols

    ''' <summary>
    ''' The Database Key Id to filter the data on. 
    ''' </summary>
    ''' <param name="KeyCol">(LabTestID | LabTestGroupID)</param>
    ''' <param name="KeyID">Value to filter on</param>
    Public Shadows Sub KeyColumn(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
        ' IsDefined rejects integers cast to KeyCols that name no member, such as 0 or 3.
        If [Enum].IsDefined(GetType(KeyCols), KeyCol) = False Then
            Throw New InvalidKeyColumnException(KeyCol)
        End If

        m_keyCol = KeyCol
        ' The enum name is used as the filter column in getListRows, so the names must match
        ' columns of vw_LabTestAnalyte_List.
        m_keyColumn = KeyCol.ToString
        m_keyID = KeyID
    End Sub


    Private m_sortColumn As String
    Private m_sortSequence As SortSequences
#End Region

    ''' <summary>
    ''' Add, Edit and Delete are removed because formDetail returns no form and deleteDetail returns
    ''' False.
    ''' </summary>
    Private Sub InitialisePopupMenuItems()
        ' Remove unavailable items
        RemoveDefaultAddMenuItem()
        RemoveDefaultEditMenuItem()
        RemoveDefaultDeleteMenuItem()
    End Sub


#Region "Property Members"

    Private m_labTestAnalyteID As Long
    Public Overrides ReadOnly Property ID() As Integer
        Get
            ' CType to Integer throws an OverflowException for ids above Int32.MaxValue.
            Return CType(m_labTestAnalyteID, Integer)
        End Get
    End Property

    Private m_labTestID As Long
    Public ReadOnly Property labTestID() As Long
        Get
            Return m_labTestID
        End Get
    End Property

    Private m_analyteID As Long
    Public Property analyteID() As Long
        Get
            Return m_analyteID
        End Get
        Set(ByVal Value As Long)
            If m_analyteID <> Value Then
                m_analyteID = Value
                m_modified = True
            End If
        End Set
    End Property


    Private m_resultText As String
    Public Property resultText() As String
        Get
            Return m_resultText
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing and "" as equal, so changing one to the other
            ' does not mark the record modified.
            If m_resultText <> Value Then
                m_resultText = Value
                m_modified = True
            End If
        End Set
    End Property


    Private m_resultValue As Object
    Public Property resultValue() As Object
        Get
            Return m_resultValue
        End Get
        Set(ByVal Value As Object)
            ' Both sides are joined with "" so Nothing, DBNull and "" all compare as equal text
            ' and do not mark the record modified; numbers are compared by their string form.
            If m_resultValue & "" <> Value & "" Then
                m_resultValue = Value
                m_modified = True
            End If
        End Set
    End Property

#End Region

#Region "Explorer Form functions - Detail Maintenance"

    ''' <summary>
    ''' No detail form is available for a LabTestAnalyte
    ''' </summary>
    ''' <param name="editMode">Edit Mode</param>
    ''' <param name="nodeID">LabTestAnalyte ID</param>
    ''' <returns>Nothing</returns>
    Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As System.Windows.Forms.Form
        ' No detail form exists, so this always returns Nothing with an error message.
        m_lastError = "Undefined edit mode: " & m_editMode.ToString

        Return Nothing
    End Function

    Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
        m_editMode = editMode
        m_labTestAnalyteID = nodeID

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

#Region "LabTestAnalyte Add, Edit and Delete"

    ''' <summary>
    ''' Adding is allowed only when keyed by LabTestID, because the new row takes its LabTestID from
    ''' m_keyID; a LabTestGroupID key would put a group id there.
    ''' </summary>
    Private Function addDetail() As Boolean
        If m_keyCol <> KeyCols.LabTestID Then
            Throw New InvalidKeyColumnException(m_keyCol)
        End If

        ' The id stays 0 until the Add procedure returns the new one through its output parameter.
        m_labTestAnalyteID = 0
        m_labTestID = m_keyID
        m_analyteID = 0
        m_resultText = ""
        m_resultValue = DBNull.Value

        m_dateCreated = DBNull.Value
        m_dateModified = DBNull.Value
        m_updateVer = Nothing

        ' A freshly initialised record starts unmodified, so it does not count as a user change.
        m_modified = False

        Return True
    End Function

    Private Function getDetail() As Boolean
        Dim dataTable As DataTable = m_dataUtil.getData("LabTestAnalyte", _
                                                        "LabTestAnalyteID", _
                                                        m_labTestAnalyteID)
        If dataTable Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        End If

        ' Exactly one row must match; zero or several rows fail with the count in m_lastError.
        If dataTable.Rows.Count <> 1 Then
            m_lastError = "Unexpected number of records returned " & CStr(dataTable.Rows.Count)
            Return False
        End If

        Return getDetail(dataTable.Rows(0))
    End Function

    Private Function getDetail(ByVal dr As DataRow) As Boolean
        Try
            ' A missing column or a DBNull in a Long field throws; the catch reports it as an
            ' invalid column.
            m_labTestID = dr("LabTestID")

            m_analyteID = dr("AnalyteID")
            ' Appending "" turns DBNull into "", while ResultValue below keeps DBNull.
            m_resultText = dr("ResultText") & ""
            m_resultValue = dr("ResultValue")

            m_dateCreated = dr("DateCreated")
            m_dateModified = dr("dateModified")
            m_updateVer = dr("UpdateVer")

            m_modified = False

            Return True
        Catch ex As Exception
            m_lastError = "Invalid column - " & ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Update LabTestAnalyte to the database
    ''' </summary>
    ''' <param name="transaction">Optional database transaction object</param>
    ''' <returns>
    ''' Boolean flag to indicated that the update was successful 
    ''' </returns>
    Public Overrides Function updateDetail(Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean
        Dim sp As String
        Dim nParams As Integer

        Select Case m_editMode
            Case EditModes.Add
                sp = "sp_LabTestAnalyte_Add"
                ' nParams is the array's upper bound, not its count: 4 gives params(0..4) for Add,
                ' and 5 gives params(0..5) for Edit, adding @UpdateVer.
                nParams = 4

            Case EditModes.Edit
                sp = "sp_LabTestAnalyte_Update"
                nParams = 5

            Case Else
                m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                Return False
        End Select

        ' Validation runs after the mode check and before any parameter is built, so an invalid
        ' mode is reported first.
        If validateDetail() = False Then
            Return False
        End If

        ' Set parameters
        Dim params(nParams) As SqlClient.SqlParameter
        Dim labTestAnalyteID As SqlClient.SqlParameter = Nothing

        Select Case m_editMode
            Case EditModes.Add
                labTestAnalyteID = New SqlClient.SqlParameter("@LabTestAnalyteID", SqlDbType.Int)
                labTestAnalyteID.Direction = ParameterDirection.Output

            Case EditModes.Edit
                labTestAnalyteID = New SqlClient.SqlParameter("@LabTestAnalyteID", m_labTestAnalyteID)
        End Select
        params(0) = labTestAnalyteID
        params(1) = New SqlClient.SqlParameter("@LabTestID", m_labTestID)
        params(2) = New SqlClient.SqlParameter("@AnalyteID", m_analyteID)
        params(3) = New SqlClient.SqlParameter("@ResultText", DataUtil.stringToNull(m_resultText))
        params(4) = New SqlClient.SqlParameter("@ResultValue", DataUtil.doubleToNull(m_resultValue))

        Select Case m_editMode
            Case EditModes.Edit
                ' Only Edit sends the UpdateVer loaded by getDetail; Add has no stored version.
                params(5) = New SqlClient.SqlParameter("@UpdateVer", m_updateVer)
        End Select

        Try
            If m_dataUtil.executeSP(sp, params, transaction) Then
                Select Case m_editMode
                    Case EditModes.Add
                        ' The new id is read from the output parameter only after executeSP
                        ' succeeds; in Edit mode the id is unchanged.
                        m_labTestAnalyteID = labTestAnalyteID.Value
                End Select

                Return True
            End If

            m_lastError = m_dataUtil.lastError
            Return False
        Catch ex As Exception
            m_lastError = ex.Message
            Return False
        End Try
    End Function

    Public Overrides Function deleteDetail(ByVal IDCollection As List(Of Integer), Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean
        ' Deleting is not supported, so this always returns False and deletes nothing.
        Return False
    End Function

#End Region

    Private Function validateDetail() As Boolean
        If DataUtil.validateString(m_resultText, True) = False Then
            m_lastError = "Result Text for analyte (" & m_analyteID & ") is invalid"
            Return False
        End If
        If m_dataUtil.validateDouble(m_resultValue, True, False) = False Then
            m_lastError = "Result Value for analyte (" & m_analyteID & ") is invalid"
            Return False
        End If

        Return True
    End Function

#End Region

#Region "Explorer Tree functions - Nodes"

    Public Overrides ReadOnly Property NodeName() As String
        Get
            Return "LabTestAnalyte"
        End Get
    End Property

    Public Overrides ReadOnly Property NodeKeyName() As String
        Get
            Return "LabTestAnalyteID"
        End Get
    End Property

    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
        ' No child nodes 
        Return Nothing
    End Function

#End Region

#Region "Explorer List functions"

    Public Overrides Function getColumnID() As String
        Return NodeKeyName
    End Function

    Public Overrides Function getColumnName() As String
        Return "Analyte"
    End Function

    ''' <summary>
    ''' Define the list column when in list view
    ''' </summary>
    ''' <remarks>The order of the columns entered into the array used to define the
    ''' default order for the columns in list view.
    ''' </remarks>
    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
        Dim columns As New ExplorerListColumnCollection

        With columns
            .Add("Analyte", 200, FilterColumnTypes.Text)
            .Add("ResultValue", "Value", 60, HorizontalAlignment.Right, FilterColumnTypes.Number)
            .Add("ResultText", "Text", 150, FilterColumnTypes.Text)

            .Add("DateCreated", "Created", 100, FilterColumnTypes.DateTime)
            .Add("DateModified", "Modified", 100, FilterColumnTypes.DateTime)
        End With

        Return columns
    End Function

    ''' <summary>
    ''' Define the list column when in list view
    ''' </summary>
    ''' <remarks>The order of the columns entered into the array used to define the
    ''' default order for the columns in list view.
    ''' </remarks>
    Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
        Return defaultListColumns()
    End Function

    ''' <summary>
    ''' Update the list columns after load
    ''' </summary>
    ''' <param name="columns">columns to be displayed in list view</param>
    Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)

    End Sub

    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As System.Data.DataTable
        ' The list is filtered on the one key column and id set by KeyColumn.
        Dim dt As DataTable = m_dataUtil.getData("vw_LabTestAnalyte_List", _
                                                 m_keyColumn, m_keyID, _
                                                 m_sortColumn, m_sortSequence)

        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
        End If

        Return dt
    End Function

    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)

    End Sub

#End Region

#Region "Public Interface for passing information between containers"

#Region "Document LabTestDocument LabTestAnalyte Add/Update code"

    ''' <summary>
    ''' Pass new or updated lab test analyte result information
    ''' </summary>
    ''' <param name="editMode">Add or Edit</param>
    ''' <param name="nodeID">Lab test analyte id or 0 for add mode</param>
    ''' <param name="LabTestID">Id of the lab test to which this is attached</param>
    ''' <param name="labTestAnalyte">Lab Test Analyte result information object</param>
    ''' <returns>True is operation successful</returns>
    Public Function mergeDetail(ByVal editMode As EditModes, ByVal nodeID As Long, ByVal LabTestID As Long,
                                ByVal LabTestAnalyte As SoilMate.MergeDocumentLabTestGroupLabTestLabTestAnalyte) As Boolean
        m_editMode = editMode
        m_labTestAnalyteID = nodeID

        m_labTestID = LabTestID

        ' Edit mode loads the stored row first so UpdateVer and the dates come from the database.
        ' Because getDetail also overwrites m_labTestID, the LabTestID argument is kept only in
        ' Add mode.
        If m_editMode = EditModes.Edit Then
            If getDetail() = False Then
                Return False
            End If
        End If

        ' The merged values are applied after the load, so they replace the stored analyte, text
        ' and value.
        With LabTestAnalyte
            m_analyteID = .AnalyteID
            m_resultText = .ResultText
            m_resultValue = MergeValue(.ResultValue, .ResultValueSpecified)
        End With

        Return updateDetail()
    End Function


#End Region

#End Region

End Class

''' <summary>
''' Lists the crops for one farm in one season year; the constructor accepts only the combined
''' SeasonYearID_FarmID key.
''' </summary>
Public Class GrowingSeasonCrop
    Inherits PaddockSection

    Public Sub New(ByVal KeyCol As KeyCols, _
                   ByVal SeasonYearID As Long, ByVal FarmID As Long)
        Select Case KeyCol
            Case KeyCols.SeasonYearID_FarmID
                ' The key mechanism holds a single id, so SeasonYearID goes in m_keyID and FarmID
                ' is held separately.
                KeyColumn(KeyCol, SeasonYearID)
                m_keyFarmID = FarmID
            Case Else
                Throw New InvalidKeyColumnException(KeyCol)
        End Select

        ' Note that this object doesn't really generate the tree nodes 
        ' Just the list data
        InitialisePopupMenuItems()
    End Sub

    Public Enum KeyCols
        SeasonYearID_FarmID = 1
    End Enum
    Private m_keyCol As KeyCols
    Private m_keyFarmID As Long

    ''' <summary>
    ''' KeyColumn stores one id only; the FarmID used by getListRows is set by the constructor.
    ''' </summary>
    Public Overloads Sub KeyColumn(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
        If [Enum].IsDefined(GetType(KeyCols), KeyCol) = False Then
            Throw New InvalidKeyColumnException(KeyCol)
        End If

        m_keyCol = KeyCol
        m_keyColumn = KeyCol.ToString
        m_keyID = KeyID
    End Sub

    Protected m_sortColumn As String = "Crop"
    Protected m_sortSequence As SortSequences = SortSequences.Ascending

    ''' <summary>
    ''' Add is removed from the menu, matching loadDetail, which accepts only Edit.
    ''' </summary>
    Private Sub InitialisePopupMenuItems()
        ' Remove unavailable items
        RemoveDefaultAddMenuItem()
    End Sub

    ''' <summary>
    ''' Only Edit reaches the base class; Add and any other mode fail with an error message.
    ''' </summary>
    Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
        m_editMode = editMode

        Select Case m_editMode
            Case EditModes.Edit
                Return MyBase.loadDetail(editMode, nodeID)

            Case Else
                m_lastError = "Undefined edit mode: " & m_editMode.ToString
                Return False
        End Select
    End Function

	Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
		Dim columns As New ExplorerListColumnCollection

		With columns
			.Add("Crop", 100, FilterColumnTypes.Text)
			.Add("CropOther", 100, FilterColumnTypes.Text)
			.Add("CropVariety", 100, FilterColumnTypes.Text)
            .Add("PaddockName", "Paddock", 150, FilterColumnTypes.Text)
            .Add("PaddockSectionName", "Section", 150, FilterColumnTypes.Text)
			.Add("Area", 40, HorizontalAlignment.Right, FilterColumnTypes.Number)
			.Add("AreaPercent", "Area Percent", 40, HorizontalAlignment.Right, FilterColumnTypes.Number)
			.Add("DateCreated", "Created", 100, FilterColumnTypes.DateTime)
			.Add("DateModified", "Modified", 100, FilterColumnTypes.DateTime)
		End With

		Return columns
	End Function

	''' <summary>
	''' Define the list column when in list view
	''' </summary>
	''' <remarks>The order of the columns entered into the array used to define the
	''' default order for the columns in list view.
	''' </remarks>
	Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
		Return defaultListColumns()
	End Function

	''' <summary>
	''' Update the list columns after load
	''' </summary>
	''' <param name="columns">columns to be displayed in list view</param>
	Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)

	End Sub

    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As System.Data.DataTable
        Dim dt As DataTable

        Select Case m_keyCol
            Case KeyCols.SeasonYearID_FarmID
                ' Both ids are Longs written into the where text, so the list filters on season
                ' year AND farm together.
                dt = m_dataUtil.getData("vw_GrowingSeasonCrop_List", "*", _
                                        "SeasonYearID = " & m_keyID & " AND FarmID =" & m_keyFarmID, _
                                        m_sortColumn, m_sortSequence, True)
            Case Else
                dt = m_dataUtil.getData("vw_GrowingSeasonCrop_List", m_keyColumn, m_keyID, m_sortColumn, m_sortSequence)
        End Select

        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
        End If

        Return dt
    End Function

End Class
End Namespace
