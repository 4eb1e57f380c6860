' Manages recommendation groups: it loads and saves a group's name through add or update stored
' procedures, lists groups for one season year and farm, and deletes groups. loadDetail records
' the edit mode, and updateDetail later uses it to pick the procedure and its last parameter:
' UniqueRefLocal on Add, UpdateVer on Edit. Deletion first looks for Recommendation rows in each
' group and asks the user before forcing a delete of related details. After all deletes succeed,
' it reports the deleted IDs through DataUtil.sendDeletionToCornerPost. In the tree, each group
' has a Recommendations child folder and a popup item that opens the move wizard.
Imports System.Data.SqlClient
Namespace Data
Public Class RecommendationGroup
    Inherits Explorer

    Public Enum KeyCols
        ''' <summary>
        ''' This single key pairs two IDs. Only the three-argument constructor stores both, while
        ''' KeyColumn stores a single ID in m_keyID.
        ''' </summary>
        SeasonYearID_FarmID = 1
    End Enum


    Private m_keyCol As KeyCols
    Private m_sortColumn As String = "RecommendationGroupName"
    Private m_sortSequence As SortSequences = SortSequences.Ascending


    ''' <summary>
    ''' This constructor builds no popup menu items and leaves m_keyCol at 0, which is not a KeyCols
    ''' member, so getListRows takes its generic branch.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Unlike KeyColumn, this constructor leaves m_keyColumn and m_keyID unset. getListRows reads
    ''' the two stored IDs directly for this key.
    ''' </summary>
    Public Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Long, ByVal KeyID2 As Long)
        Select Case KeyCol
            Case KeyCols.SeasonYearID_FarmID
                m_keySeasonYearID = KeyID
                m_keyFarmID = KeyID2
            Case Else
                Throw New InvalidKeyColumnException(KeyCol)
        End Select
        m_keyCol = KeyCol

        InitialisePopupMenuItems()
    End Sub

    ''' <summary>
    ''' After this runs with SeasonYearID_FarmID, getListRows still filters on m_keySeasonYearID and
    ''' m_keyFarmID and ignores the m_keyID set here.
    ''' </summary>
    Public Sub KeyColumn(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
        If [Enum].IsDefined(GetType(KeyCols), KeyCol) = False Then
            Throw New InvalidKeyColumnException(KeyCol)
        End If
        m_keyCol = KeyCol
        m_keyColumn = KeyCol.ToString
        m_keyID = KeyID
    End Sub

    Private Sub InitialisePopupMenuItems()
        RemoveDefaultAddMenuItem()
        m_popupMenuItemCollection.Add(New PopupMenuItem("Move Recommendation Group", AddressOf moveRecommendation_Click, False, False, True, False, modMain.g_iconMove, False, False, False, True))
    End Sub

    ''' <summary>
    ''' Loads the group's recommendations and opens the move wizard for the first one only, because
    ''' Exit For ends the loop after one dialog. A group with no recommendations opens nothing.
    ''' </summary>
    Private Sub moveRecommendation_Click(ExplorerNode As Explorer, NodeID As Integer)
        Dim rec As New Recommendation(Recommendation.KeyCols.RecommendationGroupID, NodeID)
        For Each row As DataRow In rec.getListRows.Rows
            Dim wizMove As New frmWizardRecommendationMove(New Recommendation, row.Item("RecommendationID"), 0)
            wizMove.ShowDialog()
            Exit For
        Next
    End Sub


    Private m_recommendationGroupID As Long
    Private m_recommendationGroupName As String
    ''' <summary>
    ''' Declared as Object so it can hold DBNull for a new record, the stored value after a load, or
    ''' a Guid after mergeDetail.
    ''' </summary>
    Private m_uniqueRefLocal As Object

    Private m_keyFarmID As Long
    Private m_keySeasonYearID As Long


    Public Overrides ReadOnly Property ID As Integer
        Get
            Return m_recommendationGroupID
        End Get
    End Property
    Public Property RecommendationGroupName As String
        Get
            Return m_recommendationGroupName
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing and "" as equal, so switching between them does
            ' not set m_modified.
            If m_recommendationGroupName <> Value Then
                m_recommendationGroupName = Value
                m_modified = True
            End If
        End Set
    End Property


    ''' <summary>
    ''' Only Edit yields a form, and only when loadDetail succeeds. Add or any other mode returns
    ''' Nothing with m_lastError set, and a failed load returns Nothing with the error that
    ''' getDetail stored.
    ''' </summary>
    Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As System.Windows.Forms.Form
        m_editMode = editMode
        m_recommendationGroupID = nodeID
        Select Case m_editMode
            Case EditModes.Edit
                If loadDetail(editMode, nodeID) Then
                    Dim frm As New frmDetailRecommendationGroup(ME)
                    Return frm
                Else
                    Return Nothing
                End If
            Case Else
                m_lastError = "Undefined edit mode: " & m_editMode.ToString
                Return Nothing
        End Select

    End Function

    Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
        m_editMode = editMode
        m_recommendationGroupID = nodeID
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
        m_recommendationGroupName = ""

        ' The dates and UniqueRefLocal start as DBNull. On Add, UniqueRefLocal is passed unchanged
        ' as @UniqueRefLocal.
        m_dateCreated = DBNull.Value
        m_dateModified = DBNull.Value
        m_updateVer = Nothing
        m_uniqueRefLocal = DBNull.Value
        m_modified = False
        Return True
    End Function

    Private Function getDetail() As Boolean


        Dim dt As DataTable = m_dataUtil.getData("RecommendationGroup", "RecommendationGroupID", m_recommendationGroupID)
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        End If
        If dt.Rows.Count <> 1 Then
            m_lastError = "Unexpected number of records returned " & dt.Rows.Count
            Return False
        Else
            With dt.Rows(0)
                Try
                    ' Appending "" turns a DBNull name into an empty string, so the name field
                    ' never holds DBNull after a load.
                    m_recommendationGroupName = .Item("RecommendationGroupName") & ""
                    m_dateCreated = .Item("DateCreated")
                    m_dateModified = .Item("dateModified")
                    m_updateVer = .Item("UpdateVer")
                    m_uniqueRefLocal = .Item("UniqueRefLocal")
                    m_modified = False
                    Return True
                Catch ex As Exception
                    m_lastError = "Invalid column - " & ex.Message
                    Return False
                End Try
            End With
        End If

    End Function

    Public Overrides Function updateDetail(Optional ByVal transaction As SqlTransaction = Nothing) As Boolean


        Dim updateSP As String

        Select Case m_editMode
            Case EditModes.Add
                updateSP = "sp_RecommendationGroup_Add"
            Case EditModes.Edit
                updateSP = "sp_RecommendationGroup_Update"
            Case Else
                m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                Return False
        End Select
        If validateDetail() = False Then
            Return False
        End If
        ' There are three slots: the ID, the name, and a last parameter that depends on the mode.
        Dim parameters(2) As SqlParameter
        Dim newIDParam As SqlParameter = Nothing
        Select Case m_editMode
            Case EditModes.Add
                newIDParam = New SqlParameter("@RecommendationGroupID", SqlDbType.Int)
                newIDParam.Direction = ParameterDirection.Output
            Case EditModes.Edit
                newIDParam = New SqlParameter("@RecommendationGroupID", m_recommendationGroupID)
        End Select
        parameters(0) = newIDParam
        parameters(1) = New SqlParameter("@RecommendationGroupName", m_recommendationGroupName)
        Select Case m_editMode
            Case EditModes.Add
                parameters(2) = New SqlParameter("@UniqueRefLocal", m_uniqueRefLocal)
            ' This branch is reached only for Edit, because every other mode except Add has
            ' already returned above.
            Case Else
                parameters(2) = New SqlParameter("@UpdateVer", m_updateVer)
        End Select

        Try
            If m_dataUtil.executeSP(updateSP, parameters, transaction) = True Then
                Select Case m_editMode
                    Case EditModes.Add
                        ' The new ID is read only after executeSP reports success. A failed call
                        ' leaves the ID that loadDetail set.
                        m_recommendationGroupID = newIDParam.Value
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

    Public Overrides Function deleteDetail(ByVal IDCollection As System.Collections.Generic.List(Of Integer), Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean

        ' Checking stops at the first group that has recommendations. A failed lookup inside
        ' validateDeleteDetail also counts as bound and leads to the same prompt.
        Dim isBound As Boolean = False
        For Each itemID As Integer In IDCollection
            If validateDeleteDetail(itemID) = False Then
                isBound = True
                Exit For
            End If
        Next
        Dim forceDelete As Boolean = False
        If isBound = True Then
            ' DefaultButton2 makes No the default answer, and choosing No returns before anything
            ' is deleted. Yes sets ForceDelete for every ID in the list, not only for the bound
            ' ones.
            If MsgBox("The nominated Recommendation Group/s contains related details." & vbNewLine & _
                        "Do you wish to continue with the delete and delete Recommendation Group and all related details?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                forceDelete = True
            Else
                Return False
            End If
        End If

        ' Deletes stop at the first failure. Groups already deleted stay deleted unless the caller
        ' rolls back the transaction, and the notification below is skipped.
        For Each itemID As Integer In IDCollection
            Dim parameters(1) As SqlParameter
            parameters(0) = New SqlParameter("@RecommendationGroupID", itemID)
            parameters(1) = New SqlParameter("@ForceDelete", forceDelete)
            Dim ok As Boolean = m_dataUtil.executeSP("sp_RecommendationGroup_Delete", parameters, transaction)
            If ok = False Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If
        Next
        ' Runs only after every delete has succeeded and receives the whole ID list. It is called
        ' even when the deletes ran inside a transaction that this method does not commit.
        DataUtil.sendDeletionToCornerPost("RecommendationGroup", IDCollection)
        Return True
    End Function

    Private Function validateDeleteDetail(ByVal ID As Integer) As Boolean
        m_lastError = ""
        'check for existense relationships
        Dim dt As DataTable = m_dataUtil.getData("Recommendation", "RecommendationGroupID", ID)
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        End If
        If dt.Rows.Count > 0 Then
            m_lastError = "Unable to delete Recommendation Group/s because one or more Recommendations exist for this Recommendation Group."
            Return False
        End If

        Return True
    End Function


    Private Function validateDetail() As Boolean
        ' An empty or Nothing name fails here, so updateDetail never calls a procedure for an
        ' unnamed group.
        If m_recommendationGroupName = "" Then
            m_lastError = "Order reference must not be blank"
            Return False
        End If

        Return True
    End Function

    Public Overrides ReadOnly Property NodeName As String
        Get
            Return "RecommendationGroup"
        End Get
    End Property

    Public Overrides ReadOnly Property NodeKeyName As String
        Get
            Return "RecommendationGroupID"
        End Get
    End Property

    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
        ' The child folder is keyed by the group ID and holds a Recommendation explorer limited to
        ' this group.
        Dim fol As New Folder("RecommendationGroupID", nodeID)
        With fol
            .addNode("Recommendations", New Recommendation(Recommendation.KeyCols.RecommendationGroupID, nodeID))
        End With
        Return fol
    End Function

    Public Overrides Function getColumnID() As String
        Return NodeKeyName
    End Function

    Public Overrides Function getColumnName() As String
        Return "RecommendationGroupName"
    End Function

    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
        Dim cols As New ExplorerListColumnCollection
        With cols
            .Add("RecommendationGroupName", "Name", 150, FilterColumnTypes.Text)
            .Add("DateCreated", "Created", 100, FilterColumnTypes.DateTime)
            .Add("DateModified", "Modified", 100, FilterColumnTypes.DateTime)
        End With

        Return cols
    End Function


    Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
        Return Me.defaultListColumns
    End Function

    Public Overrides Sub updateListColumns(ByVal columns As SoilMate.Data.ExplorerListColumnCollection)
    End Sub

    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
        Dim dt As DataTable
        Select Case m_keyCol
            Case KeyCols.SeasonYearID_FarmID
                ' For this key the filter is built as text, so SeasonYearID 5 and FarmID 12 give
                ' "SeasonYearID = 5 AND FarmID = 12", always sorted ascending. Other keys use
                ' m_keyColumn and m_keyID with the stored sort sequence.
                dt = m_dataUtil.getData("vw_RecommendationGroup_List", "*", "SeasonYearID = " & m_keySeasonYearID & " AND FarmID = " & m_keyFarmID, m_sortColumn, SortSequences.Ascending, True)
            Case Else
                dt = m_dataUtil.getData("vw_RecommendationGroup_List", m_keyColumn, m_keyID, m_sortColumn, m_sortSequence)
        End Select
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
        End If
        Return dt
    End Function

    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)
    End Sub

    ''' <summary>
    ''' The ID is set directly, so Edit updates that group. New Guid throws for text that is not a
    ''' valid GUID, and that exception escapes because it happens before updateDetail's Try.
    ''' </summary>
    Public Function mergeDetail(ByVal editMode As EditModes, ByVal RecommendationGroupID As Long, ByVal RecommendationGroup As MergeDocumentRecommendationGroup) As Boolean
        m_editMode = editMode
        m_recommendationGroupID = RecommendationGroupID
        m_recommendationGroupName = RecommendationGroup.RecommendationGroupName
        m_uniqueRefLocal = New Guid(RecommendationGroup.UniqueRefLocal)
        Return updateDetail()
    End Function

End Class
End Namespace
