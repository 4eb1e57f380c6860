' Holds one row of the RecommendationBlendActual table for the explorer framework. It follows the
' same load, save and delete pattern as RecommendationBlend, but has no crop cycle field and no
' list. loadDetail records the edit mode and row ID, then either resets the fields or reads the
' single matching row, and the setters set m_modified only when a value changes. updateDetail
' picks the add or update stored procedure from that edit mode, so loadDetail or mergeDetail must
' run first. mergeDetail sets the row ID, mode and fields from a merge document entry and saves at
' once.
Imports System.Data.SqlClient

Namespace Data
    Public Class RecommendationBlendActual : Inherits Explorer
        Private m_sortColumn As String = ""
        Private m_sortSequence As SortSequences = SortSequences.Ascending
        Private m_recommendationBlendActualID As Long
        Private m_recommendationID As Long
        ''' <summary>
        ''' This and the other blend ID are held as Object so a DBNull from a row or from addDetail
        ''' can be kept. Both go through DataUtil.longToNull when saved.
        ''' </summary>
        Private m_FPDBlendID As Object
        Private m_otherBlendID As Object
        Private m_applicationCommentID As Long
        Private m_timingCommentID As Long
        Private m_FPDApplicationTypeID As Long
        Private m_sequence As Long

        ''' <summary>
        ''' There is no key-column constructor here, so this node never has a key to filter a list
        ''' by.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            InitialisePopupMenuItems()
        End Sub

        Private Sub InitialisePopupMenuItems()
            RemoveDefaultAddMenuItem()
            RemoveDefaultEditMenuItem()
            RemoveDefaultDeleteMenuItem()
        End Sub

        ''' <summary>
        ''' Row ID from loadDetail or mergeDetail, or from the output parameter after an add.
        ''' </summary>
        Public Overrides ReadOnly Property ID() As Integer
            Get
                Return m_recommendationBlendActualID
            End Get
        End Property
        Public Property RecommendationID() As Long
            Get
                RecommendationID = m_recommendationID
            End Get
            Set(ByVal value As Long)
                If m_recommendationID <> value Then
                    m_recommendationID = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property FPDBlendID() As Object
            Get
                FPDBlendID = m_FPDBlendID
            End Get
            Set(ByVal value As Object)
                ' Compares as text through &, so the same number boxed as different types counts
                ' as unchanged and leaves m_modified alone.
                If m_FPDBlendID & "" <> value & "" Then
                    m_FPDBlendID = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property OtherBlendID() As Object
            Get
                OtherBlendID = m_otherBlendID
            End Get
            Set(ByVal value As Object)
                If m_otherBlendID & "" <> value & "" Then
                    m_otherBlendID = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property ApplicationCommentID() As Long
            Get
                ApplicationCommentID = m_applicationCommentID
            End Get
            Set(ByVal value As Long)
                If m_applicationCommentID <> value Then
                    m_applicationCommentID = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property TimingCommentID() As Long
            Get
                TimingCommentID = m_timingCommentID
            End Get
            Set(ByVal value As Long)
                If m_timingCommentID <> value Then
                    m_timingCommentID = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property FPDApplicationTypeID() As Long
            Get
                FPDApplicationTypeID = m_FPDApplicationTypeID
            End Get
            Set(ByVal value As Long)
                If m_FPDApplicationTypeID <> value Then
                    m_FPDApplicationTypeID = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property Sequence() As Long
            Get
                Sequence = m_sequence
            End Get
            Set(ByVal value As Long)
                If m_sequence <> value Then
                    m_sequence = value
                    m_modified = True
                End If
            End Set
        End Property

        ''' <summary>
        ''' Every call returns Nothing, so no detail form exists for this node.
        ''' </summary>
        Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As System.Windows.Forms.Form
            Return Nothing
        End Function

        ''' <summary>
        ''' Mode and ID are stored before branching because getDetail, and later updateDetail, read
        ''' them. An unknown mode fails with m_lastError set.
        ''' </summary>
        Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
            m_editMode = editMode
            m_recommendationBlendActualID = nodeID
            Select Case m_editMode
                Case EditModes.Add : Return addDetail()
                Case EditModes.Edit : Return getDetail()
                Case Else
                    m_lastError = "Undefined edit mode: " & m_editMode.ToString()
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Sets up a blank new record: numeric IDs and sequence to 0, both blend IDs to
        ''' DBNull.Value and m_updateVer to Nothing. It also clears m_modified.
        ''' </summary>
        Private Function addDetail() As Boolean
            m_recommendationID = 0
            m_FPDBlendID = DBNull.Value
            m_otherBlendID = DBNull.Value
            m_applicationCommentID = 0
            m_timingCommentID = 0
            m_FPDApplicationTypeID = 0
            m_sequence = 0
            m_dateCreated = DBNull.Value
            m_dateModified = DBNull.Value
            m_updateVer = Nothing
            m_modified = False

            Return True
        End Function

        Private Function getDetail() As Boolean
            ' Looks up the row by RecommendationBlendActualID. A Nothing result means the read
            ' failed, and m_dataUtil's error is kept.
            Dim rec As DataTable = m_dataUtil.getData("RecommendationBlendActual", "RecommendationBlendActualID", m_recommendationBlendActualID)
            If rec Is Nothing Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If
            ' Any count but one fails, so an ID with no row gives "Unexpected number of records
            ' returned 0".
            If rec.Rows.Count <> 1 Then m_lastError = "Unexpected number of records returned " & rec.Rows.Count : Return False

            Dim myRow As DataRow
            myRow = rec.Rows(0)
            ' Reads are guarded, so a missing column, or a value that cannot be stored in its Long
            ' field, fails with an "Invalid column - " message.
            Try
                m_recommendationID = myRow("RecommendationID")
                m_FPDBlendID = myRow("FPDBlendID")
                m_otherBlendID = myRow("OtherBlendID")
                m_applicationCommentID = myRow("ApplicationCommentID")
                m_timingCommentID = myRow("TimingCommentID")
                m_FPDApplicationTypeID = myRow("FPDApplicationTypeID")
                m_sequence = myRow("Sequence")
                ' Dates are reset to DBNull.Value rather than taken from the row.
                m_dateCreated = DBNull.Value
                m_dateModified = DBNull.Value
                ' Sent back as @UpdateVer when the record is saved in Edit mode.
                m_updateVer = myRow("UpdateVer")
                m_modified = False
                Return True

            Catch ex As Exception
                m_lastError = "Invalid column - " & ex.Message
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Chooses the procedure and parameter count from m_editMode. The transaction, if given,
        ''' goes to executeSP unchanged.
        ''' </summary>
        Public Overrides Function updateDetail(Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
            Dim spName As String
            Dim pCount As Integer
            Select Case m_editMode
                ' pCount is the array's upper bound. 7 gives eight slots (0 to 7) for Add, and 8
                ' gives nine for Edit, the extra one being @UpdateVer.
                Case EditModes.Add : spName = "sp_RecommendationBlendActual_Add" : pCount = 7
                Case EditModes.Edit : spName = "sp_RecommendationBlendActual_Update" : pCount = 8
                Case Else
                    m_lastError = "Invalid update mode (" & m_editMode.ToString() & ")"
                    Return False
            End Select

            If validateDetail() = False Then Return False
            Dim pars(pCount) As SqlParameter
            Dim parID As SqlParameter = Nothing
            Select Case m_editMode
                ' Add sends the ID as an Int output parameter for the procedure to fill; Edit
                ' sends the held ID as input.
                Case EditModes.Add : parID = New SqlParameter("@RecommendationBlendActualID", SqlDbType.Int) : parID.Direction = ParameterDirection.Output
                Case EditModes.Edit : parID = New SqlParameter("@RecommendationBlendActualID", m_recommendationBlendActualID)
            End Select
            pars(0) = parID
            pars(1) = New SqlParameter("@RecommendationID", m_recommendationID)
            pars(2) = New SqlParameter("@FPDBlendID", DataUtil.longToNull(m_FPDBlendID))
            pars(3) = New SqlParameter("@OtherBlendID", DataUtil.longToNull(m_otherBlendID))
            pars(4) = New SqlParameter("@ApplicationCommentID", m_applicationCommentID)
            pars(5) = New SqlParameter("@TimingCommentID", m_timingCommentID)
            pars(6) = New SqlParameter("@FPDApplicationTypeID", m_FPDApplicationTypeID)
            pars(7) = New SqlParameter("@Sequence", m_sequence)
            Select Case m_editMode
                Case EditModes.Edit
                    pars(8) = New SqlParameter("@UpdateVer", m_updateVer)
            End Select

            Try
                If m_dataUtil.executeSP(spName, pars, transaction) Then
                    Select Case m_editMode
                        ' The new ID is taken from the output parameter only after a successful
                        ' Add, so ID then reports the inserted row.
                        Case EditModes.Add : m_recommendationBlendActualID = parID.Value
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
        ''' Makes one delete procedure call per ID in order, all on the given transaction. The first
        ''' failure returns False at once with the data layer's error. An empty list deletes nothing
        ''' and returns True after the notification.
        ''' </summary>
        Public Overrides Function deleteDetail(ByVal IDCollection As List(Of Integer), Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
            For Each nodeID As Integer In IDCollection
                Dim pars(0) As SqlParameter
                pars(0) = New SqlParameter("@RecommendationBlendActualID", nodeID)

                Dim ok As Boolean = m_dataUtil.executeSP("sp_RecommendationBlendActual_Delete", pars, transaction)
                If ok = False Then m_lastError = m_dataUtil.lastError : Return False
            Next
            ' Only reached once every ID in the list has been deleted.
            DataUtil.sendDeletionToCornerPost("RecommendationBlendActual", IDCollection)
            Return True
        End Function

        ''' <summary>
        ''' Always returns True, so validation never blocks a save.
        ''' </summary>
        Private Function validateDetail() As Boolean
            Return True
        End Function

        Public Overrides ReadOnly Property NodeName() As String
            Get
                Return "RecommendationBlendActual"
            End Get
        End Property
        Public Overrides ReadOnly Property NodeKeyName() As String
            Get
                Return "RecommendationBlendActualID"
            End Get
        End Property
        Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
            Return Nothing : End Function
        Public Overrides Function getColumnID() As String
            Return Me.NodeKeyName
        End Function
        ''' <summary>
        ''' This and the list members below return an empty name or Nothing, so this node offers no
        ''' columns or rows to list.
        ''' </summary>
        Public Overrides Function getColumnName() As String
            Return ""
        End Function
        Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
            Return Nothing
        End Function
        Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
            Return defaultListColumns()
        End Function
        Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)
        End Sub
        Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
            Return Nothing
        End Function
        Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)
        End Sub
        ''' <summary>
        ''' Unlike RecommendationBlend.MergeDetail, this also takes the row ID, so Edit mode updates
        ''' the row given by nodeID. The fields come from the document entry and the caller's IDs,
        ''' and updateDetail then runs with no transaction.
        ''' </summary>
        Public Function mergeDetail(ByVal editMode As EditModes, ByVal nodeID As Long, ByVal RecommendationID As Long, ByVal RecommendationBlendActual As MergeDocumentRecommendationRecommendationBlendActual, ByVal TimingCommentID As Long, ByVal ApplicationCommentID As Long, ByVal OtherBlendID As Long) As Boolean
            m_editMode = editMode
            m_recommendationBlendActualID = nodeID
            m_recommendationID = RecommendationID
            ' Both blend IDs go through MergeValue with their Specified flags from the document
            ' entry.
            m_otherBlendID = MergeValue(OtherBlendID, RecommendationBlendActual.OtherBlendIDSpecified)
            m_applicationCommentID = ApplicationCommentID
            m_timingCommentID = TimingCommentID
            m_FPDBlendID = MergeValue(RecommendationBlendActual.FPDBlendID, RecommendationBlendActual.FPDBlendIDSpecified)
            m_FPDApplicationTypeID = RecommendationBlendActual.FPDApplicationTypeID
            m_sequence = RecommendationBlendActual.Sequence

            Return updateDetail()
        End Function
    End Class
End Namespace
