' Represents paddocks as nodes in the explorer tree. It lists them by farm or by season year and
' farm, loads and saves single paddock records, deletes them with a dependency check, and builds
' each paddock's child folders. The constructor's key column drives listing, the farm given to new
' records and the child-node layout. loadDetail or mergeDetail sets m_editMode, and updateDetail
' later uses it to choose between sp_Paddock_Add and sp_Paddock_Update. Popup menu handlers
' receive the clicked node's ID and open wizard or detail forms. Data access goes through the
' inherited m_dataUtil, and failures are reported through m_lastError with a False or Nothing
' result.
Imports SoilMate.ExceptionMgmt
Imports System.Data.SqlClient
Imports SoilMate.Data.Folder
Imports SoilMate.Data.LabTest

Namespace Data
Public Class Paddock
    Inherits Explorer


#Region " Declares "


    ''' <summary>
    ''' The values are checked with Enum.IsDefined in KeyColumn, so 0 is not a valid key column.
    ''' </summary>
    Public Enum KeyCols
        FarmID = 1
        SeasonYearID_FarmID = 2
    End Enum
    ''' <summary>
    ''' The default constructor leaves this at 0, which matches no member, so addDetail throws and
    ''' getChildNode returns Nothing for that instance.
    ''' </summary>
    Private m_keyCol As KeyCols
    ''' <summary>
    ''' Only the three-argument constructor sets this; addDetail and getData read it when the key is
    ''' SeasonYearID_FarmID.
    ''' </summary>
    Private m_keyFarmID As Long
    ''' <summary>
    ''' updateSortColumn ignores its arguments, so list rows always come back sorted by OrderID
    ''' ascending.
    ''' </summary>
    Private m_sortColumn As String = "OrderID"
    Private m_sortSequence As SortSequences = SortSequences.Ascending

#End Region


#Region " Control "

    ''' <summary>
    ''' Used when a single paddock is loaded by ID, as orderPaddocks_Click does, rather than when a
    ''' list is shown; no key column is set.
    ''' </summary>
    Public Sub New()

        MyBase.New()
        m_keyCol = Nothing
        InitialisePopupMenuItems()

    End Sub

    ''' <summary>
    ''' Accepts only FarmID; a SeasonYearID_FarmID key must use the three-argument overload,
    ''' otherwise m_keyFarmID would stay unset.
    ''' </summary>
    Public Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Long)

        MyBase.New()
        Select Case KeyCol
            Case Paddock.KeyCols.FarmID
            Case Else
                Throw New InvalidKeyColumnException(KeyCol)
        End Select
        Me.KeyColumn(KeyCol, KeyID)
        InitialisePopupMenuItems()

    End Sub

    ''' <summary>
    ''' KeyID is the season year ID and FarmID narrows it further, so New
    ''' Paddock(SeasonYearID_FarmID, 7, 12) lists rows where "SeasonYearID=7 AND FarmID=12".
    ''' </summary>
    Public Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Long, ByVal FarmID As Long)

        MyBase.New()
        Select Case KeyCol
            Case Paddock.KeyCols.SeasonYearID_FarmID
            Case Else
                Throw New InvalidKeyColumnException(KeyCol)
        End Select
        Me.KeyColumn(KeyCol, KeyID)
        ' KeyColumn sets m_keyColumn to the enum name "SeasonYearID_FarmID", which getData would
        ' use as a column name, so it is replaced with the real column here.
        m_keyColumn = "SeasonYearID"
        m_keyFarmID = FarmID
        InitialisePopupMenuItems()

    End Sub

    ''' <summary>
    ''' Sets the key used by getData, which builds its SQL filter as m_keyColumn=m_keyID, so the
    ''' enum name must match a view column. Calling this directly with SeasonYearID_FarmID leaves
    ''' the column name unreplaced and m_keyFarmID unset.
    ''' </summary>
    Public Sub KeyColumn(ByVal KeyCol As KeyCols, ByVal KeyID As Long)

        If [Enum].IsDefined(GetType(KeyCols), KeyCol) = False Then
            Throw New InvalidKeyColumnException(KeyCol)
        End If
        m_keyCol = KeyCol
        m_keyColumn = KeyCol.ToString
        m_keyID = KeyID

    End Sub

    ''' <summary>
    ''' Three items are added unconditionally. The blank recommendation item needs full access and
    ''' ShowRALTEVIA, and the sample order item needs ShowSMEA.
    ''' </summary>
    Private Sub InitialisePopupMenuItems()

        'Add the paddock specific menu items e.g. order, move, combine etc..
        Dim assembly As System.Reflection.Assembly
        assembly = System.Reflection.Assembly.GetExecutingAssembly()

        m_popupMenuItemCollection.Add(New SoilMate.Data.PopupMenuItem("Order Paddocks", AddressOf orderPaddocks_Click, False, False, True, False, modMain.g_iconOrder, False, False, True, True))
        m_popupMenuItemCollection.Add(New SoilMate.Data.PopupMenuItem("Move Paddock", AddressOf movePaddock_Click, False, False, True, False, modMain.g_iconMove, False, False, True, False))
        m_popupMenuItemCollection.Add(New SoilMate.Data.PopupMenuItem("Combine Paddocks", AddressOf combinePaddocks_Click, False, False, True, False, modMain.g_iconCombine, False, False, True, False))
        If g_currentUserLimitedAccess = False Then
            If g_currentUserLicenceDetail.ShowRALTEVIA = True Then
                Me.m_popupMenuItemCollection.Add(New PopupMenuItem("Recommendation from No Lab Test...", AddressOf blankRecommendationWizard_Click, False, False, True, False, modMain.g_iconRecommendation, False, False, False, True))
            End If
        End If

        If g_currentUserLicenceDetail.ShowSMEA Then
            Me.m_popupMenuItemCollection.Add(New PopupMenuItem("New Sample Order", AddressOf orderSample_Click, False, False, True, False, modMain.g_iconLabTestNew, False, False, True, False))
        End If

    End Sub

    ''' <summary>
    ''' NodeID is the clicked paddock's ID. A failed prelogged lab test load only records
    ''' m_lastError, and the purchase order form opens regardless, non-modally as an MDI child.
    ''' </summary>
    Private Sub orderSample_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)

        Dim selectedPaddockID As Integer = NodeID

        Dim loadedLabTest As New SoilMate.LabTest.LabTestPreloggedUtil

        With New SoilMate.Linq.SoilMate_LinqDataContext(modMain.g_connectionString)

            Dim thePaddock As SoilMate.Linq.Paddock = (From x In .Paddocks Where (x.PaddockID = selectedPaddockID) Select x).FirstOrDefault

        End With


        If loadedLabTest.LoadLabTestPrelogged(EditModes.Add, 0, Nothing, True, False) = False Then
            m_lastError = loadedLabTest.LastError
        End If

        Dim frm As frmPurchaseOrder
        frm = New frmPurchaseOrder("")

        frm.PaddockID = selectedPaddockID
        frm.MdiParent = g_frmMainRibbon
        frm.Show()

    End Sub


    ''' <summary>
    ''' Loads the clicked paddock only to learn its FarmID, then opens the ordering dialog on a
    ''' farm-keyed Paddock so that it covers every paddock of that farm.
    ''' </summary>
    Private Sub orderPaddocks_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)

        'Get the paddock object. We only need one paddock object.
        Dim Paddock As New SoilMate.Data.Paddock
        Paddock.loadDetail(EditModes.Edit, NodeID)

        Dim frm As New frmDetailPaddockOrder(New Data.Paddock(SoilMate.Data.Paddock.KeyCols.FarmID, Paddock.FarmID))
        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing

        Paddock = Nothing

    End Sub


    ''' <summary>
    ''' The wizard is modal, so Dispose runs only after the user closes it.
    ''' </summary>
    Private Sub movePaddock_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)

        Dim frm As New frmWizardSplitPaddock(frmWizardSplitPaddock.Source.Paddock, NodeID)
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    Private Sub combinePaddocks_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)

        Dim frm As New frmWizardCombinePaddocks(NodeID)
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' When the wizard returns OK, the recommendation it created is opened for editing through
    ''' Recommendation.formDetail.
    ''' </summary>
    Private Sub blankRecommendationWizard_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)

        Dim result As DialogResult = System.Windows.Forms.DialogResult.Cancel
        Dim newRecommendationID As Long

        Dim frmWizard As New frmWizardRecommendationBlank(Me, NodeID)
        With frmWizard
            .ShowDialog()
            ' The result and new ID are read before Dispose, while the form's fields are still
            ' available.
            result = .DialogResult
            newRecommendationID = .newRecommendationID
            .Dispose()
        End With
        frmWizard = Nothing

        If result = DialogResult.OK Then
            Dim Recommendation As New Data.Recommendation
            Dim frmDetailRecommendation As frmDetailRecommendation = Recommendation.formDetail(EditModes.Edit, newRecommendationID)
            ' formDetail returns Nothing when its load fails, in which case no form is shown.
            If frmDetailRecommendation Is Nothing = False Then ShowForm(frmDetailRecommendation)
        End If

    End Sub


#End Region


#Region " Properties "

    <System.ComponentModel.Browsable(False)> _
    Public Overrides ReadOnly Property ID() As Integer
        Get
            ' CInt narrows the Long ID and throws OverflowException for values above
            ' Int32.MaxValue.
            Return CInt(m_paddockID)
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property FarmID() As Long
        Get
            Return m_farmID
        End Get
    End Property


    <System.ComponentModel.Browsable(False)> _
    Private m_paddockID As Long


    <System.ComponentModel.Browsable(False)> _
    Private m_farmID As Long

    Public Property PaddockName() As String
        Get
            Return m_paddockName
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing and "" as equal, so assigning "" over Nothing
            ' does not set m_modified.
            If m_paddockName <> Value Then
                m_paddockName = Value
                m_modified = True
            End If
        End Set
    End Property
    Private m_paddockName As String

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
    Private m_generalNotes As String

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
    Private m_fertilizerNotes As String

    ''' <summary>
    ''' Object so it can hold DBNull.Value as well as a number.
    ''' </summary>
    Public Property Area() As Object
        Get
            Return m_area
        End Get
        Set(ByVal Value As Object)
            ' Comparison is done on text: DBNull & "" gives "", so assigning "" over DBNull leaves
            ' m_modified False, and 12.5 compared with "12.5" counts as unchanged.
            If m_area & "" <> Value & "" Then
                m_area = Value
                m_modified = True
            End If
        End Set
    End Property
    Private m_area As Object

    Public ReadOnly Property KeyCol() As KeyCols
        Get
            Return m_keyCol
        End Get
    End Property

    Public ReadOnly Property KeyFarmID() As Long
        Get
            Return m_keyFarmID
        End Get
    End Property


    <System.ComponentModel.Browsable(False)> _
    Private m_seasonYearID As Long

    ''' <summary>
    ''' Unlike the other setters, this one does not set m_modified.
    ''' </summary>
    Public Property OrderID() As Integer
        Get
            Return m_orderID
        End Get
        Set(ByVal Value As Integer)
            m_orderID = Value
        End Set
    End Property
    Private m_orderID As Integer

    ''' <summary>
    ''' DBNull for a new record, read from the row when editing, or a Guid set by mergeDetail.
    ''' updateDetail sends it only in Add mode.
    ''' </summary>
    Private m_uniqueRefLocal As Object

#End Region


#Region " Methods - Control "

    Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As System.Windows.Forms.Form

        If loadDetail(editMode, nodeID) Then
            Return New frmDetailPaddock(Me)
        Else
            Return Nothing
        End If

    End Function


    ''' <summary>
    ''' The mode stored here is what updateDetail later uses to choose between add and update.
    ''' </summary>
    Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean

        m_editMode = editMode
        m_paddockID = nodeID

        Select Case m_editMode
            Case SoilMate.Data.EditModes.Add
                Return addDetail()
            Case SoilMate.Data.EditModes.Edit
                Return getDetail()
            Case Else
                m_lastError = "Undefined edit mode: " & m_editMode.ToString
                Return False
        End Select

    End Function


    ''' <summary>
    ''' Blank record defaults. The farm comes from the key: with a FarmID key m_keyID is the farm,
    ''' while with a season key m_keyID is the season year, so m_keyFarmID is used instead.
    ''' </summary>
    Private Function addDetail() As Boolean

        Dim keyID As Long
        Select Case m_keyCol
            Case KeyCols.FarmID
                keyID = m_keyID
            Case KeyCols.SeasonYearID_FarmID
                keyID = m_keyFarmID
            Case Else
                Throw New InvalidKeyColumnException(m_keyCol)
        End Select

        m_paddockID = 0
        m_farmID = keyID
        m_paddockName = ""
        m_generalNotes = ""
        m_fertilizerNotes = ""
        m_area = DBNull.Value
        m_dateCreated = DBNull.Value
        m_dateModified = DBNull.Value
        m_orderID = Int32.MaxValue
        m_updateVer = Nothing
        m_uniqueRefLocal = DBNull.Value
        ' A freshly initialised record starts unmodified, even though every field was just
        ' assigned.
        m_modified = False

        Return True

    End Function


    ''' <summary>
    ''' All columns are read inside one Try, so a missing column or a DBNull PaddockName ends with
    ''' False. Fields assigned before the failing column keep their new values.
    ''' </summary>
    Private Function getDetail() As Boolean

        Dim dt As DataTable = m_dataUtil.getData("Paddock", "PaddockID", m_paddockID)
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        Else
            ' Zero rows, for example a deleted ID, fail in the same way as duplicate rows.
            If dt.Rows.Count <> 1 Then
                m_lastError = "Unexpected number of records returned " & dt.Rows.Count
                Return False
            Else
                Dim row As DataRow
                row = dt.Rows(0)

                Try
                    m_farmID = CLng(row("FarmID"))
                    m_paddockName = row("PaddockName")

                    ' Concatenating with "" turns DBNull notes into empty strings, while Area
                    ' keeps DBNull as is.
                    m_generalNotes = row("GeneralNotes") & ""
                    m_fertilizerNotes = row("FertilizerNotes") & ""

                    m_area = row("Area")

                    m_dateCreated = row("DateCreated")
                    m_dateModified = row("dateModified")
                    m_updateVer = row("UpdateVer")
                    m_modified = False
                    m_uniqueRefLocal = row("UniqueRefLocal")
                    m_orderID = CInt(row("OrderID"))

                    Return True

                Catch ex As Exception
                    m_lastError = "Invalid column - " & ex.Message
                    Return False
                End Try
            End If
        End If

    End Function


    ''' <summary>
    ''' Uses m_paddockID, so the paddock must already be loaded; the call runs with no transaction.
    ''' </summary>
    Public Function movePaddock(ByVal FarmID As Long) As Boolean

        ' Execute Sp to perform the move
        Dim params(1) As SqlParameter
        params(0) = New SqlParameter("@PaddockID", m_paddockID)
        params(1) = New SqlParameter("@FarmID", FarmID)
        If m_dataUtil.executeSP("sp_Paddock_Move", params, Nothing) = False Then
            m_lastError = m_dataUtil.lastError
            Return False
        Else
            Return True
        End If

    End Function


    Public Overrides Function updateDetail(Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean

        Dim StoredProcedureName As String = ""
        Dim paramCount As Integer

        Select Case m_editMode
            Case SoilMate.Data.EditModes.Add
                StoredProcedureName = "sp_Paddock_Add"
                ' paramCount is the upper array bound, not a count: Add fills indexes 0 to 6
                ' (seven parameters) and Edit fills 0 to 7 (eight).
                paramCount = 6
            Case SoilMate.Data.EditModes.Edit
                StoredProcedureName = "sp_Paddock_Update"
                paramCount = 7
            Case Else
                m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                Return False
        End Select

        ' Runs after the mode check, so an invalid mode is reported before any validation message.
        If validateDetail() = False Then
            Return False
        End If

        Dim params(paramCount) As SqlParameter
        Dim pID As SqlParameter = Nothing

        Select Case m_editMode
            Case SoilMate.Data.EditModes.Add
                ' In Add mode the procedure returns the new ID through this output parameter, and
                ' it is read back after a successful call.
                pID = New SqlParameter("@PaddockID", SqlDbType.Int)
                pID.Direction = ParameterDirection.Output
            Case SoilMate.Data.EditModes.Edit
                pID = New SqlParameter("@PaddockID", m_paddockID)
        End Select

        params(0) = pID
        params(1) = New SqlParameter("@FarmID", m_farmID)
        params(2) = New SqlParameter("@PaddockName", m_paddockName)
        params(3) = New SqlParameter("@GeneralNotes", DataUtil.stringToNull(m_generalNotes))
        params(4) = New SqlParameter("@FertilizerNotes", DataUtil.stringToNull(m_fertilizerNotes))
        params(5) = New SqlParameter("@Area", DataUtil.doubleToNull(m_area))

        Select Case m_editMode
            Case SoilMate.Data.EditModes.Add
                params(6) = New SqlParameter("@UniqueRefLocal", m_uniqueRefLocal)
            Case SoilMate.Data.EditModes.Edit
                ' Edit sends back the UpdateVer read by getDetail, so an edit needs a prior load.
                ' OrderID is sent only on Edit, which is how the ordering dialog's changes would
                ' be saved.
                params(6) = New SqlParameter("@UpdateVer", m_updateVer)
                params(7) = New SqlParameter("@OrderID", m_orderID)
        End Select

        Try

            If m_dataUtil.executeSP(StoredProcedureName, params, transaction) Then

                Select Case m_editMode
                    Case EditModes.Add
                        ' m_editMode stays Add after this, so calling updateDetail again on the
                        ' same object would run sp_Paddock_Add again.
                        m_paddockID = CLng(pID.Value)
                End Select

                Return True

            Else
                m_lastError = m_dataUtil.lastError
                Return False
            End If

        Catch ex As Exception
            ' Exceptions from the call or the ID conversion are turned into a False result with
            ' the message kept.
            m_lastError = ex.Message
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Nothing &amp; "" equals "", so a Nothing name fails as blank. The Area rule is delegated to
    ''' m_dataUtil.validateDouble.
    ''' </summary>
    Private Function validateDetail() As Boolean

        If m_paddockName & "" = "" Then
            m_lastError = "Paddock Name must not be blank"
            Return False
        End If

        If m_dataUtil.validateDouble(m_area, True, True) = False Then
            m_lastError = "Area must be blank or a postive number"
            Return False
        End If

        Return True

    End Function


    ''' <summary>
    ''' Two passes. The first stops at the first ID that fails validateDeleteDetail and asks once,
    ''' defaulting to No; Yes sets ForceDelete for every ID. The second deletes the IDs in list
    ''' order. An empty list skips both passes and returns True.
    ''' </summary>
    Public Overrides Function deleteDetail(ByVal IDCollection As System.Collections.Generic.List(Of Integer), Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean

        Dim Validated As Boolean = False
        For Each paddockID As Integer In IDCollection
            ' A failed lookup in validateDeleteDetail counts the same as existing dependents and
            ' also triggers the prompt.
            If validateDeleteDetail(paddockID) = False Then
                Validated = True
                Exit For
            End If
        Next

        Dim ForceDelete As Boolean = False
        If Validated Then
            If MsgBox("The nominated Paddock/s contains related details." _
                        & vbNewLine & "Do you wish to continue with the delete and delete Paddock and all related details?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2) <> MsgBoxResult.Yes Then
                Return False
            End If
            ForceDelete = True
        End If

        Dim deletedIDs As New System.Collections.Generic.List(Of Integer)
        For Each paddockID As Integer In IDCollection

            Dim params(1) As SqlParameter
            params(0) = New SqlParameter("@PaddockID", paddockID)
            params(1) = New SqlParameter("@ForceDelete", ForceDelete)
            If m_dataUtil.executeSP("sp_Paddock_Delete", params, transaction) = False Then
                m_lastError = m_dataUtil.lastError
                ' With no caller transaction, the IDs already deleted before a failure are still
                ' reported; with a transaction, nothing is reported on failure.
                If transaction Is Nothing AndAlso deletedIDs.Count > 0 Then
                    DataUtil.sendDeletionToCornerPost("Paddock", deletedIDs)
                End If
                Return False
            End If
            deletedIDs.Add(paddockID)

        Next

        ' After full success the whole input list is reported, not deletedIDs.
        DataUtil.sendDeletionToCornerPost("Paddock", IDCollection)

        Return True

    End Function

    ''' <summary>
    ''' Checks management zones first and paddock plans second, returning at the first table that
    ''' has rows or whose lookup fails.
    ''' </summary>
    Private Function validateDeleteDetail(ByVal ID As Integer) As Boolean

        m_lastError = ""

        Dim dt As DataTable = m_dataUtil.getData("ManagementZone", "PaddockID", ID)
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        ElseIf dt.Rows.Count > 0 Then
            m_lastError = "Unable to delete Paddock/s because one or more management zones exist for this paddock."
            Return False
        End If

        dt = m_dataUtil.getData("PaddockPlan", "PaddockID", ID)
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        ElseIf dt.Rows.Count > 0 Then
            m_lastError = "Unable to delete Paddock/s because one or more paddock plans exist for this paddock."
            Return False
        End If

        Return True

    End Function


    Public Overrides ReadOnly Property NodeName() As String
        Get
            Return "Paddock"
        End Get
    End Property

    Public Overrides ReadOnly Property NodeKeyName() As String
        Get
            Return "PaddockID"
        End Get
    End Property


    ''' <summary>
    ''' Builds the folder shown under one paddock. The FarmID key adds Paddock Plans and, with
    ''' ShowSMEA, splits lab tests by sample type. The season key passes m_keyID as the season year
    ''' to its children. Any other key returns Nothing.
    ''' </summary>
    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer

        Select Case m_keyCol
            Case KeyCols.FarmID

                Dim paddockFolder As New Folder("PaddockID", nodeID)
                With paddockFolder

                    If g_currentUserLicenceDetail.ShowSMEA Then

                        Dim LabTests As New Folder("", 0)
                        With LabTests

                            .addNode("Sample Logging", New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged, LabTestPrelogged.KeyCols.PaddockID, nodeID))
                            .addNode("Lab Tests Matched", New LabTestPrelogged(LabTestPrelogged.ListModes.Matched, LabTestPrelogged.KeyCols.PaddockID, nodeID))

                        End With

                        .addNode("Lab Test Processing", LabTests)

                    End If

                    If g_currentUserLicenceDetail.ShowSMEA Then

                        Dim LabTests As New Folder("", 0)
                        With LabTests

                            Dim dataContext As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
                            ' Chain of lookups: zones of the paddock, then sections in those
                            ' zones, then lab tests in those sections, reduced to distinct sample
                            ' type description and ID pairs. Each ToList runs a query, and LINQ to
                            ' SQL sends the Contains lists as IN filters.
                            Dim mgmtZoneIDs = (From x In dataContext.ManagementZones Where x.PaddockID = nodeID Select CInt(x.ManagementZoneID)).ToList
                            Dim paddockSectionIDs = (From x In dataContext.PaddockSections Where (mgmtZoneIDs.Contains(x.ManagementZoneID)) Select CInt(x.PaddockSectionID)).ToList
                            Dim labTestGroups = (From x In dataContext.LabTests Where (paddockSectionIDs.Contains(CInt(x.PaddockSectionID))) Select x.TestType.Ref_SampleType.Description, x.TestType.Ref_SampleType.SampleTypeID).Distinct.ToList

                            ' One LabTestGroup node per sample type that has tests; a paddock with
                            ' no tests gets an empty "Lab Tests" folder.
                            For Each item In labTestGroups
                                .addNode(item.Description, New LabTestGroup(CLng(item.SampleTypeID), LabTestGroup.KeyCols.PaddockID, nodeID))
                            Next

                        End With

                        .addNode("Lab Tests", LabTests)

                    Else
                        .addNode("Lab Tests", New LabTestGroup(LabTestGroup.KeyCols.PaddockID, nodeID))
                    End If

                    .addNode("Recommendations", New Recommendation(Recommendation.KeyCols.PaddockID, nodeID))
                    .addNode("Paddock Plans", New PaddockPlan(PaddockPlan.KeyCols.PaddockID, nodeID))
                    .addNode("Management Zones", New ManagementZone(ManagementZone.KeyCols.PaddockID, nodeID))

                End With         ' paddockFolder

                Return paddockFolder

            Case KeyCols.SeasonYearID_FarmID

                Dim paddockFolder As New Folder("PaddockID", nodeID)
                With paddockFolder

                    If g_currentUserLicenceDetail.ShowSMEA Then

                        Dim LabTests As New Folder("", 0)
                        With LabTests

                            .addNode("Sample Logging", New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged, LabTestPrelogged.KeyCols.SeasonYearID_PaddockID, m_keyID, nodeID))
                            .addNode("Lab Tests Matched", New LabTestPrelogged(LabTestPrelogged.ListModes.Matched, LabTestPrelogged.KeyCols.SeasonYearID_PaddockID, m_keyID, nodeID))

                        End With

                        .addNode("Lab Test Processing", LabTests)

                    End If

                    ' In the season view lab tests are keyed by paddock only, unlike the
                    ' recommendations and zones below.
                    .addNode("Lab Tests", New LabTestGroup(LabTestGroup.KeyCols.PaddockID, nodeID))
                    .addNode("Recommendations", New Recommendation(Recommendation.KeyCols.SeasonYearID_PaddockID, m_keyID, nodeID))
                    .addNode("Management Zones", New ManagementZone(ManagementZone.KeyCols.SeasonYearID_PaddockID, m_keyID, nodeID))

                End With

                Return paddockFolder

        End Select

        Return Nothing

    End Function

    Public Overrides Function getColumnID() As String
        Return NodeKeyName
    End Function

    Public Overrides Function getColumnName() As String
        Return "PaddockName"
    End Function

    ''' <summary>
    ''' updateListColumns saves nothing and getListRowsColumns returns this list, so these four
    ''' columns are always shown.
    ''' </summary>
    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection

        Dim columns As New ExplorerListColumnCollection

        With columns
            .Add("PaddockName", "Name", 150, FilterColumnTypes.Text)
            .Add("Area", 40, System.Windows.Forms.HorizontalAlignment.Right, FilterColumnTypes.Number)
            .Add("DateCreated", "Created", 100, FilterColumnTypes.DateTime)
            .Add("DateModified", "Modified", 100, FilterColumnTypes.DateTime)
        End With

        Return columns

    End Function

    Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
        Return defaultListColumns()
    End Function

    Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)
        ' User cannot choose which columns to display therefore nothing to save
    End Sub

    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable

        Select Case m_keyCol
            Case KeyCols.SeasonYearID_FarmID
                ' Season-keyed lists read vw_Paddock_Farm, while a FarmID key or no key reads
                ' vw_Paddock_List.
                Return getData("vw_Paddock_Farm", ExplorerFilter, m_sortColumn, m_sortSequence)
            Case Else
                Return getData("vw_Paddock_List", ExplorerFilter, m_sortColumn, m_sortSequence)
        End Select

    End Function

    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)
        ' User cannot choose the sort sequence therefore nothing to save
    End Sub

    ''' <summary>
    ''' Builds a WHERE string from the key fields, which are numbers, fetches all columns, then
    ''' applies the WorkRequired filter in memory.
    ''' </summary>
    Private Function getData(ByVal fromSource As String, ByVal ExplorerFilter As ExplorerFilter, ByVal orderColumn As String, ByVal sortSequence As SortSequences) As DataTable

        Dim where As String = ""
        Dim operand As String = ""

        ' With no key column no key filter is added, and the whole view is returned.
        If m_keyColumn <> "" Then
            where = m_keyColumn & "=" & m_keyID
            operand = " AND"
        End If

        ' The operand avoids a leading AND: "SeasonYearID=7" becomes "SeasonYearID=7 AND
        ' FarmID=12".
        If m_keyCol = KeyCols.SeasonYearID_FarmID Then
            where = where & operand & " FarmID=" & m_keyFarmID
            operand = " AND"
        End If

        Dim dt As DataTable = m_dataUtil.getData(fromSource, "*", where, orderColumn, sortSequence, False)

        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return Nothing
        End If

        Select Case ExplorerFilterType(ExplorerFilter)
            Case SoilMate.Data.ExplorerFilterTypes.WorkRequired
                'Get data table listing paddocks linked to WorkRequired (LabtestRecommendation recs only)
                If ExplorerFilter.dtPaddock Is Nothing Then
                    Dim sql As String
                    sql = "SELECT DISTINCT PaddockID FROM vw_LabTestRecommendation"
                    ExplorerFilter.dtPaddock = m_dataUtil.getData(sql)
                    If ExplorerFilter.dtPaddock Is Nothing = False Then
                        ' Rows.Find below needs a primary key on the table.
                        ExplorerFilter.dtPaddock.PrimaryKey = New DataColumn() {ExplorerFilter.dtPaddock.Columns("PaddockID")}
                    End If
                End If
                ' If the lookup failed, dtPaddock stays Nothing and the list is returned
                ' unfiltered.
                If ExplorerFilter.dtPaddock Is Nothing = False Then
                    ' Walks backwards so that RemoveAt does not shift rows that have not been
                    ' visited yet.
                    For index As Integer = dt.Rows.Count - 1 To 0 Step -1
                        Dim dtrow As DataRow = dt.Rows(index)
                        Dim row As DataRow = ExplorerFilter.dtPaddock.Rows.Find(dtrow("PaddockID"))
                        If row Is Nothing Then
                            dt.Rows.RemoveAt(index)
                        End If
                    Next
                End If
        End Select

        Return dt

    End Function

#End Region


#Region " Methods - Actions "

    ''' <summary>
    ''' Applies imported paddock values and saves them. In Edit mode getDetail runs first to get
    ''' UpdateVer and the stored fields, and it also overwrites m_farmID from the row, so the FarmID
    ''' argument only takes effect in Add mode. In Add mode addDetail is not called.
    ''' </summary>
    Public Function mergeDetail(ByVal editMode As EditModes, ByVal nodeID As Long, ByVal FarmID As Long, ByVal Paddock As MergeDocumentOrganisationFarmPaddock) As Boolean

        m_editMode = editMode
        m_paddockID = nodeID
        m_farmID = FarmID

        If m_editMode = EditModes.Edit Then
            If getDetail() = False Then
                Return False
            End If
        End If

        m_paddockName = Paddock.PaddockName
        m_generalNotes = Paddock.GeneralNotes
        m_fertilizerNotes = Paddock.FertilizerNotes
        m_orderID = Paddock.OrderID
        ' New Guid throws if the value is not a valid GUID, and nothing here catches it.
        m_uniqueRefLocal = New Guid(Paddock.UniqueRefLocal)
        m_area = Paddock.Area

        Return updateDetail(Nothing)

    End Function

    Public Function combinePaddock(ByVal PaddockID As Long) As Boolean

        ' Execute Sp to perform the combine
        Dim params(1) As SqlParameter
        params(0) = New SqlParameter("@PaddockID", m_paddockID)
        params(1) = New SqlParameter("@CombinedPaddockID", PaddockID)
        If m_dataUtil.executeSP("sp_Paddock_Combine", params, Nothing) = False Then
            m_lastError = m_dataUtil.lastError
            Return False
        Else
            Return True
        End If

    End Function


#End Region


End Class
End Namespace
