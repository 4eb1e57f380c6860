' Loads, edits, lists, saves and deletes paddock plan records, each of which links a paddock and a
' season year and holds a comment. The constructors fix a key mode that decides how list rows are
' filtered and sorted, which display columns are used and whether adding is allowed. loadDetail,
' formDetail and mergeDetail store the edit mode and record ID that updateDetail later relies on
' to choose the add or update stored procedure, so one of them must run before saving. Property
' setters raise the inherited modified flag, and deleteDetail reports removed IDs once every row
' is gone.
Imports System.Data.SqlClient
Imports SoilMate.Data

Namespace Data
Public Class PaddockPlan
    Inherits Explorer

    ''' <summary>
    ''' KeyColumn stores a member's name as the filter column text, so PaddockID must match a column
    ''' of the list view; the compound member is handled by its own branch and needs both IDs.
    ''' </summary>
    Public Enum KeyCols
        PaddockID = 1
        SeasonYearID_FarmID = 2
    End Enum

    ''' <summary>
    ''' Drives the branches in getListRows, getColumnName, defaultListColumns and formDetail.
    ''' </summary>
    Private m_keyCol As KeyCols
    Private m_sortColumn As String = ""
    Private m_sortSequence As SortSequences = SortSequences.Ascending
    ''' <summary>
    ''' Used only by the compound season-and-farm listing; the single-key listing uses the inherited
    ''' key column and ID.
    ''' </summary>
    Private m_keyFarmID As Long
    Private m_keySeasonYearID As Long

    Public Sub New()
        ' Nothing gives the enum value 0, which is not a defined member, so every Select on
        ' m_keyCol takes its Case Else branch and m_sortColumn stays "".
        m_keyCol = Nothing
        InitialisePopupMenuItems()
    End Sub

    Public Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
        ' The compound key needs two IDs and is rejected here; the three-argument constructor
        ' accepts it.
        If KeyCol = KeyCols.SeasonYearID_FarmID Then
            Throw New InvalidKeyColumnException(KeyCol)
        End If

        KeyColumn(KeyCol, KeyID)
        InitialisePopupMenuItems()
    End Sub

    Public Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Long, ByVal KeyID2 As Long)
        Select Case KeyCol
            Case KeyCols.SeasonYearID_FarmID
                m_keySeasonYearID = KeyID
                m_keyFarmID = KeyID2
                m_sortColumn = "PaddockName"
            Case Else
                Throw New InvalidKeyColumnException(KeyCol)
        End Select
        ' Set only after the key has been accepted, because any other key throws before this line.
        m_keyCol = KeyCol

        InitialisePopupMenuItems()
    End Sub

    Public Sub KeyColumn(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
        ' Rejects values cast from undefined numbers, such as 0 or 3.
        If Not (System.Enum.IsDefined(GetType(KeyCols), KeyCol)) Then
            Throw New InvalidKeyColumnException(KeyCol)
        End If

        m_keyCol = KeyCol

        ' For KeyCols.PaddockID this gives "PaddockID", which getListRows uses as the filter
        ' column.
        m_keyColumn = KeyCol.ToString
        m_keyID = KeyID
        Select Case KeyCol
            Case KeyCols.SeasonYearID_FarmID
                m_sortColumn = "PaddockName"
            Case Else
                m_sortColumn = "GrowingYear"
        End Select
    End Sub

    ''' <summary>
    ''' Called by every constructor, so no instance keeps the inherited default add menu item.
    ''' </summary>
    Private Sub InitialisePopupMenuItems()
        RemoveDefaultAddMenuItem()
    End Sub

#Region "Class Interface"

    Protected m_paddockPlanID As Long
    Protected m_paddockID As Long
    Protected m_seasonYearID As Long
    Protected m_comment As String
    ''' <summary>
    ''' Holds DBNull after addDetail, the stored value after getDetail, or a Guid set by
    ''' mergeDetail.
    ''' </summary>
    Private m_uniqueRefLocal As Object

    Public Overrides ReadOnly Property ID() As Integer
        Get
            ' Zero after addDetail until a successful add stores the generated key.
            Return m_paddockPlanID
        End Get
    End Property

    Public Property PaddockID() As Long
        Get
            Return m_paddockID
        End Get
        Set(ByVal Value As Long)
            ' The flag is raised only on a real change, so assigning the current value leaves
            ' m_modified as it was.
            If m_paddockID <> Value Then
                m_paddockID = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property SeasonYearID() As Long
        Get
            Return m_seasonYearID
        End Get
        Set(ByVal Value As Long)
            If m_seasonYearID <> Value Then
                m_seasonYearID = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property Comment() As String
        Get
            Return m_comment
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing and "" as equal, so changing one to the other
            ' does not raise the flag.
            If m_comment <> Value Then
                m_comment = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As System.Windows.Forms.Form
        m_editMode = editMode
        m_paddockPlanID = nodeID

        ' In add mode a paddock-keyed plan opens the owning paddock's edit form, found through
        ' m_keyID, and takes its error text; any other key mode is refused with Nothing.
        If m_editMode = EditModes.Add Then
            Select Case m_keyCol
                Case KeyCols.PaddockID
                    Dim myParent As New Paddock
                    Dim frmDetail As Form = myParent.formDetail(EditModes.Edit, m_keyID)
                    m_lastError = myParent.LastError
                    Return frmDetail
                Case Else
                    m_lastError = "Undefined edit mode: " & m_editMode.ToString
                    Return Nothing
            End Select
        Else
            ' Every mode other than Add goes through loadDetail, which accepts only Edit.
            If loadDetail(editMode, nodeID) = True Then
                Return New frmDetailPaddockPlan(Me)
            Else
                'm_lastError returned by loadDetail
                Return Nothing
            End If
        End If

    End Function

    Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) _
         As Boolean
        ' The mode and ID are stored before branching so that a later updateDetail picks the
        ' matching stored procedure.
        m_editMode = editMode
        m_paddockPlanID = nodeID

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

    Private Function addDetail() As Boolean
        ' Initialise class with no data
        m_paddockPlanID = 0
        m_paddockID = 0
        m_seasonYearID = 0
        m_comment = ""
        m_dateCreated = DBNull.Value
        m_dateModified = DBNull.Value
        m_updateVer = Nothing
        m_uniqueRefLocal = DBNull.Value
        m_modified = False

        Return True

    End Function
    Private Function getDetail() As Boolean
        ' Exactly one row is accepted; a missing ID returns zero rows and sets "Unexpected number
        ' of records returned 0".
        Dim dt As DataTable = m_dataUtil.getData("PaddockPlan", _
         "PaddockPlanID", m_paddockPlanID)
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        ElseIf dt.Rows.Count <> 1 Then
            m_lastError = "Unexpected number of records returned " & dt.Rows.Count
            Return False
        End If

        Dim dr As DataRow = dt.Rows(0)

        ' A missing column, or a null key value that cannot convert to Long, throws and is
        ' reported as an invalid column.
        Try
            m_paddockID = dr.Item("PaddockID")
            m_seasonYearID = dr.Item("SeasonYearID")
            ' Concatenating with "" turns a null comment into an empty string.
            m_comment = dr.Item("comment") & ""
            m_dateCreated = dr.Item("DateCreated")
            m_dateModified = dr.Item("dateModified")
            m_updateVer = dr.Item("UpdateVer")
            m_uniqueRefLocal = dr.Item("UniqueRefLocal")
            ' Just loaded, so the record starts unmodified.
            m_modified = False

            Return True
        Catch e As Exception
            m_lastError = "Invalid column - " & e.Message
            Return False
        End Try

    End Function

    Public Overrides Function updateDetail(Optional ByVal transaction As SqlTransaction = Nothing) _
     As Boolean
        Dim spName As String

        Select Case m_editMode
            Case EditModes.Add
                spName = "sp_PaddockPlan_Add"
            Case EditModes.Edit
                spName = "sp_PaddockPlan_Update"
            Case Else
                m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                Return False
        End Select

        ' validateDetail currently always succeeds.
        If validateDetail() = False Then
            'm_lastError returned by function
            Return False
        End If

        ' Five parameters: the key is an output on add and an input on edit, and the last slot is
        ' the unique reference on add but the update version on edit.
        Dim params(4) As SqlParameter
        Dim SqlParam As SqlParameter = Nothing
        Select Case m_editMode
            Case EditModes.Add
                SqlParam = New SqlParameter("@PaddockPlanID", SqlDbType.Int)
                SqlParam.Direction = ParameterDirection.Output
            Case EditModes.Edit
                SqlParam = New SqlParameter("@PaddockPlanID", m_paddockPlanID)
        End Select

        params(0) = SqlParam
        params(1) = New SqlParameter("@PaddockID", m_paddockID)
        params(2) = New SqlParameter("@SeasonYearID", m_seasonYearID)
        params(3) = New SqlParameter("@comment", DataUtil.stringToNull(m_comment))

        Select Case m_editMode
            Case EditModes.Add
                params(4) = New SqlParameter("@UniqueRefLocal", m_uniqueRefLocal)
            Case Else
                params(4) = New SqlParameter("@UpdateVer", m_updateVer)
        End Select

        Try
            If m_dataUtil.executeSP(spName, params, transaction) = True Then
                Select Case m_editMode
                    Case EditModes.Add
                        ' The generated key is read from the output parameter; m_editMode is left
                        ' as Add, so a further updateDetail call still selects the add procedure.
                        m_paddockPlanID = SqlParam.Value
                    Case Else
                        ' do nothing
                End Select
                Return True
            Else
                m_lastError = m_dataUtil.lastError
                Return False
            End If
        Catch e As Exception
            m_lastError = e.Message
            Return False
        End Try

    End Function

    Private Function validateDetail() As Boolean
        Return True
    End Function

    Public Overrides Function deleteDetail(ByVal IDCollection As List(Of Integer), Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
        ' Every ID is checked before any delete starts, so one refusal leaves all rows untouched.
        For Each ID As Integer In IDCollection
            If Not validateDeleteDetail(ID) Then
                Return False
            End If
        Next

        ' A failure partway stops the loop; rows already deleted stay gone unless the caller rolls
        ' back the transaction.
        For Each ID As Integer In IDCollection
            If m_dataUtil.deleteData("PaddockPlan", "PaddockPlanID", ID, transaction) = False Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If
        Next

        ' Sent only after every delete succeeds; an empty collection skips both loops, still sends
        ' and returns True.
        DataUtil.sendDeletionToCornerPost("PaddockPlan", IDCollection)

        Return True

    End Function

    ''' <summary>
    ''' No dependent records need removing, so this clears the error text and always allows the
    ''' delete.
    ''' </summary>
    Private Function validateDeleteDetail(ByVal ID As Integer) As Boolean
        ' Cascade delete:
        ' (1) N/A

        m_lastError = ""

        Return True

    End Function

    Public Overrides ReadOnly Property NodeName() As String
        Get
            Return "PaddockPlan"
        End Get
    End Property

    Public Overrides ReadOnly Property NodeKeyName() As String
        Get
            Return "PaddockPlanID"
        End Get
    End Property

    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer

        ' Plans have no child nodes in the explorer.
        Return Nothing

    End Function

    Public Overrides Function getColumnID() As String

        Return NodeKeyName

    End Function

    Public Overrides Function getColumnName() As String

        ' Matches the list shape: paddock name for the season-and-farm listing, season name
        ' otherwise.
        Select Case m_keyCol
            Case KeyCols.SeasonYearID_FarmID
                Return "PaddockName"
            Case Else
                Return "SeasonName"
        End Select

    End Function

#End Region

#Region "Explorer layout"

    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
        Dim eColumns As New ExplorerListColumnCollection()
        With eColumns
            ' A paddock-keyed list shows GrowingYear, Season, Comment, DateCreated and
            ' DateModified; the season-and-farm list replaces the first two with PaddockName.
            Select Case m_keyCol
                Case KeyCols.SeasonYearID_FarmID
                    .Add("PaddockName", "Paddock", 150, FilterColumnTypes.Text)
                Case Else
                    .Add("GrowingYear", "Year", 50, FilterColumnTypes.Number)
                    .Add("Season", 50, FilterColumnTypes.Text)
            End Select
            .Add("Comment", 250, FilterColumnTypes.RTF)
            .Add("DateCreated", "Created", 100, FilterColumnTypes.DateTime)
            .Add("DateModified", "Modified", 100, FilterColumnTypes.DateTime)

        End With

        Return eColumns
    End Function

    Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
        ' Column changes are not kept, so the defaults are rebuilt on every call.
        Return defaultListColumns()

    End Function

    ''' <summary>
    ''' Intentionally empty, so user column changes are discarded.
    ''' </summary>
    Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)

    End Sub

    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
        Dim dt As DataTable

        Select Case m_keyCol
            Case KeyCols.SeasonYearID_FarmID
                ' With season year 7 and farm 3 the filter becomes "SeasonYearID = 7 AND FarmID =
                ' 3", always sorted ascending by paddock name.
                dt = m_dataUtil.getData("vw_PaddockPlan_List", _
                                        "*", _
                                        "SeasonYearID = " & m_keySeasonYearID & " AND FarmID = " & m_keyFarmID, _
                                        m_sortColumn, _
                                        SortSequences.Ascending, _
                                        False)
            Case Else
                dt = m_dataUtil.getData("vw_PaddockPlan_List", _
                                        m_keyColumn, _
                                        m_keyID, _
                                        m_sortColumn, _
                                        m_sortSequence)
        End Select
        ' On failure the error text is copied and Nothing is returned to the caller.
        If dt Is Nothing Then m_lastError = m_dataUtil.lastError

        Return dt
    End Function

    ''' <summary>
    ''' Empty, so m_sortSequence stays Ascending and m_sortColumn keeps the value set at
    ''' construction.
    ''' </summary>
    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)
    End Sub

#End Region

#Region " Store procedures "

    ''' <summary>
    ''' Applies one incoming merge record and saves it outside any transaction, returning
    ''' updateDetail's result.
    ''' </summary>
    Public Function mergeDetail(ByVal editMode As EditModes, _
                                ByVal nodeID As Long, _
                                ByVal PaddockID As Long, _
                                ByVal PaddockPlan As MergeDocumentOrganisationFarmPaddockPaddockPlan, _
                                ByVal SeasonYearID As Long _
                                ) As Boolean

        m_editMode = editMode
        m_paddockPlanID = nodeID
        m_paddockID = PaddockID
        m_seasonYearID = SeasonYearID

        ' getDetail overwrites m_paddockID and m_seasonYearID with the stored values, so the
        ' passed IDs only take effect in add mode.
        If m_editMode = EditModes.Edit Then
            If Not getDetail() Then Return False
        End If

        ' In edit mode this value stays on the object, but the update parameters send UpdateVer in
        ' its place.
        m_uniqueRefLocal = New Guid(PaddockPlan.UniqueRefLocal)

        ' External merge
        m_comment = PaddockPlan.Comment

        Return updateDetail()
    End Function

#End Region

End Class
End Namespace
