' Holds one farm record for the explorer tree and keeps it in step with the database. loadDetail
' or mergeDetail must run first: it sets m_editMode and fills the fields, either as a blank row or
' from the Farm table, and loads the linked Contact. Property setters raise m_modified only when a
' value actually changes. updateDetail then uses the same edit mode to pick the add or update
' stored procedure. The class also builds the node's popup menu from licence flags, lists farms
' from vw_Farm_List filtered by the key column, and deletes farms after asking the user to
' confirm.
Imports SoilMate.ExceptionHandler

Namespace Data
Public Class Farm
    Inherits Explorer

    ''' <summary>
    ''' Only OrganisationID (1) is defined. KeyColumn rejects any other value, including 0, and uses
    ''' the member's name as the filter column text.
    ''' </summary>
    Public Enum KeyCols
        OrganisationID = 1
    End Enum

    ''' <summary>
    ''' The typed copy of the key column. The string form used for filtering is kept in m_keyColumn,
    ''' and the id in m_keyID.
    ''' </summary>
    Private m_keyCol As KeyCols
#Region " Data Object Props "
    Protected m_farmID As Integer
    Protected m_organisationID As Integer
    Protected m_contactID As Integer
    Protected m_farmName As String
    Protected m_generalNotes As String
    Protected m_fertilizerNotes As String
    Protected m_uniqueRefOther As String
    ''' <summary>
    ''' The GUID is held as Guid, while the reference and GPS fields are Object so they can hold
    ''' DBNull.Value when the column is empty.
    ''' </summary>
    Protected m_uniqueRefLocal As Guid
    Protected m_uniqueRefGlobal As Object
    Protected m_gPSDatumID As Object
    Protected m_gPSGridID As Object
    Protected m_gPSFormatID As Object
#End Region

    ''' <summary>
    ''' getListRows passes these defaults to the view query, so lists come back sorted by farm name,
    ''' ascending.
    ''' </summary>
    Protected m_sortColumn As String = "FarmName"
    Protected m_sortSequence As SortSequences = SortSequences.Ascending
    ''' <summary>
    ''' addDetail loads this contact in Add mode and getDetail loads it in the farm's own mode.
    ''' updateDetail may reload it in Edit mode before saving.
    ''' </summary>
    Private m_contact As New Contact

    Public Sub New()
        ' Assigning Nothing to the enum stores 0, a value KeyColumn would reject. The string key
        ' column that getData and addDetail read is not assigned here.
        m_keyCol = Nothing
        InitialisePopupMenuItems()
    End Sub

    ''' <summary>
    ''' The key is set before the menu is built, so an undefined KeyCol throws before any menu items
    ''' exist.
    ''' </summary>
    Public Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
        KeyColumn(KeyCol, KeyID)
        InitialisePopupMenuItems()
    End Sub

    ''' <summary>
    ''' Stores the key three ways: as the enum, as its name and as the id. For example,
    ''' KeyColumn(KeyCols.OrganisationID, 12) makes getData filter on "OrganisationID=12" and makes
    ''' addDetail assign the new farm to organisation 12.
    ''' </summary>
    Public Overloads Sub KeyColumn(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
        If Not System.Enum.IsDefined(GetType(KeyCols), KeyCol) Then
            Throw New InvalidKeyColumnException(KeyCol)
        End If
        m_keyCol = KeyCol
        m_keyColumn = KeyCol.ToString
        m_keyID = KeyID
    End Sub

    ''' <summary>
    ''' Menu order matters. "Add Paddock" is inserted at index 1, just after the first existing
    ''' item, when the collection is not empty; otherwise it is appended. The remaining items are
    ''' appended in order. The recommendation wizard needs both full access and ShowRALTEVIA, and
    ''' the analyte report needs ShowRALTEVIA alone.
    ''' </summary>
    Private Sub InitialisePopupMenuItems()
        If g_currentUserLicenceDetail.ShowSMEA Then
            Dim popupMenuItem As New PopupMenuItem("Add Paddock", AddressOf addChild_Click, False, False, True, False, g_iconAdd, True, False, True, False)
            If m_popupMenuItemCollection.Count > 0 Then
                m_popupMenuItemCollection.Insert(1, popupMenuItem)
            Else
                m_popupMenuItemCollection.Add(popupMenuItem)
            End If
        End If
        Dim currentAssembly As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly
        m_popupMenuItemCollection.Add(New PopupMenuItem("Order Paddocks", AddressOf orderPaddocks_Click, False, False, True, False, g_iconOrder, False, False, True, True))
        m_popupMenuItemCollection.Add(New PopupMenuItem("Move/Split Paddocks", AddressOf splitPaddocks_Click, False, False, True, False, g_iconMove, False, False, True, False))
        m_popupMenuItemCollection.Add(New PopupMenuItem("Combine Farms", AddressOf combineFarms_Click, False, False, True, False, g_iconCombine, False, False, True, False))
        If Not g_currentUserLimitedAccess Then
            If g_currentUserLicenceDetail.ShowRALTEVIA Then
                m_popupMenuItemCollection.Add(New PopupMenuItem("Recommendation from No Lab Test...", AddressOf blankRecommendationWizard_Click, False, False, True, False, g_iconRecommendation, False, False, False, True))
            End If
        End If
        m_popupMenuItemCollection.Add(New PopupMenuItem("Report: Farm - Paddock Plan...", AddressOf reportPaddockPlanning_Click, False, False, True, False, g_iconReport, False, False, False, True))
        m_popupMenuItemCollection.Add(New PopupMenuItem("Report: Fertilizer Summary...", AddressOf reportFertilizerSummary_Click, False, False, True, False, g_iconReport, False, False, False, False))
        If g_currentUserLicenceDetail.ShowRALTEVIA Then
            m_popupMenuItemCollection.Add(New PopupMenuItem("Report: Analyte Summary...", AddressOf reportAnalyteSummary_Click, False, False, True, False, g_iconReport, False, False, False, False))
        End If
    End Sub

    ''' <summary>
    ''' Menu handlers receive the clicked farm's id as NodeID. Here it becomes the FarmID key of a
    ''' new Paddock, so the added paddock belongs to that farm.
    ''' </summary>
    Private Sub addChild_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        Me.executeAdd(New Paddock(Paddock.KeyCols.FarmID, NodeID), NodeID, Nothing)
    End Sub

    Private Sub orderPaddocks_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        ' The order dialog gets a Paddock explorer keyed to this farm, so only this farm's
        ' paddocks are reordered.
        Dim frmOrder As New frmDetailPaddockOrder(New Paddock(Paddock.KeyCols.FarmID, NodeID))
        frmOrder.ShowDialog()
    End Sub

    Private Sub splitPaddocks_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        Dim frmDlg As New frmWizardSplitPaddock(frmWizardSplitPaddock.Source.Farm, NodeID)
        frmDlg.ShowDialog()
    End Sub

    Private Sub combineFarms_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        Dim frmDlg As New frmWizardCombineFarms(NodeID)
        frmDlg.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the blank recommendation wizard modally. Only when it closes with OK is the newly
    ''' created recommendation opened for editing. If loading it fails, formDetail returns Nothing
    ''' and no form is shown.
    ''' </summary>
    Private Sub blankRecommendationWizard_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        Dim dlgResult As Windows.Forms.DialogResult = Windows.Forms.DialogResult.Cancel
        Dim newRecommendationID As Long
        ' DialogResult and newRecommendationID are copied into locals before Dispose, so they can
        ' still be used after the wizard is released.
        With New frmWizardRecommendationBlank(Me, NodeID)
            .ShowDialog()
            dlgResult = .DialogResult
            newRecommendationID = .newRecommendationID
            .Dispose()
        End With
        If dlgResult = Windows.Forms.DialogResult.OK Then
            Dim r As New Recommendation
            Dim frm As Form = r.formDetail(EditModes.Edit, newRecommendationID)
            If Not frm Is Nothing Then
                ShowForm(frm)
            End If
        End If
    End Sub

    Private Sub reportPaddockPlanning_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        ReportPaddockPlan(NodeID)
    End Sub

    Private Sub reportAnalyteSummary_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        ReportAnalyteSummary(NodeID, Nothing)
    End Sub

    Private Sub reportFertilizerSummary_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        ReportFertilizerSummary(NodeID, -1)
    End Sub

#Region " Properties "

    ''' <summary>
    ''' Set to nodeID by loadDetail and mergeDetail. After a successful add, updateDetail replaces
    ''' it with the id returned by the stored procedure.
    ''' </summary>
    Public Overrides ReadOnly Property ID() As Integer
        Get
            Return m_farmID
        End Get
    End Property

    Public Property OrganisationID() As Integer
        Get
            Return m_organisationID
        End Get
        Set(ByVal Value As Integer)
            ' The modified flag is raised only on a real change. VB string comparison treats
            ' Nothing and "" as equal, so changing Nothing to "" does not set m_modified.
            If m_organisationID <> Value Then
                m_organisationID = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property ContactID() As Integer
        Get
            Return m_contactID
        End Get
        Set(ByVal Value As Integer)
            If m_contactID <> Value Then
                m_contactID = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property FarmName() As String
        Get
            Return m_farmName
        End Get
        Set(ByVal Value As String)
            If m_farmName <> Value Then
                m_farmName = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property GeneralNotes() As String
        Get
            Return m_generalNotes
        End Get
        Set(ByVal Value As String)
            If m_generalNotes <> Value Then
                m_generalNotes = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property FertilizerNotes() As String
        Get
            Return m_fertilizerNotes
        End Get
        Set(ByVal Value As String)
            If m_fertilizerNotes <> Value Then
                m_fertilizerNotes = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property UniqueRefOther() As String
        Get
            Return m_uniqueRefOther
        End Get
        Set(ByVal Value As String)
            If m_uniqueRefOther <> Value Then
                m_uniqueRefOther = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property UniqueRefLocal() As Guid
        Get
            Return m_uniqueRefLocal
        End Get
        Set(ByVal Value As Guid)
            ' Guid and Object values are compared through DataUtil.compareObject rather than <>,
            ' because the Object fields may hold DBNull.Value.
            If Not DataUtil.compareObject(m_uniqueRefLocal, Value) Then
                m_uniqueRefLocal = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property UniqueRefGlobal() As Object
        Get
            Return m_uniqueRefGlobal
        End Get
        Set(ByVal Value As Object)
            If Not DataUtil.compareObject(m_uniqueRefGlobal, Value) Then
                m_uniqueRefGlobal = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property GPSDatumID() As Object
        Get
            Return m_gPSDatumID
        End Get
        Set(ByVal Value As Object)
            If Not DataUtil.compareObject(m_gPSDatumID, Value) Then
                m_gPSDatumID = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property GPSGridID() As Object
        Get
            Return m_gPSGridID
        End Get
        Set(ByVal Value As Object)
            If Not DataUtil.compareObject(m_gPSGridID, Value) Then
                m_gPSGridID = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Property GPSFormatID() As Object
        Get
            Return m_gPSFormatID
        End Get
        Set(ByVal Value As Object)
            If Not DataUtil.compareObject(m_gPSFormatID, Value) Then
                m_gPSFormatID = Value
                m_modified = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Read-only: the contact object is created with the farm and is only reloaded, never swapped
    ''' out.
    ''' </summary>
    Public ReadOnly Property Contact() As Contact
        Get
            Return m_contact
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Returns the detail form only when loadDetail succeeds. Otherwise it returns Nothing and the
    ''' reason is left in m_lastError for the caller.
    ''' </summary>
    Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Form
        If loadDetail(editMode, nodeID) Then
            Return New frmDetailFarm(Me)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' nodeID is stored as the FarmID in every mode, but only Edit reads a row with it. Add starts
    ''' a blank record, and any other mode returns False with a message naming the mode.
    ''' </summary>
    Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
        m_editMode = editMode
        ' nodeID = FarmID
        m_farmID = nodeID

        Select Case m_editMode
            Case EditModes.Add
                Return addDetail()
            Case EditModes.Edit
                Return getDetail()
        End Select
        m_lastError = "Undefined edit mode: " + m_editMode.ToString
        Return False
    End Function

    ''' <summary>
    ''' A new farm takes its organisation from the key id, so a key column is required; without one
    ''' this throws rather than returning False. Nullable columns are set to DBNull.Value so
    ''' updateDetail's converters send SQL NULLs. m_modified is cleared so a blank record does not
    ''' count as edited.
    ''' </summary>
    Private Function addDetail() As Boolean
        If m_keyColumn = "" Then
            Throw New InvalidKeyColumnException(0)
        End If
        ' The contact is started in Add mode with id 0, and the farm's ContactID is copied from
        ' the contact's ID right after.
        Me.m_contact.loadDetail(EditModes.Add, 0)

        m_organisationID = m_keyID
        m_contactID = Me.m_contact.ID

        m_farmName = ""
        m_generalNotes = Nothing
        m_fertilizerNotes = Nothing
        m_uniqueRefOther = Nothing
        m_uniqueRefLocal = Nothing
        m_uniqueRefGlobal = DBNull.Value
        m_dateCreated = Nothing
        m_dateModified = Nothing
        m_updateVer = Nothing

        m_gPSDatumID = DBNull.Value
        m_gPSGridID = DBNull.Value
        m_gPSFormatID = DBNull.Value
        m_modified = False
        Return True
    End Function

    ''' <summary>
    ''' Reads the farm by FarmID and needs exactly one row. A missing table passes on the data
    ''' layer's error, and a count such as 0 gives "Unexpected number of records returned 0".
    ''' </summary>
    Private Function getDetail() As Boolean
        Dim dt As DataTable
        dt = m_dataUtil.getData("Farm", "FarmID", m_farmID)
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        Else
            If dt.Rows.Count <> 1 Then
                m_lastError = "Unexpected number of records returned " & dt.Rows.Count
                Return False
            End If
        End If

        ' Assume 1st row
        Dim dr As DataRow = dt.Rows(0)
        ' Any failure while reading columns is caught and reported as "Invalid column -" plus the
        ' message. That includes a NULL FarmName, which cannot be assigned to the String field.
        Try
            m_organisationID = dr.Item("OrganisationID")
            m_contactID = dr.Item("ContactID")
            m_farmName = dr.Item("FarmName")
            ' Nullable text columns go through convNullToNothing, while the Object fields keep
            ' DBNull.Value as read. addDetail gives those fields the same empty form.
            m_generalNotes = DataUtil.convNullToNothing(dr.Item("GeneralNotes"))
            m_fertilizerNotes = DataUtil.convNullToNothing(dr.Item("FertilizerNotes"))
            m_uniqueRefOther = DataUtil.convNullToNothing(dr.Item("UniqueRefOther"))
            m_uniqueRefLocal = dr.Item("UniqueRefLocal")
            m_uniqueRefGlobal = dr.Item("UniqueRefGlobal")
            m_dateCreated = dr.Item("DateCreated")
            m_dateModified = dr.Item("DateModified")
            ' UpdateVer is kept so that updateDetail can send it back as @UpdateVer when saving an
            ' edit.
            m_updateVer = dr.Item("UpdateVer")

            m_gPSDatumID = dr.Item("GPSDatumID")
            m_gPSGridID = dr.Item("GPSGridID")
            m_gPSFormatID = dr.Item("GPSFormatID")

            ' The contact is loaded in the farm's own edit mode, using the ContactID just read
            ' from the row.
            Me.m_contact.loadDetail(m_editMode, m_contactID)

            m_modified = False
            Return True
        Catch ex As Exception
            m_lastError = "Invalid column - " + ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Steps run in this order: choose the procedure from the edit mode (an unknown mode fails
    ''' before validation), validate, optionally reload the contact, build twelve parameters, and
    ''' execute. Exceptions thrown while executing are caught and their message stored in
    ''' m_lastError.
    ''' </summary>
    Public Overrides Function updateDetail(Optional ByVal transaction As SqlClient.SqlTransaction = Nothing) As Boolean
        Dim spName As String

        Select Case m_editMode
            Case EditModes.Add
                spName = "sp_Farm_Add"
            Case EditModes.Edit
                spName = "sp_Farm_Update"
            Case Else
                m_lastError = "Invalid update mode (" + m_editMode.ToString + ")"
                Return False
        End Select

        If Not validateDetail() Then Return False

        ' Only when no outer transaction is supplied, and the contact is in Add or Edit mode, is
        ' the contact reloaded in Edit mode by m_contactID. Inside a transaction this step is
        ' skipped.
        If transaction Is Nothing Then
            Select Case Me.m_contact.EditMode
                Case EditModes.Add, EditModes.Edit
                    Me.m_contact.loadDetail(EditModes.Edit, Me.m_contactID)
            End Select
        End If

        ' The upper bound 11 gives twelve slots, indices 0 to 11, and every one is filled below.
        Dim sqlParams(11) As SqlClient.SqlParameter
        Dim ParamFarmID As SqlClient.SqlParameter = Nothing
        Select Case m_editMode
            Case EditModes.Add
                ' In Add mode @FarmID is an output parameter that receives the new identity. In
                ' Edit mode it is an input naming the row to update.
                ParamFarmID = DataUtil.AddNewSQLParameter("@FarmID", SqlDbType.Int, ParameterDirection.Output)
            Case EditModes.Edit
                ParamFarmID = DataUtil.AddNewSQLParameter("@FarmID", m_farmID, SqlDbType.Int)
        End Select
        sqlParams(0) = ParamFarmID
        sqlParams(1) = DataUtil.AddNewSQLParameter("@OrganisationID", m_organisationID, SqlDbType.Int)
        sqlParams(2) = DataUtil.AddNewSQLParameter("@ContactID", m_contactID, SqlDbType.Int)
        ' Sizes are set here: FarmName as varchar(100) and UniqueRefOther below as varchar(15).
        sqlParams(3) = DataUtil.AddNewSQLParameter("@FarmName", m_farmName, SqlDbType.VarChar, 100)
        sqlParams(4) = DataUtil.AddNewSQLParameter("@GeneralNotes", DataUtil.stringToNull(m_generalNotes), SqlDbType.VarChar)
        sqlParams(5) = DataUtil.AddNewSQLParameter("@FertilizerNotes", DataUtil.stringToNull(m_fertilizerNotes), SqlDbType.VarChar)
        sqlParams(6) = DataUtil.AddNewSQLParameter("@UniqueRefOther", DataUtil.stringToNull(m_uniqueRefOther), SqlDbType.VarChar, 15)
        sqlParams(7) = DataUtil.AddNewSQLParameter("@UniqueRefGlobal", DataUtil.guidToNull(m_uniqueRefGlobal), SqlDbType.UniqueIdentifier)

        sqlParams(8) = DataUtil.AddNewSQLParameter("@GPSDatumID", DataUtil.intToNull(m_gPSDatumID), SqlDbType.Int)
        sqlParams(9) = DataUtil.AddNewSQLParameter("@GPSGridID", DataUtil.intToNull(m_gPSGridID), SqlDbType.Int)
        sqlParams(10) = DataUtil.AddNewSQLParameter("@GPSFormatID", DataUtil.intToNull(m_gPSFormatID), SqlDbType.Int)

        ' The last slot depends on the mode. An add sends @UniqueRefLocal, and an update sends the
        ' @UpdateVer timestamp read by getDetail instead.
        Select Case m_editMode
            Case EditModes.Add
                sqlParams(11) = DataUtil.AddNewSQLParameter("@UniqueRefLocal", DataUtil.guidToNull(m_uniqueRefLocal), SqlDbType.UniqueIdentifier)
            Case Else
                sqlParams(11) = DataUtil.AddNewSQLParameter("@UpdateVer", m_updateVer, SqlDbType.Timestamp)
        End Select

        Try
            If m_dataUtil.executeSP(spName, sqlParams, transaction) Then
                Select Case m_editMode
                    Case EditModes.Add
                        ' Read after execution, so ID returns the new farm's id once an add
                        ' succeeds.
                        m_farmID = ParamFarmID.Value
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
        ' If() treats a Nothing name as "", so both Nothing and an empty string fail. This is the
        ' only rule checked before saving.
        If If(m_farmName, "") = "" Then
            m_lastError = "Farm Name must not be blank"
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' First checks every id and stops at the first one that fails. Any failure, whether a lookup
    ''' error or related rows, leads to a Yes/No prompt that defaults to No. Answering No returns
    ''' False with nothing deleted.
    ''' </summary>
    Public Overrides Function deleteDetail(ByVal IDCollection As System.Collections.Generic.List(Of Integer), Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean

        ' Check to see if any related detail exist
        Dim relatedFound As Boolean = False
        For Each ID As Integer In IDCollection
            If Not validateDeleteDetail(ID) Then
                ' Errors or related details exist
                relatedFound = True
                Exit For
            End If
        Next

        Dim bForceDelete As Boolean = False
        If relatedFound Then
            ' Ask user if they still with to proceed with delete
            Dim result As MsgBoxResult = MsgBox("The nominated Farm/s contains related details." + vbNewLine + _
             "Do you wish to continue with the delete and delete Farm/s and all related details?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2)
            If result <> MsgBoxResult.Yes Then
                Return False
            End If
            ' After the user confirms, @ForceDelete is true for every id in the batch, not only
            ' for the ids that had related rows.
            bForceDelete = True
        End If

        ' Ids are deleted one by one. On the first failure the method returns False, and ids
        ' earlier in the list have already gone through the procedure.
        For Each ID As Integer In IDCollection
            Dim sqlParams(1) As SqlClient.SqlParameter
            sqlParams(0) = New SqlClient.SqlParameter("@FarmID", ID)
            sqlParams(1) = New SqlClient.SqlParameter("@ForceDelete", bForceDelete)

            If Not m_dataUtil.executeSP("sp_Farm_Delete", sqlParams, transaction) Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If
        Next

        'Add to deletion table for CornerPost
        DataUtil.sendDeletionToCornerPost("Farm", IDCollection)

        Return True
    End Function

    ''' <summary>
    ''' Returns False if a lookup fails or if any Paddock or GrowingSeasonComment row refers to the
    ''' farm, leaving a message in m_lastError. deleteDetail shows its own prompt rather than this
    ''' message.
    ''' </summary>
    Private Function validateDeleteDetail(ByVal ID As Integer) As Boolean
        ' Cleared first, so a True result leaves no stale message from an earlier check.
        m_lastError = ""

        ' Ensure no Paddocks associated with this Farm
        Dim dt As DataTable
        dt = m_dataUtil.getData("Paddock", "FarmID", ID)
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        Else
            If dt.Rows.Count > 0 Then
                m_lastError = "Unable to delete farm because one or more paddocks exist for this farm."
                Return False
            End If
        End If

        ' Ensure no GrowingSeasonComments are linked to the selected Farm
        dt = m_dataUtil.getData("GrowingSeasonComment", "FarmID", ID)
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        Else
            If dt.Rows.Count > 0 Then
                m_lastError = "Unable to delete farm because one or more growing season comments exist for this farm."
                Return False
            End If
        End If

        Return True
    End Function

    Public Overrides ReadOnly Property NodeName() As String
        Get
            Return "Farm"
        End Get
    End Property

    ''' <summary>
    ''' Also returned by getColumnID, which makes "FarmID" the id column of the list.
    ''' </summary>
    Public Overrides ReadOnly Property NodeKeyName() As String
        Get
            Return "FarmID"
        End Get
    End Property

    ''' <summary>
    ''' Both child explorers are keyed by the same farm id, so the folder shows only this farm's
    ''' paddocks and growing seasons.
    ''' </summary>
    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
        ' nodeid = FarmID
        Dim f As New Folder("Organisation", nodeID)
        With f
            .addNode("Paddocks", New Paddock(Paddock.KeyCols.FarmID, nodeID))
            .addNode("Growing Seasons", New SeasonYear(SeasonYear.KeyCols.FarmID, nodeID))
        End With
        Return f
    End Function

    Public Overrides Function getColumnID() As String
        Return NodeKeyName
    End Function

    Public Overrides Function getColumnName() As String
        Return "FarmName"
    End Function

#Region " ListRows "
    ''' <summary>
    ''' Six columns are built. Surname and Company use the overload without a caption, while the
    ''' others pass an explicit caption.
    ''' </summary>
    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
        Dim listColumnCollection As New ExplorerListColumnCollection
        With listColumnCollection
            .Add("FarmName", "Farm Name", 150, FilterColumnTypes.Text)
            .Add("FirstName", "First Name", 100, FilterColumnTypes.Text)
            .Add("Surname", 100, FilterColumnTypes.Text)
            .Add("Company", 100, FilterColumnTypes.Text)
            .Add("DateCreated", "Created", 100, FilterColumnTypes.DateTime)
            .Add("DateModified", "Modified", 100, FilterColumnTypes.DateTime)
        End With
        Return listColumnCollection
    End Function

    ''' <summary>
    ''' Column choices are not stored: a fresh default set is built on every call.
    ''' </summary>
    Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
        Return defaultListColumns()
    End Function

    Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)
    End Sub

    ''' <summary>
    ''' Reads vw_Farm_List, restricted to the key column when one is set, using the current sort
    ''' field values.
    ''' </summary>
    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
        Return getData("vw_Farm_List", ExplorerFilter, m_sortColumn, m_sortSequence)
    End Function

    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)
    End Sub
#End Region

    ''' <summary>
    ''' Applies imported farm data and saves it in one call. In Edit mode the stored row is read
    ''' first, so values the merge does not set (such as ContactID, dates and UpdateVer) keep their
    ''' database values. The Long OrganisationID is narrowed to Integer on assignment, so a value
    ''' out of Integer range throws OverflowException.
    ''' </summary>
    Public Function mergeDetail(ByVal editMode As EditModes, ByVal nodeID As Long, ByVal OrganisationID As Long, _
                ByVal Farm As MergeDocumentOrganisationFarm, ByVal ContactID As Long) As Boolean

        m_editMode = editMode
        m_farmID = nodeID

        If m_editMode = EditModes.Edit Then
            If Not getDetail() Then
                Return False
            End If
        End If

        m_organisationID = OrganisationID

        Select Case m_editMode
            Case EditModes.Add
                ' For an add, the given contact must already load in Edit mode. Its id then
                ' becomes the farm's ContactID; on failure the contact's error is passed on.
                If Not m_contact.loadDetail(EditModes.Edit, ContactID) Then
                    m_lastError = m_contact.LastError
                    Return False
                End If
                m_contactID = ContactID
            Case EditModes.Edit
                ' The row was already read above, before the organisation was replaced.
        End Select

        m_farmName = Farm.FarmName
        m_generalNotes = Farm.GeneralNotes
        m_fertilizerNotes = Farm.FertilizerNotes
        m_uniqueRefOther = Farm.UniqueRefOther
        ' The local reference is rebuilt as a new Guid from the text of the merged value.
        m_uniqueRefLocal = New Guid(Farm.UniqueRefLocal.ToString)
        m_uniqueRefGlobal = MergeGuid(Farm.UniqueRefGlobal)

        ' Each GPS field is set through MergeValue together with its matching Specified flag from
        ' the merge data.
        m_gPSDatumID = MergeValue(Farm.GPSDatumID, Farm.GPSDatumIDSpecified)
        m_gPSGridID = MergeValue(Farm.GPSGridID, Farm.GPSGridIDSpecified)
        m_gPSFormatID = MergeValue(Farm.GPSFormatID, Farm.GPSFormatIDSpecified)

        ' Saved with no transaction, so updateDetail's contact reload step runs.
        Return Me.updateDetail()
    End Function

    ''' <summary>
    ''' When a key column is set, the filter becomes "Column=id", for example "OrganisationID=12".
    ''' With no key column, every row of the source is read.
    ''' </summary>
    Private Function getData(ByVal fromSource As String, ByVal ExplorerFilter As ExplorerFilter, _
                ByVal orderColumn As String, ByVal sortSequence As SortSequences) As DataTable
        Dim filterNames As String = Nothing
        Dim filterValues As String = Nothing
        Dim andCrit As String = Nothing

        ' If a key column is defined then
        ' only get data for that key
        If m_keyColumn <> "" Then
            filterNames = m_keyColumn + "=" + CStr(m_keyID)
            andCrit = " AND"
        End If

        Dim dataTable As DataTable
        dataTable = m_dataUtil.getData(fromSource, "*", filterNames, orderColumn, sortSequence, False)
        ' A null table records the error but does not return early, so the filter step below must
        ' check for Nothing.
        If dataTable Is Nothing Then
            m_lastError = m_dataUtil.lastError
        End If
        Select Case ExplorerFilterType(ExplorerFilter)
            Case ExplorerFilterTypes.WorkRequired
                ' The set of FarmIDs with work required is queried once and stored on the filter
                ' object, so later calls reuse it. Its primary key is set so that Rows.Find can
                ' look up a FarmID.
                If ExplorerFilter.dtFarm Is Nothing Then
                    Dim sql As String = "SELECT DISTINCT FarmID FROM vw_LabTestRecommendation"
                    ExplorerFilter.dtFarm = m_dataUtil.getData(sql)
                    If Not ExplorerFilter.dtFarm Is Nothing Then
                        ExplorerFilter.dtFarm.PrimaryKey = New DataColumn() {ExplorerFilter.dtFarm.Columns("FarmID")}
                    End If
                End If
                If Not ExplorerFilter.dtFarm Is Nothing AndAlso Not dataTable Is Nothing Then
                    ' Walks backwards so RemoveAt does not shift rows not yet visited. For
                    ' example, with rows for farms 3, 5 and 8 and a cached set of {5}, farm 8 is
                    ' removed first, then farm 3, leaving farm 5.
                    For i As Integer = dataTable.Rows.Count - 1 To 0 Step -1
                        Dim drPresent As DataRow = dataTable.Rows(i)
                        Dim drMatch As DataRow = ExplorerFilter.dtFarm.Rows.Find(drPresent("FarmID"))
                        If drMatch Is Nothing Then
                            dataTable.Rows.RemoveAt(i)
                        End If
                    Next
                End If
        End Select
        Return dataTable
    End Function

    Public Function combineFarm(ByVal FarmID As Long) As Boolean
        Dim sqlParams(1) As SqlClient.SqlParameter
        sqlParams(0) = New SqlClient.SqlParameter("@FarmID", m_farmID)
        sqlParams(1) = New SqlClient.SqlParameter("@CombinedFarmID", FarmID)

        Dim success As Boolean = m_dataUtil.executeSP("sp_Farm_Combine", sqlParams, Nothing)
        If Not success Then
            m_lastError = m_dataUtil.lastError
            Return False
        End If
        Return True
    End Function


End Class
End Namespace
