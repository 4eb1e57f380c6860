' Manages management zone records: it lists them for a season year, a paddock, or a season year
' paired with a farm or paddock, loads one to edit or add, saves it through stored procedures and
' deletes it. A constructor fixes the scope, and only the three-argument one accepts the paired
' scopes. loadDetail, also called by formDetail, records the edit mode and fills the fields
' through addDetail or getDetail. updateDetail relies on that mode to pick the add or update
' procedure, so it must follow a load. Setters raise m_modified, which loads clear, and
' mergeDetail reuses the load and save path with snapshot values.
Namespace Data
    Public Class ManagementZone

        Inherits Data.Explorer

        ''' <summary>
        ''' Chooses how zones are scoped. The first two are single keys whose names also serve as
        ''' the list filter column. The last two pair a season year with a farm or paddock and are
        ''' accepted only by the three-argument constructor.
        ''' </summary>
        Public Enum KeyCols
            SeasonYearID = 1
            PaddockID = 2
            SeasonYearID_FarmID = 3
            SeasonYearID_PaddockID = 4
        End Enum

        Private m_keyCol As KeyCols

        Private m_sortColumn As String = "ManagementZoneName"
        Private m_sortSequence As SortSequences = SortSequences.Ascending

        Private m_managementZoneID As Long

        Private m_farmID As Long

        ''' <summary>
        ''' Held as Object so they can carry DBNull, which addDetail stores for whichever ID the key
        ''' does not supply.
        ''' </summary>
        Private m_paddockID As Object
        Private m_seasonYearID As Object

        Private m_managementZoneName As String
        Private m_generalNotes As String
        Private m_fertilizerNotes As String
        Private m_area As Object


        ''' <summary>
        ''' Set to DBNull by addDetail and to a Guid by mergeDetail. It is sent to the database only
        ''' when adding.
        ''' </summary>
        Private m_uniqueRefLocal As Object

        Public Sub New()
            ' 0 matches no KeyCols member. addDetail throws until a key is set with KeyColumn, and
            ' getListRows falls back to the inherited key column and ID.
            m_keyCol = CType(0, KeyCols)
        End Sub

        Public Sub New(ByVal KeyCol As KeyCols, ByVal keyID As Long)

            KeyColumn(KeyCol, keyID)

        End Sub


        ' initialise a ManagementZone group belonging to a Season Year Id and a farm or paddock
        Public Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Long, ByVal KeyID2 As Long)

            ' Only the two paired keys are valid here. m_keyColumn and m_keyID stay unset, because
            ' getListRows builds its own filter from the stored IDs for these keys.
            Select Case KeyCol
                Case KeyCols.SeasonYearID_FarmID
                    m_seasonYearID = KeyID
                    m_farmID = KeyID2

                Case KeyCols.SeasonYearID_PaddockID
                    m_seasonYearID = KeyID
                    m_paddockID = KeyID2

                Case Else
                    Throw New InvalidKeyColumnException(CInt(KeyCol))
            End Select

            m_keyCol = KeyCol

        End Sub

        Public Sub KeyColumn(ByVal KeyCol As KeyCols, ByVal KeyID As Long)

            ' Rejects numbers outside the enum first, then the paired keys, which need two IDs and
            ' so the other constructor.
            If Not [Enum].IsDefined(GetType(KeyCols), KeyCol) Then Throw New InvalidKeyColumnException(CInt(KeyCol))

            Select Case KeyCol
                Case KeyCols.SeasonYearID_FarmID, KeyCols.SeasonYearID_PaddockID
                    Throw New InvalidKeyColumnException(CInt(KeyCol))
            End Select

            m_keyCol = KeyCol
            ' The enum name becomes the filter column; for example, KeyCols.PaddockID filters the
            ' list on the column "PaddockID".
            m_keyColumn = KeyCol.ToString
            m_keyID = KeyID

        End Sub

        Public ReadOnly Property KeyCol As KeyCols
            Get
                Return m_keyCol
            End Get
        End Property

        Public Overrides ReadOnly Property ID() As Integer
            Get
                Return CInt(m_managementZoneID)
            End Get
        End Property


        Public Property PaddockID As Object
            Get
                Return m_paddockID
            End Get
            Set(ByVal value As Object)
                ' The paddock can change only when zones are keyed by season year (alone or with the
                ' farm). Under any other key the setter does nothing.
                If m_keyCol = KeyCols.SeasonYearID Or m_keyCol = KeyCols.SeasonYearID_FarmID Then
                    m_paddockID = value
                    m_modified = True

                End If
            End Set
        End Property

        Public Property SeasonYearID As Object
            Get
                Return m_seasonYearID
            End Get
            Set(ByVal value As Object)
                ' The season year can change only when zones are scoped by paddock; under other
                ' keys it comes from the key and the setter does nothing. Unlike the text setters,
                ' m_modified is raised even when the value is unchanged.
                If m_keyCol = KeyCols.PaddockID Then
                    m_seasonYearID = value
                    m_modified = True

                End If
            End Set
        End Property

        ''' <summary>
        ''' Filled only by addDetail under the paddock key or by the season year and farm
        ''' constructor. getDetail resets it to 0.
        ''' </summary>
        Public ReadOnly Property FarmID As Long
            Get
                Return m_farmID
            End Get
        End Property


        Public Property ManagementZoneName As String
            Get
                Return m_managementZoneName
            End Get
            Set(ByVal value As String)
                ' VB string comparison treats Nothing and "" as equal, so changing one to the
                ' other does not mark the record modified.
                If m_managementZoneName <> value Then
                    m_managementZoneName = value
                    m_modified = True

                End If
            End Set
        End Property

        Public Property GeneralNotes As String
            Get
                Return m_generalNotes
            End Get
            Set(ByVal value As String)
                If m_generalNotes <> value Then
                    m_generalNotes = value
                    m_modified = True

                End If
            End Set
        End Property

        Public Property FertilizerNotes As String
            Get
                Return m_fertilizerNotes
            End Get
            Set(ByVal value As String)
                If m_fertilizerNotes <> value Then
                    m_fertilizerNotes = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property Area As Object
            Get
                Return m_area
            End Get
            Set(ByVal value As Object)
                ' Both sides are compared as text, so DBNull and "" count as the same, as do 5 and
                ' "5". Only a different text marks the record modified.
                If m_area & "" <> value & "" Then
                    m_area = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As System.Windows.Forms.Form

            If loadDetail(editMode, nodeID) Then
                Return New frmDetailManagementZone(Me)
            End If

            Return Nothing

        End Function

        ''' <summary>
        ''' The mode stored here is what updateDetail later uses to choose between adding and
        ''' updating.
        ''' </summary>
        Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean

            m_editMode = editMode
            m_managementZoneID = nodeID

            Select Case m_editMode
                Case EditModes.Add
                    Return addDetail()

                Case EditModes.Edit
                    Return getDetail()
            End Select

            m_lastError = "Undefined edit mode: " & m_editMode.ToString
            Return False

        End Function

        ''' <summary>
        ''' Prepares a blank zone for the current key scope. It fills whichever IDs the key provides
        ''' and clears every other field; nothing is written to the database.
        ''' </summary>
        Private Function addDetail() As Boolean

            Select Case m_keyCol
                Case KeyCols.PaddockID
                    m_paddockID = m_keyID
                    m_seasonYearID = DBNull.Value

                    ' and query database to find the FarmID
                    Dim paddock As New Data.Paddock
                    ' The paddock is loaded only to learn its FarmID. If it cannot be loaded, the
                    ' add is abandoned with an error.
                    If Not paddock.loadDetail(EditModes.Edit, m_keyID) Then
                        m_lastError = "Unable to load paddock " & m_keyID
                        Return False
                    End If
                    m_farmID = paddock.FarmID

                Case KeyCols.SeasonYearID
                    m_paddockID = DBNull.Value
                    m_seasonYearID = m_keyID
                    m_farmID = 0

                Case KeyCols.SeasonYearID_PaddockID
                    ' nop - both ids should have previously been initialised

                Case KeyCols.SeasonYearID_FarmID
                    ' nop - both ids should have previously been initialised

                Case Else
                    ' Reached for the key of 0 left by the parameterless constructor.
                    Throw New InvalidKeyColumnException(CInt(m_keyCol))
            End Select

            m_managementZoneID = 0

            m_managementZoneName = ""
            m_generalNotes = ""
            m_fertilizerNotes = ""
            m_area = DBNull.Value

            m_dateCreated = DBNull.Value
            m_dateModified = DBNull.Value
            m_uniqueRefLocal = DBNull.Value
            ' A new record has no version to send; add mode sends UniqueRefLocal in that parameter
            ' slot instead.
            m_updateVer = Nothing

            m_modified = False

            Return True

        End Function

        Private Function getDetail() As Boolean

            ' get row from database reflecting supplied keys

            Dim rowData As DataTable
            Dim row As DataRow
            Dim rowCount As Integer


            rowData = m_dataUtil.getData("ManagementZone", "ManagementZoneID", m_managementZoneID)
            If rowData Is Nothing Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If

            rowCount = rowData.Rows.Count
            If rowCount <> 1 Then
                m_lastError = "Unexpected number of records returned " & rowCount
                Return False
            End If

            ' update member vars from retrieved row
            row = rowData.Rows(0)

            Try

                ' These two IDs replace whatever the key or mergeDetail put there. FarmID is reset
                ' to 0 because the row does not supply it.
                m_paddockID = row("PaddockID")
                m_seasonYearID = row("SeasonYearID")
                m_farmID = 0
                ' Unlike the notes, the name has no appended empty string. A DBNull name makes
                ' CStr throw, and the load fails with "Invalid column".
                m_managementZoneName = CStr(row("ManagementZoneName"))
                m_generalNotes = CStr(row("GeneralNotes") & "")
                m_fertilizerNotes = CStr(row("FertilizerNotes") & "")
                m_area = row("Area")
                m_dateCreated = row("DateCreated")
                m_dateModified = row("dateModified")
                m_uniqueRefLocal = row("uniqueRefLocal")
                ' Kept so that updateDetail can send it back as @UpdateVer when saving an edit.
                m_updateVer = row("UpdateVer")

                m_modified = False

                Return True

            Catch ex As Exception
                m_lastError = "Invalid column - " & ex.Message
                Return False
            End Try

        End Function

        Public Overrides Function updateDetail(Optional ByVal transaction As SqlClient.SqlTransaction = Nothing) As Boolean

            Dim params() As SqlClient.SqlParameter
            Dim result As Boolean
            Dim spName As String

            ' The mode is checked before validation, so an unsupported mode reports that error
            ' even if the fields are also invalid.
            Select Case m_editMode
                Case EditModes.Add
                    spName = "sp_ManagementZone_Add"

                Case EditModes.Edit
                    spName = "sp_ManagementZone_Update"

                Case Else
                    m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                    Return False
            End Select

            If Not validateDetail() Then Return False

            Dim IDParam As SqlClient.SqlParameter = Nothing

            ' Eight parameters, indexes 0 to 7.
            ReDim params(7)

            ' NB the first parameter must be ID (primary key, int, output)
            Select Case m_editMode
                Case EditModes.Add
                    ' On add, the ID is an output that the procedure fills in. On edit, it carries
                    ' the existing ID as input.
                    IDParam = New SqlClient.SqlParameter("@ManagementZoneID", SqlDbType.Int)
                    IDParam.Direction = ParameterDirection.Output

                Case EditModes.Edit
                    IDParam = New SqlClient.SqlParameter("@ManagementZoneID", m_managementZoneID)

            End Select

            params(0) = IDParam

            params(1) = New SqlClient.SqlParameter("@PaddockID", m_paddockID)
            params(2) = New SqlClient.SqlParameter("@SeasonYearID", m_seasonYearID)
            params(3) = New SqlClient.SqlParameter("@ManagementZoneName", m_managementZoneName)

            params(4) = New SqlClient.SqlParameter("@GeneralNotes", DataUtil.stringToNull(m_generalNotes))
            params(5) = New SqlClient.SqlParameter("@FertilizerNotes", DataUtil.stringToNull(m_fertilizerNotes))
            params(6) = New SqlClient.SqlParameter("@Area", DataUtil.doubleToNull(m_area))

            ' The last slot depends on the mode: a new record sends its local reference, and an
            ' edit sends the version read by getDetail.
            Select Case m_editMode
                Case EditModes.Add
                    params(7) = New SqlClient.SqlParameter("@UniqueRefLocal", m_uniqueRefLocal)

                Case EditModes.Edit
                    params(7) = New SqlClient.SqlParameter("@UpdateVer", m_updateVer)

            End Select

            Try
                result = m_dataUtil.executeSP(spName, params, transaction)

                ' After a successful add, the new ID is read back from the output parameter into
                ' m_managementZoneID, so ID then matches the saved row.
                If result Then
                    Select Case m_editMode
                        Case EditModes.Add
                            ' and return newly assigned ID
                            m_managementZoneID = CLng(IDParam.Value)
                    End Select

                    Return True
                Else
                    m_lastError = m_dataUtil.lastError
                    Return False

                End If

            Catch ex As Exception
                ' Exceptions from the procedure call, or from converting the returned ID, become a
                ' False result with the message kept.
                m_lastError = ex.Message
                Return False
            End Try

        End Function

        Private Function validateDetail() As Boolean

            ' Appending "" makes Nothing count as blank as well.
            If m_managementZoneName & "" = "" Then
                m_lastError = "ManagementZone Name must not be blank"
                Return False
            End If

            If Not m_dataUtil.validateDouble(m_area, True, True) Then
                m_lastError = "Area must be blank or a postive number"
                Return False
            End If

            Return True

        End Function

        Public Overrides Function deleteDetail(IDCollection As System.Collections.Generic.List(Of Integer), Optional transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean

            ' Every ID is checked before any is deleted, so one zone with paddock sections stops
            ' the whole batch before anything is removed.
            For Each id As Integer In IDCollection
                If Not validateDeleteDetail(id) Then Return False
            Next

            For Each id As Integer In IDCollection

                Dim spParams(1) As SqlClient.SqlParameter

                spParams(0) = New SqlClient.SqlParameter("@ManagementZoneID", id)
                spParams(1) = New SqlClient.SqlParameter("@ForceDelete", False)

                ' and do the deletion
                Dim result As Boolean

                ' Each deletion runs separately on the supplied transaction with @ForceDelete off.
                ' If one fails, the deletions before it have already been executed.
                result = m_dataUtil.executeSP("sp_ManagementZone_Delete", spParams, transaction)
                If Not result Then
                    m_lastError = m_dataUtil.lastError
                    Return False
                End If

            Next

            ' Reached only after every deletion succeeds. An empty list deletes nothing and still
            ' returns True.
            DataUtil.sendDeletionToCornerPost("ManagementZone", IDCollection)

            Return True

        End Function

        Private Function validateDeleteDetail(ID As Integer) As Boolean

            ' Cleared first so that a stale message does not survive a successful check.
            m_lastError = ""

            ' check for cross referencing records in the following tables :

            ' PaddockSection
            Dim dt As DataTable = m_dataUtil.getData("PaddockSection", "ManagementZoneID", ID)
            If dt Is Nothing Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If
            ' A single PaddockSection row that references the zone is enough to block deletion.
            If dt.Rows.Count > 0 Then
                m_lastError = "Unable to delete Management Zone/s because one or more Paddock Sections exist for this Management Zone."
                Return False
            End If

            Return True

        End Function

        Public Overrides ReadOnly Property NodeName As String
            Get
                Return "ManagementZone"
            End Get
        End Property

        Public Overrides ReadOnly Property NodeKeyName As String
            Get
                Return "ManagementZoneID"
            End Get
        End Property

        Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer

            ' The children of a zone are its paddock sections, scoped by the zone ID.
            Return New PaddockSection(PaddockSection.KeyCols.ManagementZoneID, nodeID)

        End Function

        Public Overrides Function getColumnID() As String
            Return NodeKeyName
        End Function

        Public Overrides Function getColumnName() As String
            Return "ManagementZoneName"
        End Function

        Public Overrides Function defaultListColumns() As ExplorerListColumnCollection

            Dim columns As New ExplorerListColumnCollection

            With columns
                .Add("ManagementZoneName", "Name", 150, FilterColumnTypes.Text)
                .Add("PaddockName", "Paddock", 150, FilterColumnTypes.Text)
                .Add("GrowingYear", "Year", 50, FilterColumnTypes.Number)
                ' Season and Area use overloads with no separate caption, and Area is also
                ' right-aligned.
                .Add("Season", 50, FilterColumnTypes.Text)
                .Add("Area", 40, HorizontalAlignment.Right, FilterColumnTypes.Number)
                .Add("DateCreated", "Created", 100, FilterColumnTypes.DateTime)
                .Add("DateModified", "Modified", 100, FilterColumnTypes.DateTime)
            End With

            Return columns

        End Function

        Public Overrides Function getListRowsColumns() As Data.ExplorerListColumnCollection

            Return defaultListColumns()

        End Function

        Public Overrides Sub updateListColumns(ByVal columns As Data.ExplorerListColumnCollection)


        End Sub

        Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As System.Data.DataTable

            Dim dt As DataTable

            Select Case m_keyCol
                Case KeyCols.SeasonYearID_PaddockID
                    ' Paired keys build a WHERE clause from the stored IDs; for example, season
                    ' year 12 and paddock 40 give "SeasonYearID = 12 AND PaddockID =40". These
                    ' results always sort by name ascending, whatever m_sortColumn holds.
                    dt = m_dataUtil.getData("vw_ManagementZone_List", "*", "SeasonYearID = " & m_seasonYearID & " AND PaddockID =" & m_paddockID, "ManagementZoneName", SortSequences.Ascending, False)

                Case KeyCols.SeasonYearID_FarmID
                    dt = m_dataUtil.getData("vw_ManagementZone_List", "*", "SeasonYearID = " & m_seasonYearID & " AND FarmID =" & m_farmID, "ManagementZoneName", SortSequences.Ascending, False)

                Case Else
                    ' Single keys and the unset key filter on m_keyColumn equal to m_keyID with
                    ' the member sort. That sort stays at name ascending because updateSortColumn
                    ' is empty.
                    dt = m_dataUtil.getData("vw_ManagementZone_List", m_keyColumn, m_keyID, m_sortColumn, m_sortSequence)
            End Select

            If dt Is Nothing Then m_lastError = m_dataUtil.lastError

            Return dt

        End Function

        Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)

        End Sub

        Public Function mergeDetail(ByVal editMode As Data.EditModes, ByVal nodeID As Long, PaddockID As Long, SeasonYearID As Long, ByVal ManagementZone As MergeDocumentOrganisationFarmPaddockManagementZone) As Boolean

            ' merge a ManagementZone group
            ' NB called when updating groups data from past corner post snapshots
            m_editMode = editMode
            m_managementZoneID = nodeID
            m_paddockID = PaddockID
            m_seasonYearID = SeasonYearID

            ' load record if modifying existing node
            If m_editMode = EditModes.Edit Then
                ' In edit mode, getDetail overwrites the paddock and season year just assigned
                ' with the stored values. The PaddockID and SeasonYearID arguments therefore take
                ' effect only when adding.
                If Not getDetail() Then Return False
            End If

            m_managementZoneName = ManagementZone.ManagementZoneName
            m_generalNotes = ManagementZone.GeneralNotes
            m_fertilizerNotes = ManagementZone.FertilizerNotes
            m_area = ManagementZone.Area
            ' Text fields and area from the snapshot replace any loaded values. The unique
            ' reference goes through the Guid constructor, and a value it rejects throws out of
            ' this method uncaught.
            m_uniqueRefLocal = New System.Guid(ManagementZone.UniqueRefLocal)

            ' Saves through the same path the form uses, with no transaction, and returns its
            ' result.
            Return updateDetail()

        End Function

    End Class
End Namespace
