' Represents one growing season comment record for the explorer tree and list: it loads a row by
' ID, saves it through add or update stored procedures, deletes batches of IDs, and supplies list
' columns and list rows filtered by farm. A caller first sets the key through the constructor or
' KeyColumn. It then calls loadDetail with an edit mode, which picks addDetail or getDetail and
' records m_editMode for the later updateDetail. State inherited from Explorer (m_keyColumn,
' m_keyID, m_editMode, m_lastError, m_dataUtil) carries values between these calls. Failures
' return False and leave a message in m_lastError.
Namespace Data
Public Class GrowingSeasonComment
    Inherits Explorer

    ''' <summary>
    ''' The member name becomes the column name in the list WHERE clause through ToString, so every
    ''' member must match a column of vw_GrowingSeasonComment_List.
    ''' </summary>
    Public Enum KeyCols
        FarmID = 1
    End Enum

    Private m_keyCol As KeyCols
    ''' <summary>
    ''' Never reassigned in this class, so list rows are always ordered by GrowingYear ascending.
    ''' </summary>
    Private m_sortColumn As String = "GrowingYear"                  'Database column name of the sort column
    Private m_sortSequence As SortSequences = SortSequences.Ascending
    Private m_growingSeasonCommentID As Integer
    Private m_farmID As Integer
    Private m_seasonYearID As Integer
    Private m_comments As String

    ''' <summary>
    ''' Does not call KeyColumn, so no farm key is set here; KeyColumn must run before list rows are
    ''' filtered by farm or addDetail takes a farm ID.
    ''' </summary>
    Public Sub New()
        m_keyCol = 0
        InitialisePopupMenuItems()
    End Sub

    Public Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
        KeyColumn(KeyCol, KeyID)
        InitialisePopupMenuItems()
    End Sub

    ''' <summary>
    ''' A value outside KeyCols, such as CType(2, KeyCols), throws InvalidKeyColumnException before
    ''' any field changes, so a failed call keeps the previous key. On success m_keyColumn holds the
    ''' member name, for example "FarmID", and m_keyID holds the ID; getData and addDetail read both
    ''' later.
    ''' </summary>
    Public Sub KeyColumn(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
        If Not System.Enum.IsDefined(GetType(KeyCols), KeyCol) Then
            Throw New InvalidKeyColumnException(CInt(KeyCol))
        End If
        '
        m_keyCol = KeyCol
        m_keyColumn = KeyCol.ToString
        m_keyID = KeyID
    End Sub

    Public Overrides ReadOnly Property ID() As Integer
        Get
            ID = m_growingSeasonCommentID
        End Get
    End Property

    ''' <summary>
    ''' Exposed as Long but stored in an Integer field, so setting a value above Integer.MaxValue
    ''' raises OverflowException in the setter.
    ''' </summary>
    Public Property FarmID() As Long
        Get
            FarmID = m_farmID
        End Get
        Set(ByVal value As Long)
            m_farmID = value
        End Set
    End Property

    ''' <summary>
    ''' Typed Object but backed by an Integer field. The setter converts at run time: numbers and
    ''' numeric strings convert, Nothing becomes 0, and non-numeric text throws
    ''' InvalidCastException.
    ''' </summary>
    Public Property SeasonYearID() As Object
        Get
            SeasonYearID = m_seasonYearID
        End Get
        Set(ByVal Value As Object)
            m_seasonYearID = Value
        End Set
    End Property

    ''' <summary>
    ''' Only an actual change sets m_modified, so assigning the same text again does not mark the
    ''' record as changed. addDetail and getDetail both clear the flag.
    ''' </summary>
    Public Property Comments() As String
        Get
            Comments = m_comments
        End Get
        Set(ByVal Value As String)
            If m_comments <> Value Then
                m_comments = Value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Supplies no detail form; the Add and Edit menu handlers treat Nothing as a load failure and
    ''' report m_lastError.
    ''' </summary>
    Public Overrides Function formDetail(ByVal EditMode As EditModes, ByVal NodeID As Long) As Form
        Return Nothing
    End Function

    ''' <summary>
    ''' The mode is recorded first because updateDetail later reads m_editMode to choose between the
    ''' add and update procedures. nodeID is narrowed with CInt, so an ID beyond Integer range
    ''' throws OverflowException. For example, loadDetail(EditModes.Edit, 42) sets the ID to 42 and
    ''' getDetail reads that row. Any other mode returns False with the mode name in m_lastError.
    ''' </summary>
    Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
        m_editMode = editMode
        m_growingSeasonCommentID = CInt(nodeID)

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

    ''' <summary>
    ''' Resets to a blank unsaved comment for the current farm: ID 0 marks it as new, and the farm
    ''' ID comes from m_keyID set by KeyColumn.
    ''' </summary>
    Private Function addDetail() As Boolean
        m_growingSeasonCommentID = 0
        m_farmID = m_keyID
        m_seasonYearID = 0
        m_comments = ""
        m_dateCreated = DBNull.Value
        m_dateModified = DBNull.Value
        m_updateVer = Nothing
        m_modified = False
        Return True
    End Function

    ''' <summary>
    ''' Exactly one row must match; zero rows (wrong or removed ID) and several rows both fail with
    ''' the count in m_lastError.
    ''' </summary>
    Private Function getDetail() As Boolean
        Dim myDT As DataTable = m_dataUtil.getData("GrowingSeasonComment", "GrowingSeasonCommentID", m_growingSeasonCommentID)
        If myDT Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        End If
        If myDT.Rows.Count <> 1 Then
            m_lastError = "Unexpected number of records returned " & myDT.Rows.Count
            Return False
        End If
        '
        Dim myDR As DataRow = myDT.Rows(0)
        Try
            m_farmID = CInt(myDR("FarmID"))
            m_seasonYearID = CInt(myDR("SeasonYearID"))
            ' The concatenation turns a DBNull comment into text instead of letting a direct cast
            ' throw.
            m_comments = myDR("Comments") & ""
            ' Kept so that an Edit save can send it back as @UpdateVer.
            m_updateVer = myDR("UpdateVer")
            m_modified = False
            Return True

        Catch ex As Exception
            ' A missing column, or a FarmID or SeasonYearID that CInt cannot convert, ends up
            ' here.
            m_lastError = "Invalid column - " & ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Relies on the mode recorded by loadDetail, so loadDetail must run first. In Add mode the
    ''' procedure returns the new ID through an output parameter; in Edit mode the existing ID and
    ''' row version are passed in. The optional transaction goes to executeSP, so the caller can
    ''' group this save with other work.
    ''' </summary>
    Public Overrides Function updateDetail(Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean
        '
        Dim myProcName As String
        Dim myParamCount As Integer
        '
        Select Case m_editMode
            Case EditModes.Add
                myProcName = "sp_GrowingSeasonComment_Add"
                myParamCount = 3
            Case EditModes.Edit
                myProcName = "sp_GrowingSeasonComment_Update"
                myParamCount = 4
            Case Else
                m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                Return False
        End Select
        '
        If Not validateDetail() Then
            Return False
        End If
        '
        Dim myParams(myParamCount) As SqlClient.SqlParameter

        ' The ID parameter is kept in its own variable so its output value can still be read after
        ' executeSP returns.
        Dim myGrowingSeasonCommentID As SqlClient.SqlParameter = Nothing
        Select Case m_editMode
            Case EditModes.Add
                myGrowingSeasonCommentID = New SqlClient.SqlParameter("@GrowingSeasonCommentID", SqlDbType.Int)
                myGrowingSeasonCommentID.Direction = ParameterDirection.Output
            Case EditModes.Edit
                myGrowingSeasonCommentID = New SqlClient.SqlParameter("@GrowingSeasonCommentID", m_growingSeasonCommentID)
        End Select
        myParams(0) = myGrowingSeasonCommentID

        myParams(1) = New SqlClient.SqlParameter("@FarmID", m_farmID)
        myParams(2) = New SqlClient.SqlParameter("@SeasonYearID", m_seasonYearID)
        myParams(3) = New SqlClient.SqlParameter("@Comments", DataUtil.stringToNull(m_comments))
        '
        Select Case m_editMode
            Case EditModes.Add
            Case EditModes.Edit
                myParams(4) = New SqlClient.SqlParameter("@UpdateVer", m_updateVer)
        End Select
        '
        Try
            If m_dataUtil.executeSP(myProcName, myParams, transaction) Then
                Select Case m_editMode
                    Case EditModes.Add
                        ' The database-assigned ID is copied in so the instance now refers to the
                        ' saved row.
                        m_growingSeasonCommentID = CInt(myGrowingSeasonCommentID.Value)
                    Case EditModes.Edit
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
        ' Accepts every record, so updateDetail never stops at this step.
        Return True
    End Function

    Public Overrides Function deleteDetail(ByVal IDCollection As List(Of Integer), Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean
        Dim myHasChildNodes As Boolean = False
        '
        For Each myGrowingSeasonCommentID As Integer In IDCollection
            If Not validateDeleteDetail(myGrowingSeasonCommentID) Then
                '
                myHasChildNodes = True
                Exit For
            End If
        Next

        Dim myForceDelete As Boolean = False
        If myHasChildNodes Then
            Dim msgResponse As MsgBoxResult = MsgBox("The nominated Growing Season Comment/s contains related details." & vbCrLf &
                                                     "Do you wish to continue with the delete and delete Growing Season Comment/s and all related details?", _
            MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
            '
            If msgResponse = MsgBoxResult.Yes Then
                myForceDelete = True
            Else
                Return False
            End If
        End If
        '
        For Each myGrowingSeasonCommentID As Integer In IDCollection
            Dim myParams(1) As SqlClient.SqlParameter

            myParams(0) = New SqlClient.SqlParameter("@GrowingSeasonCommentID", myGrowingSeasonCommentID)
            myParams(1) = New SqlClient.SqlParameter("@ForceDelete", myForceDelete)
            If Not m_dataUtil.executeSP("sp_GrowingSeasonComment_Delete", myParams, transaction) Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If
        Next
        DataUtil.sendDeletionToCornerPost("GrowingSeasonComment", IDCollection)
        Return True
    End Function

    Private Function validateDeleteDetail(ByVal ID As Integer) As Boolean
        ' Reports every ID as free of related details, so the force-delete prompt in deleteDetail
        ' is not shown.
        m_lastError = ""
        Return True
    End Function

    Public Overrides ReadOnly Property NodeName() As String
        Get
            Return "Growing Season Comment"
        End Get
    End Property

    Public Overrides ReadOnly Property NodeKeyName() As String
        Get
            ' Same name as the key column that getDetail reads by, and getColumnID returns it as
            ' the list ID column.
            Return "GrowingSeasonCommentID"
        End Get
    End Property

    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
        Return Nothing
    End Function
    '
    ' The next 4 routines are used when displaying the class data in the list view
    '
    Public Overrides Function getColumnID() As String
        Return NodeKeyName
    End Function

    Public Overrides Function getColumnName() As String
        Return "Name"
    End Function

    ''' <summary>
    ''' Names must match columns of vw_GrowingSeasonComment_List; Season and Comments use the Add
    ''' overload that takes no caption.
    ''' </summary>
    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
        Dim myColumns As New ExplorerListColumnCollection

        With myColumns
            .Add("GrowingYear", "Year", 50, FilterColumnTypes.Number)
            .Add("Season", 50, FilterColumnTypes.Text)
            .Add("Comments", 150, FilterColumnTypes.RTF)
            .Add("DateCreated", "Created", 100, FilterColumnTypes.DateTime)
            .Add("DateModified", "Modified", 100, FilterColumnTypes.DateTime)
        End With

        Return myColumns
    End Function

    Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
        ' The column layout is fixed, because the defaults are rebuilt on every call.
        Return defaultListColumns()
    End Function

    Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)

    End Sub

    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
        Return getData("vw_GrowingSeasonComment_List", ExplorerFilter, m_sortColumn, m_sortSequence)
    End Function

    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal SortSequence As SortSequences)

    End Sub

    ''' <summary>
    ''' Builds the WHERE clause from the key; for example FarmID 7 gives "FarmID=7", and with no key
    ''' column every row of the source is returned. For the WorkRequired filter, it keeps only rows
    ''' whose SeasonYearID appears in vw_LabTestRecommendation.
    ''' </summary>
    Private Function getData(ByVal fromSource As String,
                             ByVal ExplorerFilter As ExplorerFilter,
                             ByVal orderColumn As String,
                             ByVal sortSequence As SortSequences
                             ) As DataTable

        Dim myWhere As String = Nothing
        Dim myAnd As String = Nothing
        '
        If m_keyColumn <> "" Then
            myWhere = m_keyColumn & "=" & m_keyID
            myAnd = " AND"
        End If
        '
        Dim myDT As DataTable = m_dataUtil.getData(fromSource, "*", myWhere, orderColumn, sortSequence)
        ' On a failed read the method still continues and returns Nothing; the filtering below is
        ' skipped because it checks myDT.
        If myDT Is Nothing Then m_lastError = m_dataUtil.lastError

        Select Case ExplorerFilterType(ExplorerFilter)
            Case ExplorerFilterTypes.WorkRequired
                ' The season-year table is cached on the filter object, so later calls with the
                ' same filter reuse it without querying again.
                If ExplorerFilter.dtSeasonYear Is Nothing Then
                    Dim mySQL As String = "SELECT DISTINCT SeasonYearID FROM vw_LabTestRecommendation"
                    ExplorerFilter.dtSeasonYear = m_dataUtil.getData(mySQL)
                    '
                    'Create a primary key so the data table can locate a row by ID
                    '
                    If ExplorerFilter.dtSeasonYear Is Nothing Then
                        m_lastError = m_dataUtil.lastError
                    Else
                        ' The primary key is what lets Rows.Find below look up a SeasonYearID;
                        ' without one, Find throws MissingPrimaryKeyException.
                        ExplorerFilter.dtSeasonYear.PrimaryKey = New DataColumn() {ExplorerFilter.dtSeasonYear.Columns("SeasonYearID")}
                    End If
                End If
                '
                If Not ExplorerFilter.dtSeasonYear Is Nothing AndAlso Not myDT Is Nothing Then
                    ' Walks backwards so RemoveAt does not shift indices still to be visited.
                    ' Example: rows for season years 10, 11 and 12 with only 11 in the lookup
                    ' remove index 2, keep index 1, then remove index 0.
                    For myIdx As Integer = myDT.Rows.Count - 1 To 0 Step -1
                        Dim myDR As DataRow = myDT.Rows(myIdx)
                        Dim myKeyDR As DataRow = ExplorerFilter.dtSeasonYear.Rows.Find(myDR("SeasonYearID"))
                        If myKeyDR Is Nothing Then myDT.Rows.RemoveAt(myIdx)
                    Next
                End If
        End Select

        Return myDT
    End Function

    ''' <summary>
    ''' Called from both constructors. Add, Edit and Delete are always added first, ahead of the
    ''' optional licence-dependent entries.
    ''' </summary>
    Private Sub InitialisePopupMenuItems()
        Dim myAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
        '
        m_popupMenuItemCollection.Add(New PopupMenuItem("Add Growing Season", AddressOf addSeasonYear_Click, , , True))
        m_popupMenuItemCollection.Add(New PopupMenuItem("Edit", AddressOf editSeasonYear_Click, , , True))
        m_popupMenuItemCollection.Add(New PopupMenuItem("Delete", AddressOf deleteSeasonYear_Click, , , True))
        ' The no-lab-test wizard needs both full access and the ShowRALTEVIA licence flag. The
        ' analyte report below needs only the licence flag, and the fertilizer report is always
        ' offered.
        If Not g_currentUserLimitedAccess Then
            If g_currentUserLicenceDetail.ShowRALTEVIA Then
                m_popupMenuItemCollection.Add(New PopupMenuItem("Recommendation from No Lab Test...", AddressOf blankRecommendationWizard_Click, , , True, , g_iconRecommendation))
            End If
        End If
        m_popupMenuItemCollection.Add(New PopupMenuItem("Report: Fertilizer Summary...", AddressOf reportFarmPlanning_Click, , , True, , g_iconReport, , , , True))
        If g_currentUserLicenceDetail.ShowRALTEVIA Then
            m_popupMenuItemCollection.Add(New PopupMenuItem("Report: Analyte Summary...", AddressOf reportAnalyteSummary_Click, , , True, , g_iconReport))
        End If
    End Sub

    ''' <summary>
    ''' If ShowForm throws, the message, stack and source are shown, and the form is closed and
    ''' disposed so it is not left open.
    ''' </summary>
    Private Sub addSeasonYear_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        Dim myForm As Form = formDetail(EditModes.Add, NodeID)
        If myForm Is Nothing Then
            MsgBox("Unable to load form for object 'Growing Season'" & vbNewLine & "Error: " & m_lastError)
            Exit Sub
        Else
            Try
                ShowForm(myForm)
            Catch ex As Exception
                MsgBox("Error in launch form for object 'Growing Season' " & vbNewLine &
                       "Error: " & vbNewLine &
                       ex.Message & vbNewLine &
                       "Stack:" & vbNewLine &
                       ex.StackTrace & vbNewLine &
                       "Source:" & vbNewLine &
                       ex.Source)
                myForm.Close()
                myForm.Dispose()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same flow as addSeasonYear_Click, but requests the form in Edit mode for NodeID.
    ''' </summary>
    Private Sub editSeasonYear_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        Dim myForm As Form = Me.formDetail(EditModes.Edit, NodeID)
        If myForm Is Nothing Then
            MsgBox("Unable to load form for object 'Growing Season'" & vbNewLine & "Error: " & m_lastError)
            Exit Sub
        Else
            Try
                ShowForm(myForm)
            Catch ex As Exception
                MsgBox("Error in launch form for object 'Growing Season' " & vbNewLine &
                       "Error: " & vbNewLine &
                       ex.Message & vbNewLine &
                       "Stack:" & vbNewLine &
                       ex.StackTrace & vbNewLine &
                       "Source:" & vbNewLine &
                       ex.Source)
                myForm.Close()
                myForm.Dispose()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' A generic confirmation comes first, and deleteDetail may then ask a second question about
    ''' related details. Success shows nothing; failure shows m_lastError.
    ''' </summary>
    Private Sub deleteSeasonYear_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        Dim mymsgResponse As MsgBoxResult
        '
        'Display message box and save the response
        '
        mymsgResponse = MsgBox("Are you sure you wish to delete the selected item?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
        '
        If mymsgResponse = MsgBoxResult.Yes Then
            If Me.deleteDetail(New List(Of Integer)({CInt(NodeID)})) Then
            Else
                MsgBox("Cannot delete record: " & vbNewLine & "Error: " & m_lastError)
            End If

        End If
    End Sub

    ''' <summary>
    ''' The dialog result and new ID are read before Dispose. Only OK opens the new recommendation
    ''' for editing. The cast of ExplorerNode throws InvalidCastException if the node is not a
    ''' GrowingSeasonComment.
    ''' </summary>
    Private Sub blankRecommendationWizard_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        Dim myDR As DialogResult = DialogResult.Cancel
        Dim newRecommID As Long
        '
        'Sample Area wizard to create manual recommendations
        '
        Dim myRecommendationWizard As New frmWizardRecommendationBlank(CType(ExplorerNode, GrowingSeasonComment), NodeID)
        With myRecommendationWizard
            .ShowDialog()
            myDR = .DialogResult
            newRecommID = .newRecommendationID
            .Dispose()
        End With
        myRecommendationWizard = Nothing

        If myDR = Windows.Forms.DialogResult.OK Then
            Dim myRecommendation As New Recommendation
            Dim myForm As frmDetailRecommendation = CType(myRecommendation.formDetail(EditModes.Edit, newRecommID), frmDetailRecommendation)
            If Not myForm Is Nothing Then
                ShowForm(myForm)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Uses the farm and season year held by this instance from getDetail or addDetail, not NodeID,
    ''' so the report reflects whichever record was last loaded.
    ''' </summary>
    Private Sub reportAnalyteSummary_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        ReportAnalyteSummary(m_farmID, m_seasonYearID)
    End Sub

    ''' <summary>
    ''' Like the analyte report, this uses the instance's m_farmID and m_seasonYearID rather than
    ''' NodeID.
    ''' </summary>
    Private Sub reportFarmPlanning_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        ReportFertilizerSummary(m_farmID, m_seasonYearID)
    End Sub
End Class
End Namespace
