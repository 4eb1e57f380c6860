' Loads, validates, saves and deletes one paddock section record and supplies its explorer list,
' child folder and popup menu. A detail form or merge first calls loadDetail or mergeDetail, which
' set the edit mode and fields that updateDetail later reads to pick the Add or Update stored
' procedure. The key column and key ID set through KeyColumn are used twice: addDetail takes the
' new record's management zone from the key ID, and getListRows filters the list view by that key.
' Deletion checks every ID for dependent lab tests and recommendations before any delete procedure
' runs.
Option Compare Binary
Option Explicit On

Imports System.Data.SqlClient
Imports SoilMate.Resources
Imports SoilMate.Common


Namespace Data
Public Class PaddockSection
    Inherits Explorer

    ''' <summary>
    ''' Columns a list of paddock sections can be keyed by; the only member has value 1, so a value
    ''' of 0 is not a defined member.
    ''' </summary>
    Public Enum KeyCols
        ManagementZoneID = 1
    End Enum

    ''' <summary>
    ''' Typed copy of the key column; the inherited name and ID fields hold the copies that queries
    ''' actually use.
    ''' </summary>
    Private m_keyCol As KeyCols

    ''' <summary>
    ''' Sort column and direction passed to getData by getListRows.
    ''' </summary>
    Protected m_sortColumn As String = "PaddockSectionName"
    Protected m_sortSequence As SortSequences = SortSequences.Ascending

    ' constructors
    Public Sub New()
        ' Zero matches no KeyCols member, so this constructor records no key; addDetail then
        ' throws until KeyColumn is called.
        m_keyCol = 0
        InitialisePopupMenuItems()
    End Sub

    ''' <summary>
    ''' Both the key and the popup menu are set up here, so a list built this way is ready for
    ''' adding and listing.
    ''' </summary>
    Public Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
        KeyColumn(KeyCol, KeyID)
        InitialisePopupMenuItems()
    End Sub

    Public Sub KeyColumn(ByVal KeyCol As KeyCols,
                         ByVal KeyID As Long)
        ' IsDefined rejects any value that is not a declared member, e.g. CType(0, KeyCols) throws
        ' InvalidKeyColumnException, while KeyCols.ManagementZoneID (1) is stored as the name
        ' "ManagementZoneID".
        If System.Enum.IsDefined(GetType(KeyCols), KeyCol) Then
            m_keyCol = KeyCol
            m_keyColumn = KeyCol.ToString
            m_keyID = KeyID
        Else
            Throw New InvalidKeyColumnException(KeyCol)
        End If
    End Sub

    ''' <summary>
    ''' Adds per-instance popup items to the inherited collection, so it runs once from each
    ''' constructor.
    ''' </summary>
    Private Sub InitialisePopupMenuItems()
        Dim ExecutingAssembly As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()

        ' The no-lab-test recommendation item is added only for users without limited access whose
        ' licence passes ShowRALTEVIA.
        If Not g_currentUserLimitedAccess Then
            If g_currentUserLicenceDetail.ShowRALTEVIA() Then
                m_popupMenuItemCollection.Add(
                    New PopupMenuItem("Recommendation from No Lab Test...", AddressOf blankRecommendationWizard_Click, False, False, True, False, g_iconRecommendation, False, False, False, True))
            End If
        End If
    End Sub

#Region "Menu Item Click Event Handlers"

    ''' <summary>
    ''' Runs the blank recommendation wizard modally for the clicked node and, if it finishes with
    ''' OK, opens the new recommendation for editing.
    ''' </summary>
    Private Sub blankRecommendationWizard_Click(ByVal ExplorerNode As Explorer,
                                                ByVal NodeID As Integer)
        Dim WizardParameters As frmWizardRecommendationBlank = Nothing
        Dim newRecommendationDetail As frmDetailRecommendation = Nothing

        Dim newRecommendationID As Long
        Dim dlgResult As System.Windows.Forms.DialogResult = Windows.Forms.DialogResult.Cancel

        ' The wizard is given this explorer and the node it was opened from.
        WizardParameters = New frmWizardRecommendationBlank(Me, NodeID)
        With WizardParameters
            .ShowDialog()
            ' The dialog result and new recommendation ID are copied out before Dispose, so the
            ' code below never touches the disposed form.
            dlgResult = .DialogResult
            newRecommendationID = .newRecommendationID
            .Dispose()
        End With

        ' Cancel or any result other than OK ends here without opening a detail form.
        If dlgResult = Windows.Forms.DialogResult.OK Then
            Dim newDetail As New Data.Recommendation

            ' Loads the recommendation the wizard created in Edit mode; formDetail returns Nothing
            ' when loading fails, which the next check guards.
            newRecommendationDetail = CType(newDetail.formDetail(EditModes.Edit, newRecommendationID), frmDetailRecommendation)
            If newRecommendationDetail IsNot Nothing Then
                modMain.ShowForm(newRecommendationDetail)
            End If
        End If
    End Sub

#End Region

#Region "Properties"

    Protected m_paddockSectionID As Integer
    ''' <summary>
    ''' Read-only; it changes only through loadDetail, mergeDetail, or updateDetail after an Add.
    ''' </summary>
    Public Overrides ReadOnly Property ID() As Integer
        Get
            Return m_paddockSectionID
        End Get
    End Property

    ' Management Zone ID
    Protected m_managementZoneID As Integer
    Public Property ManagementZoneID() As Integer
        Get
            Return m_managementZoneID
        End Get
        Set(ByVal value As Integer)
            ' Each setter marks the record modified only when the value really changes, so
            ' assigning the current value leaves m_modified untouched.
            If m_managementZoneID <> value Then
                m_managementZoneID = value
                m_modified = True
            End If
        End Set
    End Property

    ' Paddock Section Name  
    Protected m_paddockSectionName As String
    Public Property PaddockSectionName() As String
        Get
            Return m_paddockSectionName
        End Get
        Set(ByVal value As String)
            ' With Option Compare Binary the comparison is case-sensitive, so "north" to "North"
            ' counts as a change; VB treats a Nothing string as equal to "", so setting "" on a
            ' Nothing field does not mark it modified.
            If m_paddockSectionName <> value Then
                m_paddockSectionName = value
                m_modified = True
            End If
        End Set
    End Property

    ' Crop  
    Protected m_cropID As Integer
    Public Property CropID() As Integer
        Get
            Return m_cropID
        End Get
        Set(ByVal value As Integer)
            If m_cropID <> value Then
                m_cropID = value
                m_modified = True
            End If
        End Set
    End Property

    ' Crop Other 
    Protected m_cropOther As String
    Public Property CropOther() As String
        Get
            Return m_cropOther
        End Get
        Set(ByVal value As String)
            If m_cropOther <> value Then
                m_cropOther = value
                m_modified = True
            End If
        End Set
    End Property

    ' Crop Variety  
    Protected m_cropVariety As String
    Public Property CropVariety() As String
        Get
            Return m_cropVariety
        End Get
        Set(ByVal value As String)
            If m_cropVariety <> value Then
                m_cropVariety = value
                m_modified = True
            End If
        End Set
    End Property

    ' Latitude GPS 
    Protected m_latitudeGPS As String
    Public Property LatitudeGPS() As String
        Get
            Return m_latitudeGPS
        End Get
        Set(ByVal value As String)
            If m_latitudeGPS <> value Then
                m_latitudeGPS = value
                m_modified = True
            End If
        End Set
    End Property

    ' Longitude GPS  
    Protected m_longitudeGPS As String
    Public Property LongitudeGPS() As String
        Get
            Return m_longitudeGPS
        End Get
        Set(ByVal value As String)
            If m_longitudeGPS <> value Then
                m_longitudeGPS = value
                m_modified = True
            End If
        End Set
    End Property

    ' Altitude 
    Protected m_altitude As String
    Public Property Altitude() As String
        Get
            Return m_altitude
        End Get
        Set(ByVal value As String)
            If m_altitude <> value Then
                m_altitude = value
                m_modified = True
            End If
        End Set
    End Property

    ' Grid reference 
    Protected m_gridReference As String
    Public Property GridReference() As String
        Get
            Return m_gridReference
        End Get
        Set(ByVal value As String)
            If m_gridReference <> value Then
                m_gridReference = value
                m_modified = True
            End If
        End Set
    End Property

    ' Area 
    Protected m_area As Object
    ''' <summary>
    ''' Area and AreaPercent are Object so they can hold DBNull.Value for blank as well as a number
    ''' or the raw row value.
    ''' </summary>
    Public Property Area() As Object
        Get
            Return m_area
        End Get
        Set(ByVal value As Object)
            ' Change detection for Object-typed fields goes through DataUtil.compareObject rather
            ' than <>.
            If Not DataUtil.compareObject(m_area, value) Then
                m_area = value
                m_modified = True
            End If
        End Set
    End Property

    ' Area Percent
    Protected m_areaPercent As Object
    Public Property AreaPercent() As Object
        Get
            Return m_areaPercent
        End Get
        Set(ByVal value As Object)
            If Not DataUtil.compareObject(m_areaPercent, value) Then
                m_areaPercent = value
                m_modified = True
            End If
        End Set
    End Property

    ' Unique Ref Local 
    Protected m_uniqueRefLocal As Guid
    ''' <summary>
    ''' Sent to the database only when a record is added; updates send UpdateVer in that slot
    ''' instead.
    ''' </summary>
    Public Property UniqueRefLocal() As Guid
        Get
            Return m_uniqueRefLocal
        End Get
        Set(ByVal value As Guid)
            If Not DataUtil.compareObject(m_uniqueRefLocal, value) Then
                m_uniqueRefLocal = value
                m_modified = True
            End If
        End Set
    End Property
    ' Soil Texture ID
    Protected m_soilTextureID As Object
    ''' <summary>
    ''' Holds DBNull.Value when no soil texture is set, and is sent through intToNull on save.
    ''' </summary>
    Public Property SoilTextureID() As Object
        Get
            Return m_soilTextureID
        End Get
        Set(ByVal value As Object)
            If Not DataUtil.compareObject(m_soilTextureID, value) Then
                m_soilTextureID = value
                m_modified = True
            End If
        End Set
    End Property


#End Region

#Region "Detail Methods"

    ''' <summary>
    ''' Returns Nothing when loading fails, leaving the reason in m_lastError.
    ''' </summary>
    Public Overrides Function formDetail(ByVal editMode As EditModes,
                                         ByVal nodeID As Long) As System.Windows.Forms.Form

        If Me.loadDetail(editMode, nodeID) Then
            Return New frmDetailPaddockSection(Me)
        Else
            Return Nothing
        End If
    End Function

    'Data Access Methods
    Public Overrides Function loadDetail(ByVal editMode As EditModes,
                                         ByVal nodeID As Long) As Boolean
        ' Stores the mode and ID first because addDetail, getDetail and later updateDetail all
        ' read those fields.
        Dim return_value As Boolean


        m_editMode = editMode
        m_paddockSectionID = CInt(nodeID)

        Select Case m_editMode

            Case EditModes.Add
                return_value = addDetail()
            Case EditModes.Edit
                return_value = getDetail()
            Case Else
                m_lastError = "Undefined edit mode: " & m_editMode.ToString()
                ' Modes other than Add and Edit fail without touching the record's fields.
                Return False
        End Select

        Return return_value
    End Function

    Private Function addDetail() As Boolean

        ' An add needs the parent management zone taken from the key ID, so it is refused unless a
        ' key column name was recorded by KeyColumn.
        If m_keyColumn = "" Then
            Throw New InvalidKeyColumnException(0)
        End If

        ' An ID of 0 marks an unsaved record; updateDetail replaces it with the ID the add
        ' procedure returns.
        m_paddockSectionID = 0
        m_managementZoneID = CInt(m_keyID)
        m_paddockSectionName = ""
        m_cropID = 0
        m_cropOther = Nothing
        m_cropVariety = Nothing
        m_latitudeGPS = Nothing
        m_longitudeGPS = Nothing
        m_altitude = Nothing
        m_gridReference = Nothing
        ' Numeric and lookup fields start as DBNull.Value rather than Nothing so they reach the
        ' database as NULL and pass the blank-allowed validation.
        m_area = System.DBNull.Value
        m_areaPercent = System.DBNull.Value
        m_uniqueRefLocal = Nothing
        m_dateCreated = Nothing
        m_dateModified = Nothing
        m_updateVer = Nothing
        m_soilTextureID = System.DBNull.Value
        ' A freshly initialised record counts as unmodified.
        m_modified = False

        Return True
    End Function

    Private Function getDetail() As Boolean

        ' Looks the row up by primary key; getData returns Nothing on a query failure.
        Dim dt As DataTable = m_dataUtil.getData("PaddockSection", "PaddockSectionID", m_paddockSectionID)

        ' Zero rows (deleted record) and more than one row both fail with the row count in the
        ' message.
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError

            Return False

        ElseIf dt.Rows.Count <> 1 Then
            m_lastError = "Unexpected number of records returned " & dt.Rows.Count

            Return False

        Else
            Dim dr As System.Data.DataRow = dt.Rows(0)

            Try
                ' Required columns are cast directly, so a NULL or missing column throws and is
                ' reported as "Invalid column" below.
                m_managementZoneID = CInt(dr("ManagementZoneID"))
                m_paddockSectionName = CStr(dr("PaddockSectionName"))
                m_cropID = CInt(dr("CropID"))
                ' Optional text columns convert DB NULL to Nothing before CStr so they load as
                ' Nothing strings.
                m_cropOther = CStr(DataUtil.convNullToNothing(dr("CropOther")))
                m_cropVariety = CStr(DataUtil.convNullToNothing(dr("CropVariety")))
                m_latitudeGPS = CStr(DataUtil.convNullToNothing(dr("LatitudeGPS")))
                m_longitudeGPS = CStr(DataUtil.convNullToNothing(dr("LongitudeGPS")))
                m_altitude = CStr(DataUtil.convNullToNothing(dr("Altitude")))
                m_gridReference = CStr(DataUtil.convNullToNothing(dr("GridReference")))

                ' Area, AreaPercent and SoilTextureID keep the raw column value, including DBNull,
                ' which the Object-typed properties allow.
                m_area = dr("Area")
                m_areaPercent = dr("AreaPercent")
                m_uniqueRefLocal = CType(dr("UniqueRefLocal"), Guid)
                m_dateCreated = dr("DateCreated")
                m_dateModified = dr("DateModified")
                ' UpdateVer is kept so an Edit save can pass it back to sp_PaddockSection_Update.
                m_updateVer = dr("UpdateVer")
                m_soilTextureID = dr("SoilTextureID")
                m_modified = False


            Catch ex As Exception
                m_lastError = "Invalid column - " & ex.Message

                Return False

            End Try

            Return True
        End If

    End Function

    ''' <summary>
    ''' Saves the current fields with the Add or Update procedure chosen by the mode loadDetail or
    ''' mergeDetail set, optionally inside the caller's transaction.
    ''' </summary>
    Public Overrides Function updateDetail(Optional ByVal transaction As SqlClient.SqlTransaction = Nothing) As Boolean

        Dim updateStoredProcedure As String

        Select Case m_editMode
            Case EditModes.Add
                updateStoredProcedure = "sp_PaddockSection_Add"
            Case EditModes.Edit
                updateStoredProcedure = "sp_PaddockSection_Update"
            Case Else
                m_lastError = "Invalid update mode (" & m_editMode.ToString() & ")"
                Return False
        End Select

        ' Validation runs before any parameters are built, and its message is already in
        ' m_lastError when it fails.
        If validateDetail() = False Then
            Return False
        End If

        ' Fourteen parameters, indices 0 to 13; the last slot differs by mode.
        Dim fp(13) As System.Data.SqlClient.SqlParameter
        Dim pPaddockSectionID As System.Data.SqlClient.SqlParameter = Nothing

        Select Case m_editMode
            Case EditModes.Add
                ' On Add the ID is an output parameter the procedure fills in; on Edit it carries
                ' the existing ID.
                pPaddockSectionID = DataUtil.AddNewSQLParameter("@PaddockSectionID", SqlDbType.Int, ParameterDirection.Output)
            Case EditModes.Edit
                pPaddockSectionID = DataUtil.AddNewSQLParameter("@PaddockSectionID", m_paddockSectionID, SqlDbType.Int)
        End Select

        fp(0) = pPaddockSectionID
        fp(1) = DataUtil.AddNewSQLParameter("@ManagementZoneID", m_managementZoneID, SqlDbType.Int)
        fp(2) = DataUtil.AddNewSQLParameter("@PaddockSectionName", m_paddockSectionName, SqlDbType.VarChar, 100)
        fp(3) = DataUtil.AddNewSQLParameter("@CropID", m_cropID, SqlDbType.Int)
        ' Optional strings go through stringToNull so blank values are stored as NULL; the lengths
        ' match the declared VarChar sizes.
        fp(4) = DataUtil.AddNewSQLParameter("@CropOther", DataUtil.stringToNull(m_cropOther), SqlDbType.VarChar, 50)
        fp(5) = DataUtil.AddNewSQLParameter("@CropVariety", DataUtil.stringToNull(m_cropVariety), SqlDbType.VarChar, 50)
        fp(6) = DataUtil.AddNewSQLParameter("@LatitudeGPS", DataUtil.stringToNull(m_latitudeGPS), SqlDbType.VarChar, 20)
        fp(7) = DataUtil.AddNewSQLParameter("@LongitudeGPS", DataUtil.stringToNull(m_longitudeGPS), SqlDbType.VarChar, 20)
        fp(8) = DataUtil.AddNewSQLParameter("@Altitude", DataUtil.stringToNull(m_altitude), SqlDbType.VarChar, 20)
        fp(9) = DataUtil.AddNewSQLParameter("@GridReference", DataUtil.stringToNull(m_gridReference), SqlDbType.VarChar, 20)
        ' Area values pass through doubleToNull, so DBNull.Value and numbers held as Object or
        ' text are both handled here.
        fp(10) = DataUtil.AddNewSQLParameter("@Area", DataUtil.doubleToNull(m_area), SqlDbType.Float)
        fp(11) = DataUtil.AddNewSQLParameter("@AreaPercent", DataUtil.doubleToNull(m_areaPercent), SqlDbType.Float)
        fp(12) = DataUtil.AddNewSQLParameter("@SoilTextureID", DataUtil.intToNull(m_soilTextureID), SqlDbType.Int)

        Select Case m_editMode
            Case EditModes.Add
                ' Add sends the local unique reference; Edit sends the UpdateVer read by getDetail
                ' in the same slot.
                fp(13) = DataUtil.AddNewSQLParameter("@UniqueRefLocal", DataUtil.guidToNull(m_uniqueRefLocal), SqlDbType.UniqueIdentifier)
            Case Else
                fp(13) = DataUtil.AddNewSQLParameter("@UpdateVer", m_updateVer, SqlDbType.Timestamp)
        End Select

        Try
            If m_dataUtil.executeSP(updateStoredProcedure, fp, transaction) = True Then
                Select Case m_editMode
                    Case EditModes.Add
                        ' The new ID is read from the output parameter only after the procedure
                        ' succeeds; on Edit the ID is unchanged.
                        m_paddockSectionID = CInt(pPaddockSectionID.Value)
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

    ''' <summary>
    ''' Checks run in order and the first failure sets m_lastError; e.g. a blank name fails before
    ''' the area fields are looked at.
    ''' </summary>
    Private Function validateDetail() As Boolean

        If m_paddockSectionName Is Nothing OrElse m_paddockSectionName = "" Then
            m_lastError = "PaddockSection Name must not be blank"

            Return False

        ElseIf m_dataUtil.validateDouble(m_area, True, True) = False Then
            m_lastError = "Area must be blank or a postive number"

            Return False

        ElseIf m_dataUtil.validateDouble(m_areaPercent, True, True) = False Then
            m_lastError = "Area Percentage must be blank or a postive number"

            Return False

        ElseIf (m_areaPercent & "") <> "" Then
            ' The value is replaced by its Double form without setting m_modified.
            m_areaPercent = CDbl(m_areaPercent)

            ' Zero and 100 themselves are accepted.
            If CDbl(m_areaPercent) < 0 OrElse
                    CDbl(m_areaPercent) > 100 Then
                m_lastError = "Area Percentage must be a number from 0 to 100"

                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Deletes several paddock sections in two passes: every ID is checked first, so one blocked ID
    ''' stops the whole batch before anything is deleted.
    ''' </summary>
    Public Overrides Function deleteDetail(ByVal IDCollection As List(Of Integer),
                                           Optional ByVal transaction As SqlClient.SqlTransaction = Nothing
                                           ) As Boolean

        For Each deleteID As Integer In IDCollection
            If Not validateDeleteDetail(deleteID) Then
                Return False
            End If
        Next

        ' If a delete fails partway, earlier IDs in the list have already gone through the
        ' procedure; undoing them depends on the caller's transaction.
        For Each deleteID As Integer In IDCollection
            Dim returnValue As Boolean
            Dim params(1) As SqlClient.SqlParameter

            params(0) = New SqlClient.SqlParameter("@PaddockSectionID", deleteID)
            ' ForceDelete is always False here, so the procedure is asked for a normal delete.
            params(1) = New SqlClient.SqlParameter("@ForceDelete", False)

            returnValue = m_dataUtil.executeSP("sp_PaddockSection_Delete",
                                               params,
                                               transaction
                                               )
            If Not returnValue Then
                m_lastError = m_dataUtil.lastError

                Return False
            End If
        Next

        ' NOTE: updateVer can no longer be retrieved within this method as the record no longer exists.

        DataUtil.sendDeletionToCornerPost("PaddockSection",
                                          IDCollection)

        ' Reached only after every ID was deleted and the deletion was passed to
        ' DataUtil.sendDeletionToCornerPost.
        Return True
    End Function

    ''' <summary>
    ''' Refuses a delete while child records point at the section; the first blocking table found
    ''' decides the message.
    ''' </summary>
    Private Function validateDeleteDetail(ByVal ID As Integer) As Boolean

        ' Cleared first so a passing check leaves no stale error from an earlier call.
        m_lastError = ""

        Dim dtChild As DataTable = Nothing

        ' A Nothing table means the lookup itself failed, and that failure also blocks the delete.
        dtChild = m_dataUtil.getData("LabTest", "PaddockSectionID", ID)

        If dtChild Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        ElseIf dtChild.Rows.Count > 0 Then
            m_lastError = "Unable to delete Paddock Section/s because one or more Lab Tests exist for this paddock section."
            Return False
        End If


        ' Evaluated recommendations block deletion with the same message as the prelogged
        ' recommendation view below.
        dtChild = m_dataUtil.getData("RecommendationEvaluation", "PaddockSectionID", ID)

        If dtChild Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        ElseIf dtChild.Rows.Count > 0 Then
            m_lastError = "Unable to delete Paddock Section/s because one or more Recommendations exist for this paddock section."
            Return False
        End If

        ' Recommendations linked through prelogged lab tests are checked through a view keyed by
        ' PaddockSectionID.
        dtChild = m_dataUtil.getData("vw_LabTest_Prelogged_Recommendation", "PaddockSectionID", ID)

        If dtChild Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        ElseIf dtChild.Rows.Count > 0 Then
            m_lastError = "Unable to delete Paddock Section/s because one or more Recommendations exist for this paddock section."
            Return False
        End If

        ' Last check: prelogged lab tests that have no recommendation yet.
        dtChild = m_dataUtil.getData("LabTestPrelogged", "PaddockSectionID", ID)

        If dtChild Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        ElseIf dtChild.Rows.Count > 0 Then
            m_lastError = "Unable to delete Paddock Section/s because one or more Pre-logged Lab Tests exist."
            Return False
        End If


        Return True

    End Function

#End Region

#Region "Explorer Methods"

    Public Overrides ReadOnly Property NodeName() As String
        Get
            Return "PaddockSection"
        End Get
    End Property

    Public Overrides ReadOnly Property NodeKeyName() As String
        Get
            Return "PaddockSectionID"
        End Get
    End Property

    ''' <summary>
    ''' Builds the tree folder under a paddock section; its single entry lists lab tests keyed by
    ''' this section's ID.
    ''' </summary>
    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
        Dim newFolder As New Folder("PaddockSectionID", nodeID)

        With newFolder
            .addNode("Lab Test Results", New LabTest(LabTest.KeyCols.PaddockSectionID, nodeID))
        End With

        Return newFolder
    End Function

    Public Overrides Function getColumnID() As String
        Return Me.NodeKeyName
    End Function

    Public Overrides Function getColumnName() As String
        Return "PaddockSectionName"
    End Function

    ''' <summary>
    ''' Each entry gives the data column, an optional header, a width and the filter type used for
    ''' that column.
    ''' </summary>
    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection

        Dim listColumns As New ExplorerListColumnCollection

        With listColumns
            .Add("PaddockSectionName", "Name", 150, FilterColumnTypes.Text)
            .Add("Crop", 100, FilterColumnTypes.Text)
            .Add("CropOther", 100, FilterColumnTypes.Text)
            .Add("CropVariety", 100, FilterColumnTypes.Text)
            .Add("LatitudeGPS", "Latitude GPS", 60, FilterColumnTypes.Text)
            .Add("LongitudeGPS", "Longitude GPS", 60, FilterColumnTypes.Text)
            .Add("Altitude", 60, FilterColumnTypes.Text)
            .Add("GridReference", "Grid Reference", 60, FilterColumnTypes.Text)
            ' Numeric columns are right-aligned and filtered as numbers.
            .Add("Area", 40, HorizontalAlignment.Right, FilterColumnTypes.Number)
            .Add("AreaPercent", "Area Percent", 40, HorizontalAlignment.Right, FilterColumnTypes.Number)
            .Add("DateCreated", "Created", 100, FilterColumnTypes.DateTime)
            .Add("DateModified", "Modified", 100, FilterColumnTypes.DateTime)
        End With

        Return listColumns
    End Function

    Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
        Return Me.defaultListColumns
    End Function

    Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)

    End Sub

    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
        Dim dataTable As DataTable

        ' Rows come from the list view filtered by the key set in KeyColumn and sorted by
        ' m_sortColumn and m_sortSequence.
        dataTable = m_dataUtil.getData("vw_PaddockSection_List", m_keyColumn, m_keyID, m_sortColumn, m_sortSequence)

        If dataTable Is Nothing Then
            m_lastError = m_dataUtil.lastError

            Return Nothing
        End If

        Return dataTable
    End Function

    Public Overrides Sub updateSortColumn(ByVal sortColumn As String,
                                          ByVal sortSequence As SortSequences)

    End Sub

#End Region

#Region "Merge Methods"
    ''' <summary>
    ''' Writes a paddock section from a merge document and saves it; in Edit mode the existing row
    ''' is read first, then the document's values overwrite it.
    ''' </summary>
    Public Function mergeDetail(ByVal editMode As EditModes,
                                ByVal nodeID As Long,
                                ByVal ManagementZoneID As Long,
                                ByVal PaddockSection As MergeDocumentOrganisationFarmPaddockManagementZonePaddockSection) As Boolean

        m_editMode = editMode
        m_paddockSectionID = CInt(nodeID)
        m_managementZoneID = CInt(ManagementZoneID)

        ' Loading first also fills UpdateVer and the creation dates, which the Update procedure
        ' and the record need.
        If m_editMode = EditModes.Edit Then
            ' load detail first so soil test results are not deleted on add/modify
            If Not getDetail() Then
                Return False
            End If
        End If

        ' Set again because getDetail replaced it with the stored zone, so the merge's zone wins.
        m_managementZoneID = CInt(ManagementZoneID)
        m_paddockSectionName = PaddockSection.PaddockSectionName
        m_cropID = CInt(PaddockSection.CropID)
        m_cropOther = PaddockSection.CropOther
        m_cropVariety = PaddockSection.CropVariety
        m_latitudeGPS = PaddockSection.LatitudeGPS
        m_longitudeGPS = PaddockSection.LongitudeGPS
        m_altitude = PaddockSection.Altitude
        m_gridReference = PaddockSection.GridReference
        ' The merge document's unique reference is turned into a Guid here, so a value that is not
        ' a valid Guid throws from this method.
        m_uniqueRefLocal = New Guid(PaddockSection.UniqueRefLocal)
        m_areaPercent = PaddockSection.AreaPercent
        m_area = PaddockSection.Area

        ' MergeValue is given the value and its Specified flag, and the result becomes the soil
        ' texture saved below.
        m_soilTextureID = MergeValue(PaddockSection.SoilTextureID, PaddockSection.SoilTextureIDSpecified)

        ' Saving goes through the same validation and procedure choice as a normal edit, and its
        ' result is returned.
        Return Me.updateDetail()

    End Function

#End Region

End Class
End Namespace
