' Manages growing seasons, each a growing year paired with a season ID, as a node in the explorer
' tree, and also holds the nullable sugarcane inputs read from a prelogged lab test. SeasonYear is
' built either as the root, which lists every season year, or keyed to a farm, whose list holds
' only the seasons that farm uses and whose rows open a folder of farm-and-season child nodes.
' Detail work runs through loadDetail, which routes to addDetail or getDetail, and then through
' updateDetail. updateDetail first asks the web service for an existing growing season ID and
' inserts the row under that explicit identity; it falls back to a stored procedure only when the
' service returns no ID. Most failures come back as a False return with text in m_lastError.
' SugarcaneData fills its fields through a LINQ data context, or leaves them all empty.
Imports SoilMate.Data
Imports SoilMate.Linq

Namespace Data

''' <summary>
''' An explorer node for growing seasons; one instance both lists rows and loads, saves or deletes a
''' single record, so the detail fields describe whichever record loadDetail, getSeasonYear or
''' mergeDetail last touched.
''' </summary>
Public Class SeasonYear
    Inherits Explorer

#Region "Private Members"

    ''' <summary>
    ''' Holds the filter column for a keyed instance; the parameterless constructor sets it to 0,
    ''' which matches no KeyCols member, so only getChildNode's Select depends on it and falls
    ''' through for the root.
    ''' </summary>
    Private m_keyCol As KeyCols
    ''' <summary>
    ''' Default list order, replaced through updateSortColumn and passed to every getListRows query.
    ''' </summary>
    Private m_sortColumn As String = "GrowingYear"
    Private m_sortSequence As SortSequences = SortSequences.Ascending

    ''' <summary>
    ''' Identity of the loaded record; it is set by loadDetail, getSeasonYear or mergeDetail before
    ''' any read, and getDetailRow never changes it.
    ''' </summary>
    Private m_seasonYearID As Long
    Private m_growingYear As Long
    Private m_seasonID As Long

    ''' <summary>
    ''' True for the unfiltered root list; only the keyed constructor clears it, and getData,
    ''' getChildNode and InitialisePopupMenuItems all branch on it.
    ''' </summary>
    Private m_root As Boolean = True


    ''' <summary>
    ''' FarmID is the only key column, so KeyColumn and the keyed constructor reject every other
    ''' value.
    ''' </summary>
    Public Enum KeyCols
        FarmID = 1
    End Enum

#End Region

#Region "Public Functions"


    ''' <summary>
    ''' Get a list of SeasonYear records (defaults to all rows)
    ''' </summary>
    Public Sub New()

        ' The root instance clears the key so getData adds no criteria and FarmID reads 0.
        m_keyID = 0
        m_keyCol = 0
        m_keyColumn = ""

        InitialisePopupMenuItems()

    End Sub

    ''' <summary>
    ''' Get a list of SeasonYear records, filtered by keycol and keyID
    ''' </summary>
    ''' <param name="KeyCol">The column name as defined in KeyCols</param>
    ''' <param name="KeyID">The ID you wish to filter on</param>
    ''' <remarks>KeyCol is defined in KeyCols.</remarks>
    Public Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Long)

        ' The constructor checks the key before KeyColumn does, so an invalid value throws before
        ' m_root is cleared.
        Select Case KeyCol

            Case KeyCols.FarmID


            Case Else
                Throw New InvalidKeyColumnException(KeyCol)

        End Select

        ' This must be cleared before InitialisePopupMenuItems runs, or the keyed instance would
        ' get the root's empty menu.
        m_root = False


        KeyColumn(KeyCol, KeyID)
        InitialisePopupMenuItems()

    End Sub

    ''' <summary>
    ''' The value can be set again after construction; Enum.IsDefined accepts only FarmID (1), so
    ''' any other value, including 0, throws.
    ''' </summary>
    Public Overloads Sub KeyColumn(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
        If Not [Enum].IsDefined(GetType(KeyCols), KeyCol) Then
            Throw New InvalidKeyColumnException(KeyCol)
        End If
        m_keyCol = KeyCol

        ' The enum member name becomes the column name that getData pastes into its SQL, so the
        ' name must match a column of vw_GrowingSeason_List.
        m_keyColumn = KeyCol.ToString
        m_keyID = KeyID
    End Sub


    ''' <summary>
    ''' Converts the Long identity to the base class's Integer ID; the value is 0 for a new, unsaved
    ''' record.
    ''' </summary>
    Public Overrides ReadOnly Property ID() As Integer
        Get
            Return m_seasonYearID
        End Get
    End Property

    Public Property GrowingYear() As Long
        Get
            Return m_growingYear
        End Get
        Set(ByVal Value As Long)
            ' The dirty flag is raised only on a real change, so setting the same year leaves a
            ' freshly loaded record clean.
            If m_growingYear <> Value Then
                m_growingYear = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property SeasonID() As Long
        Get
            Return m_seasonID
        End Get
        Set(ByVal Value As Long)
            ' Like GrowingYear, this marks the record modified only when the ID actually differs.
            If m_seasonID <> Value Then
                m_seasonID = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Enum Seasons
        Summer = 1
        Autumn = 2
        Winter = 3
        Spring = 4
    End Enum

    Public ReadOnly Property SeasonYearName() As String
        Get
            ' The stored season ID is cast to Data.Seasons, and Enum.ToString prints the member
            ' name; an ID with no matching member, such as the 0 set by addDetail, prints as the
            ' bare number, so the name becomes the year, a space and "0".
            Dim season As Data.Seasons = CType(m_seasonID, Data.Seasons)
            Return m_growingYear & " " & season.ToString
        End Get
    End Property

    Public ReadOnly Property SeasonName() As String
        Get
            ' Uses the same cast as SeasonYearName, without the year prefix.
            Dim season As Data.Seasons = CType(m_seasonID, Data.Seasons)
            Return season.ToString
        End Get
    End Property


    ''' <summary>
    ''' A keyed instance's key ID is always the farm, because FarmID is the only key column; the
    ''' root returns 0.
    ''' </summary>
    Public ReadOnly Property FarmID() As Long
        Get
            Return m_keyID
        End Get

    End Property

    ''' <summary>
    ''' The form is created only after loadDetail succeeds, so it always receives a populated
    ''' record; on failure the caller gets Nothing and can read m_lastError.
    ''' </summary>
    Public Overloads Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As System.Windows.Forms.Form

        If loadDetail(editMode, nodeID) = True Then
            Return New frmDetailSeasonYear(Me)
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' The ID is stored before branching, so Edit reads the requested row while Add overwrites it
    ''' with 0; any other mode fails with a message and loads nothing.
    ''' </summary>
    Public Overloads Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
        m_editMode = editMode
        m_seasonYearID = nodeID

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
    ''' Use a new SeasonYear record
    ''' </summary>
    Private Function addDetail() As Boolean

        'set up default values 
        m_seasonYearID = 0
        ' A new record defaults to the current calendar year and season 0, and the caller is
        ' expected to pick a real season before saving.
        m_growingYear = Year(Now)
        m_seasonID = 0

        m_dateCreated = DBNull.Value
        m_dateModified = DBNull.Value
        ' Audit values are cleared so that a new record does not carry over values from a record
        ' loaded earlier into the same instance.
        m_updateVer = Nothing

        ' Defaults do not count as edits, so an untouched new record is not dirty.
        m_modified = False

        Return True
    End Function

    ''' <summary>
    ''' Get a SeasonYear record
    ''' </summary>
    Private Function getDetail() As Boolean
        ' Loads by primary key, and getDetailRow demands exactly one row, so a missing ID fails
        ' with a count of 0.
        Return getDetailRow(m_dataUtil.getData("SeasonYear", "SeasonYearID", m_seasonYearID))

    End Function

    ''' <summary>
    ''' Maps the current month to a season using a calendar where June to August is winter; for
    ''' example, July returns Winter and January returns Summer.
    ''' </summary>
    Public Function getDefaultSeason() As Integer

        Select Case Month(Now)

            Case 6, 7, 8 'Winter
                Return Data.Seasons.Winter


            Case 9, 10, 11 'Spring
                Return Data.Seasons.Spring
            Case 12, 1, 2 'Summer
                Return Data.Seasons.Summer
            Case 3, 4, 5 'Autumn
                Return Data.Seasons.Autumn

            Case Else 'default to spring (we start our year with spring)
                Return Data.Seasons.Spring


        End Select



    End Function

    ''' <summary>
    ''' Looks up a record by its natural pair of year and season rather than by ID; any result other
    ''' than exactly one row, such as two duplicates, makes the instance invalid with ID 0.
    ''' </summary>
    Public Function getSeasonYear(ByVal Year As Integer, ByVal SeasonID As Integer) As Boolean

        ' Both values are Integers, so the filter text is built only from digits and an optional
        ' minus sign.
        Dim dt As DataTable = m_dataUtil.getData("SeasonYear", "GrowingYear = " & Year & " And SeasonID = " & SeasonID)

        Dim valid As Boolean

        valid = getDetailRow(dt)
        If valid Then
            m_editMode = EditModes.Edit
            ' The ID must be copied here, because getDetailRow fills only the year and season.
            m_seasonYearID = dt.Rows(0)("SeasonYearID")
        Else
            m_editMode = EditModes.Invalid
            m_seasonYearID = 0
        End If

        Return valid
    End Function

    ''' <summary>
    ''' Shared by getDetail, getSeasonYear and mergeDetail; a null table means the query itself
    ''' failed, so the data layer's error is passed on.
    ''' </summary>
    Private Function getDetailRow(ByVal dt As DataTable) As Boolean

        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False

        End If

        ' Requires exactly one row; for example, two rows give "Unexpected number of records
        ' returned 2".
        If dt.Rows.Count <> 1 Then
            m_lastError = "Unexpected number of records returned " & dt.Rows.Count
            Return False
        End If

        Dim r As DataRow

        r = dt.Rows(0)

        Try
            ' The implicit conversions to Long throw if a column is missing or holds DBNull, and
            ' the Catch turns that into an "Invalid column" message instead of an exception.
            m_growingYear = r("growingYear")
            m_seasonID = r("SeasonID")


            ' A record that has just been read counts as unchanged until a property setter alters
            ' it.
            m_modified = False

            Return True

        Catch ex As Exception
            m_lastError = "Invalid column - " & ex.Message
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Save a SeasonYear record
    ''' </summary>
    Public Overrides Function updateDetail(Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean

        Dim sp As String
        Dim dtParams() As SqlClient.SqlParameter
        Dim param As SqlClient.SqlParameter


        Try
            ' The web service is asked first for the growing season ID that matches this season,
            ' year and the current adviser's email, so local IDs line up with the service's
            ' numbering.
            Dim service As SoilMateService.SoilMateService = New SoilMateService.SoilMateService
            Dim growingSeasonID As New Nullable(Of Integer)
            growingSeasonID = service.checkGrowingSeason(m_seasonID, m_growingYear, g_currentUserLicenceDetail.licenceAdviser.email)

            If growingSeasonID.HasValue Then
                Dim sql As String = ""

                ' IDENTITY_INSERT is switched on only around this single insert, so the row keeps
                ' the ID issued by the service instead of a locally generated one, and then
                ' switched off again.
                sql = "SET IDENTITY_INSERT SeasonYear ON "
                sql = sql & "INSERT INTO SeasonYear (SeasonYearID, GrowingYear, SeasonID) "
                sql = sql & " VALUES (" & growingSeasonID.ToString & "," & m_growingYear.ToString & "," & m_seasonID.ToString & ") "
                sql = sql & " SET IDENTITY_INSERT SeasonYear OFF "
                ' An edit left unchanged inserts its own row again, which fails, so only a new
                ' season year's failed insert is reported.
                If m_dataUtil.ExecuteNonQuery(sql, transaction) = False AndAlso m_editMode = EditModes.Add Then
                    m_lastError = m_dataUtil.lastError
                    Return False
                End If
                ' On success, and also when an edit's re-insert fails, the record adopts the
                ' service's ID.
                m_seasonYearID = growingSeasonID.Value

                Return True
            End If
        Catch ex As Exception
            ' Any exception from the service call or the insert ends the save here, before the
            ' stored procedure path runs.
            Return False
        End Try

        ' The stored procedure path is reached only when the service returned no ID; only Add is
        ' accepted here, so an Edit that reaches this point fails with "Invalid update mode".
        Select Case m_editMode
            Case EditModes.Add
                sp = "sp_SeasonYear_Add"
            Case Else
                m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                Return False
        End Select

        If validateDetail() = False Then Return False

        ' ReDim with an upper bound of 2 creates three slots: the output ID, the year and the
        ' season.
        ReDim dtParams(2)

        param = New SqlClient.SqlParameter("@SeasonYearID", SqlDbType.Int)
        ' The procedure writes the new identity into this output parameter, and it is read back
        ' after a successful call.
        param.Direction = ParameterDirection.Output

        dtParams(0) = param

        dtParams(1) = New SqlClient.SqlParameter("@GrowingYear", m_growingYear)
        dtParams(2) = New SqlClient.SqlParameter("@SeasonID", m_seasonID)

        Try
            If m_dataUtil.executeSP(sp, dtParams, transaction) = True Then

                Select Case m_editMode
                    Case EditModes.Add
                        m_seasonYearID = param.Value

                End Select

                Return True
            Else
                m_lastError = m_dataUtil.lastError
                Return False
            End If

        Catch ex As SqlClient.SqlException
            ' SQL Server error 2627 is a unique or primary key violation, which here means the
            ' year and season pair already exists.
            If ex.Number = 2627 Then
                m_lastError = "The specified Growing Season already exists."
            Else
                m_lastError = ex.Message
            End If
            Return False

        Catch ex As Exception
            m_lastError = ex.Message
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Validate a SeasonYear record prior to saving
    ''' </summary>
    Private Function validateDetail() As Boolean

        Return True
    End Function

    ''' <summary>
    ''' Delete a collection of SeasonYear records
    ''' </summary>
    ''' <param name="IDCollection">List of SeasonYearIDs</param>
    Public Overrides Function deleteDetail(ByVal IDCollection As List(Of Integer), Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean


        ' Counts IDs that have related details; Exit For stops at the first one, so the count is
        ' only ever 0 or 1, and one such ID is enough to prompt the user.
        Dim iDeleteCount As Integer = 0
        Dim forceDelete As Boolean

        'check if any of the nominated SeasonYearss have related data
        For Each id As Integer In IDCollection
            If validateDeleteDetail(id) = False Then
                iDeleteCount = iDeleteCount + 1
                Exit For
            End If
        Next

        ' forceDelete stays False unless the user agrees below, and the same flag is passed with
        ' every ID in the batch.
        forceDelete = False

        If iDeleteCount > 0 Then

            'throw warning


            If MsgBox("The nominated Season Year/s contains related details." & vbCrLf & _
                        "Do you wish to continue with the delete and delete SeasonYear and all related details?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then

                'delete
                forceDelete = True

            Else
                Return False

            End If

        End If

        ' Each ID is deleted in its own procedure call; the first failure returns False, and rows
        ' already deleted stay deleted unless the caller's transaction is rolled back.
        For Each id As Integer In IDCollection

            Dim dtParams(1) As SqlClient.SqlParameter
            dtParams(0) = New SqlClient.SqlParameter("@SeasonYearID", id)
            dtParams(1) = New SqlClient.SqlParameter("@ForceDelete", forceDelete)

            Dim result As Boolean = m_dataUtil.executeSP("sp_SeasonYear_Delete", dtParams, transaction)

            If result = False Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If


        Next

        ' Sent only after every delete has succeeded, passing the full list of IDs.
        Call DataUtil.sendDeletionToCornerPost("SeasonYear", IDCollection)

        Return True


    End Function

    ''' <summary>
    ''' Check if any related details exist
    ''' </summary>
    ''' <param name="ID">SeasonYearID</param>
    ''' <returns>True if can be deleted, False otherwise</returns>
    Private Function validateDeleteDetail(ByVal ID As Integer) As Boolean
        ' Clears any earlier error so that a later message reflects only this check; the method
        ' returns True for every ID.
        m_lastError = ""

        Return True
    End Function
#End Region

#Region "Base Class Functions"
    Public Overrides ReadOnly Property NodeName() As String
        Get
            Return "Growing Season"

        End Get
    End Property

    ''' <summary>
    ''' Also serves as the list's ID column through getColumnID, so the list view must expose a
    ''' SeasonYearID column.
    ''' </summary>
    Public Overrides ReadOnly Property NodeKeyName() As String
        Get
            Return "SeasonYearID"
        End Get

    End Property

    ''' <summary>
    ''' Builds the folder shown under one growing season row. Children exist only for a farm-keyed
    ''' instance, and each child receives both this season's ID and the farm ID; the root returns an
    ''' empty folder.
    ''' </summary>
    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer

        Dim nodeFolder As New Folder("SeasonYearID", nodeID)

        With nodeFolder

            If Not m_root Then

                Select Case m_keyCol
                    Case KeyCols.FarmID
                        .addNode("Paddocks", New Paddock(Paddock.KeyCols.SeasonYearID_FarmID, nodeID, m_keyID))
                        .addNode("Management Zones", New ManagementZone(ManagementZone.KeyCols.SeasonYearID_FarmID, nodeID, m_keyID))

                        ' The lab test processing subfolder, with its logging and matched lists,
                        ' is added only when the licence has ShowSMEA set.
                        If g_currentUserLicenceDetail.ShowSMEA Then
                            Dim processing As New Folder("", 0)

                            With processing
                                .addNode("Sample Logging", New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged, LabTestPrelogged.KeyCols.SeasonYearID_FarmID, nodeID, m_keyID))
                                .addNode("Lab Tests Matched", New LabTestPrelogged(LabTestPrelogged.ListModes.Matched, LabTestPrelogged.KeyCols.SeasonYearID_FarmID, nodeID, m_keyID))


                            End With

                            .addNode("Lab Test Processing", processing)

                        End If

                        .addNode("Lab Tests", New LabTestGroup(LabTestGroup.KeyCols.SeasonYearID_FarmID, nodeID, m_keyID))

                        .addNode("Crops", New GrowingSeasonCrop(GrowingSeasonCrop.KeyCols.SeasonYearID_FarmID, nodeID, m_keyID))

                        .addNode("Recommendations", New Recommendation(Recommendation.KeyCols.SeasonYearID_FarmID, nodeID, m_keyID))
                        .addNode("Recommendation Groups", New RecommendationGroup(RecommendationGroup.KeyCols.SeasonYearID_FarmID, nodeID, m_keyID))

                        .addNode("Paddock Plans", New PaddockPlan(PaddockPlan.KeyCols.SeasonYearID_FarmID, nodeID, m_keyID))


                End Select
            End If
        End With


        Return nodeFolder   ' only holds children


    End Function

    Public Overrides Function getColumnID() As String

        Return NodeKeyName

    End Function

    Public Overrides Function getColumnName() As String
        Return "Name"
    End Function

    ''' <summary>
    ''' Two columns are shown, the year as a number and the season as text, and getListRowsColumns
    ''' returns the same set.
    ''' </summary>
    Public Overrides Function defaultListColumns() As Data.ExplorerListColumnCollection
        Dim columns As New ExplorerListColumnCollection

        With columns

            .Add("GrowingYear", "Year", 50, FilterColumnTypes.Number)
            .Add("Season", 100, FilterColumnTypes.Text)

        End With

        Return columns
    End Function

    Public Overrides Function getListRowsColumns() As Data.ExplorerListColumnCollection
        Return defaultListColumns()
    End Function

    Public Overrides Sub updateListColumns(ByVal columns As Data.ExplorerListColumnCollection)

    End Sub

    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable

        ' Reads the list view with the current sort and any explorer filter; on failure the result
        ' is Nothing, with m_lastError set.
        Return getData("vw_SeasonYear_List", ExplorerFilter, m_sortColumn, m_sortSequence)

    End Function

    ''' <summary>
    ''' Stores the sort only; it takes effect on the next getListRows call.
    ''' </summary>
    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)

        m_sortColumn = sortColumn
        m_sortSequence = sortSequence

    End Sub

    ''' <summary>
    ''' Queries the source, narrowing it to the farm's seasons when keyed, and then, for the
    ''' WorkRequired filter, removes rows whose SeasonYearID does not appear in
    ''' vw_LabTestRecommendation.
    ''' </summary>
    Private Function getData(ByVal fromSource As String, ByVal ExplorerFilter As ExplorerFilter, ByVal orderColumn As String, ByVal sortSequence As SortSequences) As DataTable


        Dim keyCriteria As String = Nothing
        Dim sAnd As String = Nothing

        ' The key criteria apply only to a keyed (farm) instance: its list holds the seasons the
        ' farm uses. The parameterless constructor leaves the column empty, so that list is
        ' unfiltered.
        If Not m_root Then
            If m_keyColumn <> "" Then
                keyCriteria = "SeasonYearID IN (SELECT SeasonYearID FROM vw_GrowingSeason_List WHERE " & m_keyColumn & "=" & m_keyID & ")"
                sAnd = " AND"
            End If
        End If


        Dim dt As DataTable

        dt = m_dataUtil.getData(fromSource, "*", keyCriteria, orderColumn, sortSequence, False)

        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return Nothing
        End If

        'Rowfilter viap dtSeasonYear
        Select Case ExplorerFilterType(ExplorerFilter)
            Case ExplorerFilterTypes.WorkRequired


                'If the filter hasn't been built yet, build it
                If ExplorerFilter.dtSeasonYear Is Nothing Then
                    Dim sSql As String = "SELECT DISTINCT SeasonYearID FROM vw_LabTestRecommendation"
                    ExplorerFilter.dtSeasonYear = m_dataUtil.getData(sSql)
                    If Not ExplorerFilter.dtSeasonYear Is Nothing Then
                        ' The primary key is what lets Rows.Find below look up an ID directly.
                        ExplorerFilter.dtSeasonYear.PrimaryKey = New DataColumn() {ExplorerFilter.dtSeasonYear.Columns("SeasonYearID")}
                    End If
                End If

                ' If the lookup table could not be built, the list comes back unfiltered rather
                ' than empty.
                If Not ExplorerFilter.dtSeasonYear Is Nothing Then
                    'No primary Key on view so LINQ not possible
                    For i As Integer = dt.Rows.Count - 1 To 0 Step -1
                        Dim listRow As DataRow = dt.Rows(i)

                        Dim filterRow As DataRow = ExplorerFilter.dtSeasonYear.Rows.Find(listRow("SeasonYearID"))
                        If filterRow Is Nothing Then
                            dt.Rows.RemoveAt(i)
                        End If
                    Next
                End If


        End Select


        Return dt

    End Function

    ''' <summary>
    ''' Menu items are added only for farm-keyed instances, and each depends on licence flags and,
    ''' for the wizard, on the user not having limited access; the root keeps only the default menu
    ''' with its edit item removed.
    ''' </summary>
    Private Sub InitialisePopupMenuItems()

        RemoveDefaultEditMenuItem()
        Dim executingAssembly As Reflection.Assembly
        executingAssembly = Reflection.Assembly.GetExecutingAssembly


        If Not m_root Then

            If Not g_currentUserLimitedAccess Then

                If g_currentUserLicenceDetail.ShowRALTEVIA Then
                    m_popupMenuItemCollection.Add(New PopupMenuItem("Recommendation from No Lab Test...", AddressOf blankRecommendationWizard_Click, False, False, True, False, g_iconRecommendation, False, False, False, True))
                End If
            End If

            m_popupMenuItemCollection.Add(New PopupMenuItem("Report: Fertilizer Summary...", AddressOf reportFertilizerSummary_Click, False, False, True, False, g_iconReport, False, False, False, True))

            If g_currentUserLicenceDetail.ShowRALTEVIA Then
                m_popupMenuItemCollection.Add(New PopupMenuItem("Report: Analyte Summary...", AddressOf reportAnalyteSummary_Click, False, False, True, False, g_iconReport, False, False, False, False))
            End If


        End If

    End Sub

    ''' <summary>
    ''' Shows the wizard modally and reads its result and new ID before disposing it; only an OK
    ''' result opens the new recommendation for editing.
    ''' </summary>
    Private Sub blankRecommendationWizard_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        Dim newRecommendationDialogResult As DialogResult = DialogResult.Cancel
        Dim newRecommendationID As Long

        With New frmWizardRecommendationBlank(Me, NodeID)

            .ShowDialog()
            newRecommendationDialogResult = .DialogResult
            newRecommendationID = .newRecommendationID

            .Dispose()
        End With

        If newRecommendationDialogResult = DialogResult.OK Then
            Dim recommendationNode As New Recommendation
            Dim frm As Form = recommendationNode.formDetail(EditModes.Edit, newRecommendationID)
            If Not frm Is Nothing Then
                ShowForm(frm)
            End If

        End If


    End Sub
    Private Sub reportAnalyteSummary_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        ' The farm key is narrowed with CInt, which throws OverflowException if the ID exceeds the
        ' Integer range; the fertilizer report below receives the Long unchanged.
        ReportAnalyteSummary(CInt(m_keyID), NodeID)
    End Sub

    Private Sub reportFertilizerSummary_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)

        ReportFertilizerSummary(m_keyID, NodeID)

    End Sub

#End Region

#Region "Sync Merge Functions"
    ''' <summary>
    ''' Save a SeasonYear record
    ''' </summary>
    Public Function mergeDetail(ByVal editMode As EditModes, ByVal nodeID As Long, ByVal SeasonYear As MergeDocumentSeasonYear) As Boolean

        m_editMode = editMode
        m_seasonYearID = nodeID

        If m_editMode = EditModes.Edit Then
            If getDetail() = False Then Return False
        End If

        m_growingYear = SeasonYear.GrowingYear
        m_seasonID = SeasonYear.SeasonID

        Return updateDetail()

    End Function

#End Region


End Class

''' <summary>
''' A plain holder of sugarcane lab-test inputs, where every value is nullable so that "not entered"
''' stays distinct from zero; AssociatedPaddocks is Nothing until a caller assigns it.
''' </summary>
Public Class SugarcaneData

#Region "Properties"

    Public Property AssociatedPaddocks() As List(Of Integer)
        Get
            Return _paddocks
        End Get
        Set(ByVal value As List(Of Integer))
            _paddocks = value
        End Set
    End Property
    Public Property MillByProductAppRate() As Nullable(Of Decimal)
        Get
            Return _millByProductAppRate
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            _millByProductAppRate = value
        End Set
    End Property

    Public Property MillByProductID() As Nullable(Of Integer)
        Get
            Return _millByProductID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            _millByProductID = value
        End Set
    End Property

    Public Property KEstimate() As Nullable(Of Decimal)
        Get
            Return _kEstimate
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            _kEstimate = value
        End Set
    End Property

    Public Property KConcentration() As Nullable(Of Decimal)
        Get
            Return _kConcentration
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            _kConcentration = value
        End Set
    End Property

    Public Property SEstimate() As Nullable(Of Decimal)
        Get
            Return _sEstimate
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            _sEstimate = value
        End Set
    End Property

    Public Property SConcentration() As Nullable(Of Decimal)
        Get
            Return _sConcentration
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            _sConcentration = value
        End Set
    End Property

    Public Property NEstimate() As Nullable(Of Decimal)
        Get
            Return _nEstimate
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            _nEstimate = value
        End Set
    End Property

    Public Property NConcentration() As Nullable(Of Decimal)
        Get
            Return _nConcentration
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            _nConcentration = value
        End Set
    End Property

    Public Property IrrigationVolume() As Nullable(Of Decimal)
        Get
            Return _irrigationVolume
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            _irrigationVolume = value
        End Set
    End Property

    Public Property Irrigation() As Nullable(Of Boolean)
        Get
            Return _irrigation
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _irrigation = value
        End Set
    End Property

    Public Property DryMassRateID() As Nullable(Of Integer)
        Get
            Return _dryMasssRateID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            _dryMasssRateID = value
        End Set
    End Property

    Public Property CropHarvested() As Nullable(Of Boolean)
        Get
            Return _cropHarvested
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _cropHarvested = value
        End Set
    End Property

    Public Property LegumeCropID() As Nullable(Of Integer)
        Get
            Return _legumeCropID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            _legumeCropID = value
        End Set
    End Property

    Public Property PlantTypeID() As Nullable(Of Integer)
        Get
            Return _plantTypeID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            _plantTypeID = value
        End Set
    End Property

    Public Property CropClassID() As Nullable(Of Integer)
        Get
            Return _cropClassID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            _cropClassID = value
        End Set
    End Property

    Public Property NonTestedNitricK() As Nullable(Of Decimal)
        Get
            Return _nonTestedNitricK
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            _nonTestedNitricK = value
        End Set
    End Property

    Public Property AdjustedYieldPotential() As Nullable(Of Decimal)
        Get
            Return _adjustedYieldPotential
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            _adjustedYieldPotential = value
        End Set
    End Property

    Public Property DistrictID() As Nullable(Of Integer)
        Get
            Return _districtID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            _districtID = value
        End Set
    End Property

    Public Property DistrictYieldPotential() As Nullable(Of Decimal)
        Get
            Return _districtYieldPotential
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            _districtYieldPotential = value
        End Set
    End Property

    Public Property AvgBlockYield() As Nullable(Of Decimal)
        Get
            Return _avgBlockYield
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            _avgBlockYield = value
        End Set
    End Property
#End Region

#Region "Constructor"

    Public Sub New()

        ' Each instance opens its own LINQ data context, which the parameterless constructor never
        ' queries.
        _smDB = New SoilMate_LinqDataContext(g_connectionString)

        ' Every field starts as an empty nullable, so all properties report no value.
        _districtID = CType(Nothing, Nullable(Of Integer))
        _districtYieldPotential = CType(Nothing, Nullable(Of Decimal))
        _avgBlockYield = CType(Nothing, Nullable(Of Decimal))
        _adjustedYieldPotential = CType(Nothing, Nullable(Of Decimal))
        _nonTestedNitricK = CType(Nothing, Nullable(Of Decimal))
        _cropClassID = CType(Nothing, Nullable(Of Integer))
        _plantTypeID = CType(Nothing, Nullable(Of Integer))
        _legumeCropID = CType(Nothing, Nullable(Of Integer))
        _cropHarvested = CType(Nothing, Nullable(Of Boolean))
        _dryMasssRateID = CType(Nothing, Nullable(Of Integer))
        _irrigation = CType(Nothing, Nullable(Of Boolean))
        _irrigationVolume = CType(Nothing, Nullable(Of Decimal))
        _nConcentration = CType(Nothing, Nullable(Of Decimal))
        _nEstimate = CType(Nothing, Nullable(Of Decimal))
        _sConcentration = CType(Nothing, Nullable(Of Decimal))
        _sEstimate = CType(Nothing, Nullable(Of Decimal))
        _kConcentration = CType(Nothing, Nullable(Of Decimal))
        _kEstimate = CType(Nothing, Nullable(Of Decimal))
        _millByProductID = CType(Nothing, Nullable(Of Integer))

        _millByProductAppRate = CType(Nothing, Nullable(Of Double))

    End Sub

    ''' <summary>
    ''' Copies the inputs stored on one prelogged lab test; if no test has that ID, FirstOrDefault
    ''' returns Nothing and every field keeps its empty default.
    ''' </summary>
    Public Sub New(ByVal pLabTestPreloggedID As Integer)

        _smDB = New SoilMate_LinqDataContext(g_connectionString)

        ' The ID is the primary filter, so at most the first match is taken.
        Dim preloggedTest = (From s In _smDB.LabTestPreloggeds _
                                Where s.LabTestPreloggedID = pLabTestPreloggedID _
                               Select s).FirstOrDefault

        If preloggedTest IsNot Nothing Then

            _districtID = preloggedTest.DistrictID
            _districtYieldPotential = preloggedTest.DistrictYieldPotential
            _avgBlockYield = preloggedTest.AvgBlockYield
            _adjustedYieldPotential = preloggedTest.AdjustedYieldPotential
            _nonTestedNitricK = preloggedTest.NonTestedNitricK
            _cropClassID = preloggedTest.Sugar_CropClassID
            _plantTypeID = preloggedTest.Sugar_PlantTypeID
            _legumeCropID = preloggedTest.Sugar_LegumeCropID
            _cropHarvested = preloggedTest.LegumeCropHarvested
            _dryMasssRateID = preloggedTest.Sugar_DryMass_RateID
            _irrigation = preloggedTest.Irrigation
            _irrigationVolume = preloggedTest.IrrigationVolume
            _nConcentration = preloggedTest.N_Concentration
            _nEstimate = preloggedTest.N_Estimate
            _sConcentration = preloggedTest.S_Concentration
            _sEstimate = preloggedTest.S_Estimate
            _kConcentration = preloggedTest.K_Concentration
            _kEstimate = preloggedTest.K_Estimate
            _millByProductID = preloggedTest.Sugar_MillByProductID

            ' The application rate is held as a Double, while the property exposes it as a Decimal
            ' and converts on each read and write.
            _millByProductAppRate = preloggedTest.Sugar_MillByProduct_AppRate

        End If

    End Sub
#End Region

#Region "Privates"
    Private _districtID As Nullable(Of Integer)
    Private _districtYieldPotential As Nullable(Of Decimal)
    Private _avgBlockYield As Nullable(Of Decimal)
    Private _adjustedYieldPotential As Nullable(Of Decimal)
    Private _nonTestedNitricK As Nullable(Of Decimal)
    Private _cropClassID As Nullable(Of Integer)
    Private _plantTypeID As Nullable(Of Integer)
    Private _legumeCropID As Nullable(Of Integer)
    Private _cropHarvested As Nullable(Of Boolean)
    Private _dryMasssRateID As Nullable(Of Integer)
    Private _irrigation As Nullable(Of Boolean)
    Private _irrigationVolume As Nullable(Of Decimal)
    Private _nConcentration As Nullable(Of Decimal)
    Private _nEstimate As Nullable(Of Decimal)
    Private _sConcentration As Nullable(Of Decimal)
    Private _sEstimate As Nullable(Of Decimal)
    Private _kConcentration As Nullable(Of Decimal)
    Private _kEstimate As Nullable(Of Decimal)
    Private _millByProductID As Nullable(Of Integer)
    Private _millByProductAppRate As Nullable(Of Double)
    Private _paddocks As List(Of Integer)
    Private _smDB As SoilMate_LinqDataContext

#End Region


End Class

End Namespace
