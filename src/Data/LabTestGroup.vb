' Manages lab test groups as nodes in an explorer tree: it loads, adds, updates, merges and
' deletes one group through stored procedures, and it lists groups through a filtered, sorted
' view. A constructor picks the key mode (a single column, a season/farm or season/paddock pair,
' or an explicit list of group IDs), and whereCriteria later turns that mode into the list's WHERE
' text. loadDetail, formDetail and mergeDetail set m_editMode, and updateDetail reads it to choose
' the add or update procedure, so one of them must run before an update. Popup menu handlers work
' from the clicked node ID to move lab tests, build recommendations, or export the group's lab
' tests as an XML LDF file.
Imports SoilMate.Data.DataUtil
Imports SoilMate.Data
Imports Microsoft.SqlServer.Management.Smo
Imports SoilMate.LabTest
Imports SoilMate.LabTest.LabTestUtil
Imports DevComponents.DotNetBar
Imports C1.Win.C1Input
Imports System.Xml.Serialization
Imports SoilMate.Recommendation


Namespace Data

    Public Class LabTestGroup

        Inherits Explorer

        ' table columns
        Enum KeyCols
            ''' <summary>
            ''' Values start at 1, so 0 is not a member; KeyColumn's IsDefined check rejects 0 and
            ''' any other undefined value.
            ''' </summary>
            OrganisationID = 1
            PaddockID = 2
            SeasonYearID_FarmID = 3
            SeasonYearID_PaddockID = 4
            SelectedGroups = 5
        End Enum
        ''' <summary>
        ''' Chooses the branch whereCriteria takes and whether defaultListColumns shows the farm
        ''' columns.
        ''' </summary>
        Private m_keyCol As KeyCols
        ''' <summary>
        ''' getListRows always sorts by these defaults, because updateSortColumn leaves them
        ''' unchanged.
        ''' </summary>
        Protected m_sortColumn As String = "DateCreated"
        Protected m_sortSequence As SortSequences = SortSequences.Descending

        ' Child Objects
        Private m_labTestGroupRALTEVIA As LabTestGroupRALTEVIA

        ' properties
        Protected m_labTestGroupID As Integer
        Protected m_reportRef As String
        Protected m_sampleMonth As Integer
        Protected m_uniqueRefLocal As Guid

        'Collection of ID's for the seleted Columns
        Private m_keyFarmID As Integer
        ''' <summary>
        ''' Set only by the two-ID constructor, together with m_keySeasonYearID and m_keyFarmID, and
        ''' read by whereCriteria.
        ''' </summary>
        Private m_keyPaddockID As Integer
        Private m_keySeasonYearID As Integer
        ''' <summary>
        ''' Set only by the list constructor; whereCriteria reads it in SelectedGroups mode.
        ''' </summary>
        Private m_labTestGroupCollection As List(Of Integer) = Nothing

        ''' <summary>
        ''' Has no value unless the SampleTypeID constructor sets it; only then does whereCriteria
        ''' add a SampleTypeID condition.
        ''' </summary>
        Private m_sampleTypeID As New Nullable(Of Integer)

        Public Sub New()
            ' 0 is no KeyCols member, so whereCriteria falls into its Case Else branch, which
            ' filters only if m_keyColumn holds a name.
            m_keyCol = 0
            InitialisePopupMenuItems()
        End Sub

        Public Sub New(ByVal SampleTypeID As Int64, ByVal KeyCol As KeyCols, ByVal KeyID As Int64)

            m_sampleTypeID = SampleTypeID
            ' KeyColumn checks the key mode before it is stored, so a compound or list mode throws
            ' here and no menu items are added.
            KeyColumn(KeyCol, KeyID)
            InitialisePopupMenuItems()

        End Sub

        Public Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Int64)
            KeyColumn(KeyCol, KeyID)
            InitialisePopupMenuItems()
        End Sub

        ''' <summary>
        ''' Constructor for two columns, used for SeasonYearID and FarmID or SeasonYearID and PaddockID
        ''' </summary>
        ''' <param name="KeyCol"></param>
        ''' <param name="KeyID"></param>
        ''' <param name="KeyID2"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal KeyCol As LabTestGroup.KeyCols, ByVal KeyID As Int64, ByVal KeyID2 As Int64)
            ' Only the two paired modes fit this constructor; in both, KeyID is the season year
            ' and KeyID2 is the farm or paddock.
            Select Case KeyCol
                Case KeyCols.SeasonYearID_FarmID
                    m_keySeasonYearID = KeyID
                    m_keyFarmID = KeyID2

                Case KeyCols.SeasonYearID_PaddockID
                    m_keySeasonYearID = KeyID
                    m_keyPaddockID = KeyID2

                Case Else
                    Throw New InvalidKeyColumnException(KeyCol)

            End Select

            m_keyCol = KeyCol
            InitialisePopupMenuItems()

        End Sub
        Public Sub New(ByVal LabTestGroupCollection As List(Of Integer))

            ' The IDs are later joined into an IN list by whereCriteria. The caller's list object
            ' is kept, not copied here.
            m_keyCol = LabTestGroup.KeyCols.SelectedGroups
            m_labTestGroupCollection = LabTestGroupCollection

        End Sub


        Public Sub KeyColumn( _
                    ByVal KeyCol As KeyCols, _
                    ByVal KeyID As Int64)

            ' Guards against casts of numbers outside the enum, e.g. CType(9, KeyCols).
            If Not [Enum].IsDefined(GetType(KeyCols), KeyCol) Then
                Throw New InvalidKeyColumnException(KeyCol)
            End If

            ' The paired and list modes need more than one value, so they must go through their
            ' own constructors.
            Select Case KeyCol
                Case KeyCols.SeasonYearID_FarmID, KeyCols.SeasonYearID_PaddockID, KeyCols.SelectedGroups
                    Throw New InvalidKeyColumnException(KeyCol)
            End Select

            m_keyCol = KeyCol
            ' The enum member's name doubles as the SQL column name, e.g. PaddockID with KeyID 42
            ' gives the filter "PaddockID=42".
            m_keyColumn = KeyCol.ToString
            m_keyID = KeyID

        End Sub

        Private Sub InitialisePopupMenuItems()

            ' Groups are not added from the explorer menu, so the inherited Add entry is removed
            ' before the custom entries go in.
            RemoveDefaultAddMenuItem()

            Dim assembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
            m_popupMenuItemCollection.Add(New PopupMenuItem("Move Lab Test Group", AddressOf moveLabTest_Click, False, False, True, False, g_iconMove, False, False, False, True))

            ' Users with limited access get no recommendation entry; the LDF export entry depends
            ' separately on the licence's ShowTest.
            If Not g_currentUserLimitedAccess Then
                m_popupMenuItemCollection.Add(New PopupMenuItem("Recommendation from Lab Test...", AddressOf labTestEvaluation_Click, False, False, True, False, g_iconRecommendation, False, False, False, True))
            End If

            If g_currentUserLicenceDetail.ShowTest() Then
                m_popupMenuItemCollection.Add(New PopupMenuItem("Make SoilMate LDF", AddressOf makeSoilMateLDF, False, False, True, False, g_iconXml, False, False, False, True))
            End If

        End Sub

        Private Sub moveLabTest_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)

            ' Loads the lab tests that belong to the clicked group.
            Dim groupLabTest As New LabTest(LabTest.KeyCols.LabTestGroupID, NodeID)
            Dim labTestRow As DataRow

            ' move lab tests out of this group into a new (or existing) group
            For Each labTestRow In groupLabTest.getListRows.Rows
                ' The move wizard opens for the first lab test row only, and Exit For then ends
                ' the loop; a group with no lab tests opens nothing.
                Dim labTestEntry As New frmWizardRecommendationMove( _
                        New LabTest(LabTest.ResultSources.RALTEVIA), CLng(labTestRow("LabTestID")), 0)
                labTestEntry.ShowDialog()
                labTestEntry.Dispose()
                Exit For
            Next

        End Sub

        Private Sub labTestEvaluation_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)


            ' Starts True and stays True only if every prelogged row lacks a prelogged ID and has
            ' a paddock section; an empty result also leaves it True.
            Dim CanMakeMultipleRecommendation As Boolean = True
            Dim LabTestPreloggedIDCollection As New ArrayList

            Dim ralteviaLabTest As New LabTest(LabTest.ResultSources.RALTEVIA)

            Dim sql As String = "SELECT * FROM vw_LabTest_Prelogged"
            sql += " WHERE LabTestGroupID = " & NodeID

            Dim preloggedTable As DataTable = m_dataUtil.getData(sql)

            For Each LabTestDataRow As DataRow In preloggedTable.Rows

                Dim vPaddockSectionID As Object = LabTestDataRow.Item("PaddockSectionID")
                Dim vLabTestPreloggedID As Object = LabTestDataRow.Item("LabTestPreloggedID")
                Dim vLabTestID As Int64 = CLng(LabTestDataRow.Item("LabTestID"))

                ' A prelogged row turns off the multi-recommendation path and queues its ID. A row
                ' with neither value only turns the path off, which leads to the message below if
                ' no IDs are queued.
                If Not isBlank(vLabTestPreloggedID) Then
                    CanMakeMultipleRecommendation = False
                    LabTestPreloggedIDCollection.Add(vLabTestPreloggedID)
                ElseIf isBlank(vPaddockSectionID) Then
                    CanMakeMultipleRecommendation = False
                End If

            Next

            If CanMakeMultipleRecommendation Then

                ' display the recommendations (lab test to recommendation) wizard dialog
                Dim evaluationResult As DialogResult = DialogResult.Cancel
                ' The wizard is built from the group ID. Its result and localRecommendation are
                ' read before Dispose, because the form can't be used after that.
                Dim wizardEvaluation As frmWizardEvaluation = New frmWizardEvaluation(NodeID)
                wizardEvaluation.ShowDialog()

                evaluationResult = wizardEvaluation.DialogResult
                Dim lrecommendation As SoilMate.Recommendation.localRecommendation = wizardEvaluation.localRecommendation
                wizardEvaluation.Dispose()

                If evaluationResult = DialogResult.OK Then
                    Dim iCount As Integer
                    ' Scenarios are indexed from 1; each created recommendation opens in its own
                    ' edit form, e.g. a count of 2 opens two forms.
                    For iCount = 1 To lrecommendation.scenarioCount
                        Dim Recommendation As New Recommendation
                        Dim formRecommendation As frmDetailRecommendation

                        formRecommendation = Recommendation.formDetail(EditModes.Edit, lrecommendation.recommendationID(iCount))
                        If formRecommendation IsNot Nothing Then
                            ShowForm(formRecommendation)
                        End If
                    Next
                End If
            Else
                ' Reached when some row had no paddock section and no row had a prelogged ID, so
                ' there is nothing to recommend from.
                If LabTestPreloggedIDCollection.Count = 0 Then
                    Dim msg As String
                    msg = "Selected Lab Test not associated with Pre-Logged Lab Test, please associate to do a recommendation"
                    MessageBox.Show(msg, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' One recommendation run per queued prelogged ID, e.g. rows with IDs 17 and 23
                    ' give two separate runs.
                    For Each lLabTestPreloggedID As Int64 In LabTestPreloggedIDCollection
                        Dim u As New SoilMate.LabTest.LabTestPreloggedUtil
                        u.LabTestRecommendation(lLabTestPreloggedID)
                    Next

                End If
            End If

        End Sub


        Private Sub makeSoilMateLDF(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)

            ' create a SoilMate LDF file for a labtest group
            Dim ldf As LabResultSoilMate = New LabResultSoilMate
            Dim groupLabTest As LabTest

            ' header
            ldf.Orgin = "SoilMate"
            ldf.TargetApp = "SoilMate"
            ldf.Version = "1"
            ldf.LabID = "1"


            ' Lab Tests
            groupLabTest = New LabTest(LabTest.ResultSources.RALTEVIA, LabTest.KeyCols.LabTestGroupID, NodeID)
            Dim labTestTable As DataTable = groupLabTest.getListRows()
            ' Sizes the array to the row count; with no rows, ReDim to -1 gives a zero-length
            ' array, so an empty LDF is still written.
            ReDim ldf.LabTest(labTestTable.Rows.Count - 1)
            Dim labTestRowID As Integer = 0
            For Each labTestRow As DataRow In labTestTable.Rows
                ' Each entry is filled by LabTest.getSoilMateLDF from the row's LabTestID, in the
                ' order the rows came back.
                ldf.LabTest(labTestRowID) = groupLabTest.getSoilMateLDF(labTestRow("LabTestID"))
                labTestRowID += 1
            Next

            ' write the soilMate LDF
            Dim saveDialog As SaveFileDialog
            Dim fileResult As DialogResult
            Dim fileDialogName As String

            saveDialog = New SaveFileDialog
            With saveDialog
                .AddExtension = True
                .CheckFileExists = False
                .OverwritePrompt = True
                .CheckPathExists = True
                .DefaultExt = ".xml"
                .Filter = "SoilMate LDF Format|*.xml"
                .FilterIndex = 1
                ' The start folder comes from the last saved setting and falls back to My
                ' Documents on first use.
                .InitialDirectory = GetSetting(ApplicationTitle, "System", "SoilMateLDF", Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
                .RestoreDirectory = True
                .ShowHelp = False
                .Title = "SoilMate LDF file selection"
                fileResult = .ShowDialog()
                fileDialogName = .FileName
                .Dispose()
            End With

            ' On cancel, nothing is written and the stored folder stays unchanged.
            If fileResult <> DialogResult.OK Then
                Exit Sub
            End If

            ' The folder is remembered only after an OK, so the next export opens in the same
            ' place.
            SaveSetting(ApplicationTitle, "System", "SoilMateLDF", System.IO.Path.GetDirectoryName(fileDialogName))

            Dim fileStreamWriter As System.IO.FileStream = Nothing

            Try
                ' FileMode.Create overwrites an existing file; the dialog already asked the user
                ' to confirm that.
                fileStreamWriter = New System.IO.FileStream(fileDialogName, IO.FileMode.Create)
                ' Serializes by the object's runtime type, so the XML layout follows
                ' LabResultSoilMate's public members.
                Dim serializer As New XmlSerializer(ldf.GetType)
                serializer.Serialize(fileStreamWriter, ldf)

            Catch ex As Exception
                MsgBox("Error saving SoilMate LDF to file " & fileDialogName & vbCrLf & _
                       "Error: " & ex.Message, )
                ' The Finally block still closes the stream after this Exit Sub.
                Exit Sub
            Finally
                If fileStreamWriter IsNot Nothing Then
                    fileStreamWriter.Close()
                End If
            End Try

        End Sub

        Public ReadOnly Property LabTestGroupRALTEVIA() As LabTestGroupRALTEVIA
            Get
                ' Nothing unless getDetail ran under a licence that shows RALTEVIA; see
                ' getDetailAssociated.
                Return m_labTestGroupRALTEVIA
            End Get
        End Property

        Public Overrides ReadOnly Property ID() As Integer
            Get
                Return m_labTestGroupID
            End Get
        End Property

        Public Property ReportRef() As String
            Get
                Return m_reportRef
            End Get
            Set(ByVal value As String)
                ' Marks the object modified only when the value really changes, so assigning the
                ' same text again does not flag it.
                If m_reportRef <> value Then
                    m_reportRef = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property SampleMonth() As Integer
            Get
                Return m_sampleMonth
            End Get
            Set(ByVal value As Integer)
                If m_sampleMonth <> value Then
                    m_sampleMonth = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property UniqueRefLocal() As Guid
            Get
                Return m_uniqueRefLocal
            End Get
            Set(ByVal value As Guid)
                ' Uses compareObject rather than <> for the Guid comparison; like the other
                ' setters, it flags the object only on a change.
                If Not compareObject(m_uniqueRefLocal, value) Then
                    m_uniqueRefLocal = value
                    m_modified = True
                End If
            End Set
        End Property

        Public ReadOnly Property KeyCol() As KeyCols
            Get
                Return m_keyCol
            End Get
        End Property

        ''' <summary>
        ''' Zero unless the SeasonYearID_FarmID constructor was used.
        ''' </summary>
        Public ReadOnly Property KeyFarmID() As Int64
            Get
                Return m_keyFarmID
            End Get
        End Property

        Public ReadOnly Property KeyPaddockID() As Int64
            Get
                Return m_keyPaddockID
            End Get
        End Property

        Public ReadOnly Property KeySeasonYearID() As Int64
            Get
                Return m_keySeasonYearID
            End Get
        End Property

        Public Overrides Function formDetail( _
                        ByVal editMode As EditModes, _
                        ByVal nodeID As Long) _
                    As Windows.Forms.Form

            ' Stores the mode and ID before the mode check, so an unsupported mode still changes
            ' both fields.
            m_editMode = editMode
            m_labTestGroupID = nodeID

            Select Case m_editMode
                Case EditModes.Edit
                    ' Only Edit opens a detail form, and only after a successful load; any other
                    ' mode returns Nothing and m_lastError says why.
                    If loadDetail(editMode, nodeID) Then
                        Return New frmDetailLabTestGroup(Me)
                    Else
                        Return Nothing
                    End If
                Case Else
                    m_lastError = "Undefined edit mode: " & m_editMode.ToString
                    Return Nothing
            End Select

        End Function

        Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Int64) As Boolean

            ' load the object with detail from the database
            m_editMode = editMode
            m_labTestGroupID = nodeID
            ' The child is cleared first so a failed load does not leave the previous group's
            ' RALTEVIA detail attached.
            m_labTestGroupRALTEVIA = Nothing

            Select Case m_editMode
                Case EditModes.Add
                    ' Add does not touch the database; it only resets the fields to blank values.
                    Return addDetail()

                Case EditModes.Edit
                    Return getDetail()

                Case Else
                    m_lastError = "Undefined edit mode: " & m_editMode.ToString
                    Return False

            End Select

        End Function

        Private Function addDetail() As Boolean

            ' initialize the object for adding a new record
            m_labTestGroupID = 0
            m_reportRef = ""
            m_sampleMonth = 0
            ' Assigning Nothing to a Guid gives Guid.Empty.
            m_uniqueRefLocal = Nothing
            m_dateCreated = Nothing
            m_dateModified = Nothing
            m_updateVer = Nothing
            ' Cleared so the reset itself does not count as a user change.
            m_modified = False

            Return True

        End Function

        Private Function getDetail() As Boolean

            ' fill the object with detail from the database
            Dim detailTable As DataTable

            ' Loads by primary key; anything other than exactly one row is a failure, with the
            ' reason left in m_lastError.
            detailTable = m_dataUtil.getData("LabTestGroup", "LabTestGroupID", m_labTestGroupID)

            If detailTable Is Nothing Then
                m_lastError = m_dataUtil.lastError
                Return False

            ElseIf detailTable.Rows.Count <> 1 Then
                m_lastError = "Unexpected number of records returned " & detailTable.Rows.Count
                Return False
            End If

            With detailTable.Rows(0)
                ' A DBNull in ReportRef or SampleMonth makes the cast throw. The error is reported
                ' as an invalid column rather than passed on. A DBNull UniqueRefLocal loads as
                ' Guid.Empty.
                Try
                    m_reportRef = CStr(.Item("ReportRef"))
                    m_sampleMonth = CInt(.Item("SampleMonth"))
                    If IsDBNull(.Item("UniqueRefLocal")) Then
                        m_uniqueRefLocal = Guid.Empty
                    Else
                        m_uniqueRefLocal = CType(.Item("UniqueRefLocal"), Guid)
                    End If

                    ' These three values are kept as read; UpdateVer is sent back by updateDetail
                    ' in Edit mode.
                    m_dateCreated = .Item("DateCreated")
                    m_dateModified = .Item("DateModified")
                    m_updateVer = .Item("UpdateVer")
                    m_modified = False

                    ' A failure to load or create the RALTEVIA child fails the whole load, even
                    ' though the group's own fields are already set.
                    If Not getDetailAssociated() Then
                        Return False
                    End If

                    Return True

                Catch ex As Exception
                    m_lastError = "Invalid column - " & ex.Message
                    Return False

                End Try
            End With

        End Function

        Public Overrides Function updateDetail(Optional ByVal transaction As SqlClient.SqlTransaction = Nothing) As Boolean

            ' update the database from the values in this object
            Dim updateSP As String

            ' The mode set by loadDetail or mergeDetail chooses the procedure; with no valid mode
            ' nothing is sent.
            Select Case m_editMode
                Case EditModes.Add
                    updateSP = "sp_LabTestGroup_Add"
                Case EditModes.Edit
                    updateSP = "sp_LabTestGroup_Update"
                Case Else
                    m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                    Return False
            End Select

            ' validate any business logic
            If Not validateDetail() Then
                Return False
            End If

            ' set stored procedure parameters

            Dim params(3) As SqlClient.SqlParameter
            Dim paramKey As SqlClient.SqlParameter = Nothing

            ' In Add mode the key is an output parameter the procedure fills in; in Edit mode it
            ' carries the existing ID.
            Select Case m_editMode
                Case EditModes.Add
                    paramKey = AddNewSQLParameter( _
                                "@LabTestGroupID", _
                                SqlDbType.Int, _
                                ParameterDirection.Output)
                Case EditModes.Edit
                    paramKey = AddNewSQLParameter( _
                                "@LabTestGroupID", _
                                m_labTestGroupID, _
                                SqlDbType.Int)
            End Select

            params(0) = paramKey
            params(1) = AddNewSQLParameter( _
                                "@ReportRef", _
                                m_reportRef, _
                                SqlDbType.VarChar, _
                                40)
            params(2) = AddNewSQLParameter( _
                                "@SampleMonth", _
                                m_sampleMonth, _
                                SqlDbType.Int)

            ' The fourth parameter differs by mode: Add sends UniqueRefLocal through guidToNull,
            ' while Edit sends the UpdateVer read by getDetail and no UniqueRefLocal, so an edit
            ' can't change that value.
            Select Case m_editMode
                Case EditModes.Add
                    params(3) = AddNewSQLParameter( _
                                        "@UniqueRefLocal", _
                                        guidToNull(m_uniqueRefLocal), _
                                        SqlDbType.UniqueIdentifier)
                Case EditModes.Edit
                    params(3) = AddNewSQLParameter( _
                                        "@UpdateVer", _
                                        m_updateVer, _
                                        SqlDbType.Timestamp)
            End Select

            ' execute the update
            Try
                If m_dataUtil.executeSP(updateSP, params, transaction) Then
                    If m_editMode = EditModes.Add Then
                        ' Reads the new ID only after the procedure succeeds, so later calls work
                        ' on the stored record.
                        m_labTestGroupID = paramKey.Value
                    End If

                    Return True

                End If
                ' executeSP returning False and throwing both give False, with the message in
                ' m_lastError.
                m_lastError = m_dataUtil.lastError
                Return False

            Catch ex As Exception
                m_lastError = ex.Message
                Return False

            End Try

        End Function

        Private Function validateDetail() As Boolean

            ' Appending "" turns Nothing into an empty string, so a null and an empty reference
            ' are both rejected.
            If (m_reportRef & "") = "" Then
                m_lastError = "Report reference must not be blank"
                Return False
            End If

            Return True

        End Function

        Public Overrides Function deleteDetail(ByVal IDCollection As List(Of Integer), Optional ByVal transaction As SqlClient.SqlTransaction = Nothing) As Boolean

            ' delete an existing object from the database
            For Each ID As Integer In IDCollection
                If Not validateDeleteDetail(ID) Then
                    Return False
                End If
            Next

            For Each ID As Integer In IDCollection

                ' delete the record then remove it from the object collection
                Dim params(1) As SqlClient.SqlParameter

                params(0) = New SqlClient.SqlParameter( _
                                    "@LabTestGroupID", _
                                    ID)
                params(1) = New SqlClient.SqlParameter( _
                                    "@ForceDelete", _
                                    False)

                Dim ok As Boolean = m_dataUtil.executeSP( _
                        "sp_LabTestGroup_Delete", _
                        params, _
                        transaction)
                ' Stops at the first failed delete; earlier deletes in the loop have already run
                ' and are undone only if the caller rolls back the transaction.
                If Not ok Then
                    m_lastError = m_dataUtil.lastError
                    Return False
                End If

            Next

            ' Runs only after every ID was deleted, and gets the whole list.
            sendDeletionToCornerPost("LabTestGroup", IDCollection)

            Return True

        End Function

        Private Function validateDeleteDetail(ByVal ID As Integer) As Boolean

            m_lastError = ""
            Dim labTestGroupTable As DataTable

            ' first check if there are outstanding work action for recommendations from this Lab Test Group
            labTestGroupTable = m_dataUtil.getData("vw_RecommendationLabTest_List", "LabTestGroupID", ID)
            If labTestGroupTable Is Nothing Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If
            If labTestGroupTable.Rows.Count > 0 Then
                m_lastError = "Unable to delete Lab Test Group/s because one or more Recommendations exist for this Lab Test Group."
                Return False
            End If

            'Check if any of the Lab Tests have a Pre-Logged Lab Test
            labTestGroupTable = m_dataUtil.getData("vw_LabTest_Prelogged_Recommendation", "LabTestGroupID", ID)
            If labTestGroupTable Is Nothing Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If
            If labTestGroupTable.Rows.Count > 0 Then
                m_lastError = "Unable to delete Lab Test Group/s because one or more Recommendations exist for this Lab Test Group."
                Return False
            End If

            labTestGroupTable = m_dataUtil.getData("vw_LabTest_Prelogged", "LabTestGroupID", ID)
            If labTestGroupTable Is Nothing Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If
            ' Prelogged details without recommendations only trigger a prompt. It appears once per
            ' group that has them, so deleting three such groups can ask three times.
            If labTestGroupTable.Rows.Count > 0 Then
                Dim msg As String = "Pre-logged Lab Test details exist for this Lab Test Group/s, these details will be deleted." & vbCrLf
                msg &= "Select ""No"" to cancel the delete and allow you to detach the results seperately." & vbCrLf
                msg &= "Select ""Yes"" to continue and delete All Lab Test details."

                If MessageBox.Show(msg, ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                    m_lastError = "Operation canceled by User."
                    Return False
                End If

            End If

            Return True

        End Function

        Public Overrides ReadOnly Property NodeName() As String
            Get
                Return "LabTestGroup"
            End Get
        End Property

        Public Overrides ReadOnly Property NodeKeyName() As String
            Get
                Return "LabTestGroupID"
            End Get
        End Property

        Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer

            ' A group's children in the tree are the lab tests keyed by this group's ID.
            Return New LabTest(LabTest.KeyCols.LabTestGroupID, nodeID)

        End Function

        Public Overrides Function getColumnID() As String

            Return NodeKeyName

        End Function

        Public Overrides Function getColumnName() As String

            ' ReportRef is the text shown for each group node.
            Return "ReportRef"

        End Function

        Public Overrides Function defaultListColumns() As ExplorerListColumnCollection

            Dim columns As New ExplorerListColumnCollection

            With columns
                .Add("ReportRef", 100, FilterColumnTypes.Text)

                ' In SeasonYearID_PaddockID mode the paddock is fixed, so both the farm and
                ' paddock columns are left out.
                Select Case m_keyCol
                    Case KeyCols.SeasonYearID_PaddockID

                        ' don't add farm reference

                    Case Else

                        ' add farm reference
                        If m_keyColumn = "" Then
                            .Add("OrganisationName", "Trading Name", 120, FilterColumnTypes.Text)
                            .Add("FarmName", "Farm", 120, FilterColumnTypes.Text)
                        End If
                        .Add("PaddockName", "Paddock", 120, FilterColumnTypes.Text)

                End Select

                .Add("RecommendationCount", 60, HorizontalAlignment.Right, FilterColumnTypes.Number)
                .Add("DateCreated", "Created", 100, FilterColumnTypes.DateTime)
                .Add("DateModified", "Modified", 100, FilterColumnTypes.DateTime)
            End With

            Return columns

        End Function

        Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection

            ' get the default list columns
            Return defaultListColumns()

        End Function

        Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)

            ' user preference for future

        End Sub

        Public Overrides Function getListRows( _
                        Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) _
                    As DataTable

            Dim listTable As DataTable

            ' Reads from a list view with the WHERE text from whereCriteria and the fixed sort;
            ' the last argument is passed as True to getData.
            listTable = m_dataUtil.getData( _
                    "vw_LabTestGroup_List", _
                    "*", _
                    whereCriteria(ExplorerFilter), _
                    m_sortColumn, _
                    m_sortSequence, True)

            ' A failed read returns Nothing, and m_lastError holds the reason.
            If listTable Is Nothing Then
                m_lastError = m_dataUtil.lastError
            End If

            Return listTable

        End Function

        Public Overrides Sub updateSortColumn( _
                                ByVal sortColumn As String, _
                                ByVal sortSequence As SortSequences)


            ' user preference for future

        End Sub

        Public Function mergeDetail( _
                    ByVal editMode As EditModes, _
                    ByVal nodeID As Long, _
                    ByVal LabTestGroup As MergeDocumentLabTestGroup) _
                As Boolean

            m_editMode = editMode
            m_labTestGroupID = nodeID

            ' In Edit mode the existing row is loaded first, so UpdateVer is current before the
            ' update; Add skips the read.
            If m_editMode = EditModes.Edit AndAlso Not getDetail() Then
                Return False
            End If

            ' set the detail with the external values
            With Me
                m_reportRef = LabTestGroup.ReportRef
                m_sampleMonth = LabTestGroup.SampleMonth
                ' Builds the Guid from the merge value's text; the text must be in a format Guid
                ' accepts, or the constructor throws.
                m_uniqueRefLocal = New Guid(LabTestGroup.UniqueRefLocal.ToString)
            End With

            ' update the detail
            Return updateDetail()

        End Function

        Private Function getDetailAssociated() As Boolean

            Dim groupRALTEVIA As LabTestGroupRALTEVIA

            If g_currentUserLicenceDetail.ShowRALTEVIA() Then
                groupRALTEVIA = New LabTestGroupRALTEVIA

                ' If no RALTEVIA detail can be loaded for this group, a new one is set up in Add
                ' mode. The child is only loaded when the licence shows RALTEVIA, and otherwise
                ' stays Nothing.
                If Not groupRALTEVIA.loadDetail(EditModes.Edit, m_labTestGroupID) Then

                    ' try to create a new one
                    If Not groupRALTEVIA.loadDetail(EditModes.Add, m_labTestGroupID) Then
                        Return False
                    End If
                End If

                ' The child is attached only after it loads or is set up, so a failure leaves it
                ' Nothing.
                m_labTestGroupRALTEVIA = groupRALTEVIA

            End If
            Return True

        End Function

        Private Function whereCriteria(ByVal ExplorerFilter As ExplorerFilter) As String

            ' Both start as Nothing; with no key and no filter, Nothing is returned.
            Dim criteria As String = Nothing
            Dim whereAnd As String = Nothing

            Select Case m_keyCol
                Case KeyCols.SeasonYearID_FarmID
                    ' E.g. SeasonYearID 7 and FarmID 12 give "SeasonYearID = 7 AND FarmID = 12".
                    criteria = "SeasonYearID = " & m_keySeasonYearID & _
                                        " AND FarmID = " & m_keyFarmID
                    whereAnd = " AND"

                Case KeyCols.SeasonYearID_PaddockID
                    criteria = "SeasonYearID = " & m_keySeasonYearID & _
                                        " AND PaddockID = " & m_keyPaddockID
                    whereAnd = " AND"

                Case KeyCols.SelectedGroups
                    Dim delimiter As String = ""
                    criteria = "LabTestGroupID IN ("
                    ' E.g. the IDs 3, 5 and 9 give "LabTestGroupID IN (3,5,9)"; the delimiter is
                    ' empty before the first ID only.
                    For Each groupID As Integer In m_labTestGroupCollection
                        criteria &= delimiter & groupID.ToString
                        delimiter = ","
                    Next
                    criteria &= ")"
                    whereAnd = " AND"

                Case Else
                    ' Uses the column name stored by KeyColumn, e.g. "PaddockID=42"; with no name
                    ' set, no key condition is added.
                    If m_keyColumn <> "" Then
                        criteria = m_keyColumn & "=" & m_keyID
                        whereAnd = " AND"
                    End If

            End Select

            If m_sampleTypeID.HasValue Then
                criteria += " AND SampleTypeID = " & m_sampleTypeID
            End If

            ' WorkRequired keeps only groups with no recommendation count, e.g. the farm example
            ' becomes "SeasonYearID = 7 AND FarmID = 12 AND RecommendationCount IS NULL"; whereAnd
            ' adds the joining AND only when a key condition came first.
            Select Case ExplorerFilterType(ExplorerFilter)
                Case ExplorerFilterTypes.WorkRequired
                    criteria &= whereAnd & " RecommendationCount IS NULL"
                    whereAnd = " AND"
            End Select

            Return criteria

        End Function

    End Class

End Namespace
